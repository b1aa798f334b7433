' [download]: send/receive, POP3 and IMAP download, download again, rules on arrival, against the
' local Dovecot (users pop@localhost and imap@localhost; maildirs under SYTAVAN_MAILDIR).
Imports System.IO

''' <summary>
''' Each test builds its own application and closes any window it opens in Finally, so the class
''' needs no Dispose.
''' </summary>
Public Class ScaricaTests

  ' Message boxes are answered by the queue (errors only recorded).
  Public Sub New()
    ' xUnit builds an instance per test, so every test starts with an empty answer queue.
    CLE__APP.Risposte = New Queue(Of Object)
  End Sub

  Private Shared Function Maildir(ByVal strUtente As String) As String
    ' The root is SYTAVAN_MAILDIR or /tmp/srv/mail, giving root/home/user/Maildir.
    Return Path.Combine(CLE__APP.NzEnv("SYTAVAN_MAILDIR", "/tmp/srv/mail"), "home", strUtente, "Maildir")
  End Function

  ' Empties the user's maildir and puts the given test messages (tests/eml) in its folder
  ' (strCartella "" = INBOX, else a Maildir++ subfolder), owned by Dovecot's user.
  Private Shared Sub Casella(ByVal strUtente As String, ByVal bSvuota As Boolean, ByVal strCartella As String, ByVal ParamArray arEml() As String)
    Dim strDir As String = Maildir(strUtente)
    ' With bSvuota False the existing mail is kept, which lets a test add a folder next to an
    ' inbox that was already downloaded.
    If bSvuota AndAlso Directory.Exists(strDir) Then Directory.Delete(strDir, True)
    ' A Maildir++ subfolder is a dot-prefixed directory, so "Lavoro" becomes Maildir/.Lavoro.
    If strCartella <> "" Then strDir = Path.Combine(strDir, "." & strCartella)
    For Each s As String In {"new", "cur", "tmp"}
      ' CreateDirectory does nothing for a directory that already exists, so calling it again is
      ' harmless.
      Directory.CreateDirectory(Path.Combine(strDir, s))
    Next
    For Each strEml As String In arEml
      ' Copies go into "new" as unseen mail, and GUID names let the same file be added twice
      ' without a clash.
      File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "eml", strEml), Path.Combine(strDir, "new", Guid.NewGuid.ToString("N") & ".eml"))
    Next
    ' The whole home directory is given to the dovecot user, and WaitForExit makes sure the
    ' ownership is set before the server is asked for mail.
    Process.Start("chown", "-R dovecot:dovecot " & Path.GetDirectoryName(Maildir(strUtente))).WaitForExit()
  End Sub

  ' The lists show all mail, not the last months only (the test messages are old).
  Private Shared Sub TuttoIlPeriodo(ByVal oApp As CLE__APP)
    ' Stores the same period setting, "9999", that the "Tutte" button saves.
    oApp.DbExec("INSERT INTO settings VALUES (@p0, 'BSXXCMAI', 'RECENT', '.', 'SoloFinoA', '9999')", oApp.User.Nome)
  End Sub

  Private Shared Function Valore(ByVal oApp As CLE__APP, ByVal strSQL As String, ByVal ParamArray args() As Object) As String
    ' Convert.ToString turns Nothing or DBNull into "", so a missing value compares as an empty
    ' string.
    Return Convert.ToString(oApp.DbScalar(strSQL, args))
  End Function

  <Fact>
  Public Sub InviaRicevi_ScaricaOgniIndirizzoEAggiornaAlberoELista()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "pop@localhost")
    NuovoAccount(oApp, "imap@localhost", "IMAP", "DITTA2")
    Casella("pop@localhost", True, "", "2_oggetto_accentato.eml")
    Casella("imap@localhost", True, "", "3_ricevuta.eml")
    TuttoIlPeriodo(oApp)
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    Try
      ' One send/receive downloads both accounts: POP mail goes to "Posta in arrivo", while IMAP
      ' mail keeps the server folder name INBOX.
      ctl.tlbInviaRicevi_ItemClick(Nothing, Nothing)

      Assert.Equal("Posta in arrivo", Valore(oApp, "SELECT em_cartella FROM emails WHERE em_mailserver = 'pop@localhost'"))
      Assert.Equal("INBOX", Valore(oApp, "SELECT em_cartella FROM emails WHERE em_mailserver = 'imap@localhost'"))
      Assert.True(ctl.tvCartelle.Nodes(0).Nodes("imap@localhost").Nodes.ContainsKey("INBOX"))
      Assert.Equal("Posta in arrivo", ctl.tvCartelle.SelectedNode.Name)
      ' The list shows only the selected POP inbox, so it has one row.
      Assert.Equal(1, ctl.dsCmai.Tables("EMAILS").Rows.Count)
    Finally
      ctl.FindForm.Close()
    End Try
  End Sub

  <Fact>
  Public Sub Pop3_NuoveUnaVolta_NonLeCancellate_ServerSvuotatoSeNonLeTiene()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "pop@localhost")
    Casella("pop@localhost", True, "", "1_html_allegato.eml", "2_oggetto_accentato.eml", "3_ricevuta.eml")
    Dim oCle As CLEXXCMAI = NuovaEntity(oApp)

    Assert.True(oCle.Scarica("pop@localhost"))
    Dim dt As DataTable = oApp.DbFill("SELECT * FROM emails ORDER BY em_dtorsent")
    Assert.Equal(3, dt.Rows.Count)
    ' Every downloaded mail is unread, in the inbox and in the account's company DITTA1.
    Assert.All(dt.Rows.Cast(Of DataRow), Sub(dr) Assert.Equal("N|Posta in arrivo|DITTA1", dr("em_letta") & "|" & dr("em_cartella") & "|" & dr("codditt")))
    Assert.Contains("<b>l'offerta</b>", CStr(dt.Rows(0)("em_testo")))
    ' Rows sorted by send date: the second has its accented name and subject decoded and both Cc
    ' addresses joined with ";".
    Assert.Equal("Nicolò Verdì|nicolo@fornitore.com|Perché la consegna è in ritardo?|ufficio@ditta.it;capo@ditta.it|1",
                 String.Join("|", {"em_nomemitt", "em_mitt", "em_oggetto", "em_cc", "em_prior"}.Select(Function(c) CStr(dt.Rows(1)(c)))))
    Assert.Equal("S5", CStr(dt.Rows(2)("em_notifica")) & CStr(dt.Rows(2)("em_prior")))
    Dim drAll As DataRow = oApp.DbFill("SELECT * FROM emailall WHERE em_id = @p0", dt.Rows(0)("em_id")).Rows(0)
    Assert.Equal("offerta 2024.txt", drAll("eal_nome"))
    ' The attachment is saved as a file whose path is stored in eal_file.
    Assert.StartsWith("Riga 1: tavolo 100 EUR", File.ReadAllText(CStr(drAll("eal_file"))))

    ' deleted here for good (what a delete leaves), then a second run: nothing is fetched twice
    oApp.DbExec("INSERT INTO emailuid SELECT em_mailserver, em_idmsgserver FROM emails WHERE em_id = @p0; DELETE FROM emails WHERE em_id = @p0", dt.Rows(2)("em_id"))
    Assert.True(oCle.Scarica("pop@localhost"))
    Assert.Equal("2", Valore(oApp, "SELECT count(*) FROM emails"))

    ' kept on the server; then the account no longer keeps it
    Dim SulServer As Func(Of Integer) = Function() Directory.GetFiles(Path.Combine(Maildir("pop@localhost"), "new")).Length + Directory.GetFiles(Path.Combine(Maildir("pop@localhost"), "cur")).Length
    ' All three are still on the server, in new or cur, because the account keeps mail there.
    Assert.Equal(3, SulServer())
    oApp.DbExec("UPDATE emailacc SET em_lascia = 'N'")
    ' With em_lascia "N" the next download removes the server copies and adds nothing.
    Assert.True(oCle.Scarica("pop@localhost"))
    Assert.Equal("2", Valore(oApp, "SELECT count(*) FROM emails"))
    Assert.Equal(0, SulServer())
  End Sub

  <Fact>
  Public Sub SincImap_CartelleDelServerNellAlberoConLaLoroPosta()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "pop@localhost")
    NuovoAccount(oApp, "imap@localhost", "IMAP", "DITTA2")
    Casella("pop@localhost", True, "")
    Casella("imap@localhost", True, "", "1_html_allegato.eml")
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    Try
      ctl.tlbInviaRicevi_ItemClick(Nothing, Nothing)
      ' a new folder on the server, with mail; the sync from the IMAP inbox
      Casella("imap@localhost", False, "Lavoro", "2_oggetto_accentato.eml", "3_ricevuta.eml")
      ctl.tvCartelle.SelectedNode = ctl.tvCartelle.Nodes(0).Nodes("imap@localhost").Nodes("INBOX")
      ctl.tlbSincImap_ItemClick(Nothing, Nothing)

      ' The server's new folder joins the stored folders of the IMAP mailbox.
      Assert.Equal("Archivio storico Business|Bozze Business|INBOX|Lavoro", String.Join("|", oApp.DbFill("SELECT ed_cartella FROM emaildir WHERE ed_mailserver = 'imap@localhost' ORDER BY 1").Rows.Cast(Of DataRow).Select(Function(dr) dr(0))))
      Assert.Equal("INBOX:1|Lavoro:2", String.Join("|", oApp.DbFill("SELECT em_cartella || ':' || count(*) FROM emails GROUP BY em_cartella ORDER BY 1").Rows.Cast(Of DataRow).Select(Function(dr) dr(0))))
      ' Mails from a synced folder carry a server id of the form folder|number|1.
      Assert.Matches("^Lavoro\|\d+\|1$", Valore(oApp, "SELECT min(em_idmsgserver) FROM emails WHERE em_cartella = 'Lavoro'"))
      Assert.True(ctl.tvCartelle.Nodes(0).Nodes("imap@localhost").Nodes.ContainsKey("Lavoro"))
      Assert.Equal("imap@localhost\INBOX", ctl.tvCartelle.SelectedNode.Parent.Name & "\" & ctl.tvCartelle.SelectedNode.Name)

      ' again: nothing twice
      ctl.tlbSincImap_ItemClick(Nothing, Nothing)
      Assert.Equal("3", Valore(oApp, "SELECT count(*) FROM emails"))
    Finally
      ctl.FindForm.Close()
    End Try
  End Sub

  <Fact>
  Public Sub Riscarica_RimetteIlContenutoTenendoIdCartellaEFlag()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "pop@localhost")
    Casella("pop@localhost", True, "", "1_html_allegato.eml")
    TuttoIlPeriodo(oApp)
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    Try
      ctl.oCleCmai.Scarica("pop@localhost")
      ' Damages the stored content and attachments and sets both flags to "S", so the redownload
      ' can be seen restoring the first and keeping the second.
      oApp.DbExec("UPDATE emails SET em_testo = 'rovinato', em_oggetto = '', em_letta = 'S', em_inoltrrepl = 'S'; DELETE FROM emailall")
      Dim strId As String = Valore(oApp, "SELECT em_id FROM emails")
      ' Switching to the trash and back makes the inbox the freshly selected list before the
      ' redownload.
      ctl.tvCartelle.SelectedNode = ctl.tvCartelle.Nodes(0).Nodes("pop@localhost").Nodes("Cestino")
      ctl.tvCartelle.SelectedNode = ctl.tvCartelle.Nodes(0).Nodes("pop@localhost").Nodes("Posta in arrivo")

      ctl.tlbRiscarica_ItemClick(Nothing, Nothing)

      ' The same em_id and folder come back with the subject restored and the flags still "S".
      Assert.Equal(strId & "|Offerta con allegato|Posta in arrivo|S|S", Valore(oApp, "SELECT em_id || '|' || em_oggetto || '|' || em_cartella || '|' || em_letta || '|' || em_inoltrrepl FROM emails"))
      Assert.Contains("l'offerta", Valore(oApp, "SELECT em_testo FROM emails"))
      Assert.Equal("offerta 2024.txt", Valore(oApp, "SELECT eal_nome FROM emailall"))
      ' The preview shows the redownloaded mail.
      Assert.Equal(CInt(strId), ctl.ceXxvmai.lIdEmail)
    Finally
      ctl.FindForm.Close()
    End Try
  End Sub

  <Fact>
  Public Sub Regole_SpostanoSoloLaPostaAppenaArrivata()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "pop@localhost")
    Casella("pop@localhost", True, "", "2_oggetto_accentato.eml", "3_ricevuta.eml")
    Dim oCle As CLEXXCMAI = NuovaEntity(oApp)
    ' A rule moves mail whose subject contains "Consegna" to "Fornitori". A mail already in the
    ' inbox with "consegna" in its subject is there before the download.
    oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1) VALUES ('DITTA1', 'pop@localhost', 'Fornitori', 'Fornitori');" &
                "INSERT INTO regole (re_email, re_cond, re_valcond, re_valazione) VALUES ('pop@localhost', 'TOG', 'Consegna', 'Fornitori');" &
                "INSERT INTO emails (codditt, em_mailserver, em_cartella, em_oggetto) VALUES ('DITTA1', 'pop@localhost', 'Posta in arrivo', 'consegna vecchia')")

    oCle.Scarica("pop@localhost")

    ' Only the newly downloaded matching mail moves, even though its subject has lowercase
    ' "consegna"; the old mail and the read-receipt mail stay in the inbox.
    Assert.Equal("Perché la consegna è in ritardo?:Fornitori|Richiesta conferma di lettura:Posta in arrivo|consegna vecchia:Posta in arrivo",
                 String.Join("|", oApp.DbFill("SELECT em_oggetto || ':' || em_cartella FROM emails ORDER BY em_oggetto").Rows.Cast(Of DataRow).Select(Function(dr) dr(0))))
  End Sub

End Class
