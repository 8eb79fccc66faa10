' Builds a blower model as XML from a fan-curve CSV and the dimensions typed into the form.
' BtnXML_Click checks the CSV and parses it with CSVToArray into a two-column flow/pressure array,
' or into an error string. It then asks for a save path and passes the path, the file's base name
' and the array to CreateBlower. CreateBlower converts every length to metres with
' UnitLengthMltPlr and loads a base assembly. It adds the fan, outlet, inlets, casing, material,
' grid and optional duct through FloXML74 calls, and calls BuildFacetedInlet for the faceted inlet
' ring and hub before saving the document.
Option Explicit On
Imports MSXML2
Imports System.IO
Imports System.Math


Public Class Form1

    Private Sub BtnCSV_Click(sender As Object, e As EventArgs) Handles BtnCSV.Click
        OpenCSV.ShowDialog()
        ' The text box changes only when the dialog leaves a non-empty file name.
        If OpenCSV.FileName.Length > 0 Then TBCSV.Text = OpenCSV.FileName
    End Sub

    ''' <summary>
    ''' RBH is checked by default, so CreateBlower uses a "high" sheared outlet profile unless the
    ''' user picks otherwise.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RBFD.Checked = True
        RBH.Checked = True
        RBDY.Checked = True
    End Sub

    ''' <summary>
    ''' oFan must be a two-dimensional array from CSVToArray, with column 0 holding flow and column
    ''' 1 holding pressure. Every geometry call works in metres, so the conversions below must run
    ''' before any dimension is used.
    ''' </summary>
    Private Sub CreateBlower(sXMLNm As String, sXMLPath As String, oFan As Object)
        ' Create the XML document
        Dim oXML As New DOMDocument60
        Dim oFloXML As New FloXML74

        Dim bSingleInlet As Boolean

        Dim dCasingLng As Double, dCasingWdth As Double, dCasingHt As Double, dU2M As Double, dHubDia As Double,
            X0 As Double, Y0 As Double, dInXOff As Double, dInYOff As Double, dInWdth As Double,
            dOutHt As Double, dOutWdth As Double, dOutYOff As Double
        Dim dEncLng As Double, dPwr As Double, iOutletConnectionLevel As Integer
        Dim dZSz As Double, bEnc As Boolean
        Dim sMaxVelSide As String, bConstShear As Boolean

        Dim dMaxFlow As Double, dMaxPressure As Double
        Dim lRow As Long
        Dim iSrfcsPerQuad As Integer = 3

        ' This value is the facet count passed to BuildFacetedInlet, and 12 gives two wedge steps
        ' per quadrant there.
        iOutletConnectionLevel = 12

        ' Converts from the unit chosen in the combo box to metres; an unrecognised unit yields 1,
        ' so the values pass through unscaled.
        dU2M = UnitLengthMltPlr(CBUnit.Text, "m")

        ' ****************** GET USER INPUT VALUES ******************
        dCasingLng = CDbl(TBBL.Text)
        dCasingWdth = CDbl(TBBW.Text)
        dCasingHt = CDbl(TBBH.Text)

        dInWdth = CDbl(TBIDI.Text)
        dHubDia = CDbl(TBIDH.Text)
        dInXOff = CDbl(TBIXO.Text)
        dInYOff = CDbl(TBIYO.Text)

        dOutHt = CDbl(TBOOH.Text)
        dOutWdth = CDbl(TBOOW.Text)
        dOutYOff = CDbl(TBOYO.Text)

        dEncLng = CDbl(TBDL.Text)

        ' All lengths are scaled to metres, but dPwr is not a length and is left as entered.
        dCasingLng *= dU2M
        dCasingWdth *= dU2M
        dCasingHt *= dU2M
        dInWdth *= dU2M
        dHubDia *= dU2M
        dInXOff *= dU2M
        dInYOff *= dU2M
        dOutHt *= dU2M
        dOutWdth *= dU2M
        dOutYOff *= dU2M
        dEncLng *= dU2M

        dPwr = CDbl(TBQ.Text)

        ' Each flag starts at its default and is cleared only by the matching control, so an unset
        ' control keeps the default.
        bEnc = True
        bSingleInlet = True
        bConstShear = True
        sMaxVelSide = "None"

        ' Check to see if there is an enclosure
        If RBDN.Checked = True Then bEnc = False
        If CBConfig.Text = "Dual" Then bSingleInlet = False
        If RBC.Checked = False Then bConstShear = False

        If RBL.Checked = True Then sMaxVelSide = "low"
        ' RBH is tested after RBL, so it wins if both are checked; if neither is checked, "None"
        ' selects the normal outlet profile below.
        If RBH.Checked = True Then sMaxVelSide = "high"


        ' ****************** GET COLUMN MAX IN FAN ARRAY ******************
        dMaxFlow = 0
        dMaxPressure = 0
        ' LBound(oFan) is the lower bound of the first dimension, but it is also used as the
        ' column index; this works because CSVToArray builds a zero-based array. Both maxima start
        ' at 0, so a curve with only negative values reports 0.
        For lRow = LBound(oFan) To UBound(oFan)
            ' Column 0 is flow curve
            If oFan(lRow, LBound(oFan)) > dMaxFlow Then dMaxFlow = oFan(lRow, LBound(oFan))

            ' Column 1 is pressure curve
            If oFan(lRow, LBound(oFan) + 1) > dMaxPressure Then dMaxPressure = oFan(lRow, LBound(oFan) + 1)
        Next

        ' X0 and Y0 are the corner of the square inlet: centred in the casing, then shifted by the
        ' offsets. For example, a length of 0.3 and an inlet width of 0.1 with no offset give X0 =
        ' 0.1.
        X0 = 0.5 * (dCasingLng - dInWdth) + dInXOff
        Y0 = 0.5 * (dCasingWdth - dInWdth) + dInYOff
        ' The casing height is split into thirds; inlets sit at 1/3 and 2/3 of the height.
        dZSz = dCasingHt / 3

        ' The base assembly must be loaded first, because every later call appends to oXML.
        oXML.loadXML(oFloXML.FTBase_Assembly(sXMLPath, sXMLNm))

        oFloXML.gRecirc(oXML, "Blower", dPwr, dMaxPressure, dMaxFlow, oFan, 0, 0, 0, "")
        ' Uniform leaves sMaxVelSide as "None" and gives a normal profile. The shear model matters
        ' only for Low or High.
        If sMaxVelSide = "None" Then
            ' The outlet sits on the far x face at dCasingLng and is centred in height. For
            ' example, a casing 0.3 tall with a 0.1 outlet puts it at z = 0.1.
            oFloXML.gSupplyExtract(oXML, "Blower", "Blower Outlet", False, True, True, dOutWdth, dOutHt, dCasingLng, dOutYOff, 0.5 * (dCasingHt - dOutHt), {0, 1, 0, 0, 0, 1, -1, 0, 0}, "normal", "x", "high", "constant")
        Else
            If bConstShear = True Then
                oFloXML.gSupplyExtract(oXML, "Blower", "Blower Outlet", False, True, True, dOutWdth, dOutHt, dCasingLng, dOutYOff, 0.5 * (dCasingHt - dOutHt), {0, 1, 0, 0, 0, 1, -1, 0, 0}, "sheared", "x", sMaxVelSide, "constant")
            Else
                oFloXML.gSupplyExtract(oXML, "Blower", "Blower Outlet", False, True, True, dOutWdth, dOutHt, dCasingLng, dOutYOff, 0.5 * (dCasingHt - dOutHt), {0, 1, 0, 0, 0, 1, -1, 0, 0}, "sheared", "x", sMaxVelSide, "flow_dependent")
            End If
        End If

        ' These coordinates equal X0 and Y0 written out in full; the first inlet is at two thirds
        ' of the casing height.
        oFloXML.gSupplyExtract(oXML, "Blower", "Blower Inlet:1", False, False, True, dInWdth, dInWdth, 0.5 * dCasingLng + dInXOff - 0.5 * dInWdth, 0.5 * dCasingWdth + dInYOff - 0.5 * dInWdth, 2 * dZSz, "", "normal", "x", "high", "constant")
        ' Only the dual configuration adds a second inlet, at one third of the casing height.
        If bSingleInlet = False Then oFloXML.gSupplyExtract(oXML, "Blower", "Blower Inlet:2", False, False, True, dInWdth, dInWdth, 0.5 * dCasingLng + dInXOff - 0.5 * dInWdth, 0.5 * dCasingWdth + dInYOff - 0.5 * dInWdth, dZSz, "", "normal", "x", "high", "constant")

        oFloXML.gAssembly(oXML, "Casing", 0, 0, 0, "", "Fan Material", False, False, "", "", "", "")
        oFloXML.gCuboid(oXML, "Casing", dCasingLng, dCasingWdth, dCasingHt, 0, 0, 0, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "", "", "Casing", "")
        oFloXML.gHoleCub(oXML, "Casing", "Blower Inlet", "z_direction", X0, Y0, dInWdth, dInWdth, "open", "enclosure_set", "low_face", dCasingHt, "")
        ' The centre block fills the casing beneath or between the inlets. With a single inlet it
        ' runs from 0 up to the inlet at 2*dZSz; with two inlets it spans only the third between
        ' them.
        If bSingleInlet = True Then
            oFloXML.gCuboid(oXML, "Casing-Center", dInWdth, dInWdth, 2 * dZSz, X0, Y0, 0, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "", "", "Casing", "")
        Else
            oFloXML.gCuboid(oXML, "Casing-Center", dInWdth, dInWdth, dZSz, X0, Y0, dZSz, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "", "", "Casing", "")
        End If

        oFloXML.aMaterial(oXML, "Fan Material", 3, 0, 0, False, 0, 0, 3000, 200, "Fan Surface")
        oFloXML.aSurface(oXML, "Fan Surface", 0.8, 0, -1, {128, 128, 128})

        oFloXML.gRegion(oXML, "Blower Grid", dCasingLng, dCasingWdth, dCasingHt, 0, 0, 0, True, True, False, "Blower-Grid", "Blower-Grid", "Blower-Grid:Z", "Casing")
        ' The cell size is the radial width of the ring between inlet and hub divided by
        ' iSrfcsPerQuad. For example, a 0.1 inlet and a 0.04 hub give 0.5*0.06/3 = 0.01.
        oFloXML.aGridConstraint(oXML, "Blower-Grid", 0, 0.5 * (dInWdth - dHubDia) / iSrfcsPerQuad, 0.001, iSrfcsPerQuad, dCasingLng * 0.25)
        oFloXML.aGridConstraint(oXML, "Blower-Grid:Z", 5, 0, 0.00001, iSrfcsPerQuad, (dCasingLng * 0.1))

        ' The full casing height is passed as the prism height, and the inlet centre, not X0/Y0,
        ' is passed as the location.
        BuildFacetedInlet(oXML, "Casing", iOutletConnectionLevel, dInWdth, dHubDia, dCasingHt, 0.5 * dCasingLng + dInXOff, 0.5 * dCasingWdth + dInYOff)

        If bEnc = True Then
            ' The duct starts at the same x, y and z position as the outlet, so it continues from
            ' the outlet face.
            oFloXML.gEnclosure(oXML, "Outlet Duct", dEncLng, dOutWdth, dOutHt, 0.001, "external", True, "", {3, 3, 0, 0, 0, 0}, "", dCasingLng, dOutYOff, 0.5 * (dCasingHt - dOutHt), "Casing", False, False, "", "", "", "")
        End If

        oXML.save(sXMLPath)
    End Sub

    Private Sub BtnXML_Click(sender As Object, e As EventArgs) Handles BtnXML.Click
        ' Check to see if the fans csv exists
        Dim sFileName As String, oFanCurve As Object, sXMLNm As String
        sFileName = TBCSV.Text
        ' A missing file returns focus to the browse button before stopping.
        If Not My.Computer.FileSystem.FileExists(sFileName) Then
            MsgBox("Fan CSV path is incorrect.")
            BtnCSV.Select()
            Exit Sub
        Else
            oFanCurve = CSVToArray(sFileName)
            ' CSVToArray returns a message string instead of an array on failure, so the string is
            ' shown.
            If Not IsArray(oFanCurve) Then
                MsgBox(oFanCurve.ToString)
                Exit Sub
            End If
        End If

        sXMLNm = "Blower"
        SaveFloXML.FileName = sXMLNm
        ' A cancelled save dialog ends the click without writing anything.
        If SaveFloXML.ShowDialog() <> DialogResult.OK Then Exit Sub
        If SaveFloXML.FileName.Length > 0 Then
            Dim sFullPath As String = SaveFloXML.FileName
            Dim oFile As Object = My.Computer.FileSystem.GetFileInfo(sFullPath)
            ' The assembly name is the file name up to its first dot, so "my.blower.xml" gives
            ' "my".
            sXMLNm = Split(oFile.Name, ".")(0)
            CreateBlower(sXMLNm, sFullPath, oFanCurve)
        End If
    End Sub

    ''' <summary>
    ''' Returns an N x 2 array of the first two comma fields of each data row, stored as strings, or
    ''' a message string on any failure. A row with fewer than two fields throws, and the message is
    ''' returned.
    ''' </summary>
    Function CSVToArray(sCSVPath As String) As Object
        ' Convert the csv file to array
        Dim lLines As Long, lRng As Long, lStrtRng As Long, lCnt As Long
        Dim oTxt As Object, oArray As Object

        Try
            lLines = File.ReadAllLines(sCSVPath).Count
            ' Files with fewer than two lines are rejected before parsing.
            If lLines < 2 Then
                Return "insufficient data points in file"
            End If

            oTxt = File.ReadAllLines(sCSVPath)
            ' lLines now holds the last index, which is the line count minus one.
            lLines = UBound(oTxt, 1)

            lCnt = 0

            ' Check to see if the 1st row is header
            If Not IsNumeric(Split(oTxt(LBound(oTxt, 1)), ",")(0)) Then
                lStrtRng = LBound(oTxt, 1) + 1
                ReDim oArray(lLines - 1, 1)
            Else
                lStrtRng = LBound(oTxt, 1)
                ReDim oArray(lLines, 1)
            End If

            For lRng = lStrtRng To lLines
                oArray(lCnt, 0) = Split(oTxt(lRng), ",")(0)
                oArray(lCnt, 1) = Split(oTxt(lRng), ",")(1)
                lCnt = lCnt + 1
            Next

            Return oArray
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Returns the factor that converts a length in sInputUnit to sOutputUnit. For example, "inch"
    ''' to "m" gives 0.0254, so 10 in becomes 0.254 m. Any unlisted pair returns 1, and "in" is
    ''' accepted only as an input unit.
    ''' </summary>
    Function UnitLengthMltPlr(sInputUnit As String, sOutputUnit As String) As Double
        UnitLengthMltPlr = 1

        ' Input units
        Select Case sInputUnit
            Case Is = "mm"
                Select Case sOutputUnit
                    Case Is = "mm"
                        UnitLengthMltPlr = 1
                    Case Is = "m"
                        UnitLengthMltPlr = 0.001
                    Case Is = "micron"
                        UnitLengthMltPlr = 1000
                    Case Is = "inch"
                        UnitLengthMltPlr = 0.03937007874015748
                    Case Is = "mil"
                        UnitLengthMltPlr = 39.37007874015748
                    Case Is = "ft"
                        UnitLengthMltPlr = 0.0032808398950131237
                End Select
            Case Is = "micron"
                Select Case sOutputUnit
                    Case Is = "mm"
                        UnitLengthMltPlr = 0.001
                    Case Is = "m"
                        UnitLengthMltPlr = 0.000001
                    Case Is = "micron"
                        UnitLengthMltPlr = 1
                    Case Is = "inch"
                        UnitLengthMltPlr = 0.000039370078740157485
                    Case Is = "mil"
                        UnitLengthMltPlr = 0.03937007874015748
                    Case Is = "ft"
                        UnitLengthMltPlr = 0.000003280839895013124
                End Select
            Case Is = "inch", "in"
                Select Case sOutputUnit
                    Case Is = "mm"
                        UnitLengthMltPlr = 25.4
                    Case Is = "m"
                        UnitLengthMltPlr = 0.0254
                    Case Is = "micron"
                        UnitLengthMltPlr = 25400
                    Case Is = "inch"
                        UnitLengthMltPlr = 1
                    Case Is = "mil"
                        UnitLengthMltPlr = 1000
                    Case Is = "ft"
                        UnitLengthMltPlr = 1 / 12
                End Select
            Case Is = "mil"
                Select Case sOutputUnit
                    Case Is = "mm"
                        UnitLengthMltPlr = 0.0254
                    Case Is = "m"
                        UnitLengthMltPlr = 0.0000254
                    Case Is = "micron"
                        UnitLengthMltPlr = 25.4
                    Case Is = "inch"
                        UnitLengthMltPlr = 0.001
                    Case Is = "mil"
                        UnitLengthMltPlr = 1
                    Case Is = "ft"
                        UnitLengthMltPlr = 1 / 12000
                End Select

            Case Is = "ft"
                Select Case sOutputUnit
                    Case Is = "mm"
                        UnitLengthMltPlr = 304.79999999999995
                    Case Is = "m"
                        UnitLengthMltPlr = 0.30479999999999996
                    Case Is = "micron"
                        UnitLengthMltPlr = 304799.99999999994
                    Case Is = "inch"
                        UnitLengthMltPlr = 12
                    Case Is = "mil"
                        UnitLengthMltPlr = 12000
                    Case Is = "ft"
                        UnitLengthMltPlr = 1
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Builds one quadrant of stepped prisms and cuboids that approximate the iFac-sided inlet,
    ''' repeats it through four rotated sub-assemblies, and then adds a faceted hub cylinder.
    ''' dXCrnrLc and dYCrnrLc are the inlet centre.
    ''' </summary>
    Sub BuildFacetedInlet(oXML As DOMDocument60, sAssyNm As String, iFac As Integer, dInletDia As Double, dHubDia As Double, dZSz As Double, dXCrnrLc As Double, dYCrnrLc As Double)
        Dim pi As Double, dFacetWdth As Double, dFacetDepth As Double, sPreNm As String, d1stCbrWdth As Double,
            dRadUsed As Double, dRadB As Double, dRadStep As Double, dTheta As Double, dIncDx As Double, dIncDy As Double, I As Integer,
            iCbrQuadCtr As Integer, dTempX1 As Double, dTempY1 As Double

        Dim oFloXML As New FloXML74
        sPreNm = "Faceted Inlet"

        pi = 4 * Atan(1)
        ' dFacetDepth equals dInletDia*tan(pi/iFac), the side length of the polygon around a
        ' circle of that diameter. For 12 facets and a 0.1 inlet this is about 0.0268.
        dFacetWdth = dInletDia / Cos(pi / iFac)

        dFacetDepth = dFacetWdth * Sin(pi / iFac)
        ' (iFac-4)/4 is assigned to an Integer, so VB rounds it; 12 facets give 2 steps per
        ' quadrant.
        iCbrQuadCtr = (iFac - 4) / 4

        dTheta = 2 * pi / iFac
        dRadStep = pi / (iFac / 2)

        dRadUsed = dInletDia / 2
        d1stCbrWdth = dFacetDepth / 2

        oFloXML.aGridConstraint(oXML, sPreNm & "-Grid", 3, 0, 0.0001, 0, 0)

        oFloXML.gAssembly(oXML, sPreNm, dXCrnrLc, dYCrnrLc, 0, sAssyNm, "", False, False, "", "", "", "")

        ' Each Quad assembly's matrix applies a further quarter turn about z, so one set of pieces
        ' placed in all four reproduces the whole ring.
        oFloXML.gAssembly(oXML, "Quad:1", 0, 0, 0, sPreNm, "", False, False, "", "", "", {1, 0, 0, 0, 1, 0, 0, 0, 1})
        oFloXML.gAssembly(oXML, "Quad:2", 0, 0, 0, sPreNm, "", False, False, "", "", "", {0, -1, 0, 1, 0, 0, 0, 0, 1})
        oFloXML.gAssembly(oXML, "Quad:3", 0, 0, 0, sPreNm, "", False, False, "", "", "", {-1, 0, 0, 0, -1, 0, 0, 0, 1})
        oFloXML.gAssembly(oXML, "Quad:4", 0, 0, 0, sPreNm, "", False, False, "", "", "", {0, 1, 0, -1, 0, 0, 0, 0, 1})

        ' Each step tilts the next facet by dRadStep and splits its depth into x and y parts.
        ' d1stCbrWdth grows by x and dRadUsed shrinks by y. For 12 facets and a 0.1 inlet, step 1
        ' (30 degrees) gives dx about 0.0232 and dy about 0.0134, with a cuboid 0.0134 wide; at
        ' step 2 (60 degrees) d1stCbrWdth reaches 0.05, so dTempY1 is 0 and no cuboid is added.
        For I = 1 To iCbrQuadCtr
            dRadB = dRadStep * I
            dIncDx = dFacetDepth * Cos(dRadB)
            dIncDy = dFacetDepth * Sin(dRadB)
            d1stCbrWdth = d1stCbrWdth + dIncDx
            dTempY1 = 0.5 * dInletDia - d1stCbrWdth

            For J As Integer = 1 To 4
                oFloXML.gPrism(oXML, "Inlet-Prism:" & CStr(I), dIncDy, dIncDx, dZSz, dRadUsed,
                d1stCbrWdth, 0, "", 0, "", "all", "", "all", "", "",
                "all", sPreNm & "-Grid", sPreNm & "-Grid", "", "Quad:" & CStr(J),
                {-1, 0, 0, 0, -1, 0, 0, 0, 1})
                ' A cuboid fills the space left outside the prism only while the stepped edge has
                ' not yet reached the inlet radius.
                If dTempY1 > 0 Then
                    oFloXML.gCuboid(oXML, "Inlet-Cub:" & CStr(I), dIncDy, dTempY1, dZSz, dRadUsed - dIncDy, d1stCbrWdth, 0, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "", "", "Quad:" & CStr(J), "")
                End If
            Next

            ' The next step starts inward by this facet's y extent.
            dRadUsed = dRadUsed - dIncDy
        Next

        dFacetWdth = dHubDia / Cos(pi / iFac)
        dFacetDepth = dFacetWdth * Sin(pi / iFac)
        dRadB = pi / (iFac / 2)

        dIncDx = dFacetDepth * Cos(dRadB)
        dIncDy = dFacetDepth * Sin(dRadB)

        ' The hub grid cell is half of the smaller component of one hub facet step.
        dTempX1 = dIncDy / 2
        If dIncDx < dIncDy Then dTempX1 = dIncDx / 2
        oFloXML.aGridConstraint(oXML, "Hub-Grid", 0, dTempX1, 0.0001, 0, 0)

        ' The hub is attached to "Casing" directly rather than to sAssyNm, and it is centred at
        ' the inlet centre with the same facet count.
        oFloXML.gCylinder(oXML, "Hub", 0.5 * dHubDia, dZSz, CStr(iFac) & " facets", dXCrnrLc, dYCrnrLc, 0, "", 0, "", False, "", "", "", "", "", "Casing", "")
    End Sub


End Class
