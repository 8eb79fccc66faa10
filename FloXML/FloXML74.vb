Imports System.Globalization
Imports MSXML2

''' <summary>
''' Writes FloXML: an empty assembly document, then named attributes (materials, surfaces, grid
''' constraints, sources, resistances) under //attributes and geometry elements under the geometry
''' of their host assembly. Every argument given is written as passed; an argument of "" writes
''' nothing.
''' </summary>
Public Class FloXML74

#Region "Document"

    ''' <summary>
    ''' Returns the text of an empty FloXML assembly named sXMLNm, for loadXML. sXMLPath is where
    ''' the caller will save it.
    ''' </summary>
    Public Function FTBase_Assembly(ByVal sXMLPath As String, ByVal sXMLNm As String) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" &
               "<xml_assembly version=""7.4""><name>" & Security.SecurityElement.Escape(sXMLNm) & "</name>" &
               "<attributes/><geometry/></xml_assembly>"
    End Function

    ''' <summary>Numbers in the invariant culture (doubles to the last digit), booleans as true or false.</summary>
    Private Shared Function Txt(ByVal oValue As Object) As String
        If TypeOf oValue Is Boolean Then Return If(oValue, "true", "false")
        If TypeOf oValue Is Double Then Return CDbl(oValue).ToString("R", CultureInfo.InvariantCulture)
        Return Convert.ToString(oValue, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Appends the element sTag under oParent. A value of "" writes nothing; an array writes one
    ''' child element per item, named by sItemTags in order; anything else becomes the text.
    ''' </summary>
    Private Sub Add(xmldoc As DOMDocument60, oParent As IXMLDOMNode, ByVal sTag As String, ByVal oValue As Object, ByVal ParamArray sItemTags() As String)
        If TypeOf oValue Is String AndAlso oValue = "" Then Exit Sub
        Dim oNode As IXMLDOMNode = oParent.appendChild(xmldoc.createElement(sTag))
        If IsArray(oValue) Then
            For iItem As Integer = 0 To UBound(sItemTags)
                Add(xmldoc, oNode, sItemTags(iItem), oValue(LBound(oValue) + iItem))
            Next
        Else
            oNode.text = Txt(oValue)
        End If
    End Sub

    ''' <summary>Writes a 9-number orientation as its local x, y and z axes; "" writes nothing.</summary>
    Private Sub AddOrientation(xmldoc As DOMDocument60, oParent As IXMLDOMNode, ByVal oOrientation As Object)
        If Not IsArray(oOrientation) Then Exit Sub
        Dim oNode As IXMLDOMNode = oParent.appendChild(xmldoc.createElement("orientation"))
        Dim sAxes() As String = {"local_x", "local_y", "local_z"}
        For iAxis As Integer = 0 To 2
            Dim iFirst As Integer = LBound(oOrientation) + 3 * iAxis
            Add(xmldoc, oNode, sAxes(iAxis), {oOrientation(iFirst), oOrientation(iFirst + 1), oOrientation(iFirst + 2)}, "i", "j", "k")
        Next
    End Sub

    ''' <summary>
    ''' Returns a new, named attribute of type sType in the collection sCollection under
    ''' //attributes, creating the collection when missing, or Nothing when an attribute of that
    ''' name is already there.
    ''' </summary>
    Private Function NewAttribute(xmldoc As DOMDocument60, ByVal sCollection As String, ByVal sType As String, ByVal sName As String) As IXMLDOMNode
        Dim sPath As String = "//attributes/" & sCollection
        If xmldoc.selectSingleNode(sPath) Is Nothing Then xmldoc.selectSingleNode("//attributes").appendChild(xmldoc.createElement(sCollection))
        If xmldoc.selectSingleNode(sPath & "/" & sType & "[name='" & sName & "']") IsNot Nothing Then Return Nothing
        Dim oAtt As IXMLDOMNode = xmldoc.selectSingleNode(sPath).appendChild(xmldoc.createElement(sType))
        Add(xmldoc, oAtt, "name", sName)
        Return oAtt
    End Function

    ''' <summary>
    ''' Returns a new, named geometry element of type sType in the geometry of the assembly sHost,
    ''' or of the document when sHost is "". A host that names no assembly yet is first made as an
    ''' empty top-level assembly.
    ''' </summary>
    Private Function NewGeometry(xmldoc As DOMDocument60, ByVal sType As String, ByVal sName As String, ByVal sHost As String) As IXMLDOMNode
        Dim sPath As String = If(sHost = "", "/*/geometry", "//assembly[name='" & sHost & "']/geometry")
        If xmldoc.selectSingleNode(sPath) Is Nothing Then gAssembly(xmldoc, sHost, 0, 0, 0, "", "", False, False, "", "", "", "")
        Dim oGeom As IXMLDOMNode = xmldoc.selectSingleNode(sPath).appendChild(xmldoc.createElement(sType))
        Add(xmldoc, oGeom, "name", sName)
        Return oGeom
    End Function

    ''' <summary>Writes the size and position of a box-shaped geometry element.</summary>
    Private Sub AddBox(xmldoc As DOMDocument60, oGeom As IXMLDOMNode, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dZSize As Double, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double)
        Add(xmldoc, oGeom, "position", {dX, dY, dZ}, "x", "y", "z")
        Add(xmldoc, oGeom, "size", {dXSize, dYSize, dZSize}, "x", "y", "z")
    End Sub

#End Region

#Region "Attributes"

    Public Sub aMaterial(xmldoc As DOMDocument60, ByVal sMatNm As String, ByVal dConductivity As Double, ByVal dYConductivity As Double, ByVal dZConductivity As Double,
                         ByVal bOrthotropic As Boolean, ByVal dElectricalResistivity As Double, ByVal dResistivityTempCoeff As Double,
                         ByVal dDensity As Double, ByVal dSpecificHeat As Double, ByVal sSurfaceNm As String)
        Dim oAtt As IXMLDOMNode = NewAttribute(xmldoc, "materials", "material_att", sMatNm)
        If oAtt Is Nothing Then Exit Sub
        Add(xmldoc, oAtt, "conductivity", dConductivity)
        Add(xmldoc, oAtt, "y_conductivity", dYConductivity)
        Add(xmldoc, oAtt, "z_conductivity", dZConductivity)
        Add(xmldoc, oAtt, "orthotropic", bOrthotropic)
        Add(xmldoc, oAtt, "electrical_resistivity", dElectricalResistivity)
        Add(xmldoc, oAtt, "resistivity_temperature_coefficient", dResistivityTempCoeff)
        Add(xmldoc, oAtt, "density", dDensity)
        Add(xmldoc, oAtt, "specific_heat", dSpecificHeat)
        Add(xmldoc, oAtt, "surface", sSurfaceNm)
    End Sub

    ''' <summary>oRGB holds the display colour's red, green and blue.</summary>
    Public Sub aSurface(xmldoc As DOMDocument60, ByVal sSurfNm As String, ByVal dEmissivity As Double, ByVal dThickness As Double, ByVal dSurfaceType As Double, ByVal oRGB As Object)
        Dim oAtt As IXMLDOMNode = NewAttribute(xmldoc, "surfaces", "surface_att", sSurfNm)
        If oAtt Is Nothing Then Exit Sub
        Add(xmldoc, oAtt, "emissivity", dEmissivity)
        Add(xmldoc, oAtt, "thickness", dThickness)
        Add(xmldoc, oAtt, "surface_type", dSurfaceType)
        Add(xmldoc, oAtt, "color", oRGB, "red", "green", "blue")
    End Sub

    Public Sub aGridConstraint(xmldoc As DOMDocument60, ByVal sGridNm As String, ByVal iMinNumber As Integer, ByVal dMaxSize As Double, ByVal dMinSize As Double,
                               ByVal iInflationCells As Integer, ByVal dInflationSize As Double)
        Dim oAtt As IXMLDOMNode = NewAttribute(xmldoc, "grid_constraints", "grid_constraint_att", sGridNm)
        If oAtt Is Nothing Then Exit Sub
        Add(xmldoc, oAtt, "min_number", iMinNumber)
        Add(xmldoc, oAtt, "max_size", dMaxSize)
        Add(xmldoc, oAtt, "min_size", dMinSize)
        Add(xmldoc, oAtt, "inflation_cells", iInflationCells)
        Add(xmldoc, oAtt, "inflation_size", dInflationSize)
    End Sub

    ''' <summary>
    ''' A source attribute with x, y and z velocity options of type sType, and a temperature option
    ''' when dTemperature is nonzero.
    ''' </summary>
    Public Sub aXYZVelQSource(xmldoc As DOMDocument60, ByVal sSrcNm As String, ByVal dXVel As Double, ByVal dYVel As Double, ByVal dZVel As Double,
                              ByVal sType As String, ByVal dTemperature As Double)
        Dim oAtt As IXMLDOMNode = NewAttribute(xmldoc, "sources", "source_att", sSrcNm)
        If oAtt Is Nothing Then Exit Sub
        Dim oOptions As IXMLDOMNode = oAtt.appendChild(xmldoc.createElement("source_options"))
        Add(xmldoc, oOptions, "option", {"x_velocity", sType, dXVel}, "applies_to", "type", "value")
        Add(xmldoc, oOptions, "option", {"y_velocity", sType, dYVel}, "applies_to", "type", "value")
        Add(xmldoc, oOptions, "option", {"z_velocity", sType, dZVel}, "applies_to", "type", "value")
        If dTemperature <> 0 Then Add(xmldoc, oOptions, "option", {"temperature", sType, dTemperature}, "applies_to", "type", "value")
    End Sub

    ''' <summary>
    ''' A resistance attribute for P = dACoeff * v + dBCoeff * v^2 (the program's a and b), planar
    ''' when bPlanar is True.
    ''' </summary>
    Public Sub aResistance(xmldoc As DOMDocument60, ByVal sResNm As String, ByVal dFreeAreaRatio As Double, ByVal bAdvanced As Boolean, ByVal bPlanar As Boolean,
                           ByVal dLengthScale As Double, ByVal dACoeff As Double, ByVal dBCoeff As Double, ByVal dIndex As Double)
        Dim oAtt As IXMLDOMNode = NewAttribute(xmldoc, "resistances", "resistance_att", sResNm)
        If oAtt Is Nothing Then Exit Sub
        Add(xmldoc, oAtt, "free_area_ratio", dFreeAreaRatio)
        Add(xmldoc, oAtt, "advanced", bAdvanced)
        Add(xmldoc, oAtt, "planar", bPlanar)
        Add(xmldoc, oAtt, "length_scale", dLengthScale)
        Add(xmldoc, oAtt, "a_coefficient", dACoeff)
        Add(xmldoc, oAtt, "b_coefficient", dBCoeff)
        Add(xmldoc, oAtt, "index", dIndex)
    End Sub

    ''' <summary>
    ''' A source attribute with one option: sAppliesTo (for example "x_velocity") set to dValue, of
    ''' type fixed when bFixed is True and total otherwise.
    ''' </summary>
    Public Sub aSource(xmldoc As DOMDocument60, ByVal sSrcNm As String, ByVal sAppliesTo As String, ByVal dValue As Double, ByVal dLinearCoeff As Double,
                       ByVal dPowerCoeff As Double, ByVal bFixed As Boolean, ByVal sTransient As String, ByVal sNotes As String)
        Dim oAtt As IXMLDOMNode = NewAttribute(xmldoc, "sources", "source_att", sSrcNm)
        If oAtt Is Nothing Then Exit Sub
        Dim oOption As IXMLDOMNode = oAtt.appendChild(xmldoc.createElement("source_options")).appendChild(xmldoc.createElement("option"))
        Add(xmldoc, oOption, "applies_to", sAppliesTo)
        Add(xmldoc, oOption, "type", If(bFixed, "fixed", "total"))
        Add(xmldoc, oOption, "value", dValue)
        Add(xmldoc, oOption, "linear_coefficient", dLinearCoeff)
        Add(xmldoc, oOption, "power_coefficient", dPowerCoeff)
        Add(xmldoc, oOption, "transient", sTransient)
        Add(xmldoc, oOption, "notes", sNotes)
    End Sub

#End Region

#Region "Geometry"

    ''' <summary>An assembly with an empty geometry of its own, for the elements it hosts.</summary>
    Public Sub gAssembly(xmldoc As DOMDocument60, ByVal sAssyNm As String, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sHost As String,
                         ByVal sMaterial As String, ByVal bLocalizedGrid As Boolean, ByVal bIgnore As Boolean,
                         ByVal sXGrid As String, ByVal sYGrid As String, ByVal sZGrid As String, ByVal oOrientation As Object)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "assembly", sAssyNm, sHost)
        Add(xmldoc, oGeom, "position", {dX, dY, dZ}, "x", "y", "z")
        AddOrientation(xmldoc, oGeom, oOrientation)
        Add(xmldoc, oGeom, "material", sMaterial)
        Add(xmldoc, oGeom, "localized_grid", bLocalizedGrid)
        Add(xmldoc, oGeom, "ignore", bIgnore)
        AddGrids(xmldoc, oGeom, sXGrid, sYGrid, sZGrid)
        oGeom.appendChild(xmldoc.createElement("geometry"))
    End Sub

    Public Sub gCuboid(xmldoc As DOMDocument60, ByVal sCubNm As String, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dZSize As Double,
                       ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sMaterial As String, ByVal dPower As Double, ByVal sThermal As String,
                       ByVal bIgnore As Boolean, ByVal sSurfaceSides As String, ByVal sSurface As String, ByVal sRadiationSides As String, ByVal sRadiation As String,
                       ByVal sSurfaceExchange As String, ByVal sSurfaceExchangeSides As String, ByVal sXGrid As String, ByVal sYGrid As String, ByVal sZGrid As String,
                       ByVal sCollapseDirection As String, ByVal sFacePosition As String, ByVal sHost As String, ByVal oOrientation As Object)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "cuboid", sCubNm, sHost)
        AddBox(xmldoc, oGeom, dXSize, dYSize, dZSize, dX, dY, dZ)
        AddOrientation(xmldoc, oGeom, oOrientation)
        AddSolid(xmldoc, oGeom, sMaterial, dPower, sThermal, sSurfaceSides, sSurface, sRadiationSides, sRadiation, sSurfaceExchange, sSurfaceExchangeSides, sXGrid, sYGrid, sZGrid)
        Add(xmldoc, oGeom, "ignore", bIgnore)
        Add(xmldoc, oGeom, "collapse_direction", sCollapseDirection)
        Add(xmldoc, oGeom, "face_position", sFacePosition)
    End Sub

    ''' <summary>A right-angled prism filling the half of its box below the diagonal.</summary>
    Public Sub gPrism(xmldoc As DOMDocument60, ByVal sPrismNm As String, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dZSize As Double,
                      ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sMaterial As String, ByVal dPower As Double, ByVal sThermal As String,
                      ByVal sSurfaceSides As String, ByVal sSurface As String, ByVal sRadiationSides As String, ByVal sRadiation As String,
                      ByVal sSurfaceExchange As String, ByVal sSurfaceExchangeSides As String, ByVal sXGrid As String, ByVal sYGrid As String, ByVal sZGrid As String,
                      ByVal sHost As String, ByVal oOrientation As Object)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "prism", sPrismNm, sHost)
        AddBox(xmldoc, oGeom, dXSize, dYSize, dZSize, dX, dY, dZ)
        AddOrientation(xmldoc, oGeom, oOrientation)
        AddSolid(xmldoc, oGeom, sMaterial, dPower, sThermal, sSurfaceSides, sSurface, sRadiationSides, sRadiation, sSurfaceExchange, sSurfaceExchangeSides, sXGrid, sYGrid, sZGrid)
    End Sub

    ''' <summary>What a solid (cuboid or prism) is made of and which attributes it uses.</summary>
    Private Sub AddSolid(xmldoc As DOMDocument60, oGeom As IXMLDOMNode, ByVal sMaterial As String, ByVal dPower As Double, ByVal sThermal As String,
                         ByVal sSurfaceSides As String, ByVal sSurface As String, ByVal sRadiationSides As String, ByVal sRadiation As String,
                         ByVal sSurfaceExchange As String, ByVal sSurfaceExchangeSides As String, ByVal sXGrid As String, ByVal sYGrid As String, ByVal sZGrid As String)
        Add(xmldoc, oGeom, "material", sMaterial)
        Add(xmldoc, oGeom, "power", dPower)
        Add(xmldoc, oGeom, "thermal", sThermal)
        Add(xmldoc, oGeom, "surface_sides", sSurfaceSides)
        Add(xmldoc, oGeom, "surface", sSurface)
        Add(xmldoc, oGeom, "radiation_sides", sRadiationSides)
        Add(xmldoc, oGeom, "radiation", sRadiation)
        Add(xmldoc, oGeom, "surface_exchange", sSurfaceExchange)
        Add(xmldoc, oGeom, "surface_exchange_sides", sSurfaceExchangeSides)
        AddGrids(xmldoc, oGeom, sXGrid, sYGrid, sZGrid)
    End Sub

    ''' <summary>A source using the source attribute sSource, collapsed onto the face and side given.</summary>
    Public Sub gSource(xmldoc As DOMDocument60, ByVal sSrcNm As String, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dZSize As Double,
                       ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal dPower As Double, ByVal sSource As String,
                       ByVal sCollapseDirection As String, ByVal sFacePosition As String, ByVal sSide As String, ByVal bIgnore As Boolean, ByVal sHost As String)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "source", sSrcNm, sHost)
        AddBox(xmldoc, oGeom, dXSize, dYSize, dZSize, dX, dY, dZ)
        Add(xmldoc, oGeom, "power", dPower)
        Add(xmldoc, oGeom, "source", sSource)
        Add(xmldoc, oGeom, "collapse_direction", sCollapseDirection)
        Add(xmldoc, oGeom, "face_position", sFacePosition)
        Add(xmldoc, oGeom, "side", sSide)
        Add(xmldoc, oGeom, "ignore", bIgnore)
    End Sub

    ''' <summary>A resistance using the resistance attribute sResistance; a planar one is collapsed onto the face given.</summary>
    Public Sub gResistance(xmldoc As DOMDocument60, ByVal sResNm As String, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dZSize As Double,
                           ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sResistance As String,
                           ByVal sCollapseDirection As String, ByVal sFacePosition As String, ByVal sHost As String)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "resistance", sResNm, sHost)
        AddBox(xmldoc, oGeom, dXSize, dYSize, dZSize, dX, dY, dZ)
        Add(xmldoc, oGeom, "resistance", sResistance)
        Add(xmldoc, oGeom, "collapse_direction", sCollapseDirection)
        Add(xmldoc, oGeom, "face_position", sFacePosition)
    End Sub

    ''' <summary>Writes every row of a flow / pressure curve array as a curve point.</summary>
    Private Sub AddCurve(xmldoc As DOMDocument60, oParent As IXMLDOMNode, ByVal oCurve As Object)
        Dim oNode As IXMLDOMNode = oParent.appendChild(xmldoc.createElement("fan_curve"))
        For lRow As Long = LBound(oCurve, 1) To UBound(oCurve, 1)
            Add(xmldoc, oNode, "curve_point", {oCurve(lRow, LBound(oCurve, 2)), oCurve(lRow, LBound(oCurve, 2) + 1)}, "volume_flow", "pressure")
        Next
    End Sub

    ''' <summary>A recirculation device: its power, the curve's largest pressure and flow, and the curve.</summary>
    Public Sub gRecirc(xmldoc As DOMDocument60, ByVal sRecircNm As String, ByVal dPower As Double, ByVal dMaxPressure As Double, ByVal dMaxFlow As Double,
                       ByVal oCurve As Object, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sHost As String)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "recirculation_device", sRecircNm, sHost)
        Add(xmldoc, oGeom, "position", {dX, dY, dZ}, "x", "y", "z")
        Add(xmldoc, oGeom, "power", dPower)
        Add(xmldoc, oGeom, "max_pressure", dMaxPressure)
        Add(xmldoc, oGeom, "max_flow", dMaxFlow)
        AddCurve(xmldoc, oGeom, oCurve)
    End Sub

    ''' <summary>
    ''' A supply (bSupply True) or extract of the recirculation device sRecircNm, in the top-level
    ''' geometry, with its velocity profile ("normal" or "sheared"), flow direction, the side of the
    ''' maximum velocity and the shear model.
    ''' </summary>
    Public Sub gSupplyExtract(xmldoc As DOMDocument60, ByVal sRecircNm As String, ByVal sName As String, ByVal bIgnore As Boolean, ByVal bSupply As Boolean,
                              ByVal bActive As Boolean, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double,
                              ByVal oOrientation As Object, ByVal sProfile As String, ByVal sDirection As String, ByVal sMaxVelocitySide As String, ByVal sShearModel As String)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, If(bSupply, "supply", "extract"), sName, "")
        Add(xmldoc, oGeom, "recirculation_device", sRecircNm)
        Add(xmldoc, oGeom, "position", {dX, dY, dZ}, "x", "y", "z")
        Add(xmldoc, oGeom, "size", {dXSize, dYSize}, "x", "y")
        AddOrientation(xmldoc, oGeom, oOrientation)
        Add(xmldoc, oGeom, "ignore", bIgnore)
        Add(xmldoc, oGeom, "active", bActive)
        Add(xmldoc, oGeom, "velocity_profile", sProfile)
        Add(xmldoc, oGeom, "direction", sDirection)
        Add(xmldoc, oGeom, "max_velocity_side", sMaxVelocitySide)
        Add(xmldoc, oGeom, "shear_model", sShearModel)
    End Sub

    ''' <summary>A hole through the cuboid named sCuboidNm, cut in direction sDirection.</summary>
    Public Sub gHoleCub(xmldoc As DOMDocument60, ByVal sCuboidNm As String, ByVal sHoleNm As String, ByVal sDirection As String, ByVal dX As Double, ByVal dY As Double,
                        ByVal dXSize As Double, ByVal dYSize As Double, ByVal sHoleType As String, ByVal sAppliesTo As String, ByVal sFacePosition As String,
                        ByVal dDepth As Double, ByVal sResistance As String)
        Dim oHole As IXMLDOMNode = xmldoc.selectSingleNode("//cuboid[name='" & sCuboidNm & "']").appendChild(xmldoc.createElement("hole"))
        Add(xmldoc, oHole, "name", sHoleNm)
        Add(xmldoc, oHole, "direction", sDirection)
        Add(xmldoc, oHole, "position", {dX, dY}, "x", "y")
        Add(xmldoc, oHole, "size", {dXSize, dYSize}, "x", "y")
        Add(xmldoc, oHole, "hole_type", sHoleType)
        Add(xmldoc, oHole, "applies_to", sAppliesTo)
        Add(xmldoc, oHole, "face_position", sFacePosition)
        Add(xmldoc, oHole, "depth", dDepth)
        Add(xmldoc, oHole, "resistance", sResistance)
    End Sub

    ''' <summary>A cylinder along z; sFacets is its facet count as text, for example "12 facets".</summary>
    Public Sub gCylinder(xmldoc As DOMDocument60, ByVal sCylNm As String, ByVal dRadius As Double, ByVal dHeight As Double, ByVal sFacets As String,
                         ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sMaterial As String, ByVal dPower As Double, ByVal sThermal As String,
                         ByVal bIgnore As Boolean, ByVal sSurface As String, ByVal sRadiation As String, ByVal sXGrid As String, ByVal sYGrid As String, ByVal sZGrid As String,
                         ByVal sHost As String, ByVal oOrientation As Object)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "cylinder", sCylNm, sHost)
        Add(xmldoc, oGeom, "position", {dX, dY, dZ}, "x", "y", "z")
        Add(xmldoc, oGeom, "radius", dRadius)
        Add(xmldoc, oGeom, "height", dHeight)
        Add(xmldoc, oGeom, "facets", sFacets)
        AddOrientation(xmldoc, oGeom, oOrientation)
        AddSolid(xmldoc, oGeom, sMaterial, dPower, sThermal, "", sSurface, "", sRadiation, "", "", sXGrid, sYGrid, sZGrid)
        Add(xmldoc, oGeom, "ignore", bIgnore)
    End Sub

    ''' <summary>
    ''' An enclosure with walls dWallThickness thick; oSides holds the settings of its low and high
    ''' x, y and z sides in that order.
    ''' </summary>
    Public Sub gEnclosure(xmldoc As DOMDocument60, ByVal sEncNm As String, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dZSize As Double,
                          ByVal dWallThickness As Double, ByVal sWallType As String, ByVal bActive As Boolean, ByVal sSurface As String, ByVal oSides As Object,
                          ByVal sMaterial As String, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal sHost As String,
                          ByVal bLocalizedGrid As Boolean, ByVal bIgnore As Boolean, ByVal sXGrid As String, ByVal sYGrid As String, ByVal sZGrid As String,
                          ByVal oOrientation As Object)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "enclosure", sEncNm, sHost)
        AddBox(xmldoc, oGeom, dXSize, dYSize, dZSize, dX, dY, dZ)
        AddOrientation(xmldoc, oGeom, oOrientation)
        Add(xmldoc, oGeom, "wall_thickness", dWallThickness)
        Add(xmldoc, oGeom, "wall_type", sWallType)
        Add(xmldoc, oGeom, "active", bActive)
        Add(xmldoc, oGeom, "surface", sSurface)
        Add(xmldoc, oGeom, "sides", oSides, "low_x", "high_x", "low_y", "high_y", "low_z", "high_z")
        Add(xmldoc, oGeom, "material", sMaterial)
        Add(xmldoc, oGeom, "localized_grid", bLocalizedGrid)
        Add(xmldoc, oGeom, "ignore", bIgnore)
        AddGrids(xmldoc, oGeom, sXGrid, sYGrid, sZGrid)
    End Sub

    ''' <summary>A region that applies the three grid constraints named to its box.</summary>
    Public Sub gRegion(xmldoc As DOMDocument60, ByVal sRegionNm As String, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dZSize As Double,
                       ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal bActive As Boolean, ByVal bLocalizedGrid As Boolean, ByVal bIgnore As Boolean,
                       ByVal sXGrid As String, ByVal sYGrid As String, ByVal sZGrid As String, ByVal sHost As String)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "region", sRegionNm, sHost)
        AddBox(xmldoc, oGeom, dXSize, dYSize, dZSize, dX, dY, dZ)
        Add(xmldoc, oGeom, "active", bActive)
        Add(xmldoc, oGeom, "localized_grid", bLocalizedGrid)
        Add(xmldoc, oGeom, "ignore", bIgnore)
        AddGrids(xmldoc, oGeom, sXGrid, sYGrid, sZGrid)
    End Sub

    ''' <summary>The grid constraints an element uses along x, y and z.</summary>
    Private Sub AddGrids(xmldoc As DOMDocument60, oGeom As IXMLDOMNode, ByVal sXGrid As String, ByVal sYGrid As String, ByVal sZGrid As String)
        Add(xmldoc, oGeom, "x_grid_constraint", sXGrid)
        Add(xmldoc, oGeom, "y_grid_constraint", sYGrid)
        Add(xmldoc, oGeom, "z_grid_constraint", sZGrid)
    End Sub

    ''' <summary>
    ''' A fan of size dXSize by dYSize and dDepth deep, with the curve's largest flow and pressure,
    ''' its modelling level, the curve, and its rotation by dAngle degrees about sRotationAxis.
    ''' </summary>
    Public Sub gFan(xmldoc As DOMDocument60, ByVal sFanNm As String, ByVal dMaxFlow As Double, ByVal bFixedFlow As Boolean, ByVal bDerating As Boolean,
                    ByVal dMaxPressure As Double, ByVal sModelLevel As String, ByVal dXSize As Double, ByVal dYSize As Double, ByVal dDepth As Double,
                    ByVal dHubDiameter As Double, ByVal oCurve As Object, ByVal dPower As Double, ByVal bSwirl As Boolean, ByVal bActive As Boolean,
                    ByVal dSwirlSpeed As Double, ByVal bIgnore As Boolean, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double,
                    ByVal sRotationAxis As String, ByVal dAngle As Double, ByVal oOrientation As Object, ByVal sHost As String)
        Dim oGeom As IXMLDOMNode = NewGeometry(xmldoc, "fan", sFanNm, sHost)
        AddBox(xmldoc, oGeom, dXSize, dYSize, dDepth, dX, dY, dZ)
        AddOrientation(xmldoc, oGeom, oOrientation)
        Add(xmldoc, oGeom, "max_flow", dMaxFlow)
        Add(xmldoc, oGeom, "fixed_flow", bFixedFlow)
        Add(xmldoc, oGeom, "derating", bDerating)
        Add(xmldoc, oGeom, "max_pressure", dMaxPressure)
        Add(xmldoc, oGeom, "modeling_level", sModelLevel)
        Add(xmldoc, oGeom, "hub_diameter", dHubDiameter)
        AddCurve(xmldoc, oGeom, oCurve)
        Add(xmldoc, oGeom, "power", dPower)
        Add(xmldoc, oGeom, "swirl", bSwirl)
        Add(xmldoc, oGeom, "active", bActive)
        Add(xmldoc, oGeom, "swirl_speed", dSwirlSpeed)
        Add(xmldoc, oGeom, "ignore", bIgnore)
        Add(xmldoc, oGeom, "rotation_axis", sRotationAxis)
        Add(xmldoc, oGeom, "rotation_angle", dAngle)
    End Sub

#End Region

End Class
