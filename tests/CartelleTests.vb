' [folders]: delete and move mail, folders (new, rename, move, delete), folder sharing, empty trash,
' through the control as Sub Main starts it and its entity; server side on the test Dovecot.
Imports MailKit
Imports MailKit.Net.Imap
Imports MailKit.Search
Imports MimeKit

Public Class CartelleTests
  ''' <summary>
  ''' xUnit makes a new instance for each test, so this application object and its new database
  ''' belong to one test only.
  ''' </summary>
  Private ReadOnly oApp As CLE__APP

  Public Sub New()
    ' The queued answers and the recorded messages are shared static state. Resetting them here
    ' stops leftovers from an earlier test from answering this test's prompts or satisfying its
    ' message checks.
    CLE__APP.Risposte = New Queue(Of Object)
    CLE__APP.Messaggi.Clear()
    oApp = NuovaApp()
    NuovoAccount(oApp, "mario@x.it")
    ' Both operators are added to operat because the sharing tests need a second existing operator
    ' and reject unknown names.
    oApp.DbExec("INSERT INTO operat (opnome) VALUES ('mario'), ('luigi')")
  End Sub

  ' The control in a child window as Sub Main makes it, for operator strOperat of the same database.
  Private Function Avvia(Optional ByVal strOperat As String = "mario") As NTSXXCMAI
    ' A second application object on the same database lets a test open the window as another
    ' operator, while oApp keeps checking the rows.
    Dim oApp2 As New CLE__APP With {.ConnectionString = oApp.ConnectionString, .Ditta = oApp.Ditta}
    oApp2.User.Nome = strOperat
    Return ApriPosta(oApp2)
  End Function

  Private Shared Function Nodo(ByVal ctl As NTSXXCMAI, ByVal ParamArray arNomi() As String) As TreeNode
    ' The walk goes down from the operator root by node key, so each name must equal a node's
    ' Name; a wrong name gives Nothing and the next step throws. Selecting the node and pumping
    ' messages lets the control react to the new selection before a toolbar handler is called.
    Dim n As TreeNode = ctl.tvCartelle.Nodes(0)
    For Each s As String In arNomi
      n = n.Nodes(s)
    Next
    ctl.tvCartelle.SelectedNode = n
    Application.DoEvents()
    Return n
  End Function

  Private Sub Cartelle(ByVal ParamArray ar() As String)
    For Each s As String In ar
      ' Adding two separators guarantees at least three parts. "Clienti" splits into
      ' {"Clienti","",""} and "Clienti\Anni" into {"Clienti","Anni","",""}, so unused levels are
      ' stored as empty strings.
      Dim arLiv As String() = (s & "\\").Split("\"c)
      oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1, ed_liv2, ed_liv3) VALUES (@p0, 'mario@x.it', @p1, @p2, @p3, @p4)",
                  oApp.Ditta, s, arLiv(0), arLiv(1), arLiv(2))
    Next
  End Sub

  Private Function Mail(ByVal strCartella As String, Optional ByVal strMailserver As String = "mario@x.it") As Integer
    ' A minimal mail row is inserted in the given mailbox and folder, and RETURNING gives back the
    ' id the database generated.
    Return CInt(oApp.DbScalar("INSERT INTO emails (codditt, em_mailserver, em_cartella, em_oggetto, em_dtorsent) VALUES (@p0, @p1, @p2, 'x', now()) RETURNING em_id",
                              oApp.Ditta, strMailserver, strCartella))
  End Function

  Private Function Elenco(ByVal strSQL As String, ByVal ParamArray args() As Object) As String()
    ' The first column of each row is returned as a string, in query order, so asserts can compare
    ' contents and order exactly.
    Return oApp.DbFill(strSQL, args).Rows.Cast(Of DataRow).Select(Function(dr) CStr(dr(0))).ToArray
  End Function

