''' <summary>
''' Fits measured pressure-drop data from a two-column CSV file to P = A*v^2 + B*v, turns the fit
''' into resistance coefficients and can write them to an XML model file. Loading a file, or editing
''' density, viscosity or Z-length, runs PlotData. PlotData reads the rows through CSVToArray, fits
''' them in GetABCoeff, rebuilds the fitted curve in oCurveFit and charts both sets of points. The
''' text boxes hold the shared state: density, viscosity and Z-length are read from them at every
''' call, and the XML button reads back the coefficient boxes that PlotData fills. CreateResistance
''' writes a 2D resistance when Z-length is not positive and a 3D one otherwise.
''' </summary>
Public Class Form1

    'Button Click opens file dialouge box, fits data and returns curve fit output.
    Private Sub btnCSV_Click(sender As Object, e As EventArgs) Handles btnCSV.Click
        OpenCSV.ShowDialog()
        ' An empty FileName means no file has been picked, so nothing is plotted.
        If OpenCSV.FileName.Length > 0 Then
            TBCSV.Text = OpenCSV.FileName
            Call PlotData(TBCSV.Text)
        End If
    End Sub

    ''' <summary>
    ''' Least-squares fit of P = A*v^2 + B*v with no constant term, v in column 0 and P in column 1.
    ''' Returns (2*B/mu, 2*A/rho), linear term first, each divided by Z-length when that is positive.
    ''' </summary>
    Private Function GetABCoeff(ByVal oInput As Object)
        'Inputs: array(n by 2)
        'Outputs (a, b): array(2 by 1)

        'inputs
        Dim dRho As Double = TBRho.Text 'kg/m^3
        ' The text is converted implicitly. PlotData has already replaced a non-numeric or
        ' non-positive density or viscosity with defaults, and TBZ_TextChanged resets non-numeric
        ' Z-length text to 0.
        Dim dMu As Double = TBVisc.Text 'N-s/m^2
        Dim dZL As Double = TBZ.Text 'm 
        Dim lUpper As Long = UBound(oInput, 1)

        Dim dVPsum As Double = 0
        Dim dV2sum As Double = 0
        Dim dV3sum As Double = 0
        Dim dV4sum As Double = 0
        Dim dV2Psum As Double = 0

        ' Velocity is the first column and pressure the last. The CSV cells arrive as strings, and
        ' late-bound arithmetic converts them to Double.
        Dim iX = LBound(oInput, 2)
        Dim iY = UBound(oInput, 2)

        Dim i As Long
        ' Accumulates the sums needed by the two normal equations of the no-intercept quadratic
        ' fit.
        For i = LBound(oInput, 1) To UBound(oInput, 1)

            dVPsum = dVPsum + oInput(i, iX) * oInput(i, iY)
            dV2sum = dV2sum + oInput(i, iX) * oInput(i, iX)
            dV3sum = dV3sum + (oInput(i, iX) * oInput(i, iX) * oInput(i, iX))
            dV4sum = dV4sum + (oInput(i, iX) * oInput(i, iX) * oInput(i, iX) * oInput(i, iX))
            dV2Psum = dV2Psum + (oInput(i, iX) * oInput(i, iX) * oInput(i, iY))

        Next

        Dim acoef As Double = 0 'a coeff
        Dim bcoef As Double = 0 'b coeff

        ' Normal equations are sum(P*v^2) = A*sum(v^4) + B*sum(v^3) and sum(P*v) = A*sum(v^3) +
        ' B*sum(v^2), rearranged so that acoef/bcoef is A. Points (1, 15) and (2, 50) give v2 5,
        ' v3 9, v4 17, Pv 115, Pv2 215, acoef 0.4706, bcoef 0.04706, so A = 10.
        acoef = dV2Psum / dV4sum - dV3sum / dV4sum * (dVPsum / dV2sum)
        ' When every point has the same velocity, bcoef is 0 and acoef is 0, so A comes out NaN.
        bcoef = 1 - dV3sum / dV4sum * (dV3sum / dV2sum)

        Dim Dpdz As Double = acoef / bcoef 'pa/m
        ' Back-substitutes into the second normal equation: B = (115 - 10*9) / 5 = 5.
        Dim Dpdr As Double = (dVPsum - Dpdz * dV3sum) / dV2sum 'pa/m

        ' With density 1.1614 and viscosity 0.0000184, A = 10 and B = 5 give a_resil 17.22 and
        ' b_resil 543478.
        Dim a_resil As Double = 2 * Dpdz / dRho 'for flotherm
        Dim b_resil As Double = 2 * Dpdr / dMu 'for flotherm

        ' A positive Z-length makes both coefficients per unit length; oCurveFit multiplies by it
        ' again to get back to pressure.
        If dZL > 0 Then
            a_resil = a_resil / dZL
            b_resil = b_resil / dZL
        End If

        ' The linear (viscous) term is returned first, and PlotData and oCurveFit rely on this
        ' order.
        Dim oOutput(1) As Object
        oOutput(0) = b_resil
        oOutput(1) = a_resil

        GetABCoeff = oOutput
    End Function

    ''' <summary>
    ''' Rebuilds pressure from coefficients in GetABCoeff's order. With the example at v = 2:
    ''' dReynolds (rho*v/mu) 126239, dP 4.305 + 17.22 = 21.525, and dPress 0.5*21.525*1.1614*4 =
    ''' 50, which equals 10*4 + 5*2.
    ''' </summary>
    Private Function oCurveFit(ByVal acoeff As Double, ByVal bcoeff As Double, ByVal vIn As Object)
        Dim dReynolds As Double
        Dim dP As Double

        Dim iX As Integer
        iX = LBound(vIn, 2)
        Dim iY As Integer
        iY = UBound(vIn, 2)

        Dim oOutput As Object
        ' There is one output row per input row: column 0 is the velocity as a Double, column 1
        ' the rebuilt pressure.
        oOutput = New Object(UBound(vIn, 1), 1) {}

        Dim dRho As Double = TBRho.Text
        Dim dMu As Double = TBVisc.Text
        Dim dZL As Double = TBZ.Text

        Dim dVelocity As Double
        For x As Integer = LBound(vIn, 1) To UBound(vIn, 1) Step 1

            dVelocity = vIn(x, iX)
            ' Velocity over kinematic viscosity. Dividing by it cancels the 1/mu in the linear
            ' coefficient, so 0.5*dP*rho*v^2 reduces to B*v + A*v^2.
            dReynolds = (dRho * vIn(x, iX)) / (dMu)

            ' Zero velocity would divide by zero; its pressure is 0 either way.
            If dReynolds = 0 Then
                dP = 0
            Else
                dP = acoeff / dReynolds + bcoeff
            End If

            'flotherm
            Dim dPress As Double
            dPress = 0.5 * dP * dRho * vIn(x, iX) ^ 2

            ' Undoes the division by Z-length done in GetABCoeff.
            If dZL > 0 Then
                dPress = dPress * dZL
            End If

            oOutput(x, 0) = dVelocity
            oOutput(x, 1) = dPress

        Next x

        oCurveFit = oOutput

    End Function


    ''' <summary>
    ''' Validates fluid properties, reads and fits the CSV, and redraws the chart: series 0 holds
    ''' the measured points and series 1 the fitted curve.
    ''' </summary>
    Private Sub PlotData(sCSVPath As String)


        ' Assigning a default raises TextChanged on that box, which re-enters PlotData while TBCSV
        ' holds a path. The replaced value passes these checks, so the nesting stops after one
        ' level.
        If Not (IsNumeric(TBVisc.Text)) Then
            TBVisc.Text = 0.0000184
        End If
        If Not (IsNumeric(TBRho.Text)) Then
            TBRho.Text = 1.1614
        End If

        If Not (CDbl(TBVisc.Text) > 0) Then
            TBVisc.Text = 0.0000184
        End If

        If Not (CDbl(TBRho.Text) > 0) Then
            TBRho.Text = 1.1614
        End If


        Dim oArray As Object
        oArray = CSVToArray(sCSVPath)


        Dim vOutput As Object
        Dim dVel As Double
        Dim dP As Double
        Dim Xmax As Double = 0
        Dim Ymax As Double = 0

        ' CSVToArray returns an empty string on any failure. Clearing the path stops the
        ' TextChanged handlers from replotting it.
        If Not (IsArray(oArray)) Then
            TBCSV.Text = ""
            Return
        End If


        Dim vFitData As Object
        vFitData = GetABCoeff(oArray)

        ChartPvsV.Series(0).Points.Clear()
        ChartPvsV.Series(1).Points.Clear()


        'returns curvefit data for plotting and table
        vOutput = oCurveFit(vFitData(0), vFitData(1), oArray)

        'surve output in two serieses
        TBAcoeff.Text = Format(CDbl(vFitData(0)), "scientific")
        ' TBAcoeff shows the linear term and this box the quadratic term. btnXML_Click reads both
        ' back as text, so the two-decimal rounding here is what gets exported.
        TBBcoeff.Text = FormatNumber(vFitData(1), 2)
        For x As Long = LBound(oArray, 1) To UBound(oArray, 1) Step 1
            ' LBound of dimension 1 is 0 here, so this reads column 0 (velocity) and the next line
            ' reads column 1 (pressure).
            dVel = oArray(x, LBound(oArray, 1))
            dP = oArray(x, LBound(oArray, 1) + 1)
            ChartPvsV.Series(0).Points.AddXY(dVel, dP)
            If dP > Ymax Then
                Ymax = dP
            End If

            If dVel > Xmax Then
                Xmax = dVel
            End If


            dVel = vOutput(x, LBound(oArray, 1))
            dP = vOutput(x, LBound(oArray, 1) + 1)
            ChartPvsV.Series(1).Points.AddXY(dVel, dP)

            If dP > Ymax Then
                Ymax = dP
            End If

            If dVel > Xmax Then
                Xmax = dVel
            End If
        Next x

        ChartPvsV.ChartAreas(0).AxisX.Minimum = 0
        ChartPvsV.ChartAreas(0).AxisY.Minimum = 0

        Dim iFloor As Integer
        ' Rounds each maximum up at its leading digit: Ymax 47 gives iFloor 1 and 50, and Xmax 3.2
        ' gives iFloor 0 and 4.
        iFloor = Math.Floor(Math.Log10(Ymax))
        Ymax = Math.Ceiling(Ymax / 10 ^ iFloor) * 10 ^ iFloor


        iFloor = Math.Floor(Math.Log10(Xmax))
        Xmax = Math.Ceiling(Xmax / 10 ^ iFloor) * 10 ^ iFloor

        ChartPvsV.ChartAreas(0).AxisX.Maximum = Xmax
        ChartPvsV.ChartAreas(0).AxisY.Maximum = Ymax

    End Sub

    ''' <summary>
    ''' Shows the unit labels only while Z-length is positive, matching the case where GetABCoeff
    ''' divides by it. Non-numeric text leaves the labels unchanged.
    ''' </summary>
    Private Sub unitChck()

        Try
            If IsNumeric(TBZ.Text) Then
                If CDbl(TBZ.Text) > 0 Then
                    lblAunit.Visible = True
                    lblBunit.Visible = True
                Else
                    lblAunit.Visible = False
                    lblBunit.Visible = False
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'set chart
        With ChartPvsV
            ' Gives the empty chart a point and fixed axes before any file is loaded.
            .Series(1).Points.AddXY(0, 0)
            .ChartAreas(0).AxisX.Minimum = 0
            .ChartAreas(0).AxisX.Maximum = 4
            .ChartAreas(0).AxisY.Minimum = 0
            .ChartAreas(0).AxisY.Maximum = 100
        End With

    End Sub

    ''' <summary>
    ''' Returns an n-by-2 Object array of the first two comma-separated fields as strings. It
    ''' returns an empty string, after a message, when the file has fewer than two lines, a row has
    ''' no comma, or reading throws.
    ''' </summary>
    Public Function CSVToArray(sCSVPath As String)
        CSVToArray = ""

        Try
            Dim lLines As Long
            lLines = IO.File.ReadAllLines(sCSVPath).Count

            If (lLines < 2) Then
                MsgBox("insufficient data points in file")
                Exit Function
            End If

            Dim sLines As Object
            sLines = IO.File.ReadAllLines(sCSVPath)

            'max line index
            lLines = UBound(sLines)
            Dim lIndex As Long
            lIndex = 0

            'return array
            Dim oLog As Object
            Dim iStart As Integer

            If Not IsNumeric(Split(sLines(LBound(sLines)), ",")(0)) Then
                'skip header line
                iStart = LBound(sLines) + 1
                oLog = New Object(lLines - 1, 1) {} '0 based array size(lines,2)
            Else
                iStart = LBound(sLines)
                oLog = New Object(lLines, 1) {} '0 based array size(lines,2)
            End If

            ' Any line without a comma, including a blank trailing line, ends the function with
            ' the empty-string result.
            For i As Long = iStart To lLines
                ' then split line into array of 2

                If InStr(sLines(i), ",") = 0 Then
                    MsgBox("Not a comma delimited file.")
                    Exit Function
                End If

                oLog(lIndex, 0) = Split(sLines(i), ",")(0)
                oLog(lIndex, 1) = Split(sLines(i), ",")(1)

                lIndex = lIndex + 1
            Next


            CSVToArray = oLog

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    Private Sub TBZ_TextChanged(sender As Object, e As EventArgs) Handles TBZ.TextChanged

        ' Writing 0 raises this handler again, which then sees numeric text and runs unitChck. The
        ' replot below runs in both passes.
        If IsNumeric(TBZ.Text) Then
            Call unitChck()
        Else
            TBZ.Text = 0
        End If

        If Len(TBCSV.Text) > 0 And Len(TBZ.Text) > 0 Then
            Call PlotData(TBCSV.Text)
        End If

    End Sub

    Private Sub btnXML_Click(sender As Object, e As EventArgs) Handles btnXML.Click

        ' Coefficients are taken from the text boxes, not from the last fit, so edited values are
        ' exported as typed.
        If IsNumeric(TBX.Text) And IsNumeric(TBY.Text) And IsNumeric(TBZ.Text) And IsNumeric(TBAcoeff.Text) And IsNumeric(TBBcoeff.Text) Then
            If CDbl(TBX.Text) > 0 And CDbl(TBY.Text) > 0 Then

                If SaveFloXML.ShowDialog() <> DialogResult.OK Then Exit Sub
                If SaveFloXML.FileName.Length > 0 Then
                    Dim oFile As Object
                    Dim sXMLPath As String
                    sXMLPath = SaveFloXML.FileName
                    oFile = My.Computer.FileSystem.GetFileInfo(sXMLPath)
                    ' Keeps the text before the first dot: "fan.v2.xml" yields "fan".
                    Dim sXMLNm = Split(oFile.Name, ".")(0)

                    ' The linear term goes in as a_p and the quadratic as b_p. A Z-length of 0 is
                    ' allowed and selects the 2D case.
                    Call CreateResistance(sXMLPath, sXMLNm, CDbl(TBAcoeff.Text), CDbl(TBBcoeff.Text), CDbl(TBX.Text), CDbl(TBY.Text), CDbl(TBZ.Text))
                End If

            Else
                MsgBox("Incomplete Data.  Requires values for X-Length, Y-Length, Z-Length, a, and b.")
            End If
        Else
            MsgBox("Non-numeric Data.  Requires numeric data for X-Length, Y-Length, Z-Length, a, and b.")
        End If

    End Sub

    Private Sub CreateResistance(ByVal sXMLPath As String, ByVal sXMLNm As String, ByVal a_p As Double, ByVal b_p As Double,
                                 ByVal dXL As Double, ByVal dYL As Double, ByVal dZL As Double)

        '2D or 3D
        Dim b2D As Boolean

        'initialize floxml class
        Dim myfloXML As New FloXML74

        'create empty xml doc
        Dim domDoc As New MSXML2.DOMDocument60

        Try

            ' A Z-length of 0 or less marks a planar resistance.
            If dZL <= 0 Then
                b2D = True
            Else
                b2D = False
            End If

            'initialize xml
            domDoc.loadXML(myfloXML.FTBase_Assembly(sXMLPath, sXMLNm))

            '%% create resistance
            myfloXML.aResistance(domDoc, "AdvRes", 0, True, b2D, 1,
                                 a_p, b_p, 0)
            ' 2D geometry passes a thickness of 1 with "z_direction" and "low_face". 3D passes the
            ' real Z-length and empty strings for those arguments.
            If b2D Then
                myfloXML.gResistance(domDoc, "AdvRes", dXL, dYL, 1, 0, 0, 0, "AdvRes", "z_direction", "low_face", "")
            Else
                myfloXML.gResistance(domDoc, "AdvRes", dXL, dYL, dZL, 0, 0, 0, "AdvRes", "", "", "")
            End If


            'save xml file
            domDoc.save(sXMLPath)


        Catch ex As Exception
            ' Any error while building or saving is only shown in a message, so no file may be
            ' written.
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub SaveFloXML_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles SaveFloXML.FileOk

    End Sub


    Private Sub TBRho_TextChanged(sender As Object, e As EventArgs) Handles TBRho.TextChanged

        ' Editing density refits and replots the loaded file; PlotData swaps invalid entries for
        ' defaults.
        If Len(TBCSV.Text) > 0 Then
            Call PlotData(TBCSV.Text)
        End If

    End Sub

    Private Sub TBVisc_TextChanged(sender As Object, e As EventArgs) Handles TBVisc.TextChanged
        If Len(TBCSV.Text) > 0 Then
            Call PlotData(TBCSV.Text)
        End If
    End Sub

End Class
