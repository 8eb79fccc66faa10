Imports Xunit

''' <summary>
''' Each test builds a model through FloXML74, saves it, and checks the saved file with System.Xml
''' XPath queries rather than through the MSXML document.
''' </summary>
Public Class FloXML74Tests

    ''' <summary>
    ''' Starts from the text that FTBase_Assembly returns for an empty first argument and "Model",
    ''' and asserts that loadXML accepts it, so a bad base document fails here and not in a later
    ''' query.
    ''' </summary>
    Private Shared Function NewDoc(oFloXML As FloXML74) As MSXML2.DOMDocument60
        Dim oXMLDoc As New MSXML2.DOMDocument60
        Assert.True(oXMLDoc.loadXML(oFloXML.FTBase_Assembly("", "Model")))
        Return oXMLDoc
    End Function

    ''' <summary>
    ''' Saves the document to a temporary file and reloads it, so assertions see what save actually
    ''' writes.
    ''' </summary>
    Private Shared Function Saved(oXMLDoc As MSXML2.DOMDocument60) As Xml.XmlDocument
        Dim sOut As String = TempFile("model.xml")
        oXMLDoc.save(sOut)
        Return LoadXml(sOut)
    End Function

    <Fact>
    Public Sub Geometry_GoesIntoItsHostAndAnUnknownHostIsMadeAtTopLevel()
        Dim oFloXML As New FloXML74
        Dim oXMLDoc As MSXML2.DOMDocument60 = NewDoc(oFloXML)
        ' Host "Swirl" does not exist yet, so this first call creates the assembly and the second
        ' call reuses it. That gives two sources under one assembly and only one assembly
        ' anywhere.
        oFloXML.gSource(oXMLDoc, "S1", 1, 2, 3, 0, 0, 0, 0, "Src", "", "", "", False, "Swirl")
        oFloXML.gSource(oXMLDoc, "S2", 1, 2, 3, 0, 0, 0, 0, "Src", "", "", "", False, "Swirl")
        ' With an empty host the cuboid goes straight under the top-level geometry. The assertions
        ' read the third number as size z (3) and the sixth as position z (6).
        oFloXML.gCuboid(oXMLDoc, "C", 1, 2, 3, 4, 5, 6, "", 0, "", False, "all", "", "all", "", "", "all", "", "", "", "", "", "", "")
        Dim oDoc As Xml.XmlDocument = Saved(oXMLDoc)
        Assert.Equal(2, oDoc.SelectNodes("/*/geometry/assembly[name='Swirl']/geometry/source").Count)
        Assert.Equal(1, oDoc.SelectNodes("//assembly").Count)
        Dim oCuboid As Xml.XmlNode = oDoc.SelectSingleNode("/*/geometry/cuboid[name='C']")
        Assert.Equal("6", oCuboid.SelectSingleNode("position/z").InnerText)
        Assert.Equal("3", oCuboid.SelectSingleNode("size/z").InnerText)
        ' The empty orientation and material arguments leave out those elements entirely.
        Assert.Null(oCuboid.SelectSingleNode("orientation"))
        Assert.Null(oCuboid.SelectSingleNode("material"))
    End Sub

    <Fact>
    Public Sub Attribute_IsWrittenOncePerName()
        Dim oFloXML As New FloXML74
        Dim oXMLDoc As MSXML2.DOMDocument60 = NewDoc(oFloXML)
        oFloXML.aMaterial(oXMLDoc, "M", 30, 0, 0, False, 0, 0, 3000, 200, "S")
        ' A second material with the same name is skipped, so conductivity stays 30 from the first
        ' call.
        oFloXML.aMaterial(oXMLDoc, "M", 5, 0, 0, False, 0, 0, 3000, 200, "S")
        oFloXML.aXYZVelQSource(oXMLDoc, "Q", 1, 2, 3, "fixed", 40)
        ' The repeat of "Q" is skipped too, so the values stay 1, 2, 3 and 40.
        oFloXML.aXYZVelQSource(oXMLDoc, "Q", 4, 5, 6, "fixed", 0)
        Dim oDoc As Xml.XmlDocument = Saved(oXMLDoc)
        Assert.Equal("30", oDoc.SelectSingleNode("/*/attributes/materials/material_att[name='M']/conductivity").InnerText)
        Assert.Equal(1, oDoc.SelectNodes("//material_att").Count)
        Assert.Equal({"1", "2", "3", "40"}, oDoc.SelectNodes("//source_att[name='Q']//option/value").Cast(Of Xml.XmlNode).Select(Function(o) o.InnerText))
        Assert.Equal("fixed", oDoc.SelectSingleNode("//option[applies_to='temperature']/type").InnerText)
    End Sub
End Class
