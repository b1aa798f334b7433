''' <summary>
''' HTML editor of the signature window (ceEditor in FRMXXFIRM): wbEmail holds the HTML, read and
''' written through Document.Body.InnerHtml and DocumentText.
''' </summary>
Public Class NTSXXEDEM
  Inherits NTSUserControl

  Public oCallParams As CLE__CLDP
  Public strTitolo As String = ""
  Public NTSMenuContextWeb As NTSBarSubItem

  Public WithEvents wbEmail As NTSWebBrowser

  Sub New()
    MyBase.New()
    wbEmail = New NTSWebBrowser
    wbEmail.Dock = DockStyle.Fill
    Me.Controls.Add(wbEmail)
  End Sub

  Public Overridable Sub NTSSetParam(ByRef Menu As CLE__MENU, ByVal Titolo As String, ByVal ChildChiamante As String, ByRef Param As CLE__CLDP)
    ' The editor stays editable; the call parameters (bPar1 False from the signature window) are kept.
    oMenu = Menu
    oApp = oMenu.oApp
    strTitolo = Titolo
    oCallParams = Param
  End Sub

End Class
