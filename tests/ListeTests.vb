' [lists]: mail lists, preview, read flags, reply/forward, selection, period, refresh and print,
' through the control as Program.ApriPosta starts it (Ambiente.ApriPosta), and the entity's rules they rest on.
Imports System.Reflection
Imports DevExpress.XtraBars

''' <summary>
''' xUnit builds a new instance of this class for each test and disposes it afterwards, so each test
''' starts from its own application made by NuovaApp and leaves no open window behind.
''' </summary>
Public Class ListeTests
  Implements IDisposable

  ''' <summary>
  ''' Every helper and test below reads and writes through this application's database, user and
  ''' company (Ditta), so the rows they insert are the ones the control and entity then load.
  ''' </summary>
  Private ReadOnly oApp As CLE__APP = NuovaApp()
  Private Const POP As String = "pop@localhost"

  Public Sub Dispose() Implements IDisposable.Dispose
    ' ToList takes a snapshot first because disposing a form removes it from OpenForms, which
    ' would break the enumeration; closing everything keeps Finestra in the next test from finding
    ' a window left open by this one.
    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
      f.Dispose()
    Next
    ' Drops any queued dialog answers that were not used, so they can't answer a question asked in
    ' another test.
    CLE__APP.Risposte = Nothing
  End Sub

  ' A message of the mailbox, sent and downloaded nGiorni ago; returns its em_id.
  Private Function Mail(ByVal strCartella As String, ByVal strOggetto As String, Optional ByVal strLetta As String = "N", Optional ByVal nGiorni As Integer = 1,
                        Optional ByVal strCasella As String = POP, Optional ByVal strNotifica As String = "N") As Integer
    ' The recipient is the mailbox address and the body is built in SQL, so the subject "Prima"
    ' gives the text "testo di Prima" that the preview test checks. Both the send date and the
    ' insert date are nGiorni days back, so nGiorni 62 lands outside a one-month period.
    Return CInt(oApp.DbScalar("INSERT INTO emails (codditt, em_mailserver, em_cartella, em_letta, em_mitt, em_nomemitt, em_dest, em_oggetto, em_testo, em_dtorsent, em_dtins, em_notifica) " &
                              "VALUES (@p0, @p1, @p2, @p3, 'anna@cliente.it', 'Anna', @p1, @p4, 'testo di ' || @p4, @p5, @p6, @p7) RETURNING em_id",
                              oApp.Ditta, strCasella, strCartella, strLetta, strOggetto, Date.Now.AddDays(-nGiorni), Date.Now.AddDays(-nGiorni), strNotifica))
  End Function

  ' The mail control started in its window as the program starts it, with the folder strCartella picked.
  Private Function Avvia(Optional ByVal strCartella As String = "Posta in arrivo") As NTSXXCMAI
    ' A new empty queue is made only when none exists, so answers a test queued before calling
    ' Avvia, such as the Yes for the read receipt, are kept.
    If CLE__APP.Risposte Is Nothing Then CLE__APP.Risposte = New Queue(Of Object)
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    ' The folder is picked after the control is open, so the list shown is strCartella's and not
    ' the one the control selected first.
    Cartella(ctl, strCartella)
    Return ctl
  End Function

  Private Sub Cartella(ByVal ctl As NTSXXCMAI, ByVal strCartella As String)
    ' Find with True matches the node Name (key) at any depth. When two mailboxes have a folder
    ' with the same name, the first match wins. First throws when no such folder exists, so a
    ' wrong name fails at once.
    ctl.tvCartelle.SelectedNode = ctl.tvCartelle.Nodes.Find(strCartella, True).First
    ' DoEvents lets the selection handlers load the grid and preview before the caller asserts.
    Application.DoEvents()
  End Sub

  Private Function Letta(ByVal lId As Integer) As String
    ' Reads the stored flag, so tests check what reached the database and not only the grid row.
    Return CStr(oApp.DbScalar("SELECT em_letta FROM emails WHERE em_id = @p0", lId))
  End Function

  Private Shared Function Finestra(Of T As Form)() As T
    ' LastOrDefault gives the most recently opened form of type T, which is the one the last
    ' action opened, or Nothing when there is none.
    Return Application.OpenForms.OfType(Of T).LastOrDefault
  End Function

  <Fact>
  Public Sub Cartella_MostraLeSueEmail()
    NuovoAccount(oApp, POP)
    Mail("Posta in arrivo", "Prima")
    Mail("Posta in arrivo", "Seconda", "S", 2)
    Mail("Posta inviata", "Risposta", "S")
    Dim ctl As NTSXXCMAI = Avvia()
    ' The mail in "Posta inviata" is left out of the inbox, and the newest mail comes first:
    ' "Prima" (1 day old) is above "Seconda" (2 days old).
    Assert.Equal(2, ctl.grvCmai.RowCount)
    Assert.Equal("Prima", ctl.grvCmai.GetDataRow(0)("em_oggetto"))
    Assert.True(ctl.grCmai.Visible)

    Cartella(ctl, "Posta inviata")
    ' The sent folder uses a second grid, grInvio, whose columns carry the emi_ prefix.
    Assert.True(ctl.grInvio.Visible AndAlso Not ctl.grCmai.Visible)
    Assert.Equal("Risposta", ctl.grvInvio.GetDataRow(0)("emi_oggetto"))
  End Sub

  <Fact>
  Public Sub CartellaCondivisaInSolaLettura_BloccaLeAzioni()
    NuovoAccount(oApp, POP)
    oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1) VALUES (@p0, 'luigi@localhost', 'Progetti', 'Progetti')", oApp.Ditta)
    ' The last value is the read-only flag; the row appears as eda_readonly = "S" on the listed
    ' mail.
    oApp.DbExec("INSERT INTO emaildac VALUES (@p0, 'luigi@localhost', 'Progetti', @p1, 'S')", oApp.Ditta, oApp.User.Nome)
    Mail("Progetti", "Alfa", "N", 1, "luigi@localhost")
    Dim ctl As NTSXXCMAI = Avvia("Progetti")
    Assert.Equal("Alfa", ctl.grvCmai.GetDataRow(0)("em_oggetto"))
    Assert.Equal("S", ctl.grvCmai.GetDataRow(0)("eda_readonly"))
    Assert.True(ctl.bOnlyRead)
    ' In a read-only shared folder the control sets bOnlyRead and disables the reply button.
    Assert.False(ctl.tlbRisp.Enabled)
  End Sub

  <Fact>
  Public Sub Anteprima_MostraLaEmailFocalizzataELaSegnaLetta()
    NuovoAccount(oApp, POP)
    Dim lPrima As Integer = Mail("Posta in arrivo", "Prima")
    Dim lSeconda As Integer = Mail("Posta in arrivo", "Seconda", "N", 2)
    Dim ctl As NTSXXCMAI = Avvia()
    ' On opening, the focused first row ("Prima") is previewed with a header and its text.
    Assert.Equal(lPrima, ctl.ceXxvmai.lIdEmail)
    Assert.Contains("Oggetto: Prima", ctl.ceXxvmai.edIntestazione.Text)
    Assert.Equal("testo di Prima", ctl.ceXxvmai.edTesto.Text)

    ' Calling the timer handler directly marks the previewed mail read without waiting. The later
    ' move to row 1 previews "Seconda", which stays unread because no tick runs for it.
    ctl.tmLetta_Tick(Nothing, Nothing)
    ctl.grvCmai.FocusedRowHandle = 1
    Application.DoEvents()
    Assert.Equal(lSeconda, ctl.ceXxvmai.lIdEmail)
    Assert.Equal("S", Letta(lPrima))
    Assert.Equal("N", Letta(lSeconda))
  End Sub

  <Fact>
  Public Sub Anteprima_ChiedeLaNotificaDiLettura()
    NuovoAccount(oApp, POP)
    Dim lId As Integer = Mail("Posta in arrivo", "Con notifica", "N", 1, POP, "S")
    ' The queued Yes answers the question asked when the previewed mail has em_notifica "S"; the
    ' answer opens the compose window in "NotificaLettura" mode for that mail, and the flag is
    ' then stored as "N".
    CLE__APP.Risposte = New Queue(Of Object)({DialogResult.Yes})
    Dim ctl As NTSXXCMAI = Avvia()
    Dim frm As FRMEMWMAI = Finestra(Of FRMEMWMAI)()
    Assert.Equal("NotificaLettura", frm.oParam.strParam)
    Assert.Equal(lId, CInt(frm.oParam.dPar1))
    Assert.Equal("N", CStr(oApp.DbScalar("SELECT em_notifica FROM emails WHERE em_id = @p0", lId)))
  End Sub

  <Fact>
  Public Sub SegnaDaLeggereESegnaLetta_CambianoFlagEContatore()
    NuovoAccount(oApp, POP)
    Dim lPrima As Integer = Mail("Posta in arrivo", "Prima", "S")
    Dim lSeconda As Integer = Mail("Posta in arrivo", "Seconda", "S", 2)
    Dim ctl As NTSXXCMAI = Avvia()
    ' With no row ticked, the button acts on the focused row: "Prima" goes unread, and the inbox
    ' node shows the count "(1)" in bold.
    Clic(ctl.tlbNoLetta)
    Assert.Equal("N", Letta(lPrima))
    Assert.Equal("N", ctl.grvCmai.GetDataRow(0)("em_letta"))
    Dim nodo As TreeNode = ctl.tvCartelle.SelectedNode
    Assert.Equal("Posta in arrivo (1)", nodo.Text)
    Assert.True(nodo.NodeFont.Bold)

    ' Ticking xx_sel makes the next action work on the ticked row, so "Seconda" goes unread too
    ' and the count becomes 2.
    ctl.grvCmai.GetDataRow(1)("xx_sel") = "S"
    Clic(ctl.tlbComeDaLeggere)
    Assert.Equal("N", Letta(lSeconda))
    Assert.Equal("N", Letta(lPrima))
    Assert.Equal("Posta in arrivo (2)", nodo.Text)

    ' With both rows ticked, tlbLetta marks both read, and the node loses the count suffix and the
    ' bold.
    ctl.grvCmai.GetDataRow(0)("xx_sel") = "S"
    Clic(ctl.tlbLetta)
    Assert.Equal("S", Letta(lPrima))
    Assert.Equal("S", Letta(lSeconda))
    Assert.Equal("Posta in arrivo", nodo.Text)
    Assert.False(nodo.NodeFont.Bold)
  End Sub

  <Fact>
  Public Sub RispondiRispondiATuttiInoltra_ApronoLaComposizione()
    NuovoAccount(oApp, POP)
    Dim lId As Integer = Mail("Posta in arrivo", "Domanda")
    Dim lSpuntata As Integer = Mail("Posta in arrivo", "Spuntata", "N", 2)
    Dim ctl As NTSXXCMAI = Avvia()
    ' Only the second row is ticked, while focus stays on row 0, to show which of the two the
    ' reply actions take.
    ctl.grvCmai.GetDataRow(1)("xx_sel") = "S"
    ' Each button opens the compose window with its own mode in strParam, the focused mail's id in
    ' dPar1 and the mailbox in strPar2. Each window is disposed before the next click so Finestra
    ' finds the new one.
    For Each prova In {Tuple.Create(CType(ctl.tlbRisp, BarItem), "Rispondi"), Tuple.Create(CType(ctl.tlbRispTutti, BarItem), "RispTutti"),
                       Tuple.Create(CType(ctl.tlbInoltr, BarItem), "Inoltro")}
      Clic(prova.Item1)
      Dim frm As FRMEMWMAI = Finestra(Of FRMEMWMAI)()
      Assert.Equal(prova.Item2, frm.oParam.strParam)
      Assert.Equal(lId, CInt(frm.oParam.dPar1))
      Assert.Equal(POP, frm.oParam.strPar2)
      frm.Dispose()
    Next
    ' After the three actions the focused mail is stored as read and the ticked one is still
    ' unread.
    Assert.Equal("S", Letta(lId))
    Assert.Equal("N", Letta(lSpuntata))
  End Sub

  <Fact>
  Public Sub Apri_MostraLaEmailOApreLaBozza()
    NuovoAccount(oApp, POP)
    Dim lId As Integer = Mail("Posta in arrivo", "Da leggere")
    Dim lBozza As Integer = Mail("Bozze", "Bozza", "S")
    Dim ctl As NTSXXCMAI = Avvia()
    Clic(ctl.tlbApri)
    ' tlbApri opens the focused mail in a child window holding an NTSXXVMAI viewer, and the mail
    ' is marked read.
    Dim ceVmai As NTSXXVMAI = Finestra(Of FRM__CHIL)().Controls.OfType(Of NTSXXVMAI).First
    Assert.Equal(lId, ceVmai.lIdEmail)
    Assert.Contains("Oggetto: Da leggere", ceVmai.edIntestazione.Text)
    Assert.Equal("S", Letta(lId))

    Cartella(ctl, "Bozze")
    ' Drafts are listed in the sent-style grid; a double click opens the draft in the compose
    ' window in "Modifica" mode.
    ctl.grvInvio_DoubleClick(Nothing, Nothing)
    Dim frm As FRMEMWMAI = Finestra(Of FRMEMWMAI)()
    Assert.Equal("Modifica", frm.oParam.strParam)
    Assert.Equal(lBozza, CInt(frm.oParam.dPar1))
  End Sub

  <Fact>
  Public Sub SelezionaEDeseleziona_TutteLeEmail()
    NuovoAccount(oApp, POP)
    Mail("Posta in arrivo", "Prima")
    Mail("Posta in arrivo", "Seconda")
    Dim ctl As NTSXXCMAI = Avvia()
    Clic(ctl.tlbSeleziona)
    ' Select and deselect act on the xx_sel column of every row in the EMAILS table.
    Assert.Equal(2, ctl.dsCmai.Tables("EMAILS").Select("xx_sel = 'S'").Length)
    Clic(ctl.tlbDeseleziona)
    Assert.Empty(ctl.dsCmai.Tables("EMAILS").Select("xx_sel = 'S'"))
  End Sub

  <Fact>
  Public Sub Periodo_CambiaLElencoERestaSalvato()
    NuovoAccount(oApp, POP)
    Mail("Posta in arrivo", "Recente", "N", 3)
    Mail("Posta in arrivo", "Di due mesi fa", "N", 62)
    Mail("Posta in arrivo", "Di tre anni fa", "N", 1100)
    Dim ctl As NTSXXCMAI = Avvia()
    ' With the default period the 3-day and 62-day mails show, but the 1100-day one does not.
    Assert.Equal(2, ctl.grvCmai.RowCount)
    Clic(ctl.tlb1Mese)
    ' One month keeps only the 3-day mail, and "Tutte" shows all three and saves "9999" as the
    ' period setting.
    Assert.Equal(1, ctl.grvCmai.RowCount)
    Clic(ctl.tlbTutte)
    Assert.Equal(3, ctl.grvCmai.RowCount)
    Assert.Equal("9999", ctl.oMenu.GetSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "", "", ""))
  End Sub

  <Fact>
  Public Sub MultiDitta_RicaricaLAlbero()
    NuovoAccount(oApp, POP)
    ' Adds a second company and lets the current user work in it, so a mailbox of DITTA2 can
    ' appear next to the own one.
    oApp.DbExec("INSERT INTO tabditt (codditt) VALUES ('DITTA2'); INSERT INTO opditt VALUES (@p0, 'DITTA2')", oApp.User.Nome)
    NuovoAccount(oApp, "altra@localhost", "POP3", "DITTA2")
    Dim ctl As NTSXXCMAI = Avvia()
    ' With multi-company on, the root node holds both mailboxes; unchecking reloads the tree with
    ' the current company's mailbox only and saves "0".
    Assert.Equal(2, ctl.tvCartelle.Nodes(0).Nodes.Count)
    ctl.tlbMultiDitta.Checked = False
    Assert.Equal(POP, ctl.tvCartelle.Nodes(0).Nodes.Cast(Of TreeNode).Single.Name)
    Assert.Equal("0", ctl.oMenu.GetSettingBus("BSXXCMAI", "RECENT", ".", "MultiDitta", "", "", ""))
  End Sub

  <Fact>
  Public Sub AggiornamentoAutomatico_MostraLaNuovaEmailEAvvisa()
    NuovoAccount(oApp, POP)
    Mail("Posta in arrivo", "Vecchia", "S", 2)
    Dim ctl As NTSXXCMAI = Avvia()
    ' Zero days back puts the new mail at the current time, after the control was opened.
    Mail("Posta in arrivo", "Nuova", "N", 0)
    ' Mono's balloon needs the tray icon's window made first, else it throws before the list refresh.
    ctl.NotifyIcon1.Icon = SystemIcons.Information
    ctl.NotifyIcon1.Visible = True
    Application.DoEvents()
    ' The refresh puts "Nuova" at the top, sets the balloon text and raises the inbox count to 1.
    ctl.tmAggiorna_Tick(Nothing, Nothing)
    Assert.Equal("Nuova", ctl.grvCmai.GetDataRow(0)("em_oggetto"))
    Assert.Equal(2, ctl.grvCmai.RowCount)
    Assert.Equal("È arrivata una nuova e-mail", ctl.NotifyIcon1.Text)
    Assert.Equal("Posta in arrivo (1)", ctl.tvCartelle.SelectedNode.Text)

    ' Announced once, even when it came in the same second as the notice, before it.
    Dim dtAvviso As Date = ctl.dtLastUpdatePostaInArrivo
    ' Moves every insert time into the same second as the last notice but earlier. For example,
    ' when the notice time is at .600 s, the mails get .300 s. The next tick must leave the
    ' emptied balloon text empty.
    oApp.DbExec("UPDATE emails SET em_dtins = @p0", dtAvviso.AddTicks(-(dtAvviso.Ticks Mod TimeSpan.TicksPerSecond) \ 2))
    ctl.NotifyIcon1.Text = ""
    ctl.tmAggiorna_Tick(Nothing, Nothing)
    Assert.Equal("", ctl.NotifyIcon1.Text)
  End Sub

  ' A right click on a row other than the focused one focuses that row, and its menu opens there.
  <Fact>
  Public Sub ClicDestroSuUnAltraRiga_LaFocalizza()
    NuovoAccount(oApp, POP)
    For i As Integer = 1 To 3
      Mail("Posta in arrivo", "Mail " & i, "N", i)
    Next
    Dim ctl As NTSXXCMAI = Avvia()
    ' The grid control hosts a DataGridView, which is the control that receives the mouse events.
    Dim dgv As DataGridView = ctl.grCmai.Controls.OfType(Of DataGridView).First
    ' Row 2 holds "Mail 3", the oldest of the three, because the list is newest first.
    Dim rc As Rectangle = dgv.GetCellDisplayRectangle(dgv.Columns("em_oggetto").Index, 2, False)
    ' OnMouseDown is protected, so reflection raises a right button press 5 pixels inside that
    ' cell without a real pointer.
    GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {New MouseEventArgs(MouseButtons.Right, 1, rc.X + 5, rc.Y + 5, 0)})
    Application.DoEvents()
    Assert.Equal("Mail 3", ctl.grvCmai.NTSGetCurrentDataRow()("em_oggetto"))
  End Sub

  <Fact>
  Public Sub Stampa_MostraLaEmailAVideo()
    NuovoAccount(oApp, POP)
    Mail("Posta in arrivo", "Da stampare")
    Dim ctl As NTSXXCMAI = Avvia()
    ctl.tlbStampa_ItemClick(Nothing, Nothing)
    ' The print preview is the last form opened.
    Dim frm As Form = Application.OpenForms.Cast(Of Form).Last
    Assert.Equal("Stampa a video", frm.Text)
    ' The picture box can sit inside nested panels, so all descendants are searched.
    Assert.NotEmpty(FRM__CHIL_Controlli(frm).OfType(Of PictureBox))
  End Sub

  Private Shared Function FRM__CHIL_Controlli(ByVal c As Control) As IEnumerable(Of Control)
    ' Flattens the control tree depth first: each child comes followed by its own descendants, and
    ' a control with no children gives an empty sequence.
    Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(FRM__CHIL_Controlli(x)))
  End Function

  <Fact>
  Public Sub AnteprimaEmail_SiNascondeESiMostra()
    NuovoAccount(oApp, POP)
    Dim lId As Integer = Mail("Posta in arrivo", "Prima")
    Dim ctl As NTSXXCMAI = Avvia()
    Assert.True(ctl.pnEmail.Visible)
    Clic(ctl.tlbEmail)
    ' Hiding the preview pane hides the viewer too and saves "0".
    Assert.False(ctl.pnEmail.Visible OrElse ctl.ceXxvmai.Visible)
    Assert.Equal("0", ctl.oMenu.GetSettingBus("BSXXCMAI", "RECENT", ".", "MostraEmail", "", "", ""))
    Clic(ctl.tlbEmail)
    Assert.True(ctl.pnEmail.Visible AndAlso ctl.ceXxvmai.Visible)
    ' Showing it again reloads the preview with the focused mail.
    Assert.Equal(lId, ctl.ceXxvmai.lIdEmail)
  End Sub

  <Fact>
  Public Sub Esci_ChiudeLaFinestra()
    NuovoAccount(oApp, POP)
    Dim ctl As NTSXXCMAI = Avvia()
    Dim frm As Form = ctl.FindForm
    Clic(ctl.tlbEsci)
    ' Either outcome is accepted, because the window may be closed and disposed or only hidden.
    Assert.True(frm.IsDisposed OrElse Not frm.Visible)
  End Sub

  ' Slip: "Annulla" of the quick search refreshes the preview of the sent list when it is shown.
  <Fact>
  Public Sub AnnullaRicerca_AggiornaLAnteprimaDellaPostaInviata()
    NuovoAccount(oApp, POP)
    Dim lId As Integer = Mail("Posta inviata", "Inviata", "S")
    Dim ctl As NTSXXCMAI = Avvia("Posta inviata")
    ' Clearing the id lets the next assertion prove that cmdAnnulla reloaded the preview.
    ctl.ceXxvmai.lIdEmail = 0
    ctl.cmdAnnulla_Click(Nothing, Nothing)
    Assert.Equal(lId, ctl.ceXxvmai.lIdEmail)
  End Sub

  ' Rules: own folder only, period (9999 = all), newest first, the sent list's column names,
  ' numeric links 0, attachments mark.
  <Fact>
  Public Sub CaricaEmail_CartellaPeriodoEColonne()
    NuovoAccount(oApp, POP)
    ' 3000 days back is outside the default period and is only listed once the period is 9999.
    Dim lVecchia As Integer = Mail("Posta inviata", "Vecchia", "S", 3000)
    Dim lNuova As Integer = Mail("Posta inviata", "Nuova", "S")
    ' Another mailbox's sent mail must not appear in POP's list.
    Mail("Posta inviata", "Di un altro", "S", 1, "altro@localhost")
    ' One attachment row is enough for the list to mark the mail with xxi_all = "S".
    oApp.DbExec("INSERT INTO emailall (em_id, eal_nome) VALUES (@p0, 'a.pdf')", lNuova)
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    Dim ds As New DataSet
    Assert.True(cle.CaricaEmail(POP, oApp.User.Nome, ds, False, "Posta inviata", "", ""))
    ' For this folder the result goes in EMAILSI, with emi_ and xxi_ column names.
    Dim dt As DataTable = ds.Tables("EMAILSI")
    Assert.Equal({lNuova}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("emi_id"))))
    Assert.Equal({"S", "N", "N", "0"}, {dt.Rows(0)("xxi_all"), dt.Rows(0)("xxi_sel"), dt.Rows(0)("edai_readonly"), CStr(dt.Rows(0)("emi_anno"))})
    cle.lUltimiMesi = 9999
    Assert.True(cle.CaricaEmail(POP, oApp.User.Nome, ds, False, "Posta inviata", "", ""))
    Assert.Equal({lNuova, lVecchia}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("emi_id"))))
    ' For a user who isn't the mailbox's, the call either returns False or leaves the EMAILS table
    ' empty.
    Assert.False(cle.CaricaEmail(POP, "altro", ds, True, "Posta inviata", "", "") AndAlso ds.Tables("EMAILS").Rows.Count > 0)
  End Sub

  ' Rules: a shared folder needs a grant (its own or, with subfolders shared, its parent's), read-only from it.
  <Fact>
  Public Sub CaricaEmailDaPercorso_SoloConCondivisione()
    ' No account is made: the mail sits in a subfolder of another user's mailbox.
    Mail("Progetti\Alfa", "Alfa", "N", 1, "luigi@localhost")
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    Dim ds As New DataSet
    Assert.False(cle.CaricaEmailDaPercorso(oApp.Ditta, "Progetti\Alfa", "luigi@localhost", ds, True))
    oApp.DbExec("INSERT INTO emaildac VALUES (@p0, 'luigi@localhost', 'Progetti', @p1, 'S')", oApp.Ditta, oApp.User.Nome)
    ' A grant on the parent folder "Progetti" alone does not open its subfolder.
    Assert.False(cle.CaricaEmailDaPercorso(oApp.Ditta, "Progetti\Alfa", "luigi@localhost", ds, True))
    cle.bCondividiSottocartelle = True
    ' With bCondividiSottocartelle set, the parent's grant covers "Progetti\Alfa", and its rows
    ' come read-only.
    Assert.True(cle.CaricaEmailDaPercorso(oApp.Ditta, "Progetti\Alfa", "luigi@localhost", ds, True))
    Assert.Equal("S", ds.Tables("EMAILS").Rows(0)("eda_readonly"))
  End Sub

  ' Rules: the refresh adds new mail, drops mail gone, updates flags, keeps ticks; only for the list
  ' last loaded and not while bStop.
  <Fact>
  Public Sub AggiornaNuoveEmail_AggiungeTogliEAggiorna()
    NuovoAccount(oApp, POP)
    Dim lResta As Integer = Mail("Posta in arrivo", "Resta", "N", 2)
    Dim lVa As Integer = Mail("Posta in arrivo", "Va via", "N", 3)
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    Dim ds As New DataSet
    cle.CaricaEmail(POP, oApp.User.Nome, ds, True, "Posta in arrivo", "", "")
    Dim dt As DataTable = ds.Tables("EMAILS")
    ' Row 0 is "Resta" (2 days old, newer than "Va via"), ticked to check that the refresh keeps
    ' the tick.
    dt.Rows(0)("xx_sel") = "S"
    Dim lArriva As Integer = Mail("Posta in arrivo", "Arriva")
    oApp.DbExec("DELETE FROM emails WHERE em_id = @p0", lVa)
    oApp.DbExec("UPDATE emails SET em_letta = 'S' WHERE em_id = @p0", lResta)

    cle.bStop = True
    ' While bStop is set, the call still returns True but the table keeps its two rows.
    Assert.True(cle.AggiornaNuoveEmail("", POP, "Posta in arrivo", True))
    Assert.Equal(2, dt.Rows.Count)
    cle.bStop = False
    ' A folder other than the one last loaded leaves the table as it was.
    Assert.True(cle.AggiornaNuoveEmail("", POP, "Bozze", True))
    Assert.Equal(2, dt.Rows.Count)
    Assert.True(cle.AggiornaNuoveEmail("", POP, "Posta in arrivo", True))
    ' After the real refresh, "Arriva" is added on top, "Va via" is gone, and "Resta" has its new
    ' read flag and keeps xx_sel.
    Assert.Equal({lArriva, lResta}, dt.DefaultView.Cast(Of DataRowView).Select(Function(r) CInt(r("em_id"))))
    Dim drResta As DataRow = dt.Select("em_id = " & lResta)(0)
    Assert.Equal({"S", "S"}, {drResta("em_letta"), drResta("xx_sel")})
    Assert.False(cle.bInAgg)

    ' A search loaded in its place is left alone.
    cle.strTipoFiltro = "operatore"
    cle.strCod = "nessuno"
    Assert.True(cle.CaricaEmailDaCerca(New DataTable, ds, True))
    ' After a search that matched nothing, the inbox refresh does not refill the table.
    Assert.True(cle.AggiornaNuoveEmail("", POP, "Posta in arrivo", True))
    Assert.Empty(dt.Rows)
  End Sub

  ' Rules: unread per folder (own and shared mailboxes only), arrivals in the inbox after a time.
  <Fact>
  Public Sub Contatori_DaLeggereENuoveInArrivo()
    NuovoAccount(oApp, POP)
    ' A second mailbox, IMAP, in another company, whose inbox folder is "INBOX".
    NuovoAccount(oApp, "imap@localhost", "IMAP", "DITTA2")
    Mail("Posta in arrivo", "a")
    Mail("Posta in arrivo", "b")
    Mail("Posta in arrivo", "letta", "S")
    Mail("Clienti", "c")
    Mail("INBOX", "d", "N", 0, "imap@localhost")
    Mail("Progetti", "e", "N", 1, "luigi@localhost")
    Mail("Privata", "f", "N", 1, "luigi@localhost")
    ' Only "Progetti" is shared, so luigi's "Privata" folder must not be counted.
    oApp.DbExec("INSERT INTO emaildac VALUES (@p0, 'luigi@localhost', 'Progetti', @p1, 'N')", oApp.Ditta, oApp.User.Nome)
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    Dim n As Integer
    Assert.True(cle.ContaEmailDaLeggere(oApp.Ditta, "Posta in arrivo", POP, n))
    ' Only POP's unread inbox mail counts: "letta" and the other folders are left out.
    Assert.Equal(2, n)

    Dim dt As New DataTable
    cle.ContaTutteEmailDaLeggere(dt)
    ' One row per mailbox and folder with unread mail, in this order; unshared folders and read
    ' mail are missing.
    Assert.Equal({"imap@localhost|INBOX|1", "luigi@localhost|Progetti|1", POP & "|Clienti|1", POP & "|Posta in arrivo|2"},
                 dt.Rows.Cast(Of DataRow).Select(Function(r) r("em_mailserver") & "|" & r("em_cartella") & "|" & r("xx_dalegg")))

    ' Asked with "Posta in arrivo", the IMAP mailbox counts its INBOX mail inserted now as arrived
    ' after a minute ago; a time one minute ahead gives 0 for POP.
    Assert.True(cle.ContaPostaInArrivo("imap@localhost", "Posta in arrivo", n, Date.Now.AddMinutes(-1).ToString))
    Assert.Equal(1, n)
    Assert.True(cle.ContaPostaInArrivo(POP, "Posta in arrivo", n, Date.Now.AddMinutes(1).ToString))
    Assert.Equal(0, n)
  End Sub

End Class
