' Builds an angled fan for a flow model in an MSXML DOM: cowl and hub geometry, plus swirl sources
' whose velocities come from a fan-curve estimate. Fan_4FacetCowl turns the rows from
' v4FacetFanPoints into gCuboid calls. Fan_DetailedCowlHubSource takes the classified grid from
' vDetailedFanPoints and merges runs of cowl or hub cells into cuboids. When swirl is on, it also
' adds one source per source cell and sets that source's velocity through SwirlComponents and
' aXYZVelQSource. The two point generators share the same angle, step-size and panel-count
' arithmetic, but they swap which axis uses sine and which uses cosine.
Imports MSXML2
''' <summary>
''' The class holds no fields, so each member depends only on its arguments and on the DOM passed
''' in.
''' </summary>
Public Class AngFan

#Region "Fan Source Section"


    ''' <summary>
    ''' Adds a named source_att block with x, y and z velocity options of type "total", and a
    ''' temperature option only when dQHeat is nonzero, so a zero heat value can never be written.
    ''' If a source_att with this name already exists, nothing changes, so calling it again never
    ''' updates the stored values. An "//attributes" element must already exist, because the first
    ''' line appends under it.
    ''' </summary>
    Public Sub aXYZVelQSource(xmldoc As DOMDocument60, ByVal sSrcNm As String, ByVal dXVel As Double, ByVal dYVel As Double, ByVal dZVel As Double, Optional dQHeat As Double = 0)

        'code requires presence of "//attributes/sources" element so if not present, add it
        If xmldoc.selectSingleNode("//attributes/sources") Is Nothing Then xmldoc.selectSingleNode("//attributes").appendChild(xmldoc.createElement("sources"))

        ' Both node variables are reset to Nothing after each block, so each option is found again
        ' through XPath rather than reused.
        Dim oXmlSrc, oXmlSrcOpt As IXMLDOMNode

        'if imbedded element with source name doesn't exist, add a new source attributes block
        If xmldoc.selectSingleNode("//sources/source_att[name='" & sSrcNm & "']") Is Nothing Then
            ' The new source_att is appended last under sources, which is why the following option
            ' lookups can use source_att[last()] to reach it.
            oXmlSrc = xmldoc.selectSingleNode("//attributes/sources").appendChild(xmldoc.createElement("source_att"))
            With oXmlSrc
                .appendChild(xmldoc.createElement("name"))
                .lastChild.text = sSrcNm
                .appendChild(xmldoc.createElement("source_options"))
            End With
            oXmlSrc = Nothing
            ' Every option is appended to the source_options of the last source_att, which is the
            ' block created just above, in the order x, y, z and then temperature.
            oXmlSrcOpt = xmldoc.selectSingleNode("//sources/source_att[last()]/source_options").appendChild(xmldoc.createElement("option"))
            With oXmlSrcOpt
                .appendChild(xmldoc.createElement("applies_to"))
                .lastChild.text = "x_velocity"
                .appendChild(xmldoc.createElement("type"))
                .lastChild.text = "total"
                .appendChild(xmldoc.createElement("value"))
                ' Assigning a Double to text turns it into a string through implicit conversion,
                ' so the stored format follows the current culture settings.
                .lastChild.text = dXVel
            End With
            oXmlSrcOpt = Nothing
            oXmlSrcOpt = xmldoc.selectSingleNode("//sources/source_att[last()]/source_options").appendChild(xmldoc.createElement("option"))
            With oXmlSrcOpt
                .appendChild(xmldoc.createElement("applies_to"))
                .lastChild.text = "y_velocity"
                .appendChild(xmldoc.createElement("type"))
                .lastChild.text = "total"
                .appendChild(xmldoc.createElement("value"))
                .lastChild.text = dYVel
            End With
            oXmlSrcOpt = Nothing
            oXmlSrcOpt = xmldoc.selectSingleNode("//sources/source_att[last()]/source_options").appendChild(xmldoc.createElement("option"))
            With oXmlSrcOpt
                .appendChild(xmldoc.createElement("applies_to"))
                .lastChild.text = "z_velocity"
                .appendChild(xmldoc.createElement("type"))
                .lastChild.text = "total"
                .appendChild(xmldoc.createElement("value"))
                .lastChild.text = dZVel
            End With
            oXmlSrcOpt = Nothing
            ' A heat value of exactly 0 is treated as "no heat", so the temperature option is left
            ' out.
            If dQHeat <> 0 Then
                oXmlSrcOpt = xmldoc.selectSingleNode("//sources/source_att[last()]/source_options").appendChild(xmldoc.createElement("option"))
                With oXmlSrcOpt
                    .appendChild(xmldoc.createElement("applies_to"))
                    .lastChild.text = "temperature"
                    .appendChild(xmldoc.createElement("type"))
                    .lastChild.text = "total"
                    .appendChild(xmldoc.createElement("value"))
                    .lastChild.text = dQHeat
                End With
                oXmlSrcOpt = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns a fourth-order polynomial in the ratio of estimated flow to maximum flow. At a ratio
    ''' of 1 the result is 0.65823, and at a ratio of 0 it is -0.0017.
    ''' </summary>
    Function dFanEff(ByVal dEstFlow As Double, ByVal dMaxVolFlow As Double) As Double
        Dim dPr As Double
        ' With Double operands, a zero dMaxVolFlow gives an infinite or NaN ratio rather than
        ' raising an error.
        dPr = dEstFlow / dMaxVolFlow
        dFanEff = -1.08797 * dPr ^ 4 + 1.6914 * dPr ^ 3 - 1.1195 * dPr ^ 2 + 1.176 * dPr - 0.0017
    End Function

    ''' <summary>
    ''' Returns a three-element array of x, y and z source velocity for one source cell at (dXpos,
    ''' dYPos). The magnitude is one share of a momentum figure estimated from the fan curve vFC.
    ''' That share is directed tangentially around the fan centre (0.5*dOd, 0.5*dOd) and then
    ''' rotated by the fan angle. lNumSrc splits the total evenly across sources, so it must be the
    ''' full source count.
    ''' </summary>
    Function SwirlComponents(ByVal dXpos As Double, ByVal dYPos As Double, ByVal dOd As Double, ByVal dHD As Double, ByVal dAngDeg As Double, ByVal lNumSrc As Long, ByVal dEstVolRate As Double, ByVal vFC As Object, ByVal dSwirlVel As Double, ByVal bISCW As Boolean) As Object
        Dim dPi As Double = 3.14159265358979, dRhoAir As Double = 1.1614, _
            dArea As Double, dRefPress As Double, _
            dCA As Double, dSA As Double, dUVel As Double, dSwirlx As Double, dSwirly As Double, _
            lCntr As Long, dSrcVelX As Double, dSrcVelZ As Double, _
            dSrcVelY As Double
        Dim dOutArray As Object, dStallRate As Double, dMaxFlow As Double, dP0Pts As Double, dEstVelmag As Double, dPosRad As Double, dSwirlSrcX As Double, dSwirlSrcY As Double
        Dim dSAFan As Double, dCAFan As Double, dSwirlFixX As Double, dPVEst As Double, dEstFanEff As Double, dRadComp As Double

        ' The fan-angle sine and cosine rotate the swirl vector at the end. dSA and dCA, for the
        ' negated angle, are computed but do not reach the result.
        dSAFan = Math.Sin(dAngDeg * dPi / 180)
        dCAFan = Math.Cos(dAngDeg * dPi / 180)
        dSA = Math.Sin(-dAngDeg * dPi / 180)
        dCA = Math.Cos(-dAngDeg * dPi / 180)

        ' Annulus area between the outer diameter dOd and the hub diameter dHD. For example, dOd=1
        ' and dHD=0.5 give 0.589.
        dArea = 0.25 * dPi * (dOd ^ 2 - dHD ^ 2)
        ' Equals sqrt((R^2+r^2)/2) with R=dOd/2 and r=dHD/2, the root-mean-square radius of the
        ' annulus, used as the lever arm in dPVEst. For dOd=1 and dHD=0 it is 0.354.
        dRadComp = ((dOd ^ 2 + dHD ^ 2) ^ 0.5) / (2 * 2 ^ 0.5)

        ' Mean axial velocity through the annulus at the estimated volume flow.
        dEstVelmag = (dEstVolRate / dArea)

        ' vFC is a two-column table: the first column is flow and the second is the value
        ' interpolated into dStallRate. It is scanned for the first row whose flow exceeds
        ' dEstVolRate, and the second column is linearly interpolated between that row and the one
        ' before. Example: rows (0,100), (1,80), (2,40) with a flow of 1.5 give
        ' (40-80)/(2-1)*(1.5-1)+80 = 60.
        For lCntr = LBound(vFC) To UBound(vFC)
            If vFC(lCntr, LBound(vFC)) > dEstVolRate Then
                dStallRate = ((vFC(lCntr, LBound(vFC) + 1) - vFC(lCntr - 1, LBound(vFC) + 1)) / (vFC(lCntr, LBound(vFC)) - vFC(lCntr - 1, LBound(vFC)))) * _
                             (dEstVolRate - vFC(lCntr - 1, LBound(vFC))) + vFC(lCntr - 1, LBound(vFC) + 1)
                Exit For
            ElseIf vFC(lCntr, LBound(vFC) + 1) > dStallRate Then
                dStallRate = vFC(lCntr, LBound(vFC) + 1)
            End If
        Next
        ' The second pass takes the largest flow in the table as the maximum flow passed to
        ' dFanEff. In the example table above, that is 2, giving a ratio of 0.75.
        dMaxFlow = 0
        For lCntr = LBound(vFC) To UBound(vFC)
            If vFC(lCntr, LBound(vFC)) > dMaxFlow Then dMaxFlow = vFC(lCntr, LBound(vFC))
        Next
        dEstFanEff = dFanEff(dEstVolRate, dMaxFlow)
        ' Interpolated curve value plus dynamic pressure, divided by density, swirl velocity, rms
        ' radius and efficiency. A small efficiency makes this value large, and a zero swirl
        ' velocity gives an infinite value.
        dPVEst = (dStallRate + 0.5 * dRhoAir * dEstVelmag ^ 2) / (dRhoAir * dSwirlVel * dRadComp * dEstFanEff)
        dSwirlFixX = dPVEst / (0.5 * dHD)
        ' Absolute value, so the swirl direction is set only by bISCW below and never by the sign
        ' of the curve value.
        dRefPress = (dRhoAir * dEstVelmag * dArea * 0.5 * dHD * Math.Abs(dSwirlFixX))
        ' Each source gets an equal share. For example, a total of 4 with lNumSrc=8 gives 0.5 per
        ' source.
        dP0Pts = dRefPress / lNumSrc

        ' The position is made relative to the fan centre, which sits half a diameter in from the
        ' origin on both axes.
        dSwirlx = (dXpos - 0.5 * dOd)
        dSwirly = (dYPos - 0.5 * dOd)

        ' Polar angle of the cell about the fan centre. Note that arctan2 takes x first here.
        dPosRad = arctan2(dSwirlx, dSwirly)
        dUVel = 0
        ' (sin, -cos) times the magnitude is the clockwise tangent to the angle from arctan2, and
        ' the else branch gives the anticlockwise tangent. At angle 0 the clockwise vector is (0,
        ' -P).
        If bISCW = True Then
            dSwirlSrcX = dP0Pts * Math.Sin(dPosRad)
            dSwirlSrcY = -1 * dP0Pts * Math.Cos(dPosRad)
        Else
            dSwirlSrcX = -1 * dP0Pts * Math.Sin(dPosRad)
            dSwirlSrcY = dP0Pts * Math.Cos(dPosRad)
        End If


        ' dUVel is fixed at 0, so the axial term drops out. The x component stays as it is, and
        ' the in-plane y component is split between y and z by the fan angle. At 30 degrees, a
        ' swirl y of 1 becomes y=0.866 and z=-0.5.
        dSrcVelX = dSwirlSrcX
        dSrcVelY = -dUVel * dSAFan + dSwirlSrcY * dCAFan
        dSrcVelZ = -dUVel * dCAFan - dSwirlSrcY * dSAFan

        ' The result is returned as an Object array so callers index it late-bound as
        ' SwirlVel(0..2).
        ReDim dOutArray(2)
        dOutArray(0) = dSrcVelX
        dOutArray(1) = dSrcVelY
        dOutArray(2) = dSrcVelZ
        SwirlComponents = dOutArray

    End Function

    ''' <summary>
    ''' Four-quadrant angle of (x, y) in radians, built from Atan(y/x). For negative x it adds pi
    ''' with the sign of y, and a full pi when y is 0. Example: (-1, 1) gives -pi/4 + pi = 3pi/4. A
    ''' zero x gives plus or minus pi/2, and the origin gives 0.
    ''' </summary>
    Function arctan2(ByVal x As Double, ByVal y As Double) As Object
        Select Case x
            Case Is > 0
                arctan2 = Math.Atan(y / x)
            Case Is < 0
                ' Math.Sign(0) is 0, so with y=0 nothing is added here, and the next line adds pi
                ' to reach pi instead of 0.
                arctan2 = Math.Atan(y / x) + 3.14159265358979 * System.Math.Sign(y)
                If y = 0 Then arctan2 = arctan2 + 3.14159265358979
            ' The literal is pi/2, so points straight above or below the centre get plus or minus
            ' 90 degrees.
            Case 0
                arctan2 = 1.5707963267949 * System.Math.Sign(y)
        End Select
    End Function

#End Region

#Region "Fan Geometry Section"

    ''' <summary>
    ''' Builds a collapsed-plate cowl from the v4FacetFanPoints rows. Each row's column 3 picks a
    ''' case that places side walls at both x ends and plates that join it to the previous row's
    ''' top. Names follow "Cowl_&lt;row&gt;_&lt;side&gt;", and later cases reuse the previous row's
    ''' values, so the row order from v4FacetFanPoints must be kept.
    ''' </summary>
    Public Sub Fan_4FacetCowl(ByVal oXML As DOMDocument60, ByVal dOd As Double, ByVal dHD As Double, ByVal dDpth As Double, ByVal dAng As Double, ByVal nStps As Long)
        Dim oFlo As New FloXML74()
        Dim Points As Object, CntrCntr As Long
        Dim dPi As Double = 3.14159265358979, dAngRad As Double, dCos As Double, dSin As Double
        Dim dYCont As Double, dXCont As Double, dZCont As Double, dCuboidX As Double, dCuboidY As Double, dCuboidZ As Double
        Dim dLowYpos As Double, dLowYDims As Double
        Dim dHubDpth As Double

        ' The step sizes must match those used in v4FacetFanPoints: dYCont uses the sine, dZCont
        ' uses the cosine, and dXCont is an even split of dOd.
        dAngRad = dAng * dPi / 180
        dSin = Math.Sin(dAngRad)
        dCos = Math.Cos(dAngRad)

        dYCont = dOd * dSin / nStps
        dZCont = dOd * dCos / nStps
        dXCont = dOd / nStps

        ' Each row holds column 0 (stepped by dZCont, used here as Y), column 1 (stepped by
        ' dYCont, used as Z), column 2 (a height) and column 3 (a case code 1, 2 or 3).
        Points = v4FacetFanPoints(dOd, dDpth, dHD, dAng, nStps)

        ' The array comes back zero-based from v4FacetFanPoints, so the loop starts at 0.
        For CntrCntr = 0 To UBound(Points)
            dCuboidX = 0
            dCuboidY = Points(CntrCntr, 0)
            dCuboidZ = Points(CntrCntr, 1)
            dHubDpth = Points(CntrCntr, 2)

            ' Rows hold cell centres, so half a step is subtracted on each axis to get the
            ' position passed to gCuboid.
            dCuboidX = dCuboidX - 0.5 * dXCont
            dCuboidY = dCuboidY - 0.5 * dZCont
            dCuboidZ = dCuboidZ - 0.5 * dYCont
            ' Code 1 marks rows from the first panel group, code 3 rows from the middle group, and
            ' code 2 rows from the last group, matching the three loops in v4FacetFanPoints.
            Select Case Points(CntrCntr, 3)
                Case 1
                    ' The x walls are placed one step before 0 and at dOd, each one dXCont thick,
                    ' dZCont long and the row height tall.
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_xlow", dXCont, dZCont, dHubDpth, dCuboidX, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "x_direction", "mid_face", "Collapsed", "")
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_xhigh", dXCont, dZCont, dHubDpth, dCuboidX + dOd, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "x_direction", "mid_face", "Collapsed", "")
                    ' Later rows start their y plate at the previous row's top (its Z plus its
                    ' height, minus half a step). The first row starts at 0, so the plate closes
                    ' the gap between the two.
                    If CntrCntr <> 0 Then
                        dLowYpos = Points(CntrCntr - 1, 1) + Points(CntrCntr - 1, 2) - (0.5 * dYCont)
                        dLowYDims = dCuboidZ + dHubDpth - dLowYpos
                        oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_ylow", dOd, dZCont, dLowYDims, 0, dCuboidY, dLowYpos, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "y_direction", "low_face", "Collapsed", "")
                    Else
                        dLowYpos = 0
                        dLowYDims = dCuboidZ + dHubDpth - dLowYpos
                        oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_ylow", dOd, dZCont, dLowYDims, 0, dCuboidY, dLowYpos, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "y_direction", "low_face", "Collapsed", "")
                    End If
                    ' The z plate sits directly on top of the y plate just placed, one dYCont
                    ' thick.
                    dLowYpos = dLowYpos + dLowYDims
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_zhigh", dOd, dZCont, dYCont, 0, dCuboidY, dLowYpos, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "z_direction", "low_face", "Collapsed", "")
                Case 2
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_xlow", dXCont, dZCont, dHubDpth, dCuboidX, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "x_direction", "mid_face", "Collapsed", "")
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_xhigh", dXCont, dZCont, dHubDpth, dCuboidX + dOd, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "x_direction", "mid_face", "Collapsed", "")
                    ' Code 2 rows look back to the previous row's start. A code 2 row at index 0
                    ' would read row -1, so these rows must follow at least one other row.
                    dLowYpos = Points(CntrCntr - 1, 1) - (0.5 * dYCont)
                    dLowYDims = dCuboidZ - dLowYpos
                    ' The plate is skipped when the previous start is not below this row, so zero
                    ' or negative sizes are never passed.
                    If dLowYDims > 0 Then oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_yhigh", dOd, dZCont, dLowYDims, 0, dCuboidY, dLowYpos, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "y_direction", "low_face", "Collapsed", "")
                    dLowYpos = dLowYpos + dLowYDims
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_zlow", dOd, dZCont, dYCont, 0, dCuboidY, dLowYpos, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "z_direction", "low_face", "Collapsed", "")
                    ' The last row closes the cowl with an extra y plate, indexed one past the
                    ' final row.
                    If CntrCntr = UBound(Points) Then
                        oFlo.gCuboid(oXML, "Cowl_" & CntrCntr + 1 & "_yhigh", dOd, dZCont, dHubDpth, 0, dCuboidY, dLowYpos, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "y_direction", "high_face", "Collapsed", "")
                        Dim lCrctCner As Double, dCrctCnerLim As Double, dIntCrctCner As Double
                        ' This compares Doubles exactly, so the corner check runs only when the
                        ' stored height equals one step exactly.
                        If dYCont = dHubDpth Then
                            lCrctCner = Math.Floor(dDpth / dCos / dYCont)
                            dIntCrctCner = dCuboidY * dSin + dCuboidZ * dCos + 0.5 * dYCont
                            dCrctCnerLim = (lCrctCner - 0.5) * dYCont * dCos
                            ' The cell is projected onto the rotated axis and compared with the
                            ' same cut used as dRadStatCut in v4FacetFanPoints. For example, 4
                            ' collapsed rows and a step of 0.05 at 30 degrees give a cut of
                            ' 3.5*0.05*0.866 = 0.152.
                            If dIntCrctCner <= dCrctCnerLim Then
                                oFlo.gCuboid(oXML, "Cowl_" & CntrCntr + 1 & "_zhigh", dOd, dZCont, dYCont, 0, dCuboidY, dLowYpos, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "z_direction", "high_face", "Collapsed", "")
                                ' The filler height is the previous row's height minus two steps.
                                ' This reads row CntrCntr-1, so the final row must not be the
                                ' first one.
                                dHubDpth = Points(CntrCntr - 1, 2) - (2 * dYCont)
                                oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_yhigh:1", dOd, dZCont, dHubDpth, 0, dCuboidY, dLowYpos + dYCont, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "y_direction", "low_face", "Collapsed", "")
                            End If
                        End If
                    End If
                Case 3
                    ' The first and last rows of this group get one full-depth y plate each, and
                    ' middle rows get a plate only where they follow a code 1 row.
                    If CntrCntr = LBound(Points) Then
                        oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_ylow", dOd, dZCont, dDpth, 0, dCuboidY, 0, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "y_direction", "low_face", "Collapsed", "")
                    ElseIf CntrCntr = UBound(Points) Then
                        oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_yhigh", dOd, dZCont, dDpth, 0, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "y_direction", "high_face", "Collapsed", "")
                    Else
                        ' A gap after the first panel group is closed from the previous row's top
                        ' to this row's top. When that size is not positive, the plate is skipped.
                        If Points(CntrCntr - 1, 3) = 1 Then
                            dLowYpos = Points(CntrCntr - 1, 1) + Points(CntrCntr - 1, 2) - (0.5 * dYCont)
                            dLowYDims = dCuboidZ + dHubDpth - dLowYpos
                            If dLowYDims > 0 Then oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_yhigh", dOd, dZCont, dLowYDims, 0, dCuboidY, dLowYpos, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "y_direction", "low_face", "Collapsed", "")
                        End If
                    End If
                    ' The x walls are added for every code 3 row, after any y plate.
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_xlow", dXCont, dZCont, dHubDpth, dCuboidX, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "x_direction", "mid_face", "Collapsed", "")
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_xhigh", dXCont, dZCont, dHubDpth, dCuboidX + dOd, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "x_direction", "mid_face", "Collapsed", "")


            End Select


        Next


    End Sub

    ''' <summary>
    ''' Returns a zero-based array of rows (centre along the cosine axis, centre along the sine
    ''' axis, height, case code) for Fan_4FacetCowl. It is built in three runs: codes 1, then 3,
    ''' then 2. A large scratch array is filled first, and only the rows written are copied out.
    ''' </summary>
    Function v4FacetFanPoints(ByVal dOd As Double, ByVal dDpth As Double, ByVal dHD As Double, ByVal dAngDeg As Double, ByVal nStps As Long)
        Dim CntrCntr As Integer
        Dim dPi As Double = 3.14159265358979, dAngRad As Double, dCos As Double, dSin As Double, dTanAng As Double
        Dim dYCont As Double, dXCont As Double, dZCont As Double, dCuboidX As Double, dCuboidZ As Double
        Dim dYHubVec As Double, dZHubVec As Double
        Dim dYIntercept As Double, dZIntercept As Double, dXIntercept As Double, dYChPoint As Double
        Dim ctrHalfPan As Integer, ctrFullPan As Integer, ctrRem As Integer
        Dim lctrCollPan As Integer, ctrCollPan As Integer, ctrDepthPan As Long, lBandWidth As Long
        Dim dRadStatCut As Double, lHeight As Double
        Dim lIHSq As Integer, ndSFPt As Long, lGeomSwitch As Integer
        Dim nOutArray As Object, lOptArray As Object, ctrFinal As Long

        dAngRad = dAngDeg * dPi / 180
        dSin = Math.Sin(dAngRad)
        dCos = Math.Cos(dAngRad)
        dTanAng = Math.Tan(dAngRad)

        ' dYCont uses the sine and dZCont the cosine, the opposite pairing to vDetailedFanPoints,
        ' and Fan_4FacetCowl relies on this pairing.
        dYCont = dOd * dSin / nStps
        dZCont = dOd * dCos / nStps
        dXCont = dOd / nStps

        ' Fixed intercepts of the tilted plane. dZHubVec and dYHubVec are the spans of the face
        ' plus depth along each axis.
        dYIntercept = 0
        dZIntercept = -(dOd * dSin)
        dZHubVec = dOd * dCos + dDpth * dSin
        dYHubVec = dDpth * dCos
        ' Total panel count. Example: dOd=1, nStps=10, 30 degrees and dDpth=0.2 give
        ' dZCont=0.0866, and (0.866+0.1)/0.0866 = 11.15, floored to 11.
        ctrHalfPan = Math.Floor((dZHubVec - dYIntercept) / dZCont)
        ' Panels taken up by the depth. In the same example, 0.1/0.0866 floors to 1.
        ctrFullPan = Math.Floor(dDpth * dSin / dZCont)
        ' This is nStps minus ctrFullPan, except where floating rounding in the floor drops one.
        lctrCollPan = Math.Floor(((dOd * dCos) - (dZCont * ctrFullPan)) / dZCont)
        ' Whatever remains of the total after the first two runs goes to the code 2 run.
        ctrRem = ctrHalfPan - ctrFullPan - lctrCollPan
        ' Depth expressed in sine steps along the tilted face. In the example, 0.2/0.866/0.05
        ' floors to 4, so code 3 rows get a height of (4+1)*0.05 = 0.25.
        ctrCollPan = Math.Floor(dDpth / dCos / dYCont)
        ctrDepthPan = Math.Floor((dYHubVec - dZIntercept) / dYCont)
        lBandWidth = ctrHalfPan * ctrDepthPan
        dRadStatCut = (ctrCollPan - 0.5) * dYCont * dCos
        ' The scratch array is sized as panels times depth rows and trimmed at the end to the
        ' ndSFPt rows actually written. A zero count gives an upper bound of -1, and ReDim then
        ' fails.
        ReDim nOutArray(lBandWidth - 1, 3)
        ndSFPt = 0

        ' Code 1 rows march outward: each centre steps one dZCont in column 0 and back one dYCont
        ' in column 1.
        For CntrCntr = 1 To ctrFullPan
            dCuboidZ = (CntrCntr - 0.5) * dZCont
            dCuboidX = -(CntrCntr - 0.5) * dYCont
            ' The horizontal distance from the cell to the tilted face, which is then rounded up
            ' to whole steps for the row height.
            dYChPoint = dCuboidZ / dTanAng - dCuboidX

            ' Floor plus one always gives at least one step of height for a positive distance.
            lIHSq = Math.Floor(dYChPoint / dYCont) + 1
            lHeight = lIHSq * dYCont
            ' A zero depth forces every row to one step high.
            If dDpth = 0 Then lHeight = dYCont
            lGeomSwitch = 1
            nOutArray(ndSFPt, 0) = dCuboidZ
            nOutArray(ndSFPt, 1) = dCuboidX
            nOutArray(ndSFPt, 2) = lHeight
            nOutArray(ndSFPt, 3) = lGeomSwitch
            ndSFPt = ndSFPt + 1
        Next
        ' Code 3 rows continue the same diagonal index after the full panels, all with the same
        ' height.
        For CntrCntr = 1 To lctrCollPan
            dCuboidZ = ((ctrFullPan + CntrCntr) - 0.5) * dZCont
            dCuboidX = -((ctrFullPan + CntrCntr) - 0.5) * dYCont
            lHeight = (ctrCollPan + 1) * dYCont
            If dDpth = 0 Then lHeight = dYCont
            lGeomSwitch = 3
            nOutArray(ndSFPt, 0) = dCuboidZ
            nOutArray(ndSFPt, 1) = dCuboidX
            nOutArray(ndSFPt, 2) = lHeight
            nOutArray(ndSFPt, 3) = lGeomSwitch
            ndSFPt = ndSFPt + 1
        Next
        ' With no depth there are no code 2 rows.
        If dDpth <> 0 Then
            For CntrCntr = 1 To ctrRem
                dCuboidZ = ((lctrCollPan + ctrFullPan + CntrCntr) - 0.5) * dZCont
                ' Column 1 is placed on the far facet line and then snapped up to the next whole
                ' step, plus half a step, so it lands on a cell centre.
                dCuboidX = (dCuboidZ - dOd * (dCos + dSin * dTanAng)) / dTanAng
                dCuboidX = (Math.Floor(dCuboidX / dYCont) + 1) * dYCont + (0.5 * dYCont)
                ' The intercept of the depth line at this row. The distance from the snapped start
                ' to this intercept, in steps, sets the height.
                dXIntercept = -(dCuboidZ - dDpth * (dSin + dCos / dTanAng)) * dTanAng
                dYChPoint = dXIntercept - dCuboidX
                lIHSq = Math.Floor(dYChPoint / dYCont)
                lHeight = (lIHSq + 1) * dYCont
                lGeomSwitch = 2
                nOutArray(ndSFPt, 0) = dCuboidZ
                nOutArray(ndSFPt, 1) = dCuboidX
                nOutArray(ndSFPt, 2) = lHeight
                nOutArray(ndSFPt, 3) = lGeomSwitch
                ndSFPt = ndSFPt + 1
            Next
        End If

        ' Only the filled rows are copied, so the caller's UBound equals the number of rows
        ' written minus one.
        ReDim lOptArray(ndSFPt - 1, 3)
        For ctrFinal = 0 To (ndSFPt - 1)
            lOptArray(ctrFinal, 0) = nOutArray(ctrFinal, 0)
            lOptArray(ctrFinal, 1) = nOutArray(ctrFinal, 1)
            lOptArray(ctrFinal, 2) = nOutArray(ctrFinal, 2)
            lOptArray(ctrFinal, 3) = nOutArray(ctrFinal, 3)
        Next
        v4FacetFanPoints = lOptArray

    End Function