#Region "Folders"
  <Fact>
  Public Sub NuovaCartella_FinoATreLivelli_IlQuartoRifiutato()
    Dim ctl As NTSXXCMAI = Avvia()
    Dim arNomi As String() = {"Clienti", "Anni", "2024"}
    Nodo(ctl, "mario@x.it")
    ' Each loop selects the folder just created, so the next click nests under it, and the node
    ' Tag gives its depth: 1, 2, then 3. The fourth click, under the depth-3 folder, is refused
    ' with a message.
    For i As Integer = 1 To 3
      Rispondi(arNomi(i - 1))
      ctl.tlbNuovaCartella_ItemClick(Nothing, Nothing)
      Assert.Equal(CStr(i), Nodo(ctl, {"mario@x.it"}.Concat(arNomi.Take(i)).ToArray).Tag.ToString)
    Next
    ctl.tlbNuovaCartella_ItemClick(Nothing, Nothing)
    Assert.Contains("Impossibile creare una sottocartella nella posizione selezionata", CLE__APP.Messaggi)
    Assert.Equal({"Clienti", "Clienti\Anni", "Clienti\Anni\2024"}, Elenco("SELECT ed_cartella FROM emaildir WHERE ed_liv1 = 'Clienti' ORDER BY 1"))
  End Sub

  <Fact>
  Public Sub RinominaCartella_IPercorsiDiSottocartellePostaCondivisioniERegoleSeguono()
    Cartelle("Clienti", "Clienti\Anni")
    Dim lId As Integer = Mail("Clienti\Anni")
    oApp.DbExec("INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat) VALUES ('DITTA1', 'mario@x.it', 'Clienti\Anni', 'luigi')")
    ' The rule's action text holds the folder path followed by the company and mailbox in
    ' parentheses. The assert below shows that only the path part is rewritten.
    oApp.DbExec("INSERT INTO regole (re_email, re_cond, re_valcond, re_valazione) VALUES ('mario@x.it', 'IND', 'a@b.it', 'Clienti\Anni (Ditta:DITTA1 - Mail:mario@x.it)')")
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "Clienti")
    Rispondi("Fornitori")
    ctl.tlbRinominaCartella_ItemClick(Nothing, Nothing)

    ' Renaming the top folder carries along the subfolder's full path, its stored second level,
    ' the mail's folder, the share row and the rule text.
    Assert.NotNull(Nodo(ctl, "mario@x.it", "Fornitori", "Anni"))
    Assert.Equal({"Fornitori", "Fornitori\Anni"}, Elenco("SELECT ed_cartella FROM emaildir WHERE ed_cartella LIKE 'F%' ORDER BY 1"))
    Assert.Equal("Anni", CStr(oApp.DbScalar("SELECT ed_liv2 FROM emaildir WHERE ed_cartella = 'Fornitori\Anni'")))
    Assert.Equal("Fornitori\Anni", CStr(oApp.DbScalar("SELECT em_cartella FROM emails WHERE em_id = @p0", lId)))
    Assert.Equal("Fornitori\Anni", CStr(oApp.DbScalar("SELECT eda_cartella FROM emaildac")))
    Assert.Equal("Fornitori\Anni (Ditta:DITTA1 - Mail:mario@x.it)", CStr(oApp.DbScalar("SELECT re_valazione FROM regole")))
  End Sub

  <Fact>
  Public Sub SpostaCartella_ColSelettore_FiniscePiuInBassoConLaSuaPosta()
    Cartelle("Clienti", "Clienti\Anni", "Archivio")
    Dim lId As Integer = Mail("Clienti\Anni")
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "Clienti")
    ConDialogo(Of FRMXXSCAR)(Sub() ctl.tlbSpostaCartella_ItemClick(Nothing, Nothing),
                             Sub(frm)
                               ' the subtree has 2 levels: only top-level folders outside it may take it
                               Assert.DoesNotContain(frm.dttScar.Rows.Cast(Of DataRow), Function(r) CStr(r("ed_cartella")).StartsWith("Clienti"))
                               ' The target is chosen by moving the binding position to the
                               ' "Archivio" row, then confirming, as a user would in the list.
                               frm.dcScar.Position = frm.dcScar.Find("ed_cartella", "Archivio")
                               frm.cmdConferma_Click(Nothing, Nothing)
                             End Sub)

    Dim n As TreeNode = Nodo(ctl, "mario@x.it", "Archivio", "Clienti")
    ' After the move, the moved folder is at depth 2 and its child at depth 3, and the mail's path
    ' gains the new top level.
    Assert.Equal({"2", "3"}, {n.Tag.ToString, n.Nodes("Anni").Tag.ToString})
    Assert.Equal("Archivio\Clienti\Anni", CStr(oApp.DbScalar("SELECT em_cartella FROM emails WHERE em_id = @p0", lId)))
  End Sub

  <Fact>
  Public Sub CancellaCartella_ConSottocartellePostaECondivisioni()
    Cartelle("Clienti", "Clienti\Anni")
    Dim lId As Integer = Mail("Clienti\Anni")
    ' Giving the mail a server id makes the deletion write it to emailuid, which the final assert
    ' reads.
    oApp.DbExec("UPDATE emails SET em_idmsgserver = 'U1' WHERE em_id = @p0", lId)
    ' The account's server is made unreachable; the folder, its subfolder, the mail and the share
    ' are still removed locally.
    oApp.DbExec("UPDATE emailacc SET em_porta = 9")
    oApp.DbExec("INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat) VALUES ('DITTA1', 'mario@x.it', 'Clienti', 'luigi')")
    Dim ctl As NTSXXCMAI = Avvia()
    Dim nodoCasella As TreeNode = Nodo(ctl, "mario@x.it")
    Nodo(ctl, "mario@x.it", "Clienti")
    Rispondi(DialogResult.Yes)
    ctl.tlbCancellaCartella_ItemClick(Nothing, Nothing)

    Assert.Null(nodoCasella.Nodes("Clienti"))
    Assert.Empty(Elenco("SELECT ed_cartella FROM emaildir WHERE ed_liv1 = 'Clienti' UNION ALL SELECT eda_cartella FROM emaildac UNION ALL SELECT em_cartella FROM emails"))
    Assert.Equal({"U1"}, Elenco("SELECT em_idmsgserver FROM emailuid"))
  End Sub

  <Fact>
  Public Sub CartelleDiSistema_NonSiRinominanoNeSiCancellano()
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "Cestino")
    Rispondi("Rifiuti")
    ctl.tlbRinominaCartella_ItemClick(Nothing, Nothing)
    Rispondi(DialogResult.Yes)
    ctl.tlbCancellaCartella_ItemClick(Nothing, Nothing)
    ' With a system folder selected, rename and delete leave the node in place even though answers
    ' were queued. Calling the entity directly fails too, and the five system folders stay in
    ' emaildir.
    Assert.NotNull(Nodo(ctl, "mario@x.it", "Cestino"))
    ' nor through the entity
    Assert.False(ctl.oCleCmai.RinominaCartella("mario", "DITTA1", "Rifiuti", "Posta in arrivo", "", ""))
    Assert.False(ctl.oCleCmai.CancellaCartella("mario", "DITTA1", "Bozze", "", ""))
    Assert.Equal(5, CInt(oApp.DbScalar("SELECT count(*) FROM emaildir")))
  End Sub

  <Fact>
  Public Sub RegoleDelleCartelle_LivelliSottoalberoEConflitti()
    Cartelle("A", "A\B", "C", "C\D", "C\D\E")
    Dim oCle As CLEXXCMAI = Avvia().oCleCmai
    ' a 2-level subtree cannot go under a depth-2 folder, nor into itself
    Assert.False(oCle.SpostaCartella("mario@x.it", "DITTA1", "A", 1, "C\D", "DITTA1"))
    Assert.False(oCle.SpostaCartella("mario@x.it", "DITTA1", "A", 1, "A\B", "DITTA1"))
    Assert.True(oCle.SpostaCartella("mario@x.it", "DITTA1", "A", 1, "C", "DITTA1"))
    ' The backslash is doubled inside LIKE because PostgreSQL treats a single backslash as the
    ' LIKE escape character.
    Assert.Equal({"C\A", "C\A\B"}, Elenco("SELECT ed_cartella FROM emaildir WHERE ed_cartella LIKE 'C\\A%' ORDER BY 1"))
    ' no sibling clash, no "\" in names, no fourth level
    Assert.False(oCle.RinominaCartella("mario", "DITTA1", "D", "C", "A", ""))
    Assert.False(oCle.RinominaCartella("mario", "DITTA1", "x\y", "C", "A", ""))
    Assert.False(oCle.NuovaCartella("C", "mario", "mario@x.it", "", ""))
    ' The other operator gets a writable share of a depth-3 folder. Creating a subfolder there
    ' would make a fourth level, so it is refused even though the share is not read-only.
    oApp.DbExec("INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat, eda_readonly) VALUES ('DITTA1', 'mario@x.it', 'C\D\E', 'luigi', 'N')")
    oApp.DbExec("INSERT INTO emailacc (codditt, em_opnome, em_email) VALUES ('DITTA1', 'luigi', 'luigi@x.it')")
    Dim oCleLuigi As CLEXXCMAI = Avvia("luigi").oCleCmai
    Assert.False(oCleLuigi.NuovaCartellaAltri("F", "C\D\E", "mario@x.it", "mario@x.it - DITTA1"))
  End Sub

  <Fact>
  Public Sub LimitiImap_SoloSottoArchivioStoricoBusiness()
    oApp.DbExec("UPDATE emailacc SET em_tipo = 'IMAP'")
    Cartelle("INBOX", "Archivio storico Business")
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "INBOX")
    ctl.tlbNuovaCartella_ItemClick(Nothing, Nothing)
    ctl.tlbRinominaCartella_ItemClick(Nothing, Nothing)
    ctl.tlbSpostaCartella_ItemClick(Nothing, Nothing)
    ' On an ordinary IMAP folder, new, rename and move each produce a message mentioning IMAP.
    Assert.Equal(3, CLE__APP.Messaggi.Where(Function(s) s.Contains("IMAP")).Count)
    Nodo(ctl, "mario@x.it", "Archivio storico Business")
    ' Under the archive folder, "Trash" is refused and "2024" is stored, so it is the only row
    ' with a second level.
    Rispondi("Trash")
    ctl.tlbNuovaCartella_ItemClick(Nothing, Nothing)
    Rispondi("2024")
    ctl.tlbNuovaCartella_ItemClick(Nothing, Nothing)
    Assert.Equal({"Archivio storico Business\2024"}, Elenco("SELECT ed_cartella FROM emaildir WHERE ed_liv2 <> ''"))
  End Sub
