Imports Xunit
Imports Altitude

''' <summary>
''' Exercises the altitude form: its density, expansion-coefficient and pressure outputs, the
''' fan-curve plot scaled by the density ratio, the CSV export and the reset.
''' </summary>
Public Class AltitudeTests

    <Fact>
    Public Sub Calculate_FillsDensitiesAndPressures()
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.btnCalc.PerformClick()
            ' 10000 m at 30 degC: sea level 101325 / (287 * 303.15), isothermal factor exp(-98100 / 87004.05).
            Assert.Equal(1.164601, CDbl(oForm.TBSLPlot.Text), 6)
            ' The altitude density is the sea-level one times that factor of about 0.3238, and the
            ' same text fills TBCUSR. 0.003299 is 1 / 303.15, and 101325 times the factor gives
            ' about 32812 Pa.
            Assert.Equal(0.377134, CDbl(oForm.TBHAPlot.Text), 5)
            Assert.Equal(oForm.TBHAPlot.Text, oForm.TBCUSR.Text)
            Assert.Equal(0.003299, CDbl(oForm.TBCUSE.Text), 6)
            Assert.Equal(32812.0, CDbl(oForm.TBVUSP.Text), 0)
        End Using
    End Sub

    ''' <summary>
    ''' Each altitude falls in a different band. The expected temperatures match 15.04 - 0.00649 *
    ''' 5000 = -17.41, a constant -56.46 at 20000 m, and -131.21 + 0.00299 * 30000 = -41.51.
    ''' </summary>
    <Theory>
    <InlineData(5000, -17.41, 54188.0)>
    <InlineData(20000, -56.46, 5530.0)>
    <InlineData(30000, -41.51, 1158.0)>
    Public Sub Calculate_UsesTheStandardAtmosphereBandOfTheAltitude(dAlt As Double, dTemp As Double, dPress As Double)
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.TBAlt.Text = dAlt
            oForm.btnCalc.PerformClick()
            Assert.Equal(dTemp, CDbl(oForm.TBCACT.Text), 6)
            Assert.Equal(oForm.TBCACT.Text, oForm.TBVACT.Text)
            ' The expansion coefficient is one over the absolute temperature, and the density is
            ' the pressure over 287 times that temperature. Both are checked against the pressure
            ' and temperature the form itself shows.
            Assert.Equal(1 / (273.15 + dTemp), CDbl(oForm.TBCACE.Text), 6)
            ' The pressure may differ from the expected value by up to 1 Pa.
            Assert.Equal(dPress, CDbl(oForm.TBVACP.Text), 1.0)
            Assert.Equal(CDbl(oForm.TBVACP.Text) / (287 * (273.15 + dTemp)), CDbl(oForm.TBCACR.Text), 4)
        End Using
    End Sub

    ''' <summary>
    ''' Each bad input shows its one message, leaves the outputs empty and keeps the sea-level
    ''' density at its default of 1.1614.
    ''' </summary>
    <Theory>
    <InlineData("-1", "30", "Altitude must be greater than or equal to 0m")>
    <InlineData("1000", "-274", "Temperature must be greater than or equal to -273.15 degC")>
    <InlineData("", "30", "Altitude and temperature must be numbers")>
    Public Sub Calculate_RejectsImpossibleInputs(sAlt As String, sTemp As String, sMessage As String)
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.TBAlt.Text = sAlt
            oForm.TBTIn.Text = sTemp
            Assert.Equal({sMessage}, Messages(Sub() oForm.btnCalc.PerformClick()))
            Assert.Equal("", oForm.TBCACR.Text)
            Assert.Equal("1.1614", oForm.TBSLPlot.Text)
        End Using
    End Sub

    ''' <summary>
    ''' With the default sea-level density of 1.1614, an altitude density of 0.5807 halves the
    ''' pressures. The scaled copy (Series 1) therefore starts at 437 * 0.5 = 218.5, and the header
    ''' row adds no point.
    ''' </summary>
    <Fact>
    Public Sub Browse_PlotsTheCurveAndItsScaledCopy()
        Using oForm As Form1 = Shown(Of Form1)()
            Dim sCSV As String = TempFile("fan.csv", "Flow,Pressure", "0,437", "0.02,300", "0.043,0")
            oForm.TBHAPlot.Text = "0.5807"
            oForm.OpenCSV.FileName = sCSV
            Assert.Empty(Messages(Sub() oForm.btnCSV.PerformClick()))
            With oForm.ChartPvsV
                Assert.Equal(3, .Series(0).Points.Count)
                Assert.Equal(3, .Series(2).Points.Count)
                Assert.Equal(218.5F, .Series(1).Points(0).Y, 2)
                Assert.Equal(3, .Series(3).Points.Count)
                ' The largest pressure, 437, gives a Y maximum of 440 and a tick interval of 44, a
                ' tenth of that maximum. The X maximum is the largest flow.
                Assert.Equal(440.0, .ChartAreas(0).AxisY.Maximum, 6)
                Assert.Equal(0.043, .ChartAreas(0).AxisX.Maximum, 6)
                Assert.Equal(44.0, .ChartAreas(0).AxisY.Interval, 6)
            End With
            Assert.Equal(sCSV, oForm.TBCSV.Text)
        End Using
    End Sub

    ''' <summary>
    ''' With no sea-level density there is no ratio to scale by, so only the measured series gets
    ''' points. PlotData is called directly with a path, and a file without a header loads from its
    ''' first line.
    ''' </summary>
    <Fact>
    Public Sub Browse_WithoutDensitiesPlotsOnlyTheCurveFromAHeaderlessFile()
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.TBSLPlot.Text = ""
            CallPrivate(oForm, "PlotData", TempFile("fan.csv", "0,120", "1.5,0"))
            Assert.Equal(2, oForm.ChartPvsV.Series(0).Points.Count)
            Assert.Equal(0, oForm.ChartPvsV.Series(1).Points.Count)
            Assert.Equal(1.5, oForm.ChartPvsV.ChartAreas(0).AxisX.Maximum, 6)
        End Using
    End Sub

    ''' <summary>
    ''' A single point fails without a message, and a line with no comma shows one message. Both
    ''' clear the path box and leave the chart empty.
    ''' </summary>
    <Theory>
    <InlineData("", "0,100")>
    <InlineData("Not a comma delimited file.", "0,100", "0.5 80")>
    Public Sub Browse_ClearsThePathOfAFileItCannotRead(sMessage As String, ParamArray sLines() As String)
        Using oForm As Form1 = Shown(Of Form1)()
            Dim sCSV As String = TempFile("bad.csv", sLines)
            oForm.TBCSV.Text = sCSV
            Dim oShown As List(Of String) = Messages(Sub() CallPrivate(oForm, "PlotData", sCSV))
            Assert.Equal(If(sMessage = "", {}, {sMessage}), oShown)
            Assert.Equal("", oForm.TBCSV.Text)
            Assert.Equal(0, oForm.ChartPvsV.Series(0).Points.Count)
        End Using
    End Sub

    ''' <summary>
    ''' After Calculate, the two density boxes hold 1.164601 and 0.377134. Button2 replots the file
    ''' in TBCSV with their ratio, so 200 becomes about 64.77.
    ''' </summary>
    <Fact>
    Public Sub PlotHighAltitudeCurve_ReplotsWithTheCalculatedDensities()
        Using oForm As Form1 = Shown(Of Form1)()
            Dim sCSV As String = TempFile("fan.csv", "0,200", "0.02,100")
            oForm.TBCSV.Text = sCSV
            oForm.btnCalc.PerformClick()
            oForm.Button2.PerformClick()
            Assert.Equal(200 * 0.377134 / 1.164601, oForm.ChartPvsV.Series(1).Points(0).Y, 2)
            Assert.Equal(2, oForm.ChartPvsV.Series(0).Points.Count)
        End Using
    End Sub

    ''' <summary>
    ''' The ratio 0.6 / 1.2 = 0.5 halves each pressure. The export drops the header and writes each
    ''' value with six decimals.
    ''' </summary>
    <Fact>
    Public Sub ExportFanCurve_WritesTheScaledCurveToTheChosenFile()
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.TBCSV.Text = TempFile("fan.csv", "Flow,Pressure", "0,200", "0.02,100")
            oForm.TBSLPlot.Text = "1.2"
            oForm.TBHAPlot.Text = "0.6"
            Dim sOut As String = TempFile("out.csv")
            oForm.SaveCSV.FileName = sOut
            ' True accepts the save dialog at the preset name; the second click below is
            ' cancelled.
            Assert.Empty(Messages(Sub() oForm.btnExport.PerformClick(), True))
            Assert.Equal({"0.000000,100.000000", "0.020000,50.000000"}, IO.File.ReadAllLines(sOut))
            ' Cancelling the next export leaves the file as it was.
            oForm.TBHAPlot.Text = "0.3"
            Assert.Empty(Messages(Sub() oForm.btnExport.PerformClick()))
            Assert.Equal({"0.000000,100.000000", "0.020000,50.000000"}, IO.File.ReadAllLines(sOut))
        End Using
    End Sub

    ''' <summary>
    ''' With no curve path, the export stops at its message and never creates the file.
    ''' </summary>
    <Fact>
    Public Sub ExportFanCurve_AsksForACurveFirst()
        Using oForm As Form1 = Shown(Of Form1)()
            Dim sOut As String = TempFile("out.csv")
            oForm.SaveCSV.FileName = sOut
            Assert.Equal({"Need to load fan curve prior to export."}, Messages(Sub() oForm.btnExport.PerformClick()))
            Assert.False(IO.File.Exists(sOut))
        End Using
    End Sub

    ''' <summary>
    ''' Reset empties all eight output boxes and puts the altitude and temperature back to 10000 and
    ''' 30.
    ''' </summary>
    <Fact>
    Public Sub Reset_ClearsOutputsAndRestoresInputs()
        Using oForm As Form1 = Shown(Of Form1)()
            oForm.TBAlt.Text = "2000"
            oForm.TBTIn.Text = "5"
            oForm.btnCalc.PerformClick()
            oForm.btnReset.PerformClick()
            For Each oBox As TextBox In {oForm.TBCACR, oForm.TBCACE, oForm.TBCACT, oForm.TBCUSR, oForm.TBCUSE, oForm.TBVUSP, oForm.TBVACP, oForm.TBVACT}
                Assert.Equal("", oBox.Text)
            Next
            Assert.Equal("30", oForm.TBTIn.Text)
            Assert.Equal("10000", oForm.TBAlt.Text)
        End Using
    End Sub
End Class
