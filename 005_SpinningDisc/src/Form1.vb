Public Class Form1

    ''' <summary>
    ''' This asks for a save path and builds the model only when the dialog returns OK with a
    ''' non-empty name.
    ''' </summary>
    Private Sub btnXML_Click(sender As Object, e As EventArgs) Handles btnXML.Click
        ' The default file name embeds the typed RPM text, for example "DVD_1600RPM".
        Dim sXmlNm As String = "DVD_" & TBRot.Text & "RPM"
        SaveFloXML.FileName = sXmlNm
        If SaveFloXML.ShowDialog() = DialogResult.OK AndAlso SaveFloXML.FileName.Length > 0 Then
            Dim sPathAndName As String = SaveFloXML.FileName
            Dim oFI As Object = My.Computer.FileSystem.GetFileInfo(sPathAndName)
            ' The model name is the file name up to its first dot, so "disc.v2.xml" gives "disc".
            sXmlNm = Split(oFI.Name, ".")(0)
            CreateSpinningDisc(sXmlNm, sPathAndName)
        End If
    End Sub
    ''' <summary>
    ''' This builds the whole disc model in memory from the form's current inputs, then saves it to
    ''' sXMLPath.
    ''' </summary>
    Sub CreateSpinningDisc(sXMLNm As String, sXMLPath As String)
        'Create a FloXML object
        Dim oFloXML74 As New FloXML74
        Dim oXMLDoc As New MSXML2.DOMDocument60

        Dim dDia As Double 'DVD Diameter units in meters
        Dim dThk As Double 'DVD Thickness units in meters
        Dim dRPM As Double 'DVD rotationl speed in Radians/sec
        Dim dK As Double 'DVD thermal conductivity 
        Dim iFAC As Integer 'Number of faces that "cleaver up" the disc
        Dim iFc As Integer 'Current facet index
        Dim dPi As Double 'PI constant
        Dim dR1 As Double 'Facet radius 
        Dim dR2 As Double 'Facet base width 
        Dim iFQuads As Integer 'Total number of facets per quandrant, minus boundary condition faces
        Dim dAng As Double 'Angle "subtended" by each iFcAC
        Dim dBng As Double 'Angle from center line to esach iFcAC
        Dim dR1Now As Double 'Angle to the current facet
        Dim dR2Now As Double 'Current R2 Length
        Dim dR2Seg As Double 'Current facet segment width
        Dim dR2RunTot As Double 'Total length to current R2 Length
        Dim dR2Part As Double 'Half chord length 
        Dim dR2PartPrv As Double 'Previous half chord length
        Dim dR2PrvTot As Double 'Total length to previous R2 Length
        Dim dRadX As Double 'Radius for the X velocity source
        Dim dRadY As Double 'Radius for the Y velocity source
        'convert unit from input unit to FloXML unit (meters )
        Dim dUnitCnvrt As Double = UnitLengthMltPlr(CBUnit.Text, "m")
        ' The text is converted to Double implicitly, so it must parse as a number in the current
        ' culture.
        dDia = dUnitCnvrt * TBDia.Text
        dThk = dUnitCnvrt * TBThk.Text
        dRPM = CDbl(TBRot.Text)
        dK = CDbl(TBThermK.Text)
        iFAC = CInt(CBFAC.Text)
        ' The check runs before any geometry or file work, so a rejected count writes nothing.
        If iFAC Mod 4 <> 0 Then
            MsgBox("Number of Facets must be a integer multiple of 4")
            CBFAC.Select()
            Exit Sub
        Else

        End If
        dPi = 4 * Math.Atan(1)
        ' dR1 = dDia / cos(pi/N). For N = 64, cos(pi/64) is about 0.99880, so dR1 is about 1.0012
        ' * dDia.
        dR1 = dDia / Math.Cos(dPi / iFAC)  'First triangle of polygon
        ' This equals dDia * tan(pi/N). With 0.12 m and N = 64 it is about 0.12 * 0.04913 =
        ' 0.005896 m.
        dR2 = dR1 * Math.Sin(dPi / iFAC)
        ' The result is exact only because N was checked to be a multiple of 4. For 64 facets it
        ' gives 15 loop facets per quadrant.
        iFQuads = (iFAC - 4) / 4
        dAng = 2 * dPi / iFAC
        ' This works out to the same value as dAng, 2*pi/N. For 64 facets that is about 0.0982
        ' rad.
        dBng = dPi / (iFAC / 2)
        'Convert the rotation rate to radians/sec
        dRPM = (dRPM * dPi) / 30
        ' The half chord starts at half the diameter and shrinks by one segment width per facet.
        dR2Part = dDia / 2
        ' The running length starts at half the base width and grows by dR2Now per facet.
        dR2RunTot = dR2 / 2
        'Load the blank FloXML into the DOM object
        oXMLDoc.loadXML(oFloXML74.FTBase_Assembly(sXMLPath, sXMLNm))
        ' Inputs: database, material name (customized), thermal conductivity of material 
        ' Inputs: all others defaulted or not applicable
        oFloXML74.aMaterial(oXMLDoc, "DVD Material", dK, 0, 0, False, 0, 0, 1, 1, "DVD Surface")
        'Inputs: database, surface_name, emissivity level, thickness (default to zero), surface type
        'Inputs: all others defaulted or not applicable
        oFloXML74.aSurface(oXMLDoc, "DVD Surface", 0.8, 0, -1, {128, 128, 128})

        'create one global grid
        ' Inputs: database, grid name
        'Inputs: minimum_cell_size
        'Inputs: all others defaulted or not applicable
        oFloXML74.aGridConstraint(oXMLDoc, "DVD-Grid", 1, 0, 0.0001, 0, 0)
        'add 4 assembly rectangles for creating mesh;rotate mesh by 90 degrees  
        oFloXML74.gAssembly(oXMLDoc, "Quad:1", 0, 0, 0, "", "DVD Material", False, False, "", "", "", {1, 0, 0, 0, 1, 0, 0, 0, 1})
        ' Each matrix turns its quadrant a further 90 degrees about Z from the identity in Quad:1.
        ' The same local facet geometry can then be reused for all four quadrants.
        oFloXML74.gAssembly(oXMLDoc, "Quad:2", 0, 0, 0, "", "DVD Material", False, False, "", "", "", {0, -1, 0, 1, 0, 0, 0, 0, 1})
        oFloXML74.gAssembly(oXMLDoc, "Quad:3", 0, 0, 0, "", "DVD Material", False, False, "", "", "", {-1, 0, 0, 0, -1, 0, 0, 0, 1})
        oFloXML74.gAssembly(oXMLDoc, "Quad:4", 0, 0, 0, "", "DVD Material", False, False, "", "", "", {0, 1, 0, -1, 0, 0, 0, 0, 1})
        ' Inputs: database, assembly solid name, X,Y,Z Location, host assembly 
        ' Inputs: all others defaulted or not applicable
        ' Add the solids for each assembly rectangle
        oFloXML74.gAssembly(oXMLDoc, "Quad:1-Solids", 0, 0, 0, "Quad:1", "", False, False, "", "", "", "")
        ' The Solids and Sources assemblies are hosted by name, so these host strings must match
        ' the Quad:n names above.
        oFloXML74.gAssembly(oXMLDoc, "Quad:2-Solids", 0, 0, 0, "Quad:2", "", False, False, "", "", "", "")
        oFloXML74.gAssembly(oXMLDoc, "Quad:3-Solids", 0, 0, 0, "Quad:3", "", False, False, "", "", "", "")
        oFloXML74.gAssembly(oXMLDoc, "Quad:4-Solids", 0, 0, 0, "Quad:4", "", False, False, "", "", "", "")
        'Add the sources for each assembly rectangle 
        oFloXML74.gAssembly(oXMLDoc, "Quad:1-Sources", 0, 0, 0, "Quad:1", "", False, False, "", "", "", "")
        oFloXML74.gAssembly(oXMLDoc, "Quad:2-Sources", 0, 0, 0, "Quad:2", "", False, False, "", "", "", "")
        oFloXML74.gAssembly(oXMLDoc, "Quad:3-Sources", 0, 0, 0, "Quad:3", "", False, False, "", "", "", "")
        oFloXML74.gAssembly(oXMLDoc, "Quad:4-Sources", 0, 0, 0, "Quad:4", "", False, False, "", "", "", "")

        ' This loop runs (N - 4) / 4 times, for example 3 times for 16 facets. The remaining faces
        ' are covered by the first-facet and closing elements.
        For iFc = 1 To iFQuads

            dR1Now = dBng * iFc 'sum of radians for current face 
            dR2Now = dR2 * Math.Cos(dR1Now) 'Length of triangle side being iterated
            dR2Seg = dR2 * Math.Sin(dR1Now) 'Width of the current facet segment
            dR2PartPrv = dR2Part
            dR2Part -= dR2Seg 'new half chord length less the segment width

            ' Element names repeat in every quadrant but sit under different host assemblies.
            For iQd As Integer = 1 To 4
                ' Inputs: database, solid name, X length,Y length,Z length,X,Y,Z Location 
                'Inputs: all others defaulted or not applicable
                oFloXML74.gPrism(oXMLDoc, "Prism:" + CStr(iFc), dR2Seg, dR2Now, dThk, _
                          dR2Part, dR2RunTot, 0, "", 0, "", "all", "", "all", "", "", "all", "DVD-Grid", "DVD-Grid", "", "Quad:" + CStr(iQd) + "-Solids", "")
                'gcuboid sections in each quadrant
                oFloXML74.gCuboid(oXMLDoc, "Cub:" + CStr(iFc), dR2Seg, dR2RunTot, dThk, dR2Part, 0, 0, _
                                  "DVD Material", 0, "", False, _
                                  "all", "", "all", "", _
                                  "", "all", "", "", "", _
                                  "", "", "Quad:" + CStr(iQd) + "-Solids", "")
                ' Add 1st surface source q=x, on upper surface 1st assembly rectangle ( high_face + high_side)
                If iFc = 1 Then
                    'compute velocity
                    dRadX = 0.5 * (0.5 * dR2)
                    'Velocity formula = rr*r2  (rr is rad/sec rotational rate boundary condition)
                    oFloXML74.aXYZVelQSource(oXMLDoc, "X- " + CStr(0), dRadX * dRPM, 0, 0, "fixed", 0)
                    ' The first-facet sources span half the diameter by half the base width from
                    ' the local origin. The upper and lower faces share one velocity attribute.
                    oFloXML74.gSource(oXMLDoc, "Source X-Upper:" + CStr(0), 0.5 * dDia, 0.5 * dR2, dThk, _
                                         0, 0, 0, 0, "X- " + CStr(0), _
                                          "z_direction", "high_face", "high_side", False, _
                                          "Quad:" + CStr(iQd) + "-Sources")
                    ' Add 1st surface source q=x, on upper surface 1st assembly rectnangle( high_face + low_side)
                    oFloXML74.gSource(oXMLDoc, "Source X-Lower:" + CStr(0), 0.5 * dDia, 0.5 * dR2, dThk, _
                                         0, 0, 0, 0, "X- " + CStr(0), _
                                          "z_direction", "low_face", "low_side", False, _
                                          "Quad:" + CStr(iQd) + "-Sources")
                End If
                ' These are the radii to the middle of the current strip, and velocity is radius
                ' times rotation rate. For 120 mm, 64 facets and 1600 RPM, facet 1 gives 0.002948
                ' + 0.002934 = 0.005882 m, and 0.005882 * 167.55 is about 0.986 m/s in X.
                dRadX = dR2RunTot + 0.5 * dR2Now
                dRadY = dR2Part + 0.5 * dR2Seg
                'Velocity formula = rr*r2  (rr is rad/sec rotational rate boundary condition)
                'source is spinning into the "X" of the frame to an outlet assigned to "Y"
                oFloXML74.aXYZVelQSource(oXMLDoc, "X- " + CStr(iFc), (dRadX * dRPM), 0, 0, "fixed", 0)
                ' X and Y take opposite signs, which sets the turning sense inside each quadrant's
                ' local frame. The rotation matrices then carry it round the disc.
                oFloXML74.aXYZVelQSource(oXMLDoc, "Y- " + CStr(iFc), 0, (-dRadY * dRPM), 0, "fixed", 0)
                ' Add 1st surface source q=x, on upper quadrant 1st rectangle ( high_face + high_side)
                oFloXML74.gSource(oXMLDoc, "Source X-Upper:" + CStr(iFc), dR2Part + dR2Seg, dR2Now, dThk, _
                                  0, dR2RunTot, 0, 0, "X- " + CStr(iFc), _
                                  "z_direction", "high_face", "high_side", False, _
                                  "Quad:" + CStr(iQd) + "-Sources")
                ' Add 1st surface source q=x, on upper quadrant 1st rectangle ( high_face + low_side)
                oFloXML74.gSource(oXMLDoc, "Source X-Lower:" + CStr(iFc), dR2Part + dR2Seg, dR2Now, dThk, _
                                     0, dR2RunTot, 0, 0, "X- " + CStr(iFc), _
                                      "z_direction", "low_face", "low_side", False, _
                                      "Quad:" + CStr(iQd) + "-Sources")
                ' Add 1st surface source q=y, on upper quadrant 1st rectangle( high_face + high_side)
                oFloXML74.gSource(oXMLDoc, "Source Y-Upper:" + CStr(iFc), dR2Seg, dR2Now + dR2RunTot, dThk, _
                                    dR2Part, 0, 0, 0, "Y- " + CStr(iFc), _
                                      "z_direction", "high_face", "high_side", False, _
                                      "Quad:" + CStr(iQd) + "-Sources")
                ' Add 1st surface source q=y-, on upper quadrant 1st rectangle( high_face + low_side)
                oFloXML74.gSource(oXMLDoc, "Source Y-Lower:" + CStr(iFc), dR2Seg, dR2Now + dR2RunTot, dThk, _
                                    dR2Part, 0, 0, 0, "Y- " + CStr(iFc), _
                                    "z_direction", "low_face", "low_side", False, _
                                      "Quad:" + CStr(iQd) + "-Sources")
            Next iQd
            dR2PrvTot = dR2RunTot
            ' The running total advances only after all four quadrants are written, so each
            ' quadrant gets identical local offsets for this facet.
            dR2RunTot += dR2Now
        Next iFc
        'now add the closing cuboid and its Y sources in each quadrant
        For iQd As Integer = 1 To 4
            ' After the facet loop VB leaves iFc one past its end value (iFQuads + 1), so the
            ' closing elements are named iFQuads + 2. With 64 facets that gives "Y- 17".
            dRadY = 0.5 * (0.5 * dR2)
            ' The closing source uses a radius of a quarter of the base width. With a base width
            ' of 0.005896 m and 167.55 rad/s this gives -0.000737 * 167.55 = about -0.12 m/s.
            oFloXML74.aXYZVelQSource(oXMLDoc, "Y- " + CStr(iFc + 1), 0, (-dRadY * dRPM), 0, "fixed", 0)
            oFloXML74.gCuboid(oXMLDoc, "Cub:" + CStr(iFc + 1), 0.5 * dR2, 0.5 * dDia, dThk, _
                              0, 0, 0, _
                              "DVD Material", 0, "", False, _
                              "all", "", "all", "", _
                              "", "all", "", "", "", _
                              "", "", "Quad:" + CStr(iQd) + "-Solids", "")
            ' Add 2nd "n" quadrant surface source, on upper quadrant  ( high_face + high_side)
            oFloXML74.gSource(oXMLDoc, "Source Y-Upper:" + CStr(iFc + 1), 0.5 * dR2, 0.5 * dDia, dThk, _
                                0, 0, 0, 0, "Y- " + CStr(iFc + 1), _
                                  "z_direction", "high_face", "high_side", False, _
                                  "Quad:" + CStr(iQd) + "-Sources")
            ' Add 2nd surface source q=y on upper quadrant  ( high_face + low_side)
            oFloXML74.gSource(oXMLDoc, "Source Y-Lower:" + CStr(iFc + 1), 0.5 * dR2, 0.5 * dDia, dThk, _
                                0, 0, 0, 0, "Y- " + CStr(iFc + 1), _
                                "z_direction", "low_face", "low_side", False, _
                                  "Quad:" + CStr(iQd) + "-Sources")
        Next iQd
        ' The file is written only here, after every element is built, so an exception earlier in
        ' this method leaves no file at all.
        oXMLDoc.save(sXMLPath)
    End Sub



    ''' <summary>
    ''' This returns the factor that converts a length in sInputUnit to sOutputUnit. Any pair not
    ''' listed returns 1.0, and "in" behaves the same as "inch". For example, "ft" to "m" gives 12 *
    ''' 0.0254 = 0.3048.
    ''' </summary>
    Function UnitLengthMltPlr(ByVal sInputUnit As String, ByVal sOutputUnit As String) As Double
        UnitLengthMltPlr = 1.0
        Select Case sInputUnit
            Case "mm"
                Select Case sOutputUnit
                    Case "mm"
                        UnitLengthMltPlr = 1.0
                    Case "m"
                        UnitLengthMltPlr = 0.001
                    Case "micron"
                        UnitLengthMltPlr = 1000
                    Case "inch"
                        UnitLengthMltPlr = 0.03937007874015748
                    Case "mil"
                        UnitLengthMltPlr = 39.37007874015748
                    Case "ft"
                        UnitLengthMltPlr = 0.0032808398950131237
                End Select
            Case "micron"
                Select Case sOutputUnit
                    Case "mm"
                        UnitLengthMltPlr = 0.001
                    Case "m"
                        UnitLengthMltPlr = 0.000001
                    Case "micron"
                        UnitLengthMltPlr = 1.0
                    Case "inch"
                        UnitLengthMltPlr = 3.9370078740157485E-05
                    Case "mil"
                        UnitLengthMltPlr = 0.03937007874015748
                    Case "ft"
                        UnitLengthMltPlr = 3.280839895013124E-06
                End Select
            Case "inch"
                Select Case sOutputUnit
                    Case "mm"
                        UnitLengthMltPlr = 25.4
                    Case "m"
                        UnitLengthMltPlr = 0.0254
                    Case "micron"
                        UnitLengthMltPlr = 25400
                    Case "inch"
                        UnitLengthMltPlr = 1.0
                    Case "mil"
                        UnitLengthMltPlr = 1000
                    Case "ft"
                        UnitLengthMltPlr = 1.0 / 12.0
                End Select
            Case "in"
                Select Case sOutputUnit
                    Case "mm"
                        UnitLengthMltPlr = 25.4
                    Case "m"
                        UnitLengthMltPlr = 0.0254
                    Case "micron"
                        UnitLengthMltPlr = 25400
                    Case "inch"
                        UnitLengthMltPlr = 1.0
                    Case "mil"
                        UnitLengthMltPlr = 1000
                    Case "ft"
                        UnitLengthMltPlr = 1.0 / 12.0
                End Select
            Case "mil"
                Select Case sOutputUnit
                    Case "mm"
                        UnitLengthMltPlr = 0.0254
                    Case "m"
                        UnitLengthMltPlr = 0.0000254
                    Case "micron"
                        UnitLengthMltPlr = 25.4
                    Case "inch"
                        UnitLengthMltPlr = 0.001
                    Case "mil"
                        UnitLengthMltPlr = 1.0
                    Case "ft"
                        UnitLengthMltPlr = 8.333333333333333E-05
                End Select
            Case "ft"
                Select Case sOutputUnit
                    Case "mm"
                        UnitLengthMltPlr = 12 * 25.4
                    Case "m"
                        UnitLengthMltPlr = 12 * 0.0254
                    Case "micron"
                        UnitLengthMltPlr = 304799.99999999994
                    Case "inch"
                        UnitLengthMltPlr = 12
                    Case "mil"
                        UnitLengthMltPlr = 12000
                    Case "ft"
                        UnitLengthMltPlr = 1.0
                End Select
        End Select
    End Function
End Class