#End Region

#Region "Sharing"
  <Fact>
  Public Sub Condividi_LaCartellaCompareAllAltroOperatoreInSolaLettura_EliminaCondivisioneLaToglie()
    oApp.DbExec("INSERT INTO emailacc (codditt, em_opnome, em_email) VALUES ('DITTA1', 'luigi', 'luigi@x.it')")
    Cartelle("Progetti")
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "Progetti")
    ConDialogo(Of FRMXXCOND)(Sub() ctl.tlbCondividi_ItemClick(Nothing, Nothing),
                             Sub(frm)
                               Assert.Contains("Progetti", frm.lbCartella.Text)
                               ' A grid row for the other operator is added and marked read-only
                               ' from the dialog's toolbar.
                               frm.grvCond.NTSNuovo("")
                               frm.dcCond.Current("eda_operat") = "luigi"
                               frm.tlbSolaLettura_ItemClick(Nothing, Nothing)
                               frm.Close()
                             End Sub)
    ' The window opened as the other operator shows a root keyed by the owner's address, the
    ' mailbox under it, and the folder with the read-only image key.
    Dim nodoAltri As TreeNode = Avvia("luigi").tvCartelle.Nodes("mario@x.it")
    Assert.Equal("REA", nodoAltri.Nodes("mario@x.it").Nodes("Progetti").ImageKey)

    Nodo(ctl, "mario@x.it", "Progetti")
    Rispondi(DialogResult.Yes)
    ' After the removal is confirmed, a fresh window for the other operator no longer has the
    ' owner's root node.
    ctl.tlbEliminaCondivisione_ItemClick(Nothing, Nothing)
    Assert.Null(Avvia("luigi").tvCartelle.Nodes("mario@x.it"))
  End Sub

  ' A toolbar click first ends the edit of the cell in progress: Salva saves the name still being typed.
  <Fact>
  Public Sub Condividi_SalvaPrendeIlNomeAncoraInScrittura()
    Cartelle("Progetti")
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "Progetti")
    Dim arSalvati() As String = Nothing
    ConDialogo(Of FRMXXCOND)(Sub() ctl.tlbCondividi_ItemClick(Nothing, Nothing),
                             Sub(frm)
                               frm.grvCond.NTSNuovo("")
                               Dim dgv As DataGridView = frm.grCond.Controls.OfType(Of DataGridView).First
                               ' The current cell is placed on the operator column of the new row
                               ' and editing starts, so the typed text is not yet committed when
                               ' Salva is clicked.
                               dgv.CurrentCell = dgv(dgv.Columns("eda_operat").Index, frm.dcCond.Position)
                               dgv.BeginEdit(True)
                               dgv.EditingControl.Text = "luigi"
                               ' Clic goes through the bar item's own click path instead of
                               ' calling the handler, so the edit is ended the way a real click
                               ' ends it.
                               Clic(frm.tlbSalva)
                               ' The table is read inside the dialog action, so it captures what
                               ' Salva stored before the dialog closes.
                               arSalvati = Elenco("SELECT eda_operat FROM emaildac")
                               CType(frm.dcCond.DataSource, DataTable).RejectChanges()
                               frm.Close()
                             End Sub)
    Assert.Equal({"luigi"}, arSalvati)
    Assert.Empty(CLE__APP.Messaggi)
  End Sub

  <Fact>
  Public Sub RecordSalva_RifiutaOperatoreInesistenteIlProprietarioEIDoppioni()
    Cartelle("Progetti")
    Dim oCle As CLEXXCMAI = Avvia().oCleCmai
    ' Three bad lists are tried: an unknown operator, the owner itself, and the same operator
    ' twice. Each is refused and none reaches emaildac.
    For Each ar As String() In {New String() {"nessuno"}, New String() {"mario"}, New String() {"luigi", "luigi"}}
      Dim dt As New DataTable
      ' Rows are added to the table ListaOperat filled, and RecordSalva is then called without it,
      ' so the entity works on that same table.
      Assert.True(oCle.ListaOperat("DITTA1", "mario@x.it", "Progetti", dt))
      For Each s As String In ar
        Dim r As DataRow = dt.NewRow()
        r("eda_operat") = s
        dt.Rows.Add(r)
      Next
      Assert.False(oCle.RecordSalva("DITTA1", "Progetti"))
    Next
    Assert.Empty(Elenco("SELECT eda_operat FROM emaildac"))
  End Sub
