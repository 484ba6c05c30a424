' Stand-in for the Gecko web engine (Skybound.Gecko), which no registry here serves.
' It only does what the program calls: GeckoWebBrowser loads a page over HTTP, counts the page's
' stylesheets and, in place of rendering, draws the page's title and address as plain text.
Imports System.Net
Imports System.Text.RegularExpressions

Public Class Xpcom
    'The engine's start: there is no engine to start here.
    Public Shared Sub Initialize(ByVal path As String)
    End Sub
End Class

Public Class GeckoDocument
    Public ReadOnly Property StyleSheets As New List(Of String)
    Public Property Title As String = ""
End Class

Public Class GeckoWebBrowser
    Inherits Control

    Public Event DocumentCompleted As EventHandler
    Public Property Document As New GeckoDocument()
    Private url As String = ""

    Public Sub Navigate(ByVal url As String)
        If Not IsHandleCreated Then CreateHandle() 'DocumentCompleted comes back on this handle's thread
        Dim loader As New Threading.Thread(Sub() Load(url))
        loader.IsBackground = True
        loader.Start()
    End Sub

    Private Sub Load(ByVal url As String)
        Dim page As New GeckoDocument()
        Try
            Dim html As String = New WebClient().DownloadString(url)
            page.Title = Regex.Match(html, "<title>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Groups(1).Value
            For Each sheet As Match In Regex.Matches(html, "<style\b|<link\b[^>]*rel\s*=\s*[""']?stylesheet", RegexOptions.IgnoreCase)
                page.StyleSheets.Add(sheet.Value)
            Next
        Catch ex As Exception
            'A failed load ends in an error page, which has no stylesheets
        End Try
        BeginInvoke(New Action(Sub() Completed(url, page)))
    End Sub

    Private Sub Completed(ByVal url As String, ByVal page As GeckoDocument)
        Me.url = url
        Document = page
        Invalidate()
        RaiseEvent DocumentCompleted(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.DrawString(Document.Title & vbCrLf & url, Font, Brushes.Black, 10, 10)
    End Sub
End Class
