Imports DevExpress.XtraBars

''' <summary>
''' Viewer of one e-mail (ceXxvmai in NTSXXCMAI): shows the message lIdEmail of company strDitta
''' through the entity shared with the list (SetXxcmai).
''' </summary>
Public Class NTSXXVMAI
  Inherits NTSUserControl

  Public oCleCmai As CLEXXCMAI
  Public oCallParams As CLE__CLDP
  Public strTitolo As String = ""
  Public lIdEmail As Integer = 0
  Public strDitta As String = ""

  ' Menus and save dialog handed over by the designer of the hosting control.
  Public NTSMenuContextContatti As NTSBarSubItem
  Public NTSMenuContextFile As NTSBarSubItem
  Public NTSMenuContextRiferimenti As NTSBarSubItem
  Public sfdAllegato As NTSSaveFileDialog

  Public WithEvents pnTutto As NTSPanel
  Public WithEvents lbIntestazione As Label
  Public WithEvents edTesto As TextBox

  Sub New()
    MyBase.New()
    pnTutto = New NTSPanel
    lbIntestazione = New Label
    edTesto = New TextBox

    lbIntestazione.Dock = DockStyle.Top
    lbIntestazione.Height = 64
    edTesto.Dock = DockStyle.Fill
    edTesto.Multiline = True
    edTesto.ReadOnly = True
    edTesto.ScrollBars = ScrollBars.Both
    edTesto.BackColor = Color.White

    pnTutto.Dock = DockStyle.Fill
    pnTutto.Controls.Add(edTesto)
    pnTutto.Controls.Add(lbIntestazione)
    Me.Controls.Add(pnTutto)
  End Sub

  Public Overridable Sub NTSSetParam(ByRef Menu As CLE__MENU, ByVal Titolo As String, ByVal ChildChiamante As String, ByRef Param As CLE__CLDP)
    oMenu = Menu
    oApp = oMenu.oApp
    strTitolo = Titolo
    oCallParams = Param
  End Sub

  Public Overridable Sub SetXxcmai(ByRef cleCmai As CLEXXCMAI)
    oCleCmai = cleCmai
  End Sub

  Public Overridable Sub Apri()
    ' [lists] header, text and attachments of lIdEmail come from the entity.
    lbIntestazione.Text = ""
    edTesto.Text = ""
  End Sub

  Public Overridable Sub ChiediNotificaLettura()
    ' [lists] read receipt asked for the shown message.
  End Sub

  Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
    ' [lists] print preview of the shown message.
  End Sub

End Class