#End Region


#Region "Detailed Geometry Test"

    ''' <summary>
    ''' Builds the detailed cowl and hub from the classified grid of vDetailedFanPoints. Consecutive
    ''' same-class cells along x in one row are merged into a single cuboid. When bSwirl is set,
    ''' each class 3 cell gets a source and velocity from SwirlComponents. The first pass must
    ''' finish before the swirl pass, because it counts the source cells that split the swirl total.
    ''' </summary>
    Sub Fan_DetailedCowlHubSource(ByVal oXML As DOMDocument60, ByVal dOd As Double, ByVal dHD As Double, ByVal dDpth As Double, _
                                  ByVal dAng As Double, ByVal nStps As Long, ByVal bSwirl As Boolean, ByVal dEstVolRate As Double, _
                                  ByVal vFC As Object, ByVal dSwirlVel As Double, ByVal b2D As Boolean, ByVal b4Fac As Boolean, ByVal bisCW As Boolean)

        Dim oFlo As New FloXML74(), ReportFile As Object, FS As Object, CntrCntr As Long, sFileNm As String
        Dim AngFanPoints As Object, CntrGeom As Long, bReport As Boolean = False
        Dim dPi As Double = 3.14159265358979, dAngRad As Double, dCos As Double, dSin As Double, lSrcNum As Long, ctrSrc As Long
        Dim dXCont As Double, dYCont As Double, dZCont As Double, dCuboidX As Double, dCuboidY As Double, dCuboidZ As Double
        Dim dStrtZ As Double, SwirlVel As Object
        Dim dSwirlx As Double, dSwirly As Double

        dAngRad = dAng * dPi / 180
        dSin = Math.Sin(dAngRad)
        dCos = Math.Cos(dAngRad)

        ' Here dYCont takes the cosine and dZCont the sine, matching vDetailedFanPoints so the
        ' half-step offsets line up.
        dXCont = dOd / nStps
        dYCont = dOd * dCos / nStps
        dZCont = dOd * dSin / nStps
        ctrSrc = 0
        ' Each returned row holds x, y, z, a boundary class in column 3 (0 open, 1 cowl, 2 hub, 3
        ' source) and a tag in column 4.
        AngFanPoints = vDetailedFanPoints(dOd, dDpth, dHD, dAng, nStps, b2D, b4Fac)
        If bReport = True Then
            FS = CreateObject("Scripting.FileSystemObject")
            sFileNm = "C:\temp\VBTest.csv"
            ReportFile = FS.CreateTextFile(sFileNm, True)
            ReportFile.writeline("X-loc,Y-loc,Z-loc,Boundary,Tag")
            For CntrCntr = 0 To UBound(AngFanPoints)
                dCuboidX = AngFanPoints(CntrCntr, 0)
                dCuboidY = AngFanPoints(CntrCntr, 1)
                dCuboidZ = AngFanPoints(CntrCntr, 2)
                ReportFile.writeline(dCuboidX & "," & dCuboidY & "," & dCuboidZ & "," & _
                                      AngFanPoints(CntrCntr, 3) & "," & AngFanPoints(CntrCntr, 4))
            Next
            ReportFile.Close()
            FS = Nothing
        End If
        CntrGeom = 0
        ' The loop variable is moved inside the Case blocks to skip cells already merged, so the
        ' For steps over whole runs.
        For CntrCntr = 0 To UBound(AngFanPoints)
            dCuboidX = AngFanPoints(CntrCntr, 0)
            dCuboidY = AngFanPoints(CntrCntr, 1)
            dCuboidZ = AngFanPoints(CntrCntr, 2)
            ' The corner of the first cell in a run is used as the origin for the merged cuboid.
            dCuboidX = dCuboidX - 0.5 * dXCont
            dCuboidY = dCuboidY - 0.5 * dYCont
            dCuboidZ = dCuboidZ - 0.5 * dZCont
            ' Only classes 1 to 3 are handled. Class 0 cells are skipped and create nothing.
            Select Case AngFanPoints(CntrCntr, 3)
                Case 1
                    dStrtZ = AngFanPoints(CntrCntr, 2)
                    ' The run continues while the class stays 1 and z is unchanged. CntrGeom
                    ' counts the cells, so the cuboid length is CntrGeom*dXCont. Example: four
                    ' cowl cells in a row with dXCont=0.1 give one cuboid 0.4 long.
                    Do While AngFanPoints(CntrCntr, 3) = 1
                        CntrCntr = CntrCntr + 1
                        CntrGeom = CntrGeom + 1
                        If CntrCntr > UBound(AngFanPoints) Then Exit Do
                        If Not dStrtZ = AngFanPoints(CntrCntr, 2) Then Exit Do
                    Loop

                    ' The index steps back to the last cell of the run, because the For's Next
                    ' will add one again.
                    CntrCntr = CntrCntr - 1
                    ' The name carries the run's last index and its cell count, so different runs
                    ' get different names.
                    oFlo.gCuboid(oXML, "Cowl_" & CntrCntr & "_" & CntrGeom & "x", dXCont * CntrGeom, dYCont, dZCont, dCuboidX, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "", "", "Non-Collapsed", "")
                    CntrGeom = 0
                ' Hub runs merge the same way under the name "Hub_<last index>".
                Case 2
                    dStrtZ = AngFanPoints(CntrCntr, 2)
                    Do While AngFanPoints(CntrCntr, 3) = 2
                        CntrCntr = CntrCntr + 1
                        CntrGeom = CntrGeom + 1
                        If CntrCntr > UBound(AngFanPoints) Then Exit Do
                        If Not dStrtZ = AngFanPoints(CntrCntr, 2) Then Exit Do
                    Loop
                    CntrCntr = CntrCntr - 1
                    oFlo.gCuboid(oXML, "Hub_" & CntrCntr, dXCont * CntrGeom, dYCont, dZCont, dCuboidX, dCuboidY, dCuboidZ, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "", "", "Hub", "")
                    CntrGeom = 0
                ' Source cells create no cuboid in this pass. They are only counted, and the total
                ' is later passed as lNumSrc.
                Case 3
                    ctrSrc = ctrSrc + 1
            End Select


        Next
        ' The second pass visits the same rows in the same order, so every class 3 cell counted
        ' above gets exactly one source.
        If bSwirl = True Then
            If bReport = True Then
                sFileNm = "C:\temp\VBTestSwirl.csv"
                FS = CreateObject("Scripting.FileSystemObject")
                ReportFile = FS.CreateTextFile(sFileNm, True)
                ReportFile.writeline("X-loc,Y-loc,Z-loc,X-vel,Y-vel,Z-vel")
            End If
            ' The number goes up for every row, not only source rows, so "Src_n" always equals the
            ' row's index plus one.
            lSrcNum = 1
            For CntrCntr = 0 To UBound(AngFanPoints)
                If AngFanPoints(CntrCntr, 3) = 3 Then
                    dCuboidX = AngFanPoints(CntrCntr, 0)
                    dCuboidY = AngFanPoints(CntrCntr, 1)
                    dCuboidZ = AngFanPoints(CntrCntr, 2)
                    dCuboidX = dCuboidX - 0.5 * dXCont
                    dCuboidY = dCuboidY - 0.5 * dYCont
                    dCuboidZ = dCuboidZ - 0.5 * dZCont
                    ' The source is placed in the same corner-shifted cell as a cuboid would be,
                    ' before its velocity options are added under the same name.
                    oFlo.gSource(oXML, "Src_" & lSrcNum, dXCont, dYCont, dZCont, dCuboidX, dCuboidY, dCuboidZ, 0, _
                                  "Src_" & lSrcNum, "", "", "", False, "SwirlSources")
                    dSwirlx = AngFanPoints(CntrCntr, 0)
                    ' Rotating (y, z) by the fan angle gives the in-plane coordinate, the same
                    ' rotation vDetailedFanPoints uses to classify cells. This keeps the swirl
                    ' angle measured about the same centre.
                    dSwirly = AngFanPoints(CntrCntr, 1) * dCos - AngFanPoints(CntrCntr, 2) * dSin
                    ' Each call rescans vFC and returns this cell's velocity as one share of the
                    ' total split across ctrSrc sources.
                    SwirlVel = SwirlComponents(dSwirlx, dSwirly, dOd, dHD, dAng, ctrSrc, dEstVolRate, vFC, dSwirlVel, bisCW)
                    ' dQHeat is left at 0, so no temperature option is written for swirl sources.
                    Call aXYZVelQSource(oXML, "Src_" & lSrcNum, SwirlVel(0), SwirlVel(1), SwirlVel(2))
                    If bReport = True Then
                        ReportFile.writeline((dCuboidX + 0.5 * dXCont) & "," & (dCuboidY + 0.5 * dYCont) & "," & (dCuboidZ + 0.5 * dZCont) & "," & SwirlVel(0) & "," & SwirlVel(1) & "," & SwirlVel(2))
                    End If
                End If
                lSrcNum = lSrcNum + 1
            Next
        End If

        If bReport = True Then
            ReportFile.Close()
            FS = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns a zero-based array of cell centres (x, y, z, class, tag) covering the tilted fan
    ''' face and its depth. Panels are filled in three runs that together span ctrHalfPan panels,
    ''' each run holding nStps cells across x per depth row. A final pass rotates each centre into
    ''' the fan plane and sets its class from the radius or the square hub.
    ''' </summary>
    Function vDetailedFanPoints(ByVal dOd As Double, ByVal dDpth As Double, ByVal dHD As Double, ByVal dAngDeg As Double, ByVal nStps As Long, ByVal b2D As Boolean, ByVal b4Fac As Boolean)
        Dim Points As Object, CntrCntr As Integer, CntrDpth As Integer, CntrHt As Integer
        Dim dPi As Double = 3.14159265358979, dAngRad As Double, dCos As Double, dSin As Double
        Dim dYCont As Double, dXCont As Double, dZCont As Double, dCuboidX As Double, dCuboidY As Double, dCuboidZ As Double
        Dim dYHubVec As Double, dZHubVec As Double
        Dim dYIntercept As Double, dZIntercept As Double, dYChPoint As Double, dZChPoint As Double
        Dim ctrHalfPan As Integer, ctrFullPan As Integer, ctrRem As Integer, ctrDisDpth As Integer, ctrDepthPan As Long
        Dim lIHSq As Integer, ndSFPt As Long, DistFrmCntre As Double, dRadStatCut As Double
        Dim nOutArray As Object, CntrFinal As Long, lctrCollPan As Integer, lBandWidth As Long
        Dim lGeomSwitch As Integer, dTanAng As Double
        Dim dArrayX As Double, dArrayY As Double, dArrayZ As Double, dAbsRad As Double, dTestRad As Double

        ' In 2D mode the depth is forced to 0, so every panel has a single depth row.
        If b2D = True Then
            lIHSq = 0
            dDpth = 0
        End If
        dAngRad = dAngDeg * dPi / 180
        dSin = Math.Sin(dAngRad)
        dCos = Math.Cos(dAngRad)
        dTanAng = Math.Tan(dAngRad)

        dXCont = dOd / nStps
        dYCont = dOd * dCos / nStps
        dZCont = dOd * dSin / nStps
        dYIntercept = 0
        dZIntercept = -(dOd * dSin)
        dZHubVec = dOd * dCos + dDpth * dSin
        dYHubVec = dDpth * dCos
        ' The sine/cosine roles swap relative to v4FacetFanPoints, so the panel step here is
        ' dYCont, which uses the cosine.
        ctrHalfPan = Math.Floor((dZHubVec - dYIntercept) / dYCont)
        ctrFullPan = Math.Floor(dDpth * dSin / dYCont)
        ctrDisDpth = ctrFullPan
        ' In 2D mode all nStps panels go to the middle run. The first and last runs are empty.
        If b2D = True Then
            ctrHalfPan = nStps
            ctrDisDpth = 0
            ctrFullPan = 0
        End If
        ' Outside 2D mode, ctrDisDpth equals ctrFullPan, so this leaves ctrHalfPan - 2*ctrFullPan
        ' middle panels and the three runs add up to ctrHalfPan.
        ctrRem = ctrHalfPan - ctrDisDpth - ctrFullPan
        lctrCollPan = Math.Floor(dDpth / dCos / dZCont)
        ctrDepthPan = Math.Floor((dYHubVec - dZIntercept) / dZCont)
        ' The scratch array is sized for panels times x cells times depth rows. It is trimmed
        ' later to the ndSFPt rows actually written.
        lBandWidth = (ctrHalfPan * nStps * ctrDepthPan)
        dRadStatCut = (lctrCollPan - 0.5) * dZCont * dCos
        ReDim Points(lBandWidth - 1, 4)
        ndSFPt = 0

        ' Each first-run panel starts at the next diagonal centre and extends lIHSq+1 depth rows
        ' toward the tilted face.
        For CntrCntr = 1 To ctrFullPan
            dCuboidY = (CntrCntr - 0.5) * dYCont
            dCuboidZ = -(CntrCntr - 0.5) * dZCont
            ' The distance from the cell to the face, in z steps, sets how many depth rows this
            ' panel gets.
            dZChPoint = dCuboidY / dTanAng - dCuboidZ
            lIHSq = Math.Floor(dZChPoint / dZCont)

            ' The first panel writes a full block. Later panels tag rows by whether they are at an
            ' edge of the depth range.
            If CntrCntr = 1 Then
                For CntrDpth = 0 To lIHSq
                    For CntrHt = 1 To nStps
                        If CntrHt = 1 Then
                            lGeomSwitch = 1
                        Else
                            If CntrHt = nStps Then
                                lGeomSwitch = 2
                            Else
                                If CntrDpth = lIHSq Then
                                    lGeomSwitch = 8
                                Else
                                    lGeomSwitch = 3
                                End If
                            End If
                        End If
                        dCuboidX = (CntrHt - 0.5) * dXCont
                        Points(ndSFPt, 0) = dCuboidX
                        Points(ndSFPt, 1) = dCuboidY
                        Points(ndSFPt, 2) = dCuboidZ
                        Points(ndSFPt, 3) = 0
                        Points(ndSFPt, 4) = lGeomSwitch
                        ndSFPt = ndSFPt + 1
                    Next CntrHt
                    dCuboidZ = dCuboidZ + dZCont
                Next CntrDpth

            Else

                ' In later panels, the first and last depth rows get edge tags. Middle rows split
                ' on whether the cell lies within one step of the face line.
                For CntrDpth = 0 To lIHSq
                    dYChPoint = dCuboidY - dCuboidZ * dTanAng
                    ' Tags are assigned in sequence, so the last matching test wins. On the last
                    ' depth row every cell ends up with tag 8.
                    If CntrDpth = 0 Or CntrDpth = lIHSq Then
                        For CntrHt = 1 To nStps
                            If CntrDpth = 0 Then lGeomSwitch = 5
                            If CntrHt = 1 Then lGeomSwitch = 1
                            If CntrHt = nStps Then lGeomSwitch = 2
                            If CntrDpth = lIHSq Then lGeomSwitch = 8
                            dCuboidX = (CntrHt - 0.5) * dXCont
                            Points(ndSFPt, 0) = dCuboidX
                            Points(ndSFPt, 1) = dCuboidY
                            Points(ndSFPt, 2) = dCuboidZ
                            Points(ndSFPt, 3) = 0
                            Points(ndSFPt, 4) = lGeomSwitch
                            ndSFPt = ndSFPt + 1
                        Next CntrHt
                    Else
                        ' Rows near the face get end-column tags 1 and 2, and rows away from it
                        ' get tag 0 for interior cells.
                        If dYChPoint < dYCont Then
                            lGeomSwitch = 3
                            For CntrHt = 1 To nStps
                                If CntrHt = 1 Then lGeomSwitch = 1
                                If CntrHt = nStps Then lGeomSwitch = 2
                                dCuboidX = (CntrHt - 0.5) * dXCont
                                Points(ndSFPt, 0) = dCuboidX
                                Points(ndSFPt, 1) = dCuboidY
                                Points(ndSFPt, 2) = dCuboidZ
                                Points(ndSFPt, 3) = 0
                                Points(ndSFPt, 4) = lGeomSwitch
                                ndSFPt = ndSFPt + 1
                            Next CntrHt
                        Else
                            For CntrHt = 1 To nStps
                                dCuboidX = (CntrHt - 0.5) * dXCont
                                If CntrHt = 1 Or CntrHt = nStps Then
                                    If CntrHt = 1 Then lGeomSwitch = 1
                                    If CntrHt = nStps Then lGeomSwitch = 2
                                    Points(ndSFPt, 0) = dCuboidX
                                    Points(ndSFPt, 1) = dCuboidY
                                    Points(ndSFPt, 2) = dCuboidZ
                                    Points(ndSFPt, 3) = 0
                                    Points(ndSFPt, 4) = lGeomSwitch
                                    ndSFPt = ndSFPt + 1
                                Else
                                    Points(ndSFPt, 0) = dCuboidX
                                    Points(ndSFPt, 1) = dCuboidY
                                    Points(ndSFPt, 2) = dCuboidZ
                                    Points(ndSFPt, 3) = 0
                                    Points(ndSFPt, 4) = 0
                                    ndSFPt = ndSFPt + 1
                                End If
                            Next CntrHt
                        End If
                    End If
                    dCuboidZ = dCuboidZ + dZCont
                Next CntrDpth
            End If
        Next CntrCntr

        ' Middle panels each hold lctrCollPan+1 depth rows, starting one diagonal step further out
        ' per panel.
        For CntrCntr = 1 To ctrRem
            dCuboidX = dXCont
            dCuboidY = ((ctrFullPan + CntrCntr) - 0.5) * dYCont
            dCuboidZ = -((ctrFullPan + CntrCntr) - 0.5) * dZCont
            For CntrDpth = 0 To lctrCollPan
                ' dYChPoint is the offset from the near face line, and DistFrmCntre the offset
                ' from the far facet line. A value under one step marks a cell next to that line.
                dYChPoint = (dCuboidY - dCuboidZ * dTanAng)
                DistFrmCntre = (dCuboidZ * dTanAng + dOd * (dCos + dSin * dTanAng)) - dCuboidY
                ' The first and last depth rows are tagged 5 and 6. End columns override with 1
                ' and 2, and the last panel overrides everything with 4.
                If CntrDpth = 0 Or CntrDpth = lctrCollPan Then
                    For CntrHt = 1 To nStps
                        If CntrDpth = 0 Then lGeomSwitch = 5
                        If CntrDpth = lctrCollPan Then lGeomSwitch = 6
                        If CntrHt = 1 Then lGeomSwitch = 1
                        If CntrHt = nStps Then lGeomSwitch = 2
                        If CntrCntr = ctrRem Then lGeomSwitch = 4
                        dCuboidX = (CntrHt - 0.5) * dXCont
                        Points(ndSFPt, 0) = dCuboidX
                        Points(ndSFPt, 1) = dCuboidY
                        Points(ndSFPt, 2) = dCuboidZ
                        Points(ndSFPt, 3) = 0
                        Points(ndSFPt, 4) = lGeomSwitch
                        ndSFPt = ndSFPt + 1
                    Next CntrHt
                Else
                    ' When a row lies within one step of either line, every cell in it gets that
                    ' line's tag, except that the end columns take 1 and 2.
                    If dYChPoint < dYCont Or DistFrmCntre < dYCont Then
                        For CntrHt = 1 To nStps
                            If dYChPoint < dYCont Then lGeomSwitch = 3
                            If DistFrmCntre < dYCont Then lGeomSwitch = 4
                            If CntrHt = 1 Then lGeomSwitch = 1
                            If CntrHt = nStps Then lGeomSwitch = 2
                            dCuboidX = (CntrHt - 0.5) * dXCont
                            Points(ndSFPt, 0) = dCuboidX
                            Points(ndSFPt, 1) = dCuboidY
                            Points(ndSFPt, 2) = dCuboidZ
                            Points(ndSFPt, 3) = 0
                            Points(ndSFPt, 4) = lGeomSwitch
                            ndSFPt = ndSFPt + 1
                        Next CntrHt
                    Else
                        For CntrHt = 1 To nStps
                            dCuboidX = (CntrHt - 0.5) * dXCont
                            If CntrHt = 1 Or CntrHt = nStps Then
                                If CntrHt = 1 Then lGeomSwitch = 1
                                If CntrHt = nStps Then lGeomSwitch = 2
                                Points(ndSFPt, 0) = dCuboidX
                                Points(ndSFPt, 1) = dCuboidY
                                Points(ndSFPt, 2) = dCuboidZ
                                Points(ndSFPt, 3) = 0
                                Points(ndSFPt, 4) = lGeomSwitch
                                ndSFPt = ndSFPt + 1
                            Else
                                lGeomSwitch = 0
                                ' This compares the panel index with ctrHalfPan. Only in 2D mode,
                                ' where the middle run has ctrHalfPan panels, can the last panel's
                                ' interior cells get 4 here.
                                If CntrCntr = ctrHalfPan Then lGeomSwitch = 4
                                Points(ndSFPt, 0) = dCuboidX
                                Points(ndSFPt, 1) = dCuboidY
                                Points(ndSFPt, 2) = dCuboidZ
                                Points(ndSFPt, 3) = 0
                                Points(ndSFPt, 4) = lGeomSwitch
                                ndSFPt = ndSFPt + 1
                            End If
                        Next CntrHt
                    End If
                End If
                dCuboidZ = dCuboidZ + dZCont
            Next CntrDpth
        Next CntrCntr
        ' The last run starts each panel at the far facet line, snapped to the next whole z step
        ' plus half, as v4FacetFanPoints does for its code 2 rows.
        For CntrCntr = 1 To ctrDisDpth
            dCuboidX = dXCont
            dCuboidY = (ctrRem + ctrFullPan + CntrCntr - 0.5) * dYCont
            dCuboidZ = (dCuboidY - dOd * (dCos + dSin * dTanAng)) / dTanAng
            dCuboidZ = (Math.Floor(dCuboidZ / dZCont) + 1) * dZCont + (0.5 * dZCont)
            ' The depth line's intercept at this y. The scaled gap below is floored to give the
            ' number of extra depth rows.
            dZIntercept = -(dCuboidY - dDpth * (dSin + dCos / dTanAng)) * dTanAng
            dYChPoint = (dZIntercept - dCuboidZ) * 1.0005
            lIHSq = Math.Floor(dYChPoint / dZCont)
            dYChPoint = dYChPoint / dZCont
            ' In the last panel every row is tagged: 7 first, 6 last, 4 in between, with 1 and 2
            ' at the ends. Because the depth-row tests come last, they override the end columns.
            If CntrCntr = ctrDisDpth Then
                For CntrDpth = 0 To lIHSq
                    For CntrHt = 1 To nStps
                        lGeomSwitch = 4
                        If CntrHt = 1 Then lGeomSwitch = 1
                        If CntrHt = nStps Then lGeomSwitch = 2
                        If CntrDpth = lIHSq Then lGeomSwitch = 6
                        If CntrDpth = 0 Then lGeomSwitch = 7
                        dCuboidX = (CntrHt - 0.5) * dXCont
                        Points(ndSFPt, 0) = dCuboidX
                        Points(ndSFPt, 1) = dCuboidY
                        Points(ndSFPt, 2) = dCuboidZ
                        Points(ndSFPt, 3) = 0
                        Points(ndSFPt, 4) = lGeomSwitch
                        ndSFPt = ndSFPt + 1
                    Next CntrHt
                    dCuboidZ = dCuboidZ + dZCont
                Next CntrDpth

            Else
                For CntrDpth = 0 To lIHSq
                    DistFrmCntre = (dCuboidZ * dTanAng + dOd * (dCos + dSin * dTanAng)) - dCuboidY
                    If CntrDpth = 0 Or CntrDpth = lIHSq Then
                        For CntrHt = 1 To nStps
                            If CntrDpth = 0 Then lGeomSwitch = 7
                            If CntrDpth = lIHSq Then lGeomSwitch = 4
                            If CntrHt = 1 Then lGeomSwitch = 1
                            If CntrHt = nStps Then lGeomSwitch = 2
                            dCuboidX = (CntrHt - 0.5) * dXCont
                            Points(ndSFPt, 0) = dCuboidX
                            Points(ndSFPt, 1) = dCuboidY
                            Points(ndSFPt, 2) = dCuboidZ
                            Points(ndSFPt, 3) = 0
                            Points(ndSFPt, 4) = lGeomSwitch
                            ndSFPt = ndSFPt + 1
                        Next CntrHt
                    Else
                        If DistFrmCntre < dYCont Then
                            For CntrHt = 1 To nStps
                                lGeomSwitch = 4
                                If CntrHt = 1 Then lGeomSwitch = 1
                                If CntrHt = nStps Then lGeomSwitch = 2
                                dCuboidX = (CntrHt - 0.5) * dXCont
                                Points(ndSFPt, 0) = dCuboidX
                                Points(ndSFPt, 1) = dCuboidY
                                Points(ndSFPt, 2) = dCuboidZ
                                Points(ndSFPt, 3) = 0
                                Points(ndSFPt, 4) = lGeomSwitch
                                ndSFPt = ndSFPt + 1
                            Next
                        Else
                            For CntrHt = 1 To nStps
                                dCuboidX = (CntrHt - 0.5) * dXCont
                                If CntrHt = 1 Or CntrHt = nStps Then
                                    If CntrHt = 1 Then lGeomSwitch = 1
                                    If CntrHt = nStps Then lGeomSwitch = 2
                                    Points(ndSFPt, 0) = dCuboidX
                                    Points(ndSFPt, 1) = dCuboidY
                                    Points(ndSFPt, 2) = dCuboidZ
                                    Points(ndSFPt, 3) = 0
                                    Points(ndSFPt, 4) = lGeomSwitch
                                    ndSFPt = ndSFPt + 1
                                Else
                                    Points(ndSFPt, 0) = dCuboidX
                                    Points(ndSFPt, 1) = dCuboidY
                                    Points(ndSFPt, 2) = dCuboidZ
                                    Points(ndSFPt, 3) = 0
                                    Points(ndSFPt, 4) = 0
                                    ndSFPt = ndSFPt + 1
                                End If
                            Next
                        End If
                    End If
                    dCuboidZ = dCuboidZ + dZCont
                Next CntrDpth
            End If
        Next CntrCntr

        ' Only filled rows are kept. Column 3 is not copied, because the loop computes it here.
        ReDim nOutArray(ndSFPt - 1, 4)

        For CntrFinal = 0 To (ndSFPt - 1)
            nOutArray(CntrFinal, 0) = Points(CntrFinal, 0)
            nOutArray(CntrFinal, 1) = Points(CntrFinal, 1)
            nOutArray(CntrFinal, 2) = Points(CntrFinal, 2)
            nOutArray(CntrFinal, 4) = Points(CntrFinal, 4)
            dArrayX = nOutArray(CntrFinal, 0)
            ' The (y, z) pair is rotated by the fan angle into the fan plane. dArrayZ is then the
            ' distance along the fan axis, which is compared against dRadStatCut.
            dArrayY = nOutArray(CntrFinal, 1) * dCos - nOutArray(CntrFinal, 2) * dSin
            dArrayZ = nOutArray(CntrFinal, 1) * dSin + nOutArray(CntrFinal, 2) * dCos
            ' Radius from the fan centre at (0.5*dOd, 0.5*dOd) in the fan plane.
            dAbsRad = ((dArrayX - 0.5 * dOd) ^ 2 + (dArrayY - 0.5 * dOd) ^ 2) ^ 0.5
            ' This is the side of a square whose area is the full square minus the annulus area.
            ' For example, dOd=1 and dHD=0.5 give sqrt(1-0.589) = 0.641, so the open area left
            ' matches the round fan's annulus.
            dTestRad = (dOd ^ 2 - ((dPi / 4) * (dOd ^ 2 - dHD ^ 2))) ^ 0.5
            ' In round mode: inside the hub radius is class 2, at or beyond the outer radius is
            ' class 1, and in the annulus beyond the cut is class 3. Example: dOd=1 and dHD=0.4
            ' put (0.5, 0.6) at r=0.1, which is class 2.
            If b4Fac = False Then
                If dAbsRad <= 0.5 * dHD Then
                    nOutArray(CntrFinal, 3) = 2
                ElseIf dAbsRad >= 0.5 * dOd Then
                    nOutArray(CntrFinal, 3) = 1
                ElseIf dAbsRad > 0.5 * dHD And dAbsRad < 0.5 * dOd And dArrayZ > dRadStatCut Then
                    nOutArray(CntrFinal, 3) = 3
                Else
                    nOutArray(CntrFinal, 3) = 0
                End If
            Else
                ' In four-facet mode, the hub is an axis-aligned square of side dTestRad, no cell
                ' gets class 1, and every cell beyond the cut outside the square is a source.
                If Math.Abs(dArrayX - 0.5 * dOd) <= (0.5 * dTestRad) And Math.Abs(dArrayY - 0.5 * dOd) <= (0.5 * dTestRad) Then
                    nOutArray(CntrFinal, 3) = 2
                ElseIf dArrayZ > dRadStatCut Then
                    nOutArray(CntrFinal, 3) = 3
                Else
                    nOutArray(CntrFinal, 3) = 0
                End If
            End If
        Next

        ' The array is returned with five columns. Callers read columns 0 to 3, and column 4
        ' carries the generation tag.
        vDetailedFanPoints = nOutArray
    End Function
#End Region


End Class
