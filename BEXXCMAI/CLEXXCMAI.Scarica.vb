' CLEXXCMAI: download from POP3 and IMAP accounts, download one mail again.
' Server id of a message (em_idmsgserver, tombstones in emailuid): POP3 the UIDL; IMAP
' "<server folder>|<UIDVALIDITY>|<UID>". IMAP folders keep their server names ("INBOX" included),
' levels joined with "\".
Imports System.IO
Imports MailKit
Imports MailKit.Net.Imap
Imports MailKit.Net.Pop3
Imports MailKit.Search
Imports MailKit.Security
Imports MimeKit
Imports Npgsql

Partial Public Class CLEXXCMAI

  ' Addresses of the operator's accounts, all companies (column xx_email).
  Public Overridable Function TrovaIndirizzi(ByRef dt As DataTable) As Boolean
    Try
      Riempi(dt, "SELECT DISTINCT em_email AS xx_email FROM emailacc WHERE em_opnome = @p0 AND em_email <> '' ORDER BY em_email", oApp.User.Nome)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Downloads the new mail of a mailbox. POP3: messages whose UIDL is neither stored nor deleted here go
  ' to "Posta in arrivo" and leave the server unless the account keeps them. IMAP: the server's folders
  ' (+ "Archivio storico Business", "Bozze Business") into emaildir, then each folder's new UIDs. The
  ' rules then move the new inbox mail. Status in RemoteEvent "LABELSTATO"; stops at bStop.
  Public Overridable Function Scarica(ByVal strEmail As String) As Boolean
    ' bInAgg is saved here and restored in Finally, so a call made while an update is already
    ' running leaves the flag as it found it. EseguiRegole saves and restores it the same way.
    Dim bEraInAgg As Boolean = bInAgg
    ' ScaricaPop3 and ScaricaImap add each em_id as soon as that message is saved. After an error
    ' or bStop, the list still holds the messages stored so far.
    Dim arNuove As New List(Of Integer)
    Try
      If bStop Then Return False
      Dim drAcc As DataRow = LeggiAccount(strEmail)
      If drAcc Is Nothing Then Return False
      bInAgg = True
      StatoScarica(strEmail & ": connessione a " & NTSCStr(drAcc("em_server")))
      ' Any em_tipo other than "IMAP", after trimming and upper-casing, is downloaded as POP3.
      If NTSCStr(drAcc("em_tipo")).Trim.ToUpper = "IMAP" Then
        ScaricaImap(drAcc, arNuove)
      Else
        ScaricaPop3(drAcc, arNuove)
      End If
      StatoScarica(strEmail & ": " & arNuove.Count & " nuovi messaggi")
      Return True
    Catch ex As Exception
      StatoScarica(strEmail & ": " & ex.Message)
      Return Errore(ex)
    Finally
      ' This runs in Finally, so the rules still move whatever was stored before an exception or a
      ' stop. A failure inside EseguiRegole goes through its own Errore.
      If arNuove.Count > 0 Then EseguiRegole(arNuove)
      bInAgg = bEraInAgg
    End Try
  End Function

  ' Downloads the message again and replaces its header, text and attachments (em_id, folder, flags kept).
  Public Overridable Function ScaricaID(ByVal strMailserver As String, ByVal strIdMsgServer As String) As Boolean
    Dim bEraInAgg As Boolean = bInAgg
    Try
      ' A message that SpostaPerRegola moved to another mailbox has an empty server id, so it
      ' cannot be fetched again.
      If NTSCStr(strIdMsgServer) = "" Then Return False
      ' Every row with this server id is collected here. The loop below rewrites each one from the
      ' single downloaded message.
      Dim dtMsg As DataTable = oApp.DbFill("SELECT em_id FROM emails WHERE em_mailserver = @p0 AND em_idmsgserver = @p1", NTSCStr(strMailserver), strIdMsgServer)
      Dim drAcc As DataRow = LeggiAccount(strMailserver)
      If dtMsg.Rows.Count = 0 OrElse drAcc Is Nothing Then Return False
      bInAgg = True
      StatoScarica(strMailserver & ": connessione a " & NTSCStr(drAcc("em_server")))
      Dim msg As MimeMessage = Nothing
      If NTSCStr(drAcc("em_tipo")).Trim.ToUpper = "IMAP" Then
        ' IMAP ids end with "|<UIDVALIDITY>|<UID>", so both bars are searched from the end. For
        ' "INBOX|1234|56", i = 10 and j = 5, which gives folder "INBOX", validity "1234" and UID
        ' 56. Math.Max keeps the start index of the second search from going negative.
        Dim i As Integer = strIdMsgServer.LastIndexOf("|"c)
        Dim j As Integer = strIdMsgServer.LastIndexOf("|"c, Math.Max(i - 1, 0))
        Using cl As New ImapClient
          Connetti(cl, drAcc)
          Dim fCartella As IMailFolder = cl.GetFolder(strIdMsgServer.Substring(0, j))
          fCartella.Open(FolderAccess.ReadOnly)
          Dim uid As New UniqueId(UInteger.Parse(strIdMsgServer.Substring(i + 1)))
          ' The message is fetched only if the UIDVALIDITY is unchanged and the UID is still in
          ' the folder. Otherwise msg stays Nothing and the exception below is raised.
          If fCartella.UidValidity.ToString = strIdMsgServer.Substring(j + 1, i - j - 1) AndAlso
             fCartella.Search(SearchQuery.Uids(New UniqueId() {uid})).Count > 0 Then msg = fCartella.GetMessage(uid)
          cl.Disconnect(True)
        End Using
      Else
        Using cl As New Pop3Client
          Connetti(cl, drAcc)
          ' POP3 retrieves messages by their position in the UIDL list, so the position of the id
          ' is the index to retrieve.
          Dim i As Integer = cl.GetMessageUids().IndexOf(strIdMsgServer)
          If i >= 0 Then msg = cl.GetMessage(i)
          cl.Disconnect(True)
        End Using
      End If
      If msg Is Nothing Then Throw New Exception("Il messaggio non è più presente sul server di posta (" & strMailserver & ")")
      For Each dr As DataRow In dtMsg.Rows
        ' The folder argument is empty because SalvaMessaggio only uses it when it inserts a new
        ' row (lId 0).
        SalvaMessaggio(drAcc, "", strIdMsgServer, msg, CInt(dr("em_id")))
      Next
      StatoScarica(strMailserver & ": messaggio scaricato di nuovo")
      Return True
    Catch ex As Exception
      Return Errore(ex)
    Finally
      bInAgg = bEraInAgg
    End Try
  End Function

  Private Sub StatoScarica(ByVal strTesto As String)
    ThrowRemoteEvent(New NTSEventArgs("LABELSTATO", strTesto))
  End Sub

  ' The account of the address (the operator's and the current company's first).
  Private Function LeggiAccount(ByVal strEmail As String) As DataRow
    ' In PostgreSQL false sorts before true. The operator's own account therefore comes first,
    ' then one of the current company, then the lowest codditt.
    Dim dt As DataTable = oApp.DbFill("SELECT * FROM emailacc WHERE lower(em_email) = lower(@p0) ORDER BY (em_opnome <> @p1), (codditt <> @p2), codditt LIMIT 1",
                                      NTSCStr(strEmail), oApp.User.Nome, NTSCStr(oApp.Ditta))
    If dt.Rows.Count = 0 Then Return Nothing
    Return dt.Rows(0)
  End Function

  ' em_ssl "S": TLS from the start on the usual secure ports (993, 995), else STARTTLS.
  Private Sub Connetti(ByVal cl As MailService, ByVal drAcc As DataRow)
    Dim lPorta As Integer = CInt(drAcc("em_porta"))
    Dim oSsl As SecureSocketOptions = SecureSocketOptions.None
    ' With em_ssl "S", ports 993 and 995 get TLS from the start and any other port (for example
    ' 143) gets STARTTLS. Without "S" the connection has no TLS.
    If NTSCStr(drAcc("em_ssl")).Trim.ToUpper = "S" Then oSsl = If(lPorta = 993 OrElse lPorta = 995, SecureSocketOptions.SslOnConnect, SecureSocketOptions.StartTls)
    ' MailKit's Timeout is in milliseconds, so each network operation may wait 60 seconds.
    cl.Timeout = 60000
    cl.Connect(NTSCStr(drAcc("em_server")), lPorta, oSsl)
    Dim strUtente As String = NTSCStr(drAcc("em_utente"))
    ' An empty user name falls back to the mailbox address.
    If strUtente = "" Then strUtente = NTSCStr(drAcc("em_email"))
    cl.Authenticate(strUtente, NTSCStr(drAcc("em_password")))
  End Sub

  ' Server ids of the mailbox already stored or deleted here.
  Private Function IdScaricati(ByVal strEmail As String) As HashSet(Of String)
    ' Ids of stored rows and of tombstones together. A message moved away or deleted here is
    ' therefore not downloaded again.
    Dim dt As DataTable = oApp.DbFill("SELECT em_idmsgserver FROM emails WHERE em_mailserver = @p0 UNION SELECT em_idmsgserver FROM emailuid WHERE em_mailserver = @p0", strEmail)
    Return New HashSet(Of String)(dt.Rows.Cast(Of DataRow).Select(Function(dr) NTSCStr(dr(0))))
  End Function

  Private Sub ScaricaPop3(ByVal drAcc As DataRow, ByVal arNuove As List(Of Integer))
    Dim strEmail As String = NTSCStr(drAcc("em_email"))
    Dim bLascia As Boolean = NTSCStr(drAcc("em_lascia")).Trim.ToUpper = "S"
    Dim hsNoti As HashSet(Of String) = IdScaricati(strEmail)
    Using cl As New Pop3Client
      Connetti(cl, drAcc)
      Dim arUid As IList(Of String) = cl.GetMessageUids()
      ' Only messages not yet known count toward the progress total.
      Dim lTot As Integer = arUid.Where(Function(u) Not hsNoti.Contains(u)).Count
      ' Index i is both the position in the UIDL list and the server's message number for
      ' GetMessage and DeleteMessage.
      For i As Integer = 0 To arUid.Count - 1
        If bStop Then Exit For
        If Not hsNoti.Contains(arUid(i)) Then
          StatoScarica(strEmail & ": messaggio " & (arNuove.Count + 1) & " di " & lTot)
          ' The message is saved before it is marked for deletion. If saving throws, the loop ends
          ' and that message stays on the server.
          arNuove.Add(SalvaMessaggio(drAcc, "Posta in arrivo", arUid(i), cl.GetMessage(i), 0))
        End If
        ' stored (now or before) or deleted here: off the server unless the account keeps it
        If Not bLascia Then cl.DeleteMessage(i)
      Next
      ' POP3 applies the marked deletions only when the session ends with QUIT, which
      ' Disconnect(True) sends.
      cl.Disconnect(True)
    End Using
  End Sub

  Private Sub ScaricaImap(ByVal drAcc As DataRow, ByVal arNuove As List(Of Integer))
    Dim strEmail As String = NTSCStr(drAcc("em_email"))
    Dim hsNoti As HashSet(Of String) = IdScaricati(strEmail)
    Using cl As New ImapClient
      Connetti(cl, drAcc)
      ' The inbox comes first, then the folders of each personal namespace, skipping any FullName
      ' already in the list.
      Dim arCartelle As New List(Of IMailFolder) From {cl.Inbox}
      For Each ns As FolderNamespace In cl.PersonalNamespaces
        arCartelle.AddRange(cl.GetFolders(ns).Where(Function(f) Not arCartelle.Any(Function(c) c.FullName = f.FullName)))
      Next
      ' the server's folders (depth <= 3) and the two local ones
      Dim arLocali As New List(Of String)
      ' arLocali stays index-aligned with arCartelle. The download loop reads arLocali(k) for
      ' arCartelle(k).
      For Each f As IMailFolder In arCartelle
        arLocali.Add(CartellaImap(f))
      Next
      ' The two local folders are registered alongside the server's. Folders CartellaImap rejected
      ' (empty path) are skipped.
      For Each strCartella As String In arLocali.Concat({"Archivio storico Business", "Bozze Business"})
        If strCartella = "" Then Continue For
        ' The two extra separators guarantee at least three parts. "INBOX" gives {"INBOX", "", ""}
        ' and "a\b" gives {"a", "b", "", ""}, so ed_liv1 to ed_liv3 always exist.
        Dim arLiv As String() = (strCartella & "\\").Split("\"c)
        ' Folders already in emaildir are left as they are.
        oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1, ed_liv2, ed_liv3) VALUES (@p0, @p1, @p2, @p3, @p4, @p5) ON CONFLICT DO NOTHING",
                    drAcc("codditt"), strEmail, strCartella, arLiv(0), arLiv(1), arLiv(2))
      Next
      For k As Integer = 0 To arCartelle.Count - 1
        Dim f As IMailFolder = arCartelle(k)
        If bStop Then Exit For
        ' Folders that are too deep, not selectable or not existing are not opened.
        If arLocali(k) = "" OrElse (f.Attributes And (FolderAttributes.NoSelect Or FolderAttributes.NonExistent)) <> 0 Then Continue For
        StatoScarica(strEmail & ": cartella " & arLocali(k))
        f.Open(FolderAccess.ReadOnly)
        ' The prefix matches the stored id format. After a UIDVALIDITY change no stored id
        ' matches, so every message in the folder is fetched again.
        Dim strPrefisso As String = f.FullName & "|" & f.UidValidity & "|"
        Dim arUid As List(Of UniqueId) = f.Search(SearchQuery.All).Where(Function(u) Not hsNoti.Contains(strPrefisso & u.Id)).ToList
        For j As Integer = 0 To arUid.Count - 1
          If bStop Then Exit For
          StatoScarica(strEmail & ": cartella " & arLocali(k) & ", messaggio " & (j + 1) & " di " & arUid.Count)
          arNuove.Add(SalvaMessaggio(drAcc, arLocali(k), strPrefisso & arUid(j).Id, f.GetMessage(arUid(j)), 0))
        Next
        f.Close()
      Next
      cl.Disconnect(True)
    End Using
  End Sub

  ' Local path of a server folder ("a\b\c"); "" when deeper than the three levels of emaildir.
  Private Shared Function CartellaImap(ByVal f As IMailFolder) As String
    ' A separator of Chr(0) means the server has no hierarchy, so the whole name is one level.
    Dim arLiv As String() = If(f.DirectorySeparator = Chr(0), {f.FullName}, f.FullName.Split(f.DirectorySeparator))
    ' A server path is rejected if it has more than three levels, an empty level, a level over 60
    ' characters, or a backslash, which is the local level separator. For example "a/b/c/d" gives
    ' "".
    If arLiv.Length > 3 OrElse arLiv.Any(Function(s) s = "" OrElse s.Length > 60 OrElse s.Contains("\")) Then Return ""
    Return String.Join("\", arLiv)
  End Function

  ' Stores a downloaded message: a new row in strCartella (lId 0) or, for row lId, its header, text and
  ' attachments (id, folder, flags and links kept). Attachment files go to <strAllegatiDir>/<em_id>/.
  Private Function SalvaMessaggio(ByVal drAcc As DataRow, ByVal strCartella As String, ByVal strIdMsg As String, ByVal msg As MimeMessage, ByVal lId As Integer) As Integer
    ' The sender is the first From mailbox, or the Sender header when From has none.
    Dim mbMitt As MailboxAddress = If(msg.From.Mailboxes.FirstOrDefault, msg.Sender)
    ' The order of arVal fixes @p0 to @p9. The INSERT appends @p10 to @p15 and never uses @p9. The
    ' UPDATE uses @p9 as em_id. The HTML body is preferred over plain text.
    Dim arVal() As Object = {Testo(If(mbMitt Is Nothing, "", mbMitt.Address), 200), Testo(If(mbMitt Is Nothing, "", NomeIndirizzo(mbMitt)), 200),
      Testo(String.Join(";", msg.To.Mailboxes.Select(Function(m) m.Address))), Testo(String.Join(";", msg.To.Mailboxes.Select(AddressOf NomeIndirizzo))),
      Testo(String.Join(";", msg.Cc.Mailboxes.Select(Function(m) m.Address))), Testo(msg.Subject), Testo(If(msg.HtmlBody, msg.TextBody)),
      If(msg.Date = DateTimeOffset.MinValue, DateTime.Now, msg.Date.LocalDateTime), Priorita(msg), lId}
    Dim bNuovo As Boolean = lId = 0
    Dim strDir As String = ""
    ' The row and its attachment rows are written in one transaction. The files on disk are not
    ' part of it.
    Using cn As NpgsqlConnection = oApp.OpenDb(), tr As NpgsqlTransaction = cn.BeginTransaction()
      Try
        ' A new row takes its lead and contact from the company's leads and organig whose address
        ' matches the sender, or 0 when none match. em_notifica is "S" when a read receipt is
        ' requested, which ApriEmail later acts on.
        If bNuovo Then
          ' sender matched with the company's leads and contacts
          lId = CInt(Comando(cn, tr, "INSERT INTO emails (em_mitt, em_nomemitt, em_dest, em_nomedest, em_cc, em_oggetto, em_testo, em_dtorsent, em_prior, " &
            "codditt, em_mailserver, em_cartella, em_idmsgserver, em_letta, em_notifica, em_dtins, em_leadmitt, em_ogprogr) " &
            "SELECT @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p10, @p11, @p12, @p13, 'N', @p14, @p15, COALESCE(l.le_codlead, o.og_codlead, 0), COALESCE(o.og_progr, 0) " &
            "FROM (SELECT 1) x LEFT JOIN (SELECT le_codlead FROM leads WHERE codditt = @p10 AND @p0 <> '' AND lower(le_email) = lower(@p0) ORDER BY le_codlead LIMIT 1) l ON true " &
            "LEFT JOIN (SELECT og_progr, NULLIF(og_codlead, 0) AS og_codlead FROM organig WHERE codditt = @p10 AND @p0 <> '' AND lower(og_email) = lower(@p0) ORDER BY og_progr LIMIT 1) o ON true " &
            "RETURNING em_id", arVal.Concat({drAcc("codditt"), drAcc("em_email"), strCartella, strIdMsg,
            If(msg.Headers.Contains("Disposition-Notification-To"), "S", "N"), DateTime.Now}).ToArray))
        Else
          ' Folder, read flag, server id and links are not in this UPDATE, so they are kept.
          Comando(cn, tr, "UPDATE emails SET em_mitt = @p0, em_nomemitt = @p1, em_dest = @p2, em_nomedest = @p3, em_cc = @p4, em_oggetto = @p5, em_testo = @p6, " &
                  "em_dtorsent = @p7, em_prior = @p8 WHERE em_id = @p9", arVal)
          For Each strFile As String In oApp.DbFill("SELECT eal_file FROM emailall WHERE em_id = @p0", lId).Rows.Cast(Of DataRow).Select(Function(dr) NTSCStr(dr(0)))
            If strFile <> "" AndAlso File.Exists(strFile) Then File.Delete(strFile)
          Next
          Comando(cn, tr, "DELETE FROM emailall WHERE em_id = @p0", lId)
        End If
        ' The directory is named after em_id, which a new row only has after its INSERT.
        strDir = Path.Combine(CartellaAllegati(), lId.ToString)
        ' Files left from an earlier download of the same id are cleared first.
        If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        Dim n As Integer = 0
        For Each part As MimeEntity In msg.Attachments
          n += 1
          ' The name comes from the Content-Disposition filename, otherwise from the Content-Type
          ' name.
          Dim strNome As String = If(part.ContentDisposition?.FileName, part.ContentType.Name)
          If String.IsNullOrEmpty(strNome) Then
            Dim strExt As String = ".eml"
            ' An unnamed attached message becomes "allegatoN.eml". Other parts get an extension
            ' from their MIME type, or none if it is unknown, for example "allegato2" plus that
            ' extension.
            If Not TypeOf part Is MessagePart AndAlso Not MimeTypes.TryGetExtension(part.ContentType.MimeType, strExt) Then strExt = ""
            strNome = "allegato" & n & strExt
          End If
          Dim strFile As String = NomeFileAllegato(strDir, strNome)
          ' The directory is created only when there is an attachment to write.
          Directory.CreateDirectory(strDir)
          Using fs As FileStream = File.Create(strFile)
            ' An attached message is written whole. Other parts are decoded from their transfer
            ' encoding.
            If TypeOf part Is MessagePart Then
              CType(part, MessagePart).Message.WriteTo(fs)
            ElseIf CType(part, MimePart).Content IsNot Nothing Then
              CType(part, MimePart).Content.DecodeTo(fs)
            End If
          End Using
          ' The stored display name is limited to 260 characters. The file path is the unique one
          ' chosen above.
          Comando(cn, tr, "INSERT INTO emailall (em_id, eal_nome, eal_file) VALUES (@p0, @p1, @p2)", lId, Testo(strNome, 260), strFile)
        Next
        tr.Commit()
      Catch
        ' For a new message the rolled-back row has no em_id, so its attachment directory is
        ' removed. Then the error goes back to the caller.
        If bNuovo AndAlso strDir <> "" AndAlso Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        Throw
      End Try
    End Using
    Return lId
  End Function

  Private Shared Function Comando(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal strSQL As String, ByVal ParamArray args() As Object) As Object
    Using cmd As New NpgsqlCommand(strSQL, cn, tr)
      For i As Integer = 0 To args.Length - 1
        ' Parameter names p0, p1, … match the @pN placeholders, and Nothing is sent as NULL.
        cmd.Parameters.AddWithValue("p" & i, If(args(i), DBNull.Value))
      Next
      ' ExecuteScalar returns the RETURNING em_id of the INSERT, and is not used for the other
      ' statements.
      Return cmd.ExecuteScalar()
    End Using
  End Function

  ' Root of the attachment files: strAllegatiDir (written with "\" by the host) with this system's separator.
  Private Function CartellaAllegati() As String
    Dim strDir As String = NTSCStr(strAllegatiDir).Trim.Replace("\"c, Path.DirectorySeparatorChar)
    ' An empty setting falls back to an "asc" folder under the system temp path.
    If strDir = "" Then strDir = Path.Combine(Path.GetTempPath(), "asc")
    Return Path.GetFullPath(strDir)
  End Function

  ' A free file name in strDir for the attachment name (no path characters; "x (2).pdf" for a repeated name).
  Private Shared Function NomeFileAllegato(ByVal strDir As String, ByVal strNome As String) As String
    ' The explicit set is replaced on every system, so names are the same whichever characters the
    ' platform itself forbids.
    For Each c As Char In Path.GetInvalidFileNameChars().Concat("\/:*?""<>|")
      strNome = strNome.Replace(c, "_"c)
    Next
    ' Leading and trailing spaces and dots are trimmed. A long name keeps its last 150 characters
    ' so the extension survives, and a name left empty becomes "allegato".
    strNome = strNome.Trim(" "c, "."c)
    If strNome.Length > 150 Then strNome = strNome.Substring(strNome.Length - 150)
    If strNome = "" Then strNome = "allegato"
    Dim strFile As String = Path.Combine(strDir, strNome)
    Dim k As Integer = 1
    ' If "x.pdf" is taken, the candidates are "x (2).pdf", then "x (3).pdf", and so on.
    While File.Exists(strFile)
      k += 1
      strFile = Path.Combine(strDir, Path.GetFileNameWithoutExtension(strNome) & " (" & k & ")" & Path.GetExtension(strNome))
    End While
    Return strFile
  End Function

  Private Shared Function NomeIndirizzo(ByVal mb As MailboxAddress) As String
    ' Without a display name the address is shown.
    If String.IsNullOrEmpty(mb.Name) Then Return mb.Address
    Return mb.Name
  End Function

  ' Text for a column: Nothing -> "", no NUL characters, cut to lMax characters (0 = no limit).
  Private Shared Function Testo(ByVal s As String, Optional ByVal lMax As Integer = 0) As String
    ' Concatenating with "" turns Nothing into "". NUL is removed because PostgreSQL text cannot
    ' hold it.
    s = (s & "").Replace(Chr(0), "")
    If lMax > 0 AndAlso s.Length > lMax Then s = s.Substring(0, lMax)
    Return s
  End Function

  ' em_prior: "1" high, "3" normal, "5" low (X-Priority, Importance or Priority header).
  Private Shared Function Priorita(ByVal msg As MimeMessage) As String
    ' In MimeKit a lower XPriority value means higher priority. High is tested first, so a message
    ' whose headers disagree gets "1".
    If msg.XPriority < XMessagePriority.Normal OrElse msg.Importance = MessageImportance.High OrElse msg.Priority = MessagePriority.Urgent Then Return "1"
    If msg.XPriority > XMessagePriority.Normal OrElse msg.Importance = MessageImportance.Low OrElse msg.Priority = MessagePriority.NonUrgent Then Return "5"
    Return "3"
  End Function

End Class
