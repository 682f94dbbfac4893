' Stand-in for the mshtml interop (Internet Explorer's HTML DOM): only the members that Form1 calls.
' Pages are parsed by HtmlAgilityPack; outerHTML is written as Internet Explorer writes it.
Imports System.Collections
Imports System.Text
Imports System.Text.RegularExpressions
Imports HtmlAgilityPack

Namespace mshtml

    Public Interface IHTMLElementCollection
        Inherits IEnumerable
    End Interface

    Public Interface IHTMLElement
        ReadOnly Property outerHTML() As String
        Sub scrollIntoView(Optional ByVal varargStart As Object = Nothing)
    End Interface

    Public Class HTMLDocument
        Private ReadOnly doc As New HtmlAgilityPack.HtmlDocument

        Public Sub New(ByVal html As String)
            doc.LoadHtml(html)
        End Sub

        Public Function getElementById(ByVal v As String) As IHTMLElement
            Dim node As HtmlNode = doc.GetElementbyId(v)
            If node Is Nothing Then Return Nothing
            Return New HTMLElement(node)
        End Function

        Public Function getElementsByTagName(ByVal v As String) As IHTMLElementCollection
            ' This collection can only be enumerated, while the real IHTMLElementCollection also
            ' has length and item.
            Return New HTMLElementCollection(doc.DocumentNode.Descendants(v.ToLowerInvariant()))
        End Function
    End Class

    Friend Class HTMLElementCollection
        Implements IHTMLElementCollection

        Private ReadOnly elements As New List(Of IHTMLElement)

        Public Sub New(ByVal nodes As IEnumerable(Of HtmlNode))
            For Each node As HtmlNode In nodes
                elements.Add(New HTMLElement(node))
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return elements.GetEnumerator()
        End Function
    End Class

    Friend Class HTMLElement
        Implements IHTMLElement

        Private Shared ReadOnly PlainWord As New Regex("^[A-Za-z0-9_.\-]+$")
        Private ReadOnly node As HtmlNode

        Public Sub New(ByVal node As HtmlNode)
            Me.node = node
        End Sub

        Public ReadOnly Property outerHTML() As String Implements IHTMLElement.outerHTML
            Get
                Dim sb As New StringBuilder
                Write(node, sb)
                Return sb.ToString()
            End Get
        End Property

        ''' <summary>Nothing to scroll without a renderer.</summary>
        Public Sub scrollIntoView(Optional ByVal varargStart As Object = Nothing) Implements IHTMLElement.scrollIntoView
        End Sub

        ' Upper-case tag name, attributes in source order, a plain word unquoted, then the children.
        Private Shared Sub Write(ByVal n As HtmlNode, ByVal sb As StringBuilder)
            If n.NodeType <> HtmlNodeType.Element Then
                sb.Append(n.OuterHtml)
                Return
            End If
            sb.Append("<").Append(n.Name.ToUpperInvariant())
            For Each a As HtmlAttribute In n.Attributes
                sb.Append(" ").Append(a.Name).Append("=")
                If PlainWord.IsMatch(a.Value) Then
                    sb.Append(a.Value)
                Else
                    sb.Append("""").Append(a.Value).Append("""")
                End If
            Next
            sb.Append(">")
            If HtmlNode.IsEmptyElement(n.Name) Then Return
            For Each child As HtmlNode In n.ChildNodes
                Write(child, sb)
            Next
            sb.Append("</").Append(n.Name.ToUpperInvariant()).Append(">")
        End Sub
    End Class

End Namespace
