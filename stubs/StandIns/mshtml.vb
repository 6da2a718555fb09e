' Stand-in for mshtml, Internet Explorer's HTML document object model (a Windows COM library), with
' only what GateWaySMSCOMM's two HTML table parsers call. The parsing is handed on to the
' HtmlAgilityPack package.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Text
Imports HtmlAgilityPack

Namespace mshtml

    Public Interface IHTMLDocument2
        Sub write(ByVal ParamArray psarray() As Object)
        Sub close()
        ReadOnly Property body As IHTMLElement
    End Interface

    Public Interface IHTMLElement
        ReadOnly Property all As IHTMLElementCollection
        Function getAttribute(ByVal strAttributeName As String, Optional ByVal lFlags As Integer = 0) As Object
        ReadOnly Property outerHTML As String
        ReadOnly Property innerText As String
    End Interface

    Public Interface IHTMLElementCollection
        ReadOnly Property length As Integer
        Function tags(ByVal tagName As Object) As Object
        Function item(Optional ByVal name As Object = Nothing, Optional ByVal index As Object = Nothing) As Object
    End Interface

    Public Interface IHTMLTable
        ReadOnly Property rows As IHTMLElementCollection
    End Interface

    Public Interface IHTMLTableRow
        ReadOnly Property cells As IHTMLElementCollection
    End Interface

    ''' <summary>
    ''' The text given to write is parsed when close is called.
    ''' </summary>
    Public Class HTMLDocumentClass
        Implements IHTMLDocument2

        Private ReadOnly sbSource As New StringBuilder
        Private objDocument As HtmlDocument

        Public Sub write(ByVal ParamArray psarray() As Object) Implements IHTMLDocument2.write
            For Each objText As Object In psarray
                sbSource.Append(objText)
            Next
        End Sub

        Public Sub close() Implements IHTMLDocument2.close
            objDocument = New HtmlDocument
            objDocument.LoadHtml(sbSource.ToString)
        End Sub

        ''' <summary>
        ''' The body element, or the whole document when the text has no body tag.
        ''' </summary>
        Public ReadOnly Property body As IHTMLElement Implements IHTMLDocument2.body
            Get
                Dim node As HtmlNode = objDocument.DocumentNode.SelectSingleNode("//body")
                Return New HTMLElement(If(node, objDocument.DocumentNode))
            End Get
        End Property
    End Class

    Friend Class HTMLElement
        Implements IHTMLElement, IHTMLTable, IHTMLTableRow

        Private ReadOnly objNode As HtmlNode

        Friend Sub New(ByVal node As HtmlNode)
            objNode = node
        End Sub

        Public ReadOnly Property all As IHTMLElementCollection Implements IHTMLElement.all
            Get
                Return New HTMLElementCollection(objNode.Descendants().Where(Function(n) n.NodeType = HtmlNodeType.Element))
            End Get
        End Property

        ''' <summary>
        ''' The attribute's value, or Nothing when the element has no such attribute.
        ''' </summary>
        Public Function getAttribute(ByVal strAttributeName As String, Optional ByVal lFlags As Integer = 0) As Object Implements IHTMLElement.getAttribute
            Dim objAttribute As HtmlAttribute = objNode.Attributes(strAttributeName)
            If objAttribute Is Nothing Then Return Nothing
            Return HtmlEntity.DeEntitize(objAttribute.Value)
        End Function

        Public ReadOnly Property outerHTML As String Implements IHTMLElement.outerHTML
            Get
                Return objNode.OuterHtml
            End Get
        End Property

        Public ReadOnly Property innerText As String Implements IHTMLElement.innerText
            Get
                Return HtmlEntity.DeEntitize(objNode.InnerText)
            End Get
        End Property

        ''' <summary>
        ''' The table's own rows, not those of tables inside it.
        ''' </summary>
        Public ReadOnly Property rows As IHTMLElementCollection Implements IHTMLTable.rows
            Get
                Return New HTMLElementCollection(objNode.Descendants("tr").Where(Function(tr) tr.Ancestors("table").FirstOrDefault() Is objNode))
            End Get
        End Property

        Public ReadOnly Property cells As IHTMLElementCollection Implements IHTMLTableRow.cells
            Get
                Return New HTMLElementCollection(objNode.ChildNodes.Where(Function(n) n.Name = "td" OrElse n.Name = "th"))
            End Get
        End Property
    End Class

    Friend Class HTMLElementCollection
        Implements IHTMLElementCollection

        Private ReadOnly lstNodes As List(Of HtmlNode)

        Friend Sub New(ByVal nodes As IEnumerable(Of HtmlNode))
            lstNodes = nodes.ToList()
        End Sub

        Public ReadOnly Property length As Integer Implements IHTMLElementCollection.length
            Get
                Return lstNodes.Count
            End Get
        End Property

        ''' <summary>
        ''' The elements of this collection with the given tag name.
        ''' </summary>
        Public Function tags(ByVal tagName As Object) As Object Implements IHTMLElementCollection.tags
            Dim strTag As String = CStr(tagName).ToLowerInvariant()
            Return New HTMLElementCollection(lstNodes.Where(Function(n) n.Name = strTag))
        End Function

        ''' <summary>
        ''' The element at a position (from 0), or Nothing past the end.
        ''' </summary>
        Public Function item(Optional ByVal name As Object = Nothing, Optional ByVal index As Object = Nothing) As Object Implements IHTMLElementCollection.item
            Dim intIndex As Integer = CInt(name)
            If intIndex < 0 OrElse intIndex >= lstNodes.Count Then Return Nothing
            Return New HTMLElement(lstNodes(intIndex))
        End Function
    End Class

End Namespace
