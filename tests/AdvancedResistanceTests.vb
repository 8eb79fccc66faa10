Imports Xunit
Imports AdvancedResistance

''' <summary>
''' Drives the advanced-resistance form through its buttons and text boxes, and checks the fitted a
''' and b coefficients, the chart and the FloXML it writes.
''' </summary>
Public Class AdvancedResistanceTests

    ' What the last Browse showed.
    Private oLoadMessages As List(Of String)

    ''' <summary>A shown form after Browse chose a CSV file of these lines.</summary>
    Private Function Loaded(ParamArray sLines() As String) As Form1
        Dim oForm As New Form1
        oForm.Show()
        oForm.OpenCSV.FileName = TempFile("drop.csv", sLines)
        ' Messages closes the file dialog that the click opens, and the file that loads is the
        ' FileName preset just above; any message boxes the load shows are kept in oLoadMessages
        ' for the caller's asserts.
        oLoadMessages = Messages(Sub() oForm.btnCSV.PerformClick())
        Return oForm
    End Function

    ' P = 10 v^2 + 5 v: with density 1.1614 and viscosity 1.84e-5, b = 2 * 10 / 1.1614 = 17.22 and
    ' a = 2 * 5 / 1.84e-5 = 543478.
    Private Shared ReadOnly sCurve() As String = {"Velocity,Drop", "0,0", "1,15", "2,50", "3,105"}

    ''' <summary>
    ''' The fit of 15, 50 and 105 at 1, 2 and 3 m/s is exact, so the fitted series (Series 1) passes
    ''' through 50 at its third point. The measured series gets all four data rows, and the header
    ''' line adds no point.
    ''' </summary>
    <Fact>
    Public Sub Browse_FitsAndPlotsTheCurve()
        Using oForm As Form1 = Loaded(sCurve)
            Assert.Equal("5.43E+05", oForm.TBAcoeff.Text)
            Assert.Equal("17.22", oForm.TBBcoeff.Text)
            Assert.Empty(oLoadMessages)
            Assert.Equal(4, oForm.ChartPvsV.Series(0).Points.Count)
            Assert.Equal(50.0F, oForm.ChartPvsV.Series(1).Points(2).Y, 2)
            ' With the largest drop at 105 and the largest velocity at 3, the axes are expected to
            ' top out at 200 and 3.
            Assert.Equal(200.0, oForm.ChartPvsV.ChartAreas(0).AxisY.Maximum, 6)
            Assert.Equal(3.0, oForm.ChartPvsV.ChartAreas(0).AxisX.Maximum, 6)
        End Using
    End Sub

    <Fact>
    Public Sub ChangingTheFluidOrTheZLengthFitsAgain()
        ' The same points without a header still load, and b follows the fluid: a density of 2
        ' gives 2 * 10 / 2 = 10.00, and a Z-length of 2 halves that to 5.00 with both unit labels
        ' shown.
        Using oForm As Form1 = Loaded("0,0", "1,15", "2,50", "3,105")
            oForm.TBRho.Text = "2"
            Assert.Equal("10.00", oForm.TBBcoeff.Text)
            oForm.TBZ.Text = "2"
            Assert.Equal("5.00", oForm.TBBcoeff.Text)
            Assert.True(oForm.lblAunit.Visible And oForm.lblBunit.Visible)
            ' Text that is not a number is put back to 0, which undoes the division by Z (b goes
            ' back to 10.00) and hides the unit labels.
            oForm.TBZ.Text = "x"
            Assert.Equal("0", oForm.TBZ.Text)
            Assert.Equal("10.00", oForm.TBBcoeff.Text)
            Assert.False(oForm.lblAunit.Visible Or oForm.lblBunit.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' One point is too few to fit, and a semicolon-separated line fails the comma check. Either
    ''' way exactly one message is shown, and the path and coefficient boxes stay empty.
    ''' </summary>
    <Theory>
    <InlineData("insufficient data points in file", "0,0")>
    <InlineData("Not a comma delimited file.", "0,0", "1;15")>
    Public Sub Browse_RefusesAFileItCannotFit(sMessage As String, ParamArray sLines() As String)
        Dim oForm As Form1 = Loaded(sLines)
        Assert.Equal({sMessage}, oLoadMessages)
        Assert.Equal("", oForm.TBCSV.Text)
        Assert.Equal("", oForm.TBAcoeff.Text)
        oForm.Dispose()
    End Sub

    ''' <summary>
    ''' A Z-length of 0 makes a planar resistance of depth 1 collapsed in z, while 0.5 gives a thick
    ''' one of that depth with no collapse direction. X is 0.2 and Y keeps 1 in both rows.
    ''' </summary>
    <Theory>
    <InlineData("0", "1", "z_direction")>
    <InlineData("0.5", "0.5", "")>
    Public Sub GenerateFloXML_WritesTheResistance(sZ As String, sDepth As String, sCollapse As String)
        Using oForm As Form1 = Loaded(sCurve)
            oForm.TBX.Text = "0.2"
            oForm.TBZ.Text = sZ
            Dim sOut As String = TempFile("res.v2.xml")
            oForm.SaveFloXML.FileName = sOut
            ' Passing True lets the save dialog be accepted, so the file is written at the preset
            ' name and no message is shown.
            Assert.Empty(Messages(Sub() oForm.btnXML.PerformClick(), True))
            ' Cancelling the next export leaves the file as it was.
            Dim sWritten As String = IO.File.ReadAllText(sOut)
            oForm.TBX.Text = "0.3"
            Assert.Empty(Messages(Sub() oForm.btnXML.PerformClick()))
            Assert.Equal(sWritten, IO.File.ReadAllText(sOut))
            Dim oDoc As Xml.XmlDocument = LoadXml(sOut)
            Assert.EndsWith("_res", oDoc.SelectSingleNode("/*/name").InnerText)
            Dim oAtt As Xml.XmlNode = oDoc.SelectSingleNode("//resistances/resistance_att[name='AdvRes']")
            ' a is compared as a number, because the box shows it rounded in exponent form; b is
            ' compared as text.
            Assert.Equal(CDbl(oForm.TBAcoeff.Text), CDbl(oAtt.SelectSingleNode("a_coefficient").InnerText))
            Assert.Equal(oForm.TBBcoeff.Text, oAtt.SelectSingleNode("b_coefficient").InnerText)
            Assert.Equal(If(sZ = "0", "true", "false"), oAtt.SelectSingleNode("planar").InnerText)
            Dim oGeom As Xml.XmlNode = oDoc.SelectSingleNode("/*/geometry/resistance[name='AdvRes']")
            Assert.Equal("AdvRes", oGeom.SelectSingleNode("resistance").InnerText)
            Assert.Equal({"0.2", "1", sDepth}, {oGeom.SelectSingleNode("size/x").InnerText, oGeom.SelectSingleNode("size/y").InnerText, oGeom.SelectSingleNode("size/z").InnerText})
            Assert.Equal(sCollapse, If(oGeom.SelectSingleNode("collapse_direction")?.InnerText, ""))
        End Using
    End Sub

    ''' <summary>
    ''' A letter in X fails the number check, and a zero X fails the completeness check. Each row
    ''' shows its one message before any file is made.
    ''' </summary>
    <Theory>
    <InlineData("a", "1", "Non-numeric Data.  Requires numeric data for X-Length, Y-Length, Z-Length, a, and b.")>
    <InlineData("0", "1", "Incomplete Data.  Requires values for X-Length, Y-Length, Z-Length, a, and b.")>
    Public Sub GenerateFloXML_RefusesIncompleteDimensions(sX As String, sY As String, sMessage As String)
        Using oForm As Form1 = Loaded(sCurve)
            oForm.TBX.Text = sX
            oForm.TBY.Text = sY
            Dim sOut As String = TempFile("res.xml")
            oForm.SaveFloXML.FileName = sOut
            Assert.Equal({sMessage}, Messages(Sub() oForm.btnXML.PerformClick()))
            Assert.False(IO.File.Exists(sOut))
        End Using
    End Sub
End Class
