Imports Xunit
Imports SpinningDisc

''' <summary>
''' Each test drives a shown Form1 directly, with no user input, and checks the file it writes.
''' </summary>
Public Class SpinningDiscTests

    <Fact>
    Public Sub GenerateFloXML_WritesTheDiscModel()
        Using oForm As Form1 = Shown(Of Form1)()
            ' 16 facets is the smallest count that gives each quadrant three prisms.
            oForm.CBFAC.Text = "16"
            Dim sOut As String = TempFile("disc.xml")
            oForm.CreateSpinningDisc("DVD_1600RPM", sOut)
            Dim oDoc As Xml.XmlDocument = LoadXml(sOut)
            Assert.Equal("DVD_1600RPM", oDoc.SelectSingleNode("/*/name").InnerText)
            Assert.Equal("25", oDoc.SelectSingleNode("//material_att[name='DVD Material']/conductivity").InnerText)
            Assert.NotNull(oDoc.SelectSingleNode("//surface_att[name='DVD Surface']"))
            Assert.Equal("0.0001", oDoc.SelectSingleNode("//grid_constraint_att[name='DVD-Grid']/min_size").InnerText)
            ' Four quadrant assemblies are expected at the top level.
            Assert.Equal(4, oDoc.SelectNodes("/*/geometry/assembly").Count)
            ' Quad:2 is turned 90 degrees: its local x axis is (0, -1, 0).
            Assert.Equal("-1", oDoc.SelectSingleNode("/*/geometry/assembly[name='Quad:2']/orientation/local_x/j").InnerText)
            ' The 90-degree turn sits only on the quadrant assembly, and its Solids child inherits
            ' it.
            Assert.Null(oDoc.SelectSingleNode("//assembly[name='Quad:2-Solids']/orientation"))
            For iQd As Integer = 1 To 4
                Dim sQuad As String = "/*/geometry/assembly[name='Quad:" & iQd & "']/geometry/assembly"
                ' 16 facets: (16 - 4) / 4 = 3 prisms and cuboids per quadrant, plus the closing cuboid.
                Assert.Equal(3, oDoc.SelectNodes(sQuad & "[name='Quad:" & iQd & "-Solids']/geometry/prism").Count)
                ' Four cuboids are the three per-quadrant cuboids plus the closing one.
                Assert.Equal(4, oDoc.SelectNodes(sQuad & "[name='Quad:" & iQd & "-Solids']/geometry/cuboid").Count)
                ' Upper and lower X sources for facets 0 to 3, Y sources for facets 1 to 3 and the closing 5.
                Assert.Equal(16, oDoc.SelectNodes(sQuad & "[name='Quad:" & iQd & "-Sources']/geometry/source").Count)
            Next
            ' Each velocity attribute is written once, though all four quadrants use it.
            Assert.Equal(1 + 3 + 3 + 1, oDoc.SelectNodes("//sources/source_att").Count)
            ' X- 0: a quarter of the base width (0.12 * tan(pi/16) / 4) times 1600 rpm in rad/s.
            Dim dExpected As Double = 0.12 * Math.Tan(Math.PI / 16) / 4 * 1600 * Math.PI / 30
            ' The comparison is to 9 decimal places because the value goes through a text round
            ' trip.
            Assert.Equal(dExpected, CDbl(oDoc.SelectSingleNode("//source_att[name='X- 0']//option[applies_to='x_velocity']/value").InnerText), 9)
            ' The test expects the closing Y source to carry the X- 0 magnitude with the opposite
            ' sign.
            Assert.Equal(-dExpected, CDbl(oDoc.SelectSingleNode("//source_att[name='Y- 5']//option[applies_to='y_velocity']/value").InnerText), 9)
            ' No source sets temperature, so sources only drive velocities.
            Assert.Null(oDoc.SelectSingleNode("//option[applies_to='temperature']"))
        End Using
    End Sub

    <Fact>
    Public Sub GenerateFloXML_ConvertsLengthsToMetres()
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.CBUnit.Text = "in"
            Dim sOut As String = TempFile("disc.xml")
            oForm.CreateSpinningDisc("disc", sOut)
            ' Taking the first cuboid's size z as 1.5 in, the expected value is 1.5 × 0.0254 =
            ' 0.0381 m.
            Assert.Equal(0.0254 * 1.5, CDbl(LoadXml(sOut).SelectSingleNode("//cuboid/size/z").InnerText), 12)
        End Using
    End Sub

    <Fact>
    Public Sub GenerateFloXML_RejectsAFacetCountThatIsNotAMultipleOf4()
        Using oForm As Form1 = Shown(Of Form1)()
            ' 18 mod 4 = 2, so generation must stop.
            oForm.CBFAC.Text = "18"
            Dim sOut As String = TempFile("disc.xml")
            ' Exactly this one message is expected, worded as shown, and nothing else.
            Assert.Equal({"Number of Facets must be a integer multiple of 4"}, Messages(Sub() oForm.CreateSpinningDisc("disc", sOut)))
            ' The rejection happens before any file is written.
            Assert.False(IO.File.Exists(sOut))
        End Using
    End Sub

    <Fact>
    Public Sub GenerateFloXML_ProposesTheRpmNameAndWritesNothingWhenCancelled()
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.TBRot.Text = "2400"
            ' The test's name says the save is cancelled, and the click must show no message.
            Assert.Empty(Messages(Sub() oForm.btnXML.PerformClick()))
            ' The proposed name is "DVD_" followed by the rotation text and "RPM".
            Assert.Equal("DVD_2400RPM", IO.Path.GetFileName(oForm.SaveFloXML.FileName))
            ' A cancelled save leaves no file under the proposed name.
            Assert.False(IO.File.Exists("DVD_2400RPM"))
        End Using
    End Sub
End Class
