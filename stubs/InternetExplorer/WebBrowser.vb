' Stand-in for the WebBrowser control's engine (Internet Explorer), which Mono lacks: it loads each
' page over HTTP through the system proxy (http_proxy), parses it into an mshtml document and
' raises DocumentCompleted on the UI thread. Nothing is rendered.
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms

Namespace InternetExplorer

    Public Class WebBrowser
        Inherits Control

        Private currentUrl As Uri
        ''' <summary>The number of the latest navigation; an earlier one that ends later is dropped.</summary>
        Private navigation As Integer

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler

        Public Property ScriptErrorsSuppressed As Boolean

        Public Property Document As HtmlDocument

        ''' <summary>Setting it navigates, as in the real control.</summary>
        Public Property Url As Uri
            Get
                Return currentUrl
            End Get
            Set(ByVal value As Uri)
                Navigate(value)
            End Set
        End Property

        Public Sub Navigate(ByVal url As Uri)
            currentUrl = url
            If Not IsHandleCreated Then CreateHandle()
            Dim number As Integer = Interlocked.Increment(navigation)
            ThreadPool.QueueUserWorkItem(Sub() Download(url, number))
        End Sub

        Private Sub Download(ByVal url As Uri, ByVal number As Integer)
            ' A page that fails to load (refused, 404) completes with an empty document.
            Dim html As String = ""
            Try
                Using client As New WebClient
                    Dim data() As Byte = client.DownloadData(url)
                    Dim charset As Match = Regex.Match(If(client.ResponseHeaders("Content-Type"), ""), "charset=([\w\-]+)", RegexOptions.IgnoreCase)
                    html = If(charset.Success, Encoding.GetEncoding(charset.Groups(1).Value), Encoding.UTF8).GetString(data)
                End Using
            Catch ex As WebException
            End Try
            Try
                BeginInvoke(New Action(Sub() Completed(url, number, html)))
            Catch ex As Exception
                ' The control is gone: nobody waits for the page.
            End Try
        End Sub

        Private Sub Completed(ByVal url As Uri, ByVal number As Integer, ByVal html As String)
            If number <> navigation Then Return
            Document = New HtmlDocument(New mshtml.HTMLDocument(html))
            RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(url))
        End Sub
    End Class

    ''' <summary>The loaded page; DomDocument is its mshtml.HTMLDocument.</summary>
    Public Class HtmlDocument
        Public ReadOnly Property DomDocument As Object

        Public Sub New(ByVal dom As mshtml.HTMLDocument)
            DomDocument = dom
        End Sub
    End Class

End Namespace
