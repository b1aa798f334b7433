' CLEXXCMAI: mail lists, read flags, counters and refresh.
' A list is table EMAILS (received) or EMAILSI (sent, outbox, drafts: the same columns with em_ ->
' emi_, xx_ -> xxi_, eda_ -> edai_), newest first, within the last lUltimiMesi months (9999 = all).
Imports System.Text.RegularExpressions

Partial Public Class CLEXXCMAI

  ' Columns of emails the lists show, under their EMAILS names.
  Private Shared ReadOnly arColonneElenco() As String = {"em_id", "codditt", "em_mailserver", "em_cartella", "em_idmsgserver", "em_letta", "em_prior",
    "em_mitt", "em_nomemitt", "em_oggetto", "em_dtorsent", "em_inoltrrepl", "em_tipork", "em_serie", "em_anno", "em_numord", "em_vers",
    "em_codcrac", "em_codoppo", "em_ogprogr", "em_opmitt", "em_leadmitt"}

  ' The last list loaded, by a folder or by a search (mailbox, folder, list, query): RicercaVeloce searches
  ' among its rows, AggiornaNuoveEmail loads it again (a search has no mailbox: never).
  Private dsElenco As DataSet
  Private strElencoCasella As String = ""
  Private strElencoCartella As String = ""
  Private bElencoCmai As Boolean
  Private strElencoSQL As String = ""
  Private arElencoArgs() As Object

  ' SQL: eda_readonly of the share nearest to the folder of e (emails) for the operator @p0 (through a parent
  ' folder when @p1); NULL when there is none.
  Private Const strSQLCondivisione As String = "(SELECT g.eda_readonly FROM emaildac g WHERE g.eda_operat = @p0 AND g.eda_mailserver = e.em_mailserver " &
    "AND (g.eda_cartella = e.em_cartella OR (@p1 AND left(e.em_cartella, length(g.eda_cartella) + 1) = g.eda_cartella || '\')) ORDER BY length(g.eda_cartella) DESC LIMIT 1)"

  ' Name of an EMAILS column in the list of bCmai.
  Private Shared Function NomeColonna(ByVal strColonna As String, ByVal bCmai As Boolean) As String
    If bCmai Then Return strColonna
    Return Regex.Replace(strColonna, "^(em|xx|eda)_", "$1i_")
  End Function

  ' Loads into ds the list of bCmai with the mail of emails e matching strWhere (" AND ...", parameters args,
  ' then @pN months) whose read-only mark, the SQL expression strSolaLettura, is not NULL; keeps it as the
  ' list of mailbox/folder to refresh.
  Protected Function CaricaElenco(ByRef ds As DataSet, ByVal bCmai As Boolean, ByVal strCasella As String, ByVal strCartella As String,
                                  ByVal strSolaLettura As String, ByVal strWhere As String, ByVal ParamArray args() As Object) As Boolean
    Dim n As Integer = args.Length
    Dim strSQL As String = "SELECT " & String.Join(", ", arColonneElenco.Select(Function(c) "e." & c & " AS " & NomeColonna(c, bCmai))) &
      ", 'N' AS " & NomeColonna("xx_sel", bCmai) & ", e.em_dest AS " & NomeColonna("xx_dest", bCmai) & ", e.em_nomedest AS " & NomeColonna("xx_nomedest", bCmai) &
      ", CASE WHEN EXISTS (SELECT 1 FROM emailall a WHERE a.em_id = e.em_id) THEN 'S' ELSE 'N' END AS " & NomeColonna("xx_all", bCmai) &
      ", r.ro AS " & NomeColonna("eda_readonly", bCmai) & " FROM emails e CROSS JOIN LATERAL (SELECT (" & strSolaLettura & ")::text AS ro) r " &
      "WHERE r.ro IS NOT NULL" & strWhere & " AND (@p" & n & " >= 9999 OR COALESCE(e.em_dtorsent, e.em_dtins) >= current_date - make_interval(months => @p" & n & ")) " &
      "ORDER BY e.em_dtorsent DESC NULLS LAST, e.em_id DESC"
    Dim arArgs() As Object = args.Concat({lUltimiMesi}).ToArray
    Dim strTabella As String = IIf(bCmai, "EMAILS", "EMAILSI").ToString
    RiempiTabella(ds, strTabella, strSQL, arArgs)
    ds.Tables(strTabella).DefaultView.Sort = NomeColonna("em_dtorsent", bCmai) & " DESC, " & NomeColonna("em_id", bCmai) & " DESC"
    ' Emptied for another load (another folder, a node with no list): no longer this list.
    RemoveHandler ds.Tables(strTabella).TableCleared, AddressOf ElencoSvuotato
    AddHandler ds.Tables(strTabella).TableCleared, AddressOf ElencoSvuotato
    dsElenco = ds
    strElencoCasella = strCasella
    strElencoCartella = strCartella
    bElencoCmai = bCmai
    strElencoSQL = strSQL
    arElencoArgs = arArgs
    Return True
  End Function

  Private Sub ElencoSvuotato(ByVal sender As Object, ByVal e As DataTableClearEventArgs)
    dsElenco = Nothing
  End Sub

  ' Mail of the folder strLiv1\strLiv2\strLiv3 of the operator's mailbox strEmail.
  Public Overridable Function CaricaEmail(ByVal strEmail As String, ByVal strOperat As String, ByRef ds As DataSet, ByVal bCmai As Boolean,
                                          ByVal strLiv1 As String, ByVal strLiv2 As String, ByVal strLiv3 As String) As Boolean
    Try
      Dim strCartella As String = Percorso(strLiv1, strLiv2, strLiv3)
      Return CaricaElenco(ds, bCmai, NTSCStr(strEmail), strCartella, "'N'", " AND e.em_mailserver = @p0 AND e.em_cartella = @p1 " &
                          "AND EXISTS (SELECT 1 FROM emailacc a WHERE a.em_email = e.em_mailserver AND a.em_opnome = @p2)", NTSCStr(strEmail), strCartella, NTSCStr(strOperat))
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Mail of the folder strPercorso of mailbox strEmail that another operator shares with this one
  ' (directly, or through a parent folder when bCondividiSottocartelle); read-only as the nearest share.
  Public Overridable Function CaricaEmailDaPercorso(ByVal strDitta As String, ByVal strPercorso As String, ByVal strEmail As String, ByRef ds As DataSet, ByVal bCmai As Boolean) As Boolean
    Try
      Dim args() As Object = {oApp.User.Nome, bCondividiSottocartelle, NTSCStr(strEmail), NTSCStr(strPercorso)}
      If NTSCStr(oApp.DbScalar("SELECT " & strSQLCondivisione & " FROM (SELECT @p2::text AS em_mailserver, @p3::text AS em_cartella) e", args)) = "" Then Return False
      Return CaricaElenco(ds, bCmai, NTSCStr(strEmail), NTSCStr(strPercorso), strSQLCondivisione, " AND e.em_mailserver = @p2 AND e.em_cartella = @p3", args)
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Sets em_letta ("S" read, "N" unread) of message lId.
  Public Overridable Function AggiornaLetta(ByVal strDitta As String, ByVal lId As Integer, ByVal strLetta As String) As Boolean
    Try
      Return oApp.DbExec("UPDATE emails SET em_letta = @p1 WHERE em_id = @p0", lId, strLetta) > 0
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Unread messages of a folder.
  Public Overridable Function ContaEmailDaLeggere(ByVal strDitta As String, ByVal strCartella As String, ByVal strMailserver As String, ByRef nDaLeggere As Integer) As Boolean
    Try
      nDaLeggere = CInt(oApp.DbScalar("SELECT count(*) FROM emails WHERE em_mailserver = @p0 AND em_cartella = @p1 AND em_letta = 'N'",
                                      NTSCStr(strMailserver), NTSCStr(strCartella)))
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Messages that came into the inbox of the mailbox (IMAP: INBOX) after strDataDa (a date as text:
  ' the caller's round-trip form keeps the fractions of a second that em_dtins has).
  Public Overridable Function ContaPostaInArrivo(ByVal strMailserver As String, ByVal strCartella As String, ByRef lNuove As Integer, ByVal strDataDa As String) As Boolean
    Try
      If strCartella = "Posta in arrivo" AndAlso CheckAccountImap(oApp.Ditta, strMailserver) Then strCartella = "INBOX"
      lNuove = CInt(oApp.DbScalar("SELECT count(*) FROM emails WHERE em_mailserver = @p0 AND em_cartella = @p1 AND em_dtins > @p2",
                                  NTSCStr(strMailserver), strCartella, Date.Parse(strDataDa)))
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Brings the rows of the last list loaded up to date when it is the list of strMailserver/strCartella:
  ' new messages added, messages gone removed, the others' values updated (ticks kept).
  Public Overridable Function AggiornaNuoveEmail(ByVal strDitta As String, ByVal strMailserver As String, ByVal strCartella As String, ByVal bCmai As Boolean) As Boolean
    Dim bEraInAgg As Boolean = bInAgg
    Try
      Dim strTabella As String = IIf(bCmai, "EMAILS", "EMAILSI").ToString
      If bStop OrElse dsElenco Is Nothing OrElse strElencoCasella <> strMailserver OrElse strElencoCartella <> strCartella OrElse bElencoCmai <> bCmai Then Return True
      If Not dsElenco.Tables.Contains(strTabella) Then Return True
      Dim dt As DataTable = dsElenco.Tables(strTabella)
      Dim dtNuovo As DataTable = oApp.DbFill(strElencoSQL, arElencoArgs)
      Dim strId As String = NomeColonna("em_id", bCmai)
      Dim strSel As String = NomeColonna("xx_sel", bCmai)
      bInAgg = True
      Dim dicNuove As Dictionary(Of Integer, DataRow) = dtNuovo.Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r(strId)))
      For Each dr As DataRow In dt.Select()
        Dim drNuova As DataRow = Nothing
        If Not dicNuove.TryGetValue(CInt(dr(strId)), drNuova) Then
          dr.Delete()
          Continue For
        End If
        For Each col As DataColumn In dtNuovo.Columns
          If col.ColumnName <> strSel AndAlso Not Equals(dr(col.ColumnName), drNuova(col)) Then dr(col.ColumnName) = drNuova(col)
        Next
        dicNuove.Remove(CInt(dr(strId)))
      Next
      For Each drNuova As DataRow In dicNuove.Values
        dt.ImportRow(drNuova)
      Next
      dt.AcceptChanges()
      Return True
    Catch ex As Exception
      Return Errore(ex)
    Finally
      bInAgg = bEraInAgg
    End Try
  End Function

  ' Unread messages per folder (em_mailserver, em_cartella, xx_dalegg) of the operator's mailboxes and
  ' of the folders shared with him.
  Public Overridable Function ContaTutteEmailDaLeggere(ByRef dt As DataTable) As Boolean
    Try
      If bStop Then Return False
      Riempi(dt, "SELECT e.em_mailserver, e.em_cartella, count(*)::int AS xx_dalegg FROM emails e WHERE e.em_letta = 'N' " &
             "AND (e.em_mailserver IN (SELECT em_email FROM emailacc WHERE em_opnome = @p0) OR " & strSQLCondivisione & " IS NOT NULL) " &
             "GROUP BY e.em_mailserver, e.em_cartella ORDER BY e.em_mailserver, e.em_cartella", oApp.User.Nome, bCondividiSottocartelle)
      dt.TableName = "DALEGGERE"
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' The message lId for the viewer (table EMAIL: every column of emails) and its attachments
  ' (table ALLEGATI: eal_nome, eal_file). A read receipt still to answer is asked once, through
  ' RemoteEvent "CHIEDI_NOTIFICA_LETTURA".
  Public Overridable Function ApriEmail(ByVal lId As Integer, ByRef dtEmail As DataTable, ByRef dtAllegati As DataTable) As Boolean
    Try
      Riempi(dtEmail, "SELECT * FROM emails WHERE em_id = @p0", lId)
      Riempi(dtAllegati, "SELECT eal_nome, eal_file FROM emailall WHERE em_id = @p0 ORDER BY eal_id", lId)
      If dtEmail.Rows.Count = 0 Then Return False
      If NTSCStr(dtEmail.Rows(0)("em_notifica")) = "S" AndAlso oApp.DbExec("UPDATE emails SET em_notifica = 'N' WHERE em_id = @p0 AND em_notifica = 'S'", lId) > 0 Then
        ThrowRemoteEvent(New NTSEventArgs("CHIEDI_NOTIFICA_LETTURA", NTSCStr(lId)))
      End If
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

End Class