#End Region

#Region "Mail: delete and move from the lists"
  Private Function CartellaDi(ByVal lId As Integer) As String
    Return CStr(oApp.DbScalar("SELECT em_cartella FROM emails WHERE em_id = @p0", lId))
  End Function

  <Fact>
  Public Sub Cancella_DallArrivoAlCestino_DalCestinoDefinitivaAncheASpunte()
    Dim a As Integer = Mail("Posta in arrivo")
    Mail("Cestino")
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "Posta in arrivo")
    Rispondi(DialogResult.Yes)
    ' A confirmed delete in the inbox moves the mail to the trash instead of removing it.
    ctl.tlbCancella_ItemClick(Nothing, Nothing)
    Assert.Equal("Cestino", CartellaDi(a))

    Nodo(ctl, "mario@x.it", "Cestino")
    ' Ticking xx_sel on every loaded row makes the delete cover both mails. From the trash the
    ' delete is permanent, the confirmation reports the count, and the list is emptied.
    For Each dr As DataRow In ctl.dsCmai.Tables("EMAILS").Rows
      dr("xx_sel") = "S"
    Next
    Rispondi(DialogResult.Yes)
    ctl.tlbCancella_ItemClick(Nothing, Nothing)
    Assert.Contains(CLE__APP.Messaggi, Function(s) s.EndsWith("Verranno cancellate 2 email"))
    Assert.Empty(Elenco("SELECT em_cartella FROM emails"))
    Assert.Equal(0, ctl.dsCmai.Tables("EMAILS").Rows.Count)
  End Sub

  <Fact>
  Public Sub Sposta_ColSelettoreETrascinandoSuUnaCartella()
    Cartelle("Clienti")
    Dim a As Integer = Mail("Posta in arrivo")
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "Posta in arrivo")
    ConDialogo(Of FRMXXSCAR)(Sub() ctl.tlbSposta_ItemClick(Nothing, Nothing),
                             Sub(frm)
                               frm.dcScar.Position = frm.dcScar.Find("ed_cartella", "Clienti")
                               frm.cmdConferma_Click(Nothing, Nothing)
                             End Sub)
    Assert.Equal("Clienti", CartellaDi(a))

    Nodo(ctl, "mario@x.it", "Clienti")
    Dim nodoCestino As TreeNode = ctl.tvCartelle.Nodes(0).Nodes("mario@x.it").Nodes("Cestino")
    ' The drop point is in screen coordinates inside the trash node's bounds, and the dragged data
    ' is the array of loaded mail rows.
    Dim pt As Point = ctl.tvCartelle.PointToScreen(New Point(nodoCestino.Bounds.X + 5, nodoCestino.Bounds.Y + 5))
    Dim dati As New DataObject(ctl.dsCmai.Tables("EMAILS").Select())
    ctl.tvCartelle_DragDrop(ctl.tvCartelle, New DragEventArgs(dati, 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.Move))
    Assert.Equal("Cestino", CartellaDi(a))
    ' The moved mail also leaves the list of the folder being viewed.
    Assert.Equal(0, ctl.dsCmai.Tables("EMAILS").Rows.Count)
  End Sub

  <Fact>
  Public Sub SvuotaCestino_TogliTuttaLaPostaDelCestinoAncheVecchia()
    Mail("Cestino")
    ' One trash mail is dated three years back; emptying the trash removes it too, and lUltimiMesi
    ' still reads 12 afterwards.
    oApp.DbExec("UPDATE emails SET em_dtorsent = now() - interval '3 years' WHERE em_id = @p0", Mail("Cestino"))
    Mail("Posta in arrivo")
    Dim ctl As NTSXXCMAI = Avvia()
    Nodo(ctl, "mario@x.it", "Cestino")
    Rispondi(DialogResult.Yes)
    ctl.tlbSvuotaCestino_ItemClick(Nothing, Nothing)
    Assert.Equal({"Posta in arrivo"}, Elenco("SELECT em_cartella FROM emails"))
    Assert.Equal(12, ctl.oCleCmai.lUltimiMesi)
  End Sub
