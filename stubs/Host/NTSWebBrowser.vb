' Stand-in for the WebBrowser control, which has no engine under Mono (Document stays Nothing):
' the HTML source in an editable multi-line text box, with Document.Body.InnerHtml and
' DocumentText as the HTML editor uses them. Body is Nothing until the first DocumentText.
Imports System.Text.RegularExpressions

Public Class NTSWebBrowser
  Inherits Control

  Public ReadOnly edHtml As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .AcceptsReturn = True, .AcceptsTab = True}
  Public ReadOnly Property Document As New NTSHtmlDocument

  Public Sub New()
    Controls.Add(edHtml)
  End Sub

  ' A whole document gives its body's content.
  Public Property DocumentText As String
    Get
      Return edHtml.Text
    End Get
    Set(ByVal value As String)
      Dim m As Match = Regex.Match(If(value, ""), "<body[^>]*>(.*)</body>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
      edHtml.Text = If(m.Success, m.Groups(1).Value, If(value, ""))
      If Document.Body Is Nothing Then Document.Body = New NTSHtmlElement(edHtml)
    End Set
  End Property
End Class

Public Class NTSHtmlDocument
  Public Property Body As NTSHtmlElement
End Class

Public Class NTSHtmlElement
  Private ReadOnly edHtml As TextBox
  Public Sub New(ByVal ed As TextBox)
    edHtml = ed
  End Sub
  Public Property InnerHtml As String
    Get
      Return edHtml.Text
    End Get
    Set(ByVal value As String)
      edHtml.Text = If(value, "")
    End Set
  End Property
End Class
