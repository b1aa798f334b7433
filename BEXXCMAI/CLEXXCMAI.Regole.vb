' CLEXXCMAI: the operator's rules (table regole) applied to inbox mail: by the rules dialog to all of it
' (ApplicaRegole), by the download to the mail it has just fetched (EseguiRegole with the new ids).
Partial Public Class CLEXXCMAI

  Public Overridable Function ApplicaRegole() As Boolean
    Return EseguiRegole(Nothing)
  End Function

  ' For each mail in the inbox ("Posta in arrivo", IMAP "INBOX") of a mailbox of the operator (only the ids
  ' in arId when given), the first of its mailbox's rules (re_id order) whose condition matches moves it
  ' (SPO) to the rule's folder. Conditions ignore case: DOM sender's domain ("@dom" or "dom"), IND sender,
  ' INA an address in To, INC an address in Cc, TOG text in the subject.
  Friend Function EseguiRegole(ByVal arId As List(Of Integer)) As Boolean
    Dim bEraInAgg As Boolean = bInAgg
    Try
      bInAgg = True
      Dim dtReg As DataTable = oApp.DbFill("SELECT re_email, upper(trim(re_cond)) AS re_cond, lower(trim(re_valcond)) AS re_valcond, re_valazione FROM regole " &
        "WHERE upper(re_azione) = 'SPO' AND trim(re_valcond) <> '' AND lower(re_email) IN (SELECT lower(em_email) FROM emailacc WHERE em_opnome = @p0) ORDER BY re_id", oApp.User.Nome)
      If dtReg.Rows.Count = 0 Then Return True
      Dim dtMail As DataTable = oApp.DbFill("SELECT em_id, em_mailserver, em_idmsgserver, lower(em_mitt) AS em_mitt, lower(em_dest) AS em_dest, lower(em_cc) AS em_cc, " &
        "lower(em_oggetto) AS em_oggetto FROM emails WHERE lower(em_cartella) IN ('posta in arrivo', 'inbox') " &
        "AND lower(em_mailserver) IN (SELECT lower(em_email) FROM emailacc WHERE em_opnome = @p0) AND (@p1 OR em_id = ANY(@p2)) ORDER BY em_id",
        oApp.User.Nome, arId Is Nothing, If(arId, New List(Of Integer)).ToArray)
      For Each drMail As DataRow In dtMail.Rows
        For Each drReg As DataRow In dtReg.Rows
          If String.Equals(NTSCStr(drReg("re_email")), NTSCStr(drMail("em_mailserver")), StringComparison.OrdinalIgnoreCase) AndAlso
             RegolaVale(drReg, drMail) AndAlso SpostaPerRegola(drMail, NTSCStr(drReg("re_valazione"))) Then Exit For
        Next
      Next
      Return True
    Catch ex As Exception
      Return Errore(ex)
    Finally
      bInAgg = bEraInAgg
    End Try
  End Function

  Private Shared Function RegolaVale(ByVal drReg As DataRow, ByVal drMail As DataRow) As Boolean
    Dim strVal As String = NTSCStr(drReg("re_valcond"))
    Dim strMitt As String = NTSCStr(drMail("em_mitt")).Trim
    Select Case NTSCStr(drReg("re_cond"))
      Case "DOM" : Return strMitt.Contains("@") AndAlso strMitt.Substring(strMitt.LastIndexOf("@"c) + 1) = strVal.TrimStart("@"c)
      Case "IND" : Return strMitt = strVal
      Case "INA" : Return NTSCStr(drMail("em_dest")).Split(";"c, ","c).Any(Function(s) s.Trim = strVal)
      Case "INC" : Return NTSCStr(drMail("em_cc")).Split(";"c, ","c).Any(Function(s) s.Trim = strVal)
      Case "TOG" : Return NTSCStr(drMail("em_oggetto")).Contains(strVal)
    End Select
    Return False
  End Function

  ' Moves the mail to the folder of re_valazione "<folder> (Ditta:<codditt> - Mail:<mailbox>)" (labels may be
  ' translated; no suffix = same mailbox); "Cestino" = that mailbox's trash. False when the folder is not
  ' there. To another mailbox the mail goes without its server id, which the old mailbox keeps as deleted
  ' here (emailuid) so that it is not fetched again.
  Private Function SpostaPerRegola(ByVal drMail As DataRow, ByVal strValAzione As String) As Boolean
    Dim strCartella As String = strValAzione.Trim
    Dim strDitta As String = ""
    Dim strEmail As String = NTSCStr(drMail("em_mailserver"))
    Dim i As Integer = strCartella.LastIndexOf(" (")
    If i > 0 AndAlso strCartella.EndsWith(")") Then
      Dim arParti As String() = strCartella.Substring(i + 2, strCartella.Length - i - 3).Split({" - "}, 2, StringSplitOptions.None)
      If arParti.Length = 2 Then
        strDitta = arParti(0).Substring(arParti(0).IndexOf(":"c) + 1).Trim
        strEmail = arParti(1).Substring(arParti(1).IndexOf(":"c) + 1).Trim
        strCartella = strCartella.Substring(0, i).Trim
      End If
    End If
    If strCartella.Equals("Cestino", StringComparison.OrdinalIgnoreCase) Then strCartella = CestinoDi(strEmail)
    Dim dtDir As DataTable = oApp.DbFill("SELECT codditt, ed_mailserver, ed_cartella FROM emaildir WHERE lower(ed_mailserver) = lower(@p0) AND lower(ed_cartella) = lower(@p1) " &
                                         "ORDER BY (codditt <> @p2), codditt LIMIT 1", strEmail, strCartella, strDitta)
    If dtDir.Rows.Count = 0 Then Return False
    If String.Equals(NTSCStr(dtDir.Rows(0)("ed_mailserver")), NTSCStr(drMail("em_mailserver")), StringComparison.OrdinalIgnoreCase) Then
      oApp.DbExec("UPDATE emails SET em_cartella = @p0 WHERE em_id = @p1", dtDir.Rows(0)("ed_cartella"), drMail("em_id"))
    Else
      oApp.DbExec("WITH t AS (INSERT INTO emailuid (em_mailserver, em_idmsgserver) SELECT em_mailserver, em_idmsgserver FROM emails WHERE em_id = @p3 AND em_idmsgserver <> '' " &
                  "ON CONFLICT DO NOTHING) UPDATE emails SET em_cartella = @p0, em_mailserver = @p1, codditt = @p2, em_idmsgserver = '' WHERE em_id = @p3",
                  dtDir.Rows(0)("ed_cartella"), dtDir.Rows(0)("ed_mailserver"), dtDir.Rows(0)("codditt"), drMail("em_id"))
    End If
    Return True
  End Function

  ' Trash of a mailbox: the account's em_cestino ("/" -> "\"), else its folder called like a trash, else "Cestino".
  Private Function CestinoDi(ByVal strEmail As String) As String
    Dim strCestino As String = NTSCStr(oApp.DbScalar("SELECT em_cestino FROM emailacc WHERE lower(em_email) = lower(@p0) AND em_cestino <> '' LIMIT 1", strEmail))
    If strCestino <> "" Then Return strCestino.Replace("/"c, "\"c)
    strCestino = NTSCStr(oApp.DbScalar("SELECT ed_cartella FROM emaildir WHERE lower(ed_mailserver) = lower(@p0) AND lower(CASE WHEN ed_liv3 <> '' THEN ed_liv3 " &
      "WHEN ed_liv2 <> '' THEN ed_liv2 ELSE ed_liv1 END) IN ('cestino', 'trash', 'posta eliminata') ORDER BY (lower(ed_liv1) <> 'cestino'), ed_cartella LIMIT 1", strEmail))
    If strCestino <> "" Then Return strCestino
    Return "Cestino"
  End Function

End Class
