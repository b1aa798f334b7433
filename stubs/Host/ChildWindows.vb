' Stand-ins for the other ERP modules' windows that CLE__MENU.RunChild opens: FRMEMCSER (mail
' account set-up, saved in emailacc) and FRMEMWMAI (compose), FRMCRCRAC (activity), FRMCSGCHI
' (call), which only show what they were given.
Public Class FRMALTROMODULO
  Inherits Form

  Public ReadOnly oMenu As CLE__MENU
  Public ReadOnly oParam As CLE__CLDP
  Public ReadOnly strDitta As String

  Public Sub New(ByVal Menu As CLE__MENU, ByVal Param As CLE__CLDP, ByVal Ditta As String, ByVal strTitolo As String)
    oMenu = Menu
    oParam = If(Param, New CLE__CLDP)
    strDitta = Ditta
    Name = Me.GetType().Name
    Text = If(String.IsNullOrEmpty(strTitolo), Name, strTitolo) & " [" & Ditta & "]"
    StartPosition = FormStartPosition.CenterScreen
    Size = New Size(480, 340)
  End Sub

  ' Shows the company and the call parameters.
  Protected Sub MostraParametri()
    Dim p As CLE__CLDP = oParam
    Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical,
      .Text = String.Join(vbCrLf, "Ditta: " & strDitta, "strParam: " & p.strParam, "strPar1..4: " & String.Join(" | ", p.strPar1, p.strPar2, p.strPar3, p.strPar4),
                          "dPar1..4: " & String.Join(" | ", p.dPar1, p.dPar2, p.dPar3, p.dPar4), "bPar1..5: " & String.Join(" | ", p.bPar1, p.bPar2, p.bPar3, p.bPar4, p.bPar5))})
  End Sub
End Class

Public Class FRMEMWMAI
  Inherits FRMALTROMODULO
  Public Sub New(ByVal Menu As CLE__MENU, ByVal Param As CLE__CLDP, ByVal Ditta As String, ByVal strTitolo As String)
    MyBase.New(Menu, Param, Ditta, strTitolo)
    MostraParametri()
  End Sub
End Class

Public Class FRMCRCRAC
  Inherits FRMALTROMODULO
  Public Sub New(ByVal Menu As CLE__MENU, ByVal Param As CLE__CLDP, ByVal Ditta As String, ByVal strTitolo As String)
    MyBase.New(Menu, Param, Ditta, strTitolo)
    MostraParametri()
  End Sub
End Class

Public Class FRMCSGCHI
  Inherits FRMALTROMODULO
  Public Sub New(ByVal Menu As CLE__MENU, ByVal Param As CLE__CLDP, ByVal Ditta As String, ByVal strTitolo As String)
    MyBase.New(Menu, Param, Ditta, strTitolo)
    MostraParametri()
  End Sub
End Class

' Mail account of the operator oParam.strPar1 on company strDitta.
Public Class FRMEMCSER
  Inherits FRMALTROMODULO

  Public ReadOnly edEmail As New TextBox, edServer As New TextBox, edPorta As New TextBox, edUtente As New TextBox
  Public ReadOnly edPassword As New TextBox With {.UseSystemPasswordChar = True}
  Public ReadOnly cbProtocollo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
  Public ReadOnly ckLascia As New CheckBox With {.Text = "Lascia una copia sul server", .AutoSize = True, .Checked = True}
  Private ReadOnly strOperat As String

  Public Sub New(ByVal Menu As CLE__MENU, ByVal Param As CLE__CLDP, ByVal Ditta As String, ByVal strTitolo As String)
    MyBase.New(Menu, Param, Ditta, If(String.IsNullOrEmpty(strTitolo), "Configurazione account di posta", strTitolo))
    strOperat = If(oParam.strPar1 <> "", oParam.strPar1, oMenu.oApp.User.Nome)
    Text &= " - " & strOperat
    cbProtocollo.Items.AddRange(New Object() {"POP3", "IMAP"})
    Dim tl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(8)}
    tl.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 110))
    tl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
    Dim aCampi() As Control = {edEmail, edServer, cbProtocollo, edPorta, edUtente, edPassword}
    Dim aEtich() As String = {"Indirizzo e-mail", "Server", "Protocollo", "Porta", "Utente", "Password"}
    For i As Integer = 0 To aCampi.Length - 1
      tl.Controls.Add(New Label With {.Text = aEtich(i), .AutoSize = True, .Anchor = AnchorStyles.Left})
      aCampi(i).Dock = DockStyle.Fill
      tl.Controls.Add(aCampi(i))
    Next
    tl.Controls.Add(New Label)
    tl.Controls.Add(ckLascia)
    Dim pn As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
    Dim cmdAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
    Dim cmdSalva As New Button With {.Text = "Salva"}
    AddHandler cmdSalva.Click, Sub() If Salva() Then DialogResult = DialogResult.OK
    pn.Controls.AddRange(New Control() {cmdAnnulla, cmdSalva})
    Controls.AddRange(New Control() {tl, pn})
    CancelButton = cmdAnnulla

    Dim dtt As DataTable = oMenu.oApp.DbFill("SELECT * FROM emailacc WHERE codditt = @p0 AND em_opnome = @p1", strDitta, strOperat)
    If dtt.Rows.Count > 0 Then
      Dim dr As DataRow = dtt.Rows(0)
      edEmail.Text = CStr(dr("em_email")) : edServer.Text = CStr(dr("em_server")) : edPorta.Text = CStr(dr("em_porta"))
      edUtente.Text = CStr(dr("em_utente")) : edPassword.Text = CStr(dr("em_password"))
      cbProtocollo.SelectedItem = CStr(dr("em_tipo")).Trim : ckLascia.Checked = CStr(dr("em_lascia")) = "S"
    Else
      cbProtocollo.SelectedItem = "POP3"
      edPorta.Text = "110"
    End If
    ' The port follows the protocol while it is still the other one's standard port.
    AddHandler cbProtocollo.SelectedIndexChanged, Sub()
                                                   If edPorta.Text = "110" OrElse edPorta.Text = "143" OrElse edPorta.Text = "" Then edPorta.Text = If(CStr(cbProtocollo.SelectedItem) = "IMAP", "143", "110")
                                                 End Sub
  End Sub

  Public Function Salva() As Boolean
    Dim oApp As CLE__APP = oMenu.oApp
    Dim nPorta As Integer
    If edEmail.Text.Trim = "" OrElse edServer.Text.Trim = "" OrElse Not Integer.TryParse(edPorta.Text, nPorta) OrElse nPorta <= 0 Then
      oApp.MsgBoxErr("Indicare indirizzo e-mail, server e porta")
      Return False
    End If
    oApp.DbExec("INSERT INTO emailacc (codditt, em_opnome, em_email, em_tipo, em_server, em_porta, em_utente, em_password, em_lascia)" &
                " VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8) ON CONFLICT (codditt, em_opnome) DO UPDATE SET em_email = EXCLUDED.em_email," &
                " em_tipo = EXCLUDED.em_tipo, em_server = EXCLUDED.em_server, em_porta = EXCLUDED.em_porta, em_utente = EXCLUDED.em_utente," &
                " em_password = EXCLUDED.em_password, em_lascia = EXCLUDED.em_lascia",
                strDitta, strOperat, edEmail.Text.Trim, CStr(cbProtocollo.SelectedItem), edServer.Text.Trim, nPorta, edUtente.Text.Trim,
                edPassword.Text, If(ckLascia.Checked, "S", "N"))
    Return True
  End Function
End Class
