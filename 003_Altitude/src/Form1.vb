Imports System.Windows
Imports System.Windows.Forms.DataVisualization.Charting ' add reference to the tutorial
Imports System.IO ' call this to handle the read/write of textfiles

Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ChartPvsV
            '----Need the following:
            '-> Fan Operating Point to start, FO is (V:200, P:200, note we will have to adjust the FO based on the HA)

            ' Adding FO -> seems kluddgy, to add stuff to a specific series you will need to use the channel (0,1,2,3 is it) and then the x,y coordinate
            .Series(1).Points.AddXY(200, 200)

            ' Setting the AXES:
            .ChartAreas(0).AxisX.Minimum = 0
            .ChartAreas(0).AxisX.Maximum = 4
            .ChartAreas(0).AxisY.Minimum = 0
            .ChartAreas(0).AxisY.Maximum = 100

        End With
    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub btnCSV_Click(sender As Object, e As EventArgs) Handles btnCSV.Click
        OpenCSV.ShowDialog()
        If OpenCSV.FileName.Length > 0 Then
            TBCSV.Text = OpenCSV.FileName
            PlotData(TBCSV.Text)
        End If
    End Sub

    ''' <summary>
    ''' Rereads the CSV, replots the original curve and, when both densities are numeric, the scaled
    ''' curve, then resizes the axes.
    ''' </summary>
    Private Sub PlotData(sCSVPath As String)
        ' Import the CSV, if CSV is not properly formatted, then do not try to plot...
        Dim oFanCurve = CSVToArray(sCSVPath)
        ' So, this is a convoluted way to ask: (1) if oFanCurve is an array, then (2) move on to plotting
        Dim dFC_X, dFC_Y As Double
        ' CSVToArray returns a String ("" or a message) on any failure, so IsArray is the only
        ' success test.
        If IsArray(oFanCurve) Then
            ' Setup the counters, plotting datsets... etc.
            Dim iElementCount, iOrder As Integer ' This is how many rows are in the CSV, also used to order the axis
            Dim i As Long
            ' We need to round the plot up a little, so we need to define min/max for x(Volume)/y(Pressure)
            Dim dFC_Y_Max, dPFC_Y_Max, dFC_X_Max, dPFC_X_Max As Double
            ' First, clear the charts so that we only have a single fan curve and no extraneous points....
            With ChartPvsV
                ' Series order comes from the designer. Series 0 and 1 are the sea-level and
                ' high-altitude markers, and 2 and 3 are the matching spline lines with no legend
                ' entry. PlotData fills them in pairs, so reordering the series breaks the
                ' pairing.
                .Series(0).Points.Clear()
                .Series(1).Points.Clear()
                .Series(2).Points.Clear()
                .Series(3).Points.Clear()
            End With

            ' Initialize the max/min to zero...
            dFC_X_Max = 0
            dFC_Y_Max = 0
            For i = LBound(oFanCurve) To UBound(oFanCurve)
                ' Cells hold strings from Split and become Double on assignment. LBound of the
                ' first dimension is 0, so this reads column 0 and the next line reads column 1.
                dFC_X = oFanCurve(i, LBound(oFanCurve))
                dFC_Y = oFanCurve(i, LBound(oFanCurve) + 1)

                ' Update the mins max
                If dFC_X > dFC_X_Max Then dFC_X_Max = dFC_X
                If dFC_Y > dFC_Y_Max Then dFC_Y_Max = dFC_Y

                ' Add points to the Chart
                ' Note to self: AddXY(X-Value, Y-Value, Optional Label)
                ChartPvsV.Series(0).Points.AddXY(dFC_X, dFC_Y)
                ' Each point goes to both the marker series and its spline line.
                ChartPvsV.Series(2).Points.AddXY(dFC_X, dFC_Y)

                ' Only plot the max pressures if the TB boxes are:
                '   (1) numeric (validation)
                If IsNumeric(TBHAPlot.Text) And IsNumeric(TBSLPlot.Text) Then

                    ' Scale the pressures from the HA -> SL:
                    dFC_Y = dFC_Y * CDbl(TBHAPlot.Text) / CDbl(TBSLPlot.Text)

                    ' Plot the scaled data point
                    ChartPvsV.Series(1).Points.AddXY(dFC_X, dFC_Y)
                    ChartPvsV.Series(3).Points.AddXY(dFC_X, dFC_Y)

                    ' Track the pressure max for the results.
                    If dFC_Y > dFC_Y_Max Then dFC_Y_Max = dFC_Y
                End If

            Next i
            With ChartPvsV
                ' Initialize the orders of magnitude to that of the TB data, so that we can manually round the max values appropriately without calcs.....
                .ChartAreas(0).AxisX.Minimum = 0
                ' Pressure will usually have a larger order of magnitude...
                .ChartAreas(0).AxisY.Minimum = 0

                ' An efficient way to round to the appropriate mag SI units....
                iOrder = Math.Floor(Math.Log10(dFC_Y_Max)) - 1
                ' Rounds the maximum up to two significant digits so the axis ends just above the
                ' data. For example, a max of 437 gives iOrder = 2 - 1 = 1, then 437 / 10 = 43.7,
                ' rounded up to 44, times 10 = 440. Both maxima start at 0, so this needs at least
                ' one positive X and one positive Y in the file.
                dPFC_Y_Max = Math.Ceiling(dFC_Y_Max / (10 ^ iOrder)) * (10 ^ iOrder)
                iOrder = Math.Floor(Math.Log10(dFC_X_Max)) - 1
                dPFC_X_Max = Math.Ceiling(dFC_X_Max / (10 ^ iOrder)) * (10 ^ iOrder)

                .ChartAreas(0).AxisX.Maximum = dPFC_X_Max
                .ChartAreas(0).AxisY.Maximum = dPFC_Y_Max
                ' Ten gridline steps per axis; for example, a maximum of 440 gives an interval of
                ' 44.
                .ChartAreas(0).AxisX.Interval = dPFC_X_Max / 10
                .ChartAreas(0).AxisY.Interval = dPFC_Y_Max / 10

            End With
        Else
            ' Clearing the path also blocks export, because export requires a non-empty path.
            TBCSV.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Returns an Object(rows, 2) array of strings on success, otherwise a String. A header row is
    ''' assumed when the first field of the first line is not numeric.
    ''' </summary>
    Function CSVToArray(sCSVPath As String)
        ' Function to import the CSV into the array usable by VisBasic
        Dim oResult, oRawData As Object
        Dim iRow As Long
        Dim iColLBound As Integer
        Dim iRowStart As Long
        Dim iCounter As Long

        ' Any early exit leaves this non-array value, which callers treat as a failed load.
        CSVToArray = ""

        ' The .ReadAllLines returns an array of rows (lines are separated by vbcrlf automatically, so we want to
        ' parse those lines into commas, but the function strig.split(needs to have rows...) so we will have to
        ' go one at a time until we get to the entire dataset, YOU see, it is one step at a time (think bicycle)
        ' The use of the structured error handler block - A Try, Catch, and Exception var before Finally ends it.
        ' Means that if one of these has an unhandled error, it is picked up and reported to the user with the
        ' Message = exception.Message whats nice is that - ANY unhandled message - is passed at a system level
        ' So, you can - for example display nicer error messages for specific error conditions, say you are trying
        ' to divide by zero, you could use (exception.hresult = -2147483645) and set that to 99999999 for example...

        Try
            ' First, get the length of the CSV file:
            iCounter = File.ReadAllLines(sCSVPath).Count
            ' A file with fewer than two lines cannot hold a header plus a data row.
            If iCounter < 2 Then
                CSVToArray = "insufficient data points in file"
                Exit Function
            End If
            ' Note that eventually, once these data are parsed into an array, then we need to work with the .pbrs so that
            ' we can manipulate and work accordingly.  Sorry if that makes this a two step process for the time being...

            oRawData = File.ReadAllLines(sCSVPath)
            iRow = UBound(oRawData)

            ' iRowStart is the output row and iCounter is the file line. They differ by one when a
            ' header line is skipped.
            iRowStart = 0
            ' Now, check the first line to so if its numeric
            If IsNumeric(Split(oRawData(LBound(oRawData)), ",")(0)) Then
                ' Then this is a data row and we will initialize starting on the zero row
                ' next set the column LBound to this row
                iColLBound = LBound(oRawData)
                oResult = New Object(iRow, 1) {}
            Else
                ' This is probably headers, so we will initialize off + 1 row
                iColLBound = LBound(oRawData) + 1
                oResult = New Object(iRow - 1, 1) {}
            End If
            ' So, lets transfer the matrix to an object array (first data row - final data row of the file:

            For iCounter = iColLBound To iRow
                ' Now lets double check that this is our first comma delimited file, as -any- strange file can result in
                ' A mess of data, unparsed which can give you (truncated) data.
                If InStr(oRawData(iCounter), ",") = 0 Then
                    ' Any line without a comma aborts the whole load, including a blank line
                    ' inside the file.
                    MsgBox("Not a comma delimited file.")
                    Exit Function
                End If
                ' Next, let's ensure that the first digit is a number:
                ' FYI the way the CSV has to be returned, we will use the counter to stagger out the readin, so we will
                ' NOT use the iCounter for this.  We will "DECLARE an incremental counter (M vars are math...
                oResult(iRowStart, 0) = Split(oRawData(iCounter), ",")(0)
                ' Only the first two fields are kept; any further columns are ignored.
                oResult(iRowStart, 1) = Split(oRawData(iCounter), ",")(1)
                iRowStart += 1

            Next

            ' Finally, return the oResult function as the OUTPUT from this bad boy function...
            CSVToArray = oResult

        Catch exception As Exception
            ' The message is shown and the result stays "", so the caller treats the load as
            ' failed.
            MsgBox(exception.Message)
        End Try

    End Function
    ''' <summary>
    ''' Writes the first and last column of each row, so a two-column array comes out as X,Y. The
    ''' file is overwritten, not appended.
    ''' </summary>
    Sub ArrayToCSV(oArrayIn As Object, sCSVPathIn As String)

        Dim sw As StreamWriter
        Dim iCounter As Long
        Try
            sw = My.Computer.FileSystem.OpenTextFileWriter(sCSVPathIn, False)
            For iCounter = LBound(oArrayIn) To UBound(oArrayIn)
                sw.WriteLine(CStr(oArrayIn(iCounter, LBound(oArrayIn, 2))) & "," & CStr(oArrayIn(iCounter, UBound(oArrayIn, 2))))
            Next
            sw.Close()

        Catch exception As Exception
            MsgBox(exception.Message)
        End Try

    End Sub
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        Dim cCTL As Control

        ' Now that we understand the piece of functionality that is now available, let's play this one as well...???
        ' So, this is the code to clear ALL of the text boxes with a single button invokation, neato
        For Each cCTL In GBCAC.Controls
            ' Exact type match: only plain TextBox controls sitting directly in these four group
            ' boxes are cleared.
            If cCTL.GetType() Is GetType(TextBox) Then
                cCTL.Text = ""
            End If
        Next
        For Each cCTL In GBCUS.Controls
            If cCTL.GetType() Is GetType(TextBox) Then
                cCTL.Text = ""
            End If
        Next
        For Each cCTL In GBVUS.Controls
            If cCTL.GetType() Is GetType(TextBox) Then
                cCTL.Text = ""
            End If
        Next
        For Each cCTL In GBVAC.Controls
            If cCTL.GetType() Is GetType(TextBox) Then
                cCTL.Text = ""
            End If
        Next
        ' Restore the default values for Temp/Alt
        TBTIn.Text = 30
        ' The input boxes live in GroupBox1, which the loops above skip, so they are reset here
        ' explicitly.
        TBAlt.Text = 10000
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Rereads the file so the curve picks up densities changed by Calculate.
        PlotData(TBCSV.Text)
    End Sub

    ''' <summary>
    ''' Validates the inputs, computes the isothermal and standard-atmosphere values, and fills the
    ''' output and plot-density boxes.
    ''' </summary>
    Private Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click

        Dim dAltitudeInput, dAirTempInput As Double
        ' Absolute zero in degC is the lower bound for the input temperature.
        Dim dAirMinTemp As Double = -273.15
        Dim dDensityExpCalc, dDensExp, dBaroFactor As Double ' So, this is a simple way of describing what type of variable you may expect here... the exp is conditional, so that all conditions that may or may not apply ahve a variable, always a good philosophy when building the module
        Dim dvarAirDensitySeaLevel, dvarAirDensityAltitude As Double
        Dim dCConstProp As Double
        Dim dDensFuncTAD, dConstTAD As Double
        Dim dTAD, dPressFuncTAD, dPressTAD, dPressFuncVAR, dPressVAR As Double

        Dim iSigDig As Integer

        ' Lets setup the inputs first:
        If Not (IsNumeric(TBAlt.Text) And IsNumeric(TBTIn.Text)) Then
            MsgBox("Altitude and temperature must be numbers")
            TBAlt.Select()
            Exit Sub
        End If
        dAltitudeInput = CDbl(TBAlt.Text)
        dAirTempInput = CDbl(TBTIn.Text)

        ' Lets first "filter" the inputs to ensure that we maintain a few principles:
        ' (1) Altitude MUST be >= 0 metres (DUH)
        If dAltitudeInput < 0 Then
            MsgBox("Altitude must be greater than or equal to 0m")
            TBAlt.Select()
            Exit Sub
        End If
        ' (2) Temperature must be >= 0 Kelvin
        If dAirTempInput < dAirMinTemp Then
            MsgBox("Temperature must be greater than or equal to " & dAirMinTemp & " degC")
            TBTIn.Select()
            Exit Sub
        End If


        ' Format the decimal places we will output, set them here so if needed later we can change them
        ' This is also a GREAT EXAMPLE of a CONSTANT - see dAirMinTemp up high - etc....
        iSigDig = 6 ' This is how many SIGNIFICANT DIGITS we want to carry from a CALCULATION standpoint only.
        '   We will refine them at the end of the calc... see below -1st use is for Density SL and Density exp at the top...

        ' Calculate the density at sea level conditions: In THIS manual we will use WHOLE NUMBER T=18.4452...
        dvarAirDensitySeaLevel = Math.Round((101325 / (287 * (273.15 + dAirTempInput))), iSigDig) ' Lets watch those numbers as they creep through here...

        ' Density Expansivity
        dDensExp = Math.Round((1 / (273.15 + dAirTempInput)), iSigDig)

        ' First lets check on the basic values we will need for our next calcuations (setting each one on a line - readability):
        dDensityExpCalc = ((9.81 * dAltitudeInput) / (287 * (dAirTempInput + 273.15)))
        ' Isothermal barometric factor exp(-g h / (R T)) at the user temperature. At 10000 m and
        ' 30 degC it is exp(-98100 / 87004.05), which is about 0.3238. The sea-level density
        ' 1.1646 then becomes about 0.3771 kg/m^3.
        dBaroFactor = Math.Exp(-dDensityExpCalc)

        ' Remember rounding occurs on the base values first - to reduce rounding errors - otherwise we WILL get nasty valus w rouding errors, just ask nasa...
        '   so changing your sigfig at this juncture can have unintended consequences...hence - iSigFig is up top
        dvarAirDensityAltitude = Math.Round((dvarAirDensitySeaLevel * dBaroFactor), iSigDig)
        ' Pressure at altitude under the same isothermal factor. At 10000 m and 30 degC this is
        ' about 32812 Pa.
        dCConstProp = Math.Round((101325 * dBaroFactor), iSigDig)


        ' Next lets project off on the math paths -> with each parallels: (conditional statements (0-11000, 11000-25000 and >25000 m for the altitude
        ' range)

        ' Lets setup the usual suspects here: Now that we are talking the of the torture chamber we will go into the perfecdt world of class constants
        ' every PROPER vis basic programmer knows that vars are NOT ONLY static, but need a secind of thought, are the "common" variables DIM'd up top?
        '--> nothing like a nice thoughtful moment transitioning to CONST's and DIM loops, magic

        If dAltitudeInput >= 0 And dAltitudeInput <= 11000 Then
            ' Troposphere, 0 to 11000 m: temperature falls linearly from 15.04 degC, and pressure
            ' is a power of absolute temperature over 288.08 K. At 10000 m this gives -49.86 degC,
            ' about 26560 Pa and about 0.414 kg/m^3.
            dTAD = Math.Round((15.04 - (0.00649 * dAltitudeInput)), iSigDig)
            ' Ideal-gas expansivity is 1 / absolute temperature.
            dConstTAD = Math.Round((1 / (273.15 + dTAD)), iSigDig)
            dPressFuncTAD = ((dTAD + 273.15) / 288.08)
            dPressTAD = (dPressFuncTAD ^ 5.256)
            dPressFuncVAR = (101325 * dPressTAD)
            dPressVAR = (287 * (273.15 + dTAD))
            dDensFuncTAD = Math.Round((dPressFuncVAR / dPressVAR), iSigDig)
            dPressTAD = Math.Round((101325 * dPressTAD), iSigDig)
        End If

        ' The three ranges are [0, 11000], (11000, 25000] and above 25000. Negative altitudes exit
        ' earlier, so exactly one branch always runs.
        If dAltitudeInput > 11000 And dAltitudeInput <= 25000 Then
            ' Lower stratosphere: temperature is held constant, and pressure decays exponentially
            ' with altitude from a 22650 Pa base.
            dTAD = -56.46
            dConstTAD = Math.Round((1 / (273.15 + dTAD)), iSigDig)
            dPressFuncTAD = (1.73 - (0.000157 * dAltitudeInput))
            dPressTAD = Math.Exp(dPressFuncTAD)
            dPressFuncVAR = (22650 * dPressTAD)
            dPressVAR = (287 * (273.15 + dTAD))
            dDensFuncTAD = Math.Round((dPressFuncVAR / dPressVAR), iSigDig)
            dPressTAD = Math.Round((22650 * dPressTAD), iSigDig)
        End If

        If dAltitudeInput > 25000 Then
            ' Upper stratosphere: temperature rises 0.00299 degC per metre, and pressure follows a
            ' negative power of absolute temperature over 216.6 K.
            dTAD = Math.Round((-131.21 + (0.00299 * dAltitudeInput)), iSigDig)
            dConstTAD = Math.Round((1 / (273.15 + dTAD)), iSigDig)
            dPressFuncVAR = (2488 * (((dTAD + 273.15) / 216.6) ^ -11.388))
            dPressVAR = (287 * (273.15 + dTAD))
            dDensFuncTAD = Math.Round((dPressFuncVAR / dPressVAR), iSigDig)
            dPressTAD = Math.Round((2488 * (((dTAD + 273.15) / 216.6) ^ -11.388)), iSigDig)
        End If

        ' Prepare to output the data values: at this point all values we are using should be rounded off  to our
        ' chosen number of decimal places
        '    Them just do a simple Me.text = etc... this is a simple way of doing it.
        iSigDig = 2 ' We are going to start with a two digit output....


        ' Update the Chart FAN CURVE TBS:
        TBSLPlot.Text = dvarAirDensitySeaLevel
        ' These two boxes feed both the plot and the export. They hold the user-temperature
        ' sea-level density and the isothermal altitude density, not the standard-atmosphere
        ' density shown in TBCACR.
        TBHAPlot.Text = dvarAirDensityAltitude
        ' Update the Density Modeling Section
        ' Const Prop Model
        TBCUSR.Text = dvarAirDensityAltitude
        TBCUSE.Text = dDensExp
        TBCACR.Text = dDensFuncTAD
        TBCACE.Text = dConstTAD
        TBCACT.Text = dTAD

        ' Variable Prop Model:

        TBVUSP.Text = Math.Round(dCConstProp, iSigDig)
        ' iSigDig is now 2, which only affects these two pressure roundings. The other boxes show
        ' values rounded to 6 decimals.
        TBVACP.Text = Math.Round(dPressTAD, iSigDig)
        TBVACT.Text = dTAD

    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim oFanCurve As Object
        Dim dCSVSea, dCSVAlt, dFC_X, dFC_Y As Double
        Dim dRatioFilter As Double
        Dim iLoop As Integer ' loop through the data for the csv export
        ' This is for the pbrs compat.
        Dim sExportPath As String
        Dim oFile As Object = Nothing

        Dim fso As Object : fso = CreateObject("Scripting.FileSystemObject")
        Try
            ' First, if the output boxes are "incomplete" of invalid data then (a) bail out and (b) tell the user how to correct the data
            If TBCSV.Text.Length > 0 Then
                ' Both densities must parse before the ratio below can be formed.
                If IsNumeric(TBSLPlot.Text) And IsNumeric(TBHAPlot.Text) Then

                    ' First we will Prompt the user for the location to write the file to (in theory you could use a STDOUT to write the file to (do.pbrs, or any specific location or default locations.  I will leave this as the data needs to be adjusted and written to the locations
                    ' Specified only by the user, and to reiterate - this code is not intended as a pure script for those with no
                    ' averse software sense to use as is....
                    ' so the code will prompt where the user and data, ... afterall lets not recreate the wheel.

                    If SaveCSV.ShowDialog() <> DialogResult.OK Then Exit Sub
                    If SaveCSV.FileName.Length > 0 Then
                        sExportPath = SaveCSV.FileName
                        ' Opened with overwrite, so an existing file at this path is replaced.
                        oFile = fso.createtextfile(sExportPath, True)

                        ' Now for the new data process: (perfecto w PBRS app)
                        oFanCurve = CSVToArray(TBCSV.Text)
                        dCSVSea = CDbl(TBSLPlot.Text)
                        dCSVAlt = CDbl(TBHAPlot.Text)
                        ' Pressure scales by the density ratio. With 1.1646 and 0.3771, the ratio
                        ' is about 0.3238, so 200 Pa becomes about 64.8 Pa. Volume flow is written
                        ' unchanged.
                        dRatioFilter = dCSVAlt / dCSVSea

                        ' So, we need to scale only the pressure, and output the volume flow as is
                        For iLoop = LBound(oFanCurve) To UBound(oFanCurve)
                            ' like a select case see how the radio button logic is done?  no need to dim in the loop.....
                            dFC_X = oFanCurve(iLoop, LBound(oFanCurve, 2))
                            ' The Y cell is a string and is converted to a number by the
                            ' multiplication.
                            dFC_Y = oFanCurve(iLoop, LBound(oFanCurve, 2) + 1) * dRatioFilter

                            ' Six fixed decimals per field, written as X,Y with no header line.
                            oFile.writeline(Format(dFC_X, "0.000000") & "," & Format(dFC_Y, "0.000000"))
                        Next iLoop
                        oFile.close()
                        ' Then we will scale the Y (Pressure) column to that of the High Altitude Load on our fan ratio CSV file.
                    End If
                Else
                    MsgBox("One or both density values are not numeric.")
                    TBHAPlot.Select()
                End If
                ' else code - Need to User set the density ratio to scale before file export
            Else
                MsgBox("Need to load fan curve prior to export.")
                btnCSV.Select()
            End If
        Catch exception As Exception
            If oFile IsNot Nothing Then oFile.close()
            MsgBox(exception.Message)
        End Try
    End Sub
End Class
