' Turns the form's fan dimensions, a two-column fan-curve CSV and the modelling options into an
' XML fan model saved where the user chooses, and can also save a separate solver-control script.
' ButtonFloXML_Click checks the inputs, has CSVToArray turn the CSV into a flow/pressure array,
' asks for the output path and passes both to CreateAngledFan. CreateAngledFan reads the text
' boxes again, and builds the document through FloXML74 and AngFan calls into one MSXML2 DOM
' before saving it. CreateAngledFanO builds a stair-stepped fan with per-cell velocity sources
' from the same inputs. UpdateFanImage keeps the preview picture in step with the modelling level,
' swirl and direction controls.
Imports System.IO

Public Class FormMain

    ''' <summary>
    ''' ShowDialog's result is not checked, so after Cancel the previous file name is copied again
    ''' if the dialog held one.
    ''' </summary>
    Private Sub ButtonCSV_Click(sender As Object, e As EventArgs) Handles ButtonCSV.Click
        OpenFileDialogCSV.ShowDialog()
        If OpenFileDialogCSV.FileName.Length > 0 Then
            TBCSV.Text = OpenFileDialogCSV.FileName
        End If
    End Sub

    ''' <summary>
    ''' Picks one of twelve preview images from the modelling level, the swirl box and the direction
    ''' text. The direction strings are compared exactly, so with swirl on and a direction matching
    ''' neither "ClockWise" nor "Counter Clockwise", the picture stays as it was.
    ''' </summary>
    Private Sub UpdateFanImage()

        ' A modelling-level text outside the four listed cases also leaves the picture unchanged.
        Select Case CBModLvl.Text

            Case "2D - 4 Facet"

                If (CBSwirl.Checked = True) Then
                    Select Case CBDir.Text
                        Case "ClockWise"
                            PBFan.Image = My.Resources._2D4FCW
                        Case "Counter Clockwise"
                            PBFan.Image = My.Resources._2D4FCCW
                    End Select
                Else
                    PBFan.Image = My.Resources._2D4F
                End If

            Case "2D - Detailed"
                If (CBSwirl.Checked = True) Then
                    Select Case CBDir.Text
                        Case "ClockWise"
                            PBFan.Image = My.Resources._2DDetCW
                        Case "Counter Clockwise"
                            PBFan.Image = My.Resources._2DDetCCW
                    End Select
                Else
                        PBFan.Image = My.Resources._2DDet
                End If

            Case "3D - 4 Facet"
                If (CBSwirl.Checked = True) Then
                    Select Case CBDir.Text
                        Case "ClockWise"
                            PBFan.Image = My.Resources._3D4FCW
                        Case "Counter Clockwise"
                            PBFan.Image = My.Resources._3D4FCCW
                    End Select
                Else
                    PBFan.Image = My.Resources._3D4F
                End If

            Case "3D - Detailed"
                If (CBSwirl.Checked = True) Then
                    Select Case CBDir.Text
                        Case "ClockWise"
                            PBFan.Image = My.Resources._3DDetCW
                        Case "Counter Clockwise"
                            PBFan.Image = My.Resources._3DDetCCW
                    End Select
                Else
                    PBFan.Image = My.Resources._3DDet
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Swirl settings and the script button only make sense with swirl on, so they are enabled or
    ''' hidden together before the preview is refreshed.
    ''' </summary>
    Private Sub CheckBoxSwirl_CheckedChanged(sender As Object, e As EventArgs) Handles CBSwirl.CheckedChanged

        If CBSwirl.Checked = True Then
            GroupSwirl.Enabled = True
            ButtonFS.Enabled = True
            PBFS.Enabled = True
            PBFS.Visible = True
            PBPrcnt.Visible = True
        Else
            GroupSwirl.Enabled = False
            ButtonFS.Enabled = False
            PBFS.Enabled = False
            PBFS.Visible = False
            PBPrcnt.Visible = False
        End If
        UpdateFanImage()

    End Sub

    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first failure, focusing the control to
    ''' fix. Only then does it load the curve and ask where to save. TBEstOp and TBSwirl are not
    ''' checked here. They are converted later inside CreateAngledFan, so a bad value there raises
    ''' inside the Try below and is reported by its Catch.
    ''' </summary>
    Private Sub ButtonFloXML_Click(sender As Object, e As EventArgs) Handles ButtonFloXML.Click

        Dim dOD, dHD, dAng, dDpth As Double
        Dim sFloXMLNm As String

        ' The VB And evaluates all five IsNumeric calls. Every one must be True for the CDbl
        ' conversions below to be reached.
        If Not (IsNumeric(TBOD.Text) And IsNumeric(TBHD.Text) And IsNumeric(TBAng.Text) And IsNumeric(TBDepth.Text) And IsNumeric(TBSteps.Text)) Then
            MsgBox("Outer Diameter, Hub Diameter, Angle, Depth and Steps must be numbers")
            Exit Sub
        End If

        'read in input values
        dOD = CDbl(TBOD.Text)
        dHD = CDbl(TBHD.Text)
        dAng = CDbl(TBAng.Text)
        dDpth = CDbl(TBDepth.Text)

        'read in fan curve
        Dim sFanCurvePath As String
        sFanCurvePath = TBCSV.Text

        ' --- VALIDATION OF USER INPUTS ---
        'error if file path is incorrecr
        If My.Computer.FileSystem.FileExists(sFanCurvePath) = False Then
            MsgBox("Fan CSV path is incorrect.")
            ButtonCSV.Select()
            Exit Sub
        End If

        ' Equal diameters pass; only an outer diameter strictly below the hub is rejected.
        If dOD < dHD Then
            MsgBox("Outer Diameter is less than Hub Diameter")
            TBOD.Select()
            Exit Sub
        End If

        ' TBSteps is numeric here but is not required to be whole. CreateAngledFan later rounds it
        ' with CLng.
        If CDbl(TBSteps.Text) < 5 Then
            MsgBox("A minimum of 5 steps is required")
            TBSteps.Select()
            Exit Sub
        End If

        Dim oFanCurve As Object
        oFanCurve = CSVToArray(sFanCurvePath)
        ' On failure CSVToArray returns a String, not an array: the reason for a file with fewer
        ' than two lines, or "" after it has shown the error itself.
        If IsArray(oFanCurve) = False Then
            If Len(oFanCurve) > 0 Then MsgBox(oFanCurve)
            Exit Sub
        End If

        Try
            'use stem file name for FloXML name and produce dialog with stem-name created in TEXTBOX
            sFloXMLNm = "AngledFan_OD" & CStr(dOD) & "_RotAng_" & CStr(dAng)
            ' The count argument 1 replaces only the first ".". OD 0.08 and angle 45 give
            ' "AngledFan_OD0.08_RotAng_45", which becomes "AngledFan_OD0_08_RotAng_45".
            sFloXMLNm = Replace(sFloXMLNm, ".", "_", 1)

            SaveFileXML.FileName = sFloXMLNm
            If SaveFileXML.ShowDialog() <> DialogResult.OK Then Exit Sub

            Dim sFloXMLPath As String
            If SaveFileXML.FileName.Length > 0 Then
                'create variable to hold full path of selected FloXML file
                sFloXMLPath = SaveFileXML.FileName

                'creates File Info object of full file path
                Dim oFile As FileInfo
                oFile = My.Computer.FileSystem.GetFileInfo(sFloXMLPath)

                'get the file name without extension
                sFloXMLNm = Split(oFile.Name, ".")(0)

                ' The model name passed on is the chosen file name up to its first dot, so
                ' "Fan.v2.xml" yields "Fan". The path passed is the full selected path.
                CreateAngledFan(sFloXMLPath, sFloXMLNm, oFanCurve)

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Reads its dimensions from the form, not from the caller. The geometry is a
    ''' (steps+1)×(steps+1) grid over the fan's diameter, laid as a staircase. Cells whose centre
    ''' lies in the annulus between hub and outer radius get three velocity sources when swirl is
    ''' on. The other cells become solid cuboids. Everything is written into oXMLDoc, and the file
    ''' is saved at the end.
    ''' </summary>
    Sub CreateAngledFanO(sXMLPath As String, sXMLNm As String, oFanCurve As Object)

        'this function will create a new fan object with stair-stepped solids and swirl sources

        'DECLARATIONS
        Dim oXMLDoc As New MSXML2.DOMDocument60
        Dim oFloXML As New FloXML74
        Dim dOD, dHD, dAngRad, dAng, dDpth, dEstOp As Double, iStrStps As Integer
        Dim dBldComp, dODSin, dODCos, dSI As Double
        Dim dPI As Double, dMaxPressure As Double
        Dim dMaxFlow As Double
        Dim iIndx As Integer

        dPI = 3.14159265358979

        'INPUTS
        dOD = CDbl(TBOD.Text)
        dHD = CDbl(TBHD.Text)
        dAng = CDbl(TBAng.Text)
        dDpth = CDbl(TBDepth.Text)
        dEstOp = CDbl(TBEstOp.Text)
        iStrStps = CInt(TBSteps.Text)

        'computed variables
        dAngRad = dAng * 0.0174532925199
        ' Largest flow (column 0) and largest pressure (column 1) are found separately and may
        ' come from different curve rows. Starting at 0 assumes non-negative curve values.
        dMaxPressure = 0
        dMaxFlow = 0
        For iIndx = LBound(oFanCurve) To UBound(oFanCurve)
            If oFanCurve(iIndx, 0) > dMaxFlow Then dMaxFlow = oFanCurve(iIndx, 0)
            If oFanCurve(iIndx, 1) > dMaxPressure Then dMaxPressure = oFanCurve(iIndx, 1)
        Next iIndx

        'load FloXML template string
        oXMLDoc.loadXML(oFloXML.FTBase_Assembly(sXMLPath, sXMLNm))

        'define angled fan component geometry variables
        dBldComp = 0
        ' The fan's tilted width splits into a horizontal extent dODCos and a vertical drop
        ' dODSin. With OD 0.1 and 30°, these are 0.0866 and 0.05.
        dODSin = dOD * Math.Sin(dAngRad)
        dODCos = dOD * Math.Cos(dAngRad)
        dSI = 0

        'swirl source variables
        Dim dDiscArea, dSwirlVel As Double, dVelSrcX As Double, dVelSrcY As Double, dVelSrcZ As Double
        Dim dVelAngX As Double, dVelAngY As Double, lArcCnt As Long, dAngX As Double, dAngY As Double
        Dim dSrcX As Double, dSrcY As Double, dSrcZ As Double, dX As Double, dY As Double, dDistFM As Double
        Dim iCnt As Integer, jCnt As Integer, dVelSrcX2 As Double, dSrcVecY As Double, dSrcVecZ As Double, dVecAng As Double
        Dim dVelAxial As Double, dSrcVecX As Double
        Dim sSrcNm As String
        Dim dPlX As Double, dPlY As Double, dPlZ As Double, dSignedSwirl As Double
        If CBSwirl.Checked = True Then
            ' Annulus area between outer and hub circles. OD 0.1 and HD 0.04 give π/4·(0.01 −
            ' 0.0016) ≈ 0.0066.
            dDiscArea = dPI / 4 * (dOD ^ 2 - dHD ^ 2)
            dSwirlVel = dEstOp * dMaxFlow / dDiscArea

            dVelAngX = Math.Cos(dAngRad)
            dVelAngY = Math.Sin(dAngRad)

            'check if change in swirl direction is selected
            If InStr(CBDir.Text, "counter", CompareMethod.Text) Then
                ' InStr is case-insensitive here, so any direction text containing "counter" makes
                ' the swirl value negative. Only its sign is used later for direction; its size
                ' enters through Math.Abs.
                dSignedSwirl = -1 * CDbl(TBSwirl.Text)
            Else
                dSignedSwirl = CDbl(TBSwirl.Text)
            End If

            ' This counting pass repeats the cell-centre test of the main loop below. lArcCnt is
            ' therefore the number of cells that will receive sources. With steps 5 and OD 0.1,
            ' centres run from −0.04 to 0.06. Row or column 6 sits at 0.06, beyond the 0.05
            ' radius, and is never counted.
            lArcCnt = 0
            For iCnt = 1 To iStrStps + 1
                For jCnt = 1 To iStrStps + 1
                    dX = (iCnt - 0.5) * dOD / iStrStps - 0.5 * dOD
                    dY = (jCnt - 0.5) * dOD / iStrStps - 0.5 * dOD
                    dDistFM = (dX ^ 2 + dY ^ 2) ^ 0.5

                    If dDistFM > 0.5 * dHD And dDistFM < 0.5 * dOD Then lArcCnt = lArcCnt + 1
                Next jCnt
            Next iCnt

            ' The total source strength is shared equally among the counted annular cells through
            ' dVelSrcX2.
            dVelSrcX = 1.16 * dSwirlVel * dDiscArea * 0.5 * dHD * Math.Abs(dSignedSwirl)
            dVelSrcX2 = dVelSrcX / lArcCnt
        End If

        'discretize fan component
        dPlX = (dODCos - dBldComp) / iStrStps
        ' Step sizes of the staircase. With OD 0.1, 30° and 5 steps: dPlX 0.01732, dPlY 0.01, dPlZ
        ' 0.02. dBldComp and dSI are 0, so dPlX is dODCos/steps and dPlY is dODSin/steps.
        dPlY = Math.Abs(dSI - dODSin) / iStrStps
        dPlZ = dOD / iStrStps

        'define geometry parent gasembly
        oFloXML.gFan(oXMLDoc, sXMLNm, dMaxFlow, False, False, dMaxPressure, "3d_4_facets", dOD, dOD, dDpth, 0, oFanCurve, 0, False, True, 0, False, dBldComp, dODSin + dPlY, 0, "x_axis", 90 - dAng, New Integer() {0, 0, 1, 0, -1, 0, 1, 0, 0}, "")

        'size of each source and solid
        If dAng > 85 Then
            ' Near 90° the horizontal step dPlX tends to zero, so the cell's x size uses dPlZ
            ' instead. Near 0° the vertical step dPlY tends to zero, so y uses dPlZ. Between 5°
            ' and 85°, the plain step sizes are used.
            dSrcX = dPlZ
            dSrcY = dPlY
        ElseIf dAng < 5 Then
            dSrcY = dPlZ
            dSrcX = dPlX
        Else
            dSrcX = dPlX
            dSrcY = dPlY
        End If
        dSrcZ = dPlZ

        'create angled fan implicit source components
        For iCnt = 1 To iStrStps + 1 'each row
            ' Cell (i, j) is placed at x = (i−1)·dPlX, y = dODSin − (i−1)·dPlY, z = (j−1)·dPlZ.
            ' Each row therefore steps right and down the tilted face, while columns spread along
            ' z.
            For jCnt = 1 To iStrStps + 1 'each column
                dX = (iCnt - 0.5) * dOD / iStrStps - 0.5 * dOD
                dY = (jCnt - 0.5) * dOD / iStrStps - 0.5 * dOD
                dDistFM = (dX ^ 2 + dY ^ 2) ^ 0.5

                ' The test is strict at both radii. A centre exactly on the hub or outer circle
                ' falls to the solid branch.
                If dDistFM > 0.5 * dHD And dDistFM < 0.5 * dOD Then
                    If CBSwirl.Checked = True Then

                        dVelAxial = 0
                        ' These offsets set the cell's angular position for the tangential
                        ' direction; only their direction matters to Atan2.
                        dAngX = (iCnt - 1) * dPlX - 0.5 * dOD
                        dAngY = (jCnt - 0.5) * dPlY - 0.5 * dOD
                        dVecAng = Math.Atan2(dAngX, dAngY)
                        ' The tangential direction comes from the cell position, and the sign of
                        ' dSignedSwirl reverses the rotation.
                        dVelSrcY = -1 * Math.Sign(dSignedSwirl) * dVelSrcX2 * Math.Sin(dVecAng)
                        dVelSrcZ = Math.Sign(dSignedSwirl) * dVelSrcX2 * Math.Cos(dVecAng)
                        ' dVelAxial is 0, so the axial terms vanish. The z-tangential part is
                        ' split onto x and y by the tilt's cosine and sine, and the y-tangential
                        ' part becomes z with reversed sign.
                        dSrcVecX = -1 * dVelSrcZ * dVelAngX + dVelAxial * dVelAngY
                        dSrcVecY = dVelSrcZ * dVelAngY + dVelAxial * dVelAngX
                        dSrcVecZ = -1 * dVelSrcY

                        ' Each annular cell gets three co-located sources, one per velocity axis.
                        ' Every geometry name is paired with an attribute named "Src_" plus that
                        ' name, for example "3_j4_x" and "Src_3_j4_x".
                        sSrcNm = CStr(iCnt) & "_j" & CStr(jCnt) & "_x"
                        oFloXML.aSource(oXMLDoc, "Src_" & sSrcNm, "x_velocity", dSrcVecX, 0, 0, False, "", "")
                        oFloXML.gSource(oXMLDoc, sSrcNm, dSrcX, dSrcY, dSrcZ, dBldComp + (iCnt - 1) * dPlX, dODSin - (iCnt - 1) * dPlY, (jCnt - 1) * dPlZ, 0, "Src_" & sSrcNm, "", "", "", False, "")

                        sSrcNm = CStr(iCnt) & "_j" & CStr(jCnt) & "_y"
                        oFloXML.aSource(oXMLDoc, "Src_" & sSrcNm, "y_velocity", dSrcVecY, 0, 0, False, "", "")
                        oFloXML.gSource(oXMLDoc, sSrcNm, dSrcX, dSrcY, dSrcZ, dBldComp + (iCnt - 1) * dPlX, dODSin - (iCnt - 1) * dPlY, (jCnt - 1) * dPlZ, 0, "Src_" & sSrcNm, "", "", "", False, "")

                        sSrcNm = CStr(iCnt) & "_j" & CStr(jCnt) & "_z"
                        oFloXML.aSource(oXMLDoc, "Src_" & sSrcNm, "z_velocity", dSrcVecZ, 0, 0, False, "", "")
                        oFloXML.gSource(oXMLDoc, sSrcNm, dSrcX, dSrcY, dSrcZ, dBldComp + (iCnt - 1) * dPlX, dODSin - (iCnt - 1) * dPlY, (jCnt - 1) * dPlZ, 0, "Src_" & sSrcNm, "", "", "", False, "")

                    End If
                Else
                    'generate solids
                    If iCnt <= iStrStps And jCnt <= iStrStps Then
                        ' Cells outside the annulus become solids, but the extra last row and
                        ' column (index steps+1) are skipped. The solid grid therefore stays
                        ' steps×steps.
                        oFloXML.gCuboid(oXMLDoc, "Fan-Solid-" & CStr(iCnt) & "-" & CStr(jCnt), dSrcX, dSrcY, dSrcZ, dBldComp + (iCnt - 1) * dPlX, dODSin - (iCnt - 1) * dPlY, (jCnt - 1) * dPlZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "", "", "", "")
                    End If
                End If
            Next jCnt
        Next iCnt

        'save FloXML file
        oXMLDoc.save(sXMLPath)

    End Sub

    ''' <summary>
    ''' Reads the dimensions and options from the form and derives flags and the fan extent. It then
    ''' fills oXMLDoc in order: template, fan, assemblies, material and surface, region and grid.
    ''' AngFan adds the cowl, hub and sources last, and the document is saved to sXMLPath.
    ''' </summary>
    Sub CreateAngledFan(sXMLPath As String, sXMLNm As String, oFanCurve As Object)
        'FUNCTION VERSION 3
        'this function will construct the angled fan as a open assembly
        'the calculation of swirl is from the subroutine, 

        'DECLARATIONS
        Dim oXMLDoc As New MSXML2.DOMDocument60
        Dim oFloXML As New FloXML74
        Dim oAngFan As New AngFan
        Dim dPi As Double, dOD As Double, dHD As Double, lStrStps As Long, dDepth As Double, dAngDgr As Double
        Dim lIndx As Long
        Dim dSinAng As Double, dCosAng As Double
        Dim dMaxFlow As Double
        Dim lRGB() As Integer
        Dim bSwirl As Boolean, b4Fac As Boolean, b2D As Boolean
        Dim bCW As Boolean

        'DEFINED PARAMETERS
        lRGB = {128, 128, 128}
        dOD = CDbl(TBOD.Text)
        dHD = CDbl(TBHD.Text)

        ' CLng rounds, so a steps value of 5.5 becomes 6 under banker's rounding.
        lStrStps = CLng(TBSteps.Text)
        dDepth = CDbl(TBDepth.Text)
        dAngDgr = CDbl(TBAng.Text)

        If CBSwirl.Checked = True Then
            bSwirl = True
        Else
            bSwirl = False
        End If


        'CHECK TEXT BOX FOR ROTATIONG DIRECTION
        bCW = True
        ' bCW is True for every text except exactly "Counter Clockwise".
        If CBDir.Text = "Counter Clockwise" Then bCW = False


        'SELECT MODELING LEVEL
        Select Case CBModLvl.Text
            ' Any text other than the first three cases, including "3D - Detailed", counts as 3D
            ' detailed, with both flags False.
            Case "2D - 4 Facet"
                b2D = True
                b4Fac = True
            Case "2D - Detailed"
                b2D = True
                b4Fac = False
            Case "3D - 4 Facet"
                b2D = False
                b4Fac = True
            Case Else
                b2D = False
                b4Fac = False
        End Select


        'COMPUTED FAN GEOMETRY PARAMETERS
        dPi = 3.14159265358979
        ' The same tilt angle sets both the fan's own rotation and the bounding-region size below.
        dSinAng = Math.Sin(dAngDgr * dPi / 180)
        dCosAng = Math.Cos(dAngDgr * dPi / 180)


        ' get max pressure and max volume flow rate end point values in fan operating curves
        Dim dMaxPressure As Double
        dMaxPressure = 0
        dMaxFlow = 0
        For lIndx = LBound(oFanCurve) To UBound(oFanCurve)
            If oFanCurve(lIndx, 0) > dMaxFlow Then dMaxFlow = oFanCurve(lIndx, 0)
            If oFanCurve(lIndx, 1) > dMaxPressure Then dMaxPressure = oFanCurve(lIndx, 1)
        Next lIndx

        ' create the source tuples for each step-plateau area
        Dim dSwirlSpd As Double, dEstFlwRate As Double
        dSwirlSpd = CDbl(TBSwirl.Text)
        ' The operating-point box is a percentage of the curve's largest flow; 50 with a largest
        ' flow of 0.02 gives 0.01.
        dEstFlwRate = CDbl(TBEstOp.Text) / 100 * dMaxFlow

        ' create relevant points geometry
        Dim dMargin As Double
        Dim dRegionZ As Double
        Dim dRegionX As Double, dRegionY As Double
        Dim dPx As Double, dPy As Double, dPz As Double

        ' The region is 20% larger than the tilted fan's extent and is shifted back by half that
        ' margin. With OD 0.08, depth 0.038 and 45°, dPx is 0.096, dPy is 0.1001 and dRegionX is
        ' -0.008.
        dMargin = 0.2
        dPx = (1 + dMargin) * dOD
        dPy = (1 + dMargin) * (dOD * dCosAng + dDepth * dSinAng)
        dPz = (1 + dMargin) * (dOD * dSinAng + dDepth * dCosAng)

        dRegionX = -dMargin * 0.5 * dOD
        dRegionY = -dMargin * 0.5 * (dOD * dCosAng + dDepth * dSinAng)
        dRegionZ = -dOD * dSinAng - dMargin * 0.5 * (dOD * dSinAng + dDepth * dCosAng)

        '----BEGIN FLOXML CREATION----
        oXMLDoc.loadXML(oFloXML.FTBase_Assembly(sXMLPath, sXMLNm))

        ' The fan is placed at the origin and turned by −dAngDgr about the x axis. It gets the
        ' largest flow and pressure found above, plus the whole curve array.
        oFloXML.gFan(oXMLDoc, "Angled Fan", dMaxFlow, False, False, dMaxPressure, "3d_4_facets", dOD, dOD, 0, 0,
                      oFanCurve, 0, False, True, 0, False, 0, 0, 0, "x_axis", -dAngDgr, "", "")

        ' Two of the four assemblies are given "Cowling" as their parent, and all four use the
        ' material defined just after.
        oFloXML.gAssembly(oXMLDoc, "Cowling", 0, 0, 0, "", "Angled Fan Material", False, False, "", "", "", "")
        oFloXML.gAssembly(oXMLDoc, "Hub", 0, 0, 0, "", "Angled Fan Material", False, False, "", "", "", "")
        oFloXML.gAssembly(oXMLDoc, "Non-Collapsed", 0, 0, 0, "Cowling", "Angled Fan Material", False, False, "", "", "", "")
        oFloXML.gAssembly(oXMLDoc, "Collapsed", 0, 0, 0, "Cowling", "Angled Fan Material", False, False, "", "", "", "")

        oFloXML.aMaterial(oXMLDoc, "Angled Fan Material", 30, 0, 0, False, 0, 0, 3000, 200, "Angled Fan Surface")
        oFloXML.aSurface(oXMLDoc, "Angled Fan Surface", 0.8, 0, -1000, lRGB)

        ' The region uses the size and offset computed above and refers to the grid constraint by
        ' name, defined on the next call.
        oFloXML.gRegion(oXMLDoc, "Angled Fan Region", dPx, dPy, dPz, dRegionX, dRegionY, dRegionZ,
                        True, True, False, "Angled Fan Grid", "Angled Fan Grid", "Angled Fan Grid", "")

        oFloXML.aGridConstraint(oXMLDoc, "Angled Fan Grid", 1, 0, 0.00001, 0, 0)

        ' 3D levels get the four-facet cowl first. Fan_DetailedCowlHubSource runs at every level,
        ' receiving the 2D, four-facet and direction flags to choose its own output.
        If b2D = False Then
          oAngFan.Fan_4FacetCowl(oXMLDoc, dOD, dHD, dDepth, dAngDgr, lStrStps)

        End If
          oAngFan.Fan_DetailedCowlHubSource(oXMLDoc, dOD, dHD, dDepth, dAngDgr, lStrStps, bSwirl, dEstFlwRate,
                                              oFanCurve, dSwirlSpd, b2D, b4Fac, bCW)

        ' Saving only after all calls means a failure partway through leaves no file written by
        ' this method.
        oXMLDoc.save(sXMLPath)
    End Sub

    ''' <summary>
    ''' Returns an Object: a zero-based two-column array of the CSV's first two comma-separated
    ''' fields (still strings) on success, or a String on failure. The caller tells them apart with
    ''' IsArray.
    ''' </summary>
    Function CSVToArray(sCSVPath As String) As Object

        'this function will take a two column csv file and pass the comma delimmited data back as a two column array
        'function checks to see if there is a header but will also recognizes two columns without a header
        Dim lFilLn As Long
        Dim sAoA As Object
        Dim oFanData As Object
        Dim lStep As Long
        Dim lStart As Integer, lDex As Long
        Dim ex As Exception

        ' The empty string stays the result if an exception is caught below, after the message box
        ' has shown its text.
        CSVToArray = ""
        Try
            'check number of lines greater than or equal to 2
            lFilLn = File.ReadAllLines(sCSVPath).Count
            ' With one or no lines there is no possible curve. A single header-plus-row file of
            ' two lines passes.
            If lFilLn < 2 Then
                CSVToArray = "insufficient data points in file"
                Exit Function
            End If

            oFanData = File.ReadAllLines(sCSVPath)
            ' From here lFilLn is the last index, one less than the line count.
            lFilLn = UBound(oFanData)

            'if header exists then do not start assignment from the first row
            lDex = 0

            ' Only the first field of the first line decides. If it is not numeric, that line is
            ' taken as a header and skipped. With a header and 3 lines, lFilLn is 2 and the array
            ' gets rows 0 to 1. Without a header, it gets rows 0 to 2.
            If IsNumeric(Split(oFanData(LBound(oFanData)), ",")(0)) = False Then
                lStart = LBound(oFanData) + 1
                ReDim sAoA(0 To lFilLn - 1, 1)
            Else
                lStart = LBound(oFanData)
                ReDim sAoA(0 To lFilLn, 1)
            End If

            ' lDex restarts at 0, so array rows stay zero-based whether or not a header was
            ' skipped. A line with no comma has no field 1 and raises, which the Catch reports.
            For lStep = lStart To lFilLn
                sAoA(lDex, 0) = Split(oFanData(lStep), ",")(0)
                sAoA(lDex, 1) = Split(oFanData(lStep), ",")(1)
                lDex = lDex + 1
            Next

            ' Blank lines are not skipped, so a trailing empty line reaches the split above.
            CSVToArray = sAoA

        Catch ex
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Each preview-affecting control calls UpdateFanImage, so the picture tracks any change.
    ''' </summary>
    Private Sub CBModLvl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBModLvl.SelectedIndexChanged
        UpdateFanImage()
    End Sub

    Private Sub CBDir_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBDir.SelectedIndexChanged
        UpdateFanImage()
    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves no file; otherwise the chosen path is passed on unchanged.
    ''' </summary>
    Private Sub ButtonFS_Click(sender As Object, e As EventArgs) Handles ButtonFS.Click

        ' Suggested default name for the solver script; the user may change it in the dialog.
        SaveFileFS.FileName = "ActivateLinearRelaxation"
        If SaveFileFS.ShowDialog() <> DialogResult.OK Then Exit Sub
        If SaveFileFS.FileName.Length > 0 Then
            Dim sFloSCRIPTPath As String

            'get and parse the file path selected by user in dialog window
            sFloSCRIPTPath = SaveFileFS.FileName
            Call CreateLRFloSCRIPT(sFloSCRIPTPath)

        End If

    End Sub

    ''' <summary>
    ''' Builds a fixed XML script as one string and saves it through the DOM. Nothing in it depends
    ''' on the form's inputs.
    ''' </summary>
    Private Sub CreateLRFloSCRIPT(sFullPath As String)

        ' creates the main FloTHERM FloSCRIPT object for solver modifications 
        Dim oXMLDoc As New MSXML2.DOMDocument60

        'define blank FloSCRIPT
        Dim sXML As String
        ' Chr(34) supplies the double quotes around attribute values. The string opens the root
        ' element that is closed near the end.
        sXML = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?><xml_log_file version=" & Chr(34) & "1.0" & Chr(34) & ">" &
                      "<!--Copyright 2017 Example Software Inc.-->" & "<!--All Rights Reserved-->" &
                      "<!--THIS WORK CONTAINS TRADE SECRET And PROPRIETARY-->" & "<!--INFORMATION WHICH Is THE PROPERTY OF EXAMPLE-->" & "<!--SOFTWARE INC. Or ITS LICENSORS And Is-->" &
                      "<!--SUBJECT TO LICENSE TERMS.-->"

        ' Each variable gets a pair of commands: the first selects it through property "variable",
        ' and the second sets that group's "linearRelaxation" to 0.998. The same pair repeats for
        ' x, y and z velocity and for pressure.
        sXML = sXML & "<modify_solver_control new_value=" & Chr(34) & "xVelocity" & Chr(34) & " property_name=" & Chr(34) & "variable" & Chr(34) & "/>" &
            "<modify_solver_control group_name=" & Chr(34) & "xVelocity" & Chr(34) & " new_value=" & Chr(34) & "0.998" & Chr(34) & " property_name=" & Chr(34) & "linearRelaxation" & Chr(34) & "/>"

        sXML = sXML & "<modify_solver_control new_value=" & Chr(34) & "yVelocity" & Chr(34) & " property_name=" & Chr(34) & "variable" & Chr(34) & "/>" &
            "<modify_solver_control group_name=" & Chr(34) & "yVelocity" & Chr(34) & " new_value=" & Chr(34) & "0.998" & Chr(34) & " property_name=" & Chr(34) & "linearRelaxation" & Chr(34) & "/>"

        sXML = sXML & "<modify_solver_control new_value=" & Chr(34) & "zVelocity" & Chr(34) & " property_name=" & Chr(34) & "variable" & Chr(34) & "/>" &
            "<modify_solver_control group_name=" & Chr(34) & "zVelocity" & Chr(34) & " new_value=" & Chr(34) & "0.998" & Chr(34) & " property_name=" & Chr(34) & "linearRelaxation" & Chr(34) & "/>"

        sXML = sXML & "<modify_solver_control new_value=" & Chr(34) & "pressure" & Chr(34) & " property_name=" & Chr(34) & "variable" & Chr(34) & "/>" &
            "<modify_solver_control group_name=" & Chr(34) & "pressure" & Chr(34) & " new_value=" & Chr(34) & "0.998" & Chr(34) & " property_name=" & Chr(34) & "linearRelaxation" & Chr(34) & "/>"

        sXML = sXML & "</xml_log_file>"

        'save FloSCRIPT to input sFullPath
        oXMLDoc.loadXML(sXML)
        ' The loadXML result is not checked, so the string must stay well formed for the save to
        ' write the script.
        oXMLDoc.save(sFullPath)
    End Sub

End Class
