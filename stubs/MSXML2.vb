' Stand-in for the COM library MSXML2 (Microsoft XML 6.0), which cannot be had here. It holds only
' the members that the programs and FloXML74 call, and does the work on System.Xml, XPath included.
Imports System.Xml

Namespace MSXML2

    ''' <summary>A node of the document; Nothing stands for a node that is not there.</summary>
    Public Class IXMLDOMNode
        Protected Friend Node As XmlNode

        Friend Shared Function Wrap(oNode As XmlNode) As IXMLDOMNode
            If oNode Is Nothing Then Return Nothing
            Return New IXMLDOMNode With {.Node = oNode}
        End Function

        Public Function appendChild(newChild As IXMLDOMNode) As IXMLDOMNode
            Return Wrap(Node.AppendChild(newChild.Node))
        End Function

        Public ReadOnly Property lastChild As IXMLDOMNode
            Get
                Return Wrap(Node.LastChild)
            End Get
        End Property

        Public Property text As String
            Get
                Return Node.InnerText
            End Get
            Set(value As String)
                Node.InnerText = value
            End Set
        End Property

        Public Function selectSingleNode(queryString As String) As IXMLDOMNode
            Return Wrap(Node.SelectSingleNode(queryString))
        End Function
    End Class

    Public Class DOMDocument60
        Inherits IXMLDOMNode

        Public Sub New()
            Node = New XmlDocument()
        End Sub

        ''' <summary>Like MSXML, answers False for text that does not parse instead of throwing.</summary>
        Public Function loadXML(bstrXML As String) As Boolean
            Try
                DirectCast(Node, XmlDocument).LoadXml(bstrXML)
                Return True
            Catch ex As XmlException
                Return False
            End Try
        End Function

        Public Function createElement(tagName As String) As IXMLDOMNode
            Return Wrap(DirectCast(Node, XmlDocument).CreateElement(tagName))
        End Function

        Public Sub save(destination As Object)
            DirectCast(Node, XmlDocument).Save(CStr(destination))
        End Sub
    End Class

End Namespace