#End Region

#Region "Mail: delete and move, server side"
  Private Shared Sub Server(ByVal strUtente As String, ByVal azione As Action(Of ImapClient))
    Using cl As New ImapClient
      ' A plain IMAP session on the test server runs the action and then disconnects with logout.
      cl.Connect("127.0.0.1", 10143, Security.SecureSocketOptions.None)
      cl.Authenticate(strUtente, "secret")
      azione(cl)
      cl.Disconnect(True)
    End Using
  End Sub

  ' A mail with an attachment and a unique subject in the server folder.
  Private Shared Function Consegna(ByVal strUtente As String, Optional ByVal strCartella As String = "INBOX") As String
    ' A GUID in the subject lets searches find only this test's mail, whatever else is already in
    ' the server mailbox.
    Dim strOggetto As String = "prova " & Guid.NewGuid.ToString("N")
    Dim bb As New BodyBuilder With {.TextBody = "testo"}
    bb.Attachments.Add("a.txt", System.Text.Encoding.UTF8.GetBytes("allegato"))
    Dim msg As New MimeMessage(New MailboxAddress() {MailboxAddress.Parse("a@b.it")}, New MailboxAddress() {MailboxAddress.Parse(strUtente)}, strOggetto, bb.ToMessageBody())
    Server(strUtente, Sub(cl) cl.GetFolder(strCartella).Append(msg))
    Return strOggetto
  End Function

  Private Shared Function SulServer(ByVal strUtente As String, ByVal strCartella As String, ByVal strOggetto As String) As Boolean
    Dim b As Boolean
    Server(strUtente, Sub(cl)
                        Dim f As IMailFolder = cl.GetFolder(strCartella)
                        ' Opening read-only is enough for the subject search this check needs.
                        f.Open(FolderAccess.ReadOnly)
                        b = f.Search(SearchQuery.SubjectContains(strOggetto)).Count > 0
                      End Sub)
    Return b
  End Function

  <Fact>
  Public Sub CancellaEmail_Pop3_TogliLaCopiaSulServerGliAllegatiEScriveLaLapide()
    NuovoAccount(oApp, "pop@localhost", "POP3", "DITTA2")
    Dim strOggetto As String = Consegna("pop@localhost")
    Dim oCle As CLEXXCMAI = Avvia().oCleCmai
    ' A fresh temporary folder for attachments makes the file checks refer only to this run.
    oCle.strAllegatiDir = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "asc_" & Guid.NewGuid.ToString("N"))
    Assert.True(oCle.Scarica("pop@localhost"))
    Dim dr As DataRow = oApp.DbFill("SELECT em_id, em_idmsgserver, eal_file FROM emails JOIN emailall USING (em_id) WHERE em_oggetto = @p0", strOggetto).Rows(0)
    Assert.True(System.IO.File.Exists(CStr(dr("eal_file"))))

    ' With the flag set, deleting removes the server copy and the attachment file, and records the
    ' server id in emailuid.
    Assert.True(oCle.CancellaEmail("pop@localhost", CStr(dr("em_idmsgserver")), CInt(dr("em_id")), True))
    Assert.False(SulServer("pop@localhost", "INBOX", strOggetto))
    Assert.False(System.IO.File.Exists(CStr(dr("eal_file"))))
    Assert.Equal({CStr(dr("em_idmsgserver"))}, Elenco("SELECT em_idmsgserver FROM emailuid WHERE em_idmsgserver = @p0", dr("em_idmsgserver")))
  End Sub

  <Fact>
  Public Sub CancellaEmail_ServerIrraggiungibile_ConIlFlagCancellaComunqueELaPostaNonTorna()
    NuovoAccount(oApp, "pop@localhost", "POP3", "DITTA2")
    Dim strOggetto As String = Consegna("pop@localhost")
    Dim oCle As CLEXXCMAI = Avvia().oCleCmai
    oCle.Scarica("pop@localhost")
    Dim dr As DataRow = oApp.DbFill("SELECT em_id, em_idmsgserver FROM emails WHERE em_oggetto = @p0", strOggetto).Rows(0)
    oApp.DbExec("UPDATE emailacc SET em_porta = 9 WHERE em_email = 'pop@localhost'")
    ' Without the flag, the failed connection makes the delete fail. With it, the local delete
    ' goes ahead while the server copy remains.
    Assert.False(oCle.CancellaEmail("pop@localhost", CStr(dr("em_idmsgserver")), CInt(dr("em_id")), False))
    Assert.True(oCle.CancellaEmail("pop@localhost", CStr(dr("em_idmsgserver")), CInt(dr("em_id")), True))
    oApp.DbExec("UPDATE emailacc SET em_porta = 10110 WHERE em_email = 'pop@localhost'")
    ' With the port restored, a new download does not bring the mail back, even though the check
    ' below finds it still on the server.
    oCle.Scarica("pop@localhost")
    Assert.Empty(Elenco("SELECT em_oggetto FROM emails WHERE em_oggetto = @p0", strOggetto))
    Assert.True(SulServer("pop@localhost", "INBOX", strOggetto))
    ' The leftover server copy is flagged deleted and expunged so it does not stay in the server
    ' mailbox after the test.
    Server("pop@localhost", Sub(cl)
                              cl.Inbox.Open(FolderAccess.ReadWrite)
                              cl.Inbox.AddFlags(cl.Inbox.Search(SearchQuery.SubjectContains(strOggetto)), MessageFlags.Deleted, True)
                              cl.Inbox.Expunge()
                            End Sub)
  End Sub

  <Fact>
  Public Sub SpostaEmailCartella_Imap_SpostaSulServer_VersoLArchivioLocaleLoTogliDalServer()
    NuovoAccount(oApp, "imap@localhost", "IMAP", "DITTA2")
    Server("imap@localhost", Sub(cl)
                               ' The "Cartelle" server folder is created only when missing, since
                               ' the server's folders outlive a single test.
                               If Not cl.GetFolders(cl.PersonalNamespaces(0)).Any(Function(f) f.FullName = "Cartelle") Then cl.GetFolder(cl.PersonalNamespaces(0)).Create("Cartelle", True)
                             End Sub)
    Dim strOggetto As String = Consegna("imap@localhost")
    Dim oCle As CLEXXCMAI = Avvia().oCleCmai
    Assert.True(oCle.Scarica("imap@localhost"))
    Dim strSQL As String = "SELECT em_id, em_cartella, em_idmsgserver FROM emails WHERE em_oggetto = @p0"

    ' A single row passed as the last argument is moved on the server from INBOX to the existing
    ' "Cartelle" folder.
    Assert.True(oCle.SpostaEmailCartella("Cartelle", "DITTA1", "", Nothing, oApp.DbFill(strSQL, strOggetto).Rows(0)))
    Assert.True(SulServer("imap@localhost", "Cartelle", strOggetto))
    Assert.False(SulServer("imap@localhost", "INBOX", strOggetto))
    oCle.Scarica("imap@localhost")
    Dim dr As DataRow = oApp.DbFill(strSQL, strOggetto).Rows.Cast(Of DataRow).Single
    ' After a new download there is still exactly one local row, and its server id begins with the
    ' server folder name and a pipe.
    Assert.StartsWith("Cartelle|", CStr(dr("em_idmsgserver")))

    ' Here the rows go in as an array. Moving to the local archive removes the message from the
    ' server and clears the row's server id.
    Assert.True(oCle.SpostaEmailCartella("Archivio storico Business", "DITTA1", "", {dr}, Nothing))
    Assert.False(SulServer("imap@localhost", "Cartelle", strOggetto))
    dr = oApp.DbFill(strSQL, strOggetto).Rows(0)
    Assert.Equal({"Archivio storico Business", ""}, {CStr(dr("em_cartella")), CStr(dr("em_idmsgserver"))})
  End Sub

  <Fact>
  Public Sub SpostaEmailCartella_RifiutaLaCartellaCondivisaInSolaLettura()
    oApp.DbExec("INSERT INTO emailacc (codditt, em_opnome, em_email) VALUES ('DITTA1', 'luigi', 'luigi@x.it')")
    oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1) VALUES ('DITTA1', 'luigi@x.it', 'Progetti', 'Progetti'), ('DITTA1', 'luigi@x.it', 'Cestino', 'Cestino')")
    oApp.DbExec("INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat, eda_readonly) VALUES ('DITTA1', 'luigi@x.it', 'Progetti', 'mario', 'S')")
    Dim lId As Integer = Mail("Progetti", "luigi@x.it")
    Dim oCle As CLEXXCMAI = Avvia().oCleCmai
    ' The mail sits in another operator's folder shared read-only. Moving it to that mailbox's
    ' trash fails and leaves it in place, and creating a subfolder there is refused as well.
    Assert.False(oCle.SpostaEmailCartella("Cestino", "DITTA1", "", Nothing, oApp.DbFill("SELECT em_id FROM emails").Rows(0)))
    Assert.Equal("Progetti", CStr(oApp.DbScalar("SELECT em_cartella FROM emails WHERE em_id = @p0", lId)))
    Assert.False(oCle.NuovaCartellaAltri("Sotto", "Progetti", "luigi@x.it", "luigi@x.it - DITTA1"))
  End Sub

  <Fact>
  Public Sub Cestino_TrovatoPerLaCasellaPropriaEPerQuelleCondivise()
    ' The other operator's IMAP account names its trash with a slash path on the server, while the
    ' local folder rows store that path with backslashes.
    oApp.DbExec("INSERT INTO emailacc (codditt, em_opnome, em_email, em_tipo, em_cestino) VALUES ('DITTA1', 'luigi', 'luigi@x.it', 'IMAP', 'INBOX/Trash')")
    oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1, ed_liv2) VALUES ('DITTA1', 'luigi@x.it', 'INBOX\Trash', 'INBOX', 'Trash'), " &
                "('DITTA1', 'luigi@x.it', 'INBOX', 'INBOX', '')")
    oApp.DbExec("INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat) VALUES ('DITTA1', 'luigi@x.it', 'INBOX', 'mario'), ('DITTA1', 'luigi@x.it', 'INBOX\Trash', 'mario')")
    Dim ctl As NTSXXCMAI = Avvia()
    ' For the own mailbox, the trash path is the node names from the operator root. For a shared
    ' mailbox, the path starts at the owner's address. CercaCestinoDaAccount returns the account's
    ' stored value, or an empty string for an unknown account.
    Assert.Equal("mario\mario@x.it\Cestino", ctl.CercaCestino(Nodo(ctl, "mario@x.it")))
    Dim nodoAltri As TreeNode = ctl.tvCartelle.Nodes("luigi@x.it").Nodes("luigi@x.it")
    Assert.Equal("luigi@x.it\INBOX\Trash", ctl.CercaCestinoAltri(nodoAltri))
    Assert.Equal("INBOX/Trash", ctl.oCleCmai.CercaCestinoDaAccount("luigi@x.it"))
    Assert.Equal("", ctl.oCleCmai.CercaCestinoDaAccount("nessuno@x.it"))
  End Sub
#End Region

End Class
