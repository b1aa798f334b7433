' The mail module's business entity (created by name "BNXXCMAI"/"BEXXCMAI" and shared by the control
' and its dialogs) on the host's database. This file: shared state, Init and the start path (accounts,
' companies, folder tree). The other jobs are in the partial files CLEXXCMAI.*.vb.
Partial Public Class CLEXXCMAI
  Inherits CLE__BASE

  Public bStop As Boolean             ' set by the control during folder operations: refresh/download do nothing
  Public bInAgg As Boolean            ' True while the entity changes the database or the bound rows
  Public lUltimiMesi As Integer = 12  ' period of the lists in months (9999 = all)
  Public strAllegatiDir As String = ""
  Public bCondividiSottocartelle As Boolean

  ' The system folders of a POP3 mailbox, in the order the tree shows them.
  Public Shared ReadOnly arCartelleSistema() As String = {"Posta in arrivo", "Posta inviata", "Posta in uscita", "Bozze", "Cestino"}

  Public Overrides Function Init(ByRef App As CLE__APP, ByRef ScriptEngine As Object, ByRef CleComm As Object, ByVal strAnagrafica As String,
                                 ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
    Try
      If Not MyBase.Init(App, ScriptEngine, CleComm, strAnagrafica, bRemoting, strRemoteServer, strRemotePort) Then Return False
      oApp.DbScalar("SELECT 1")
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Reports an error through the host and gives False for the caller to return.
  Private Function Errore(ByVal ex As Exception) As Boolean
    If oApp IsNot Nothing Then GestError(ex, Me.GetType.Name, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Return False
  End Function

  ' Fills the caller's table in place (a new one when it has none) with the rows of a query.
  Private Sub Riempi(ByRef dt As DataTable, ByVal strSQL As String, ByVal ParamArray args() As Object)
    If dt Is Nothing Then dt = New DataTable
    dt.Clear()
    dt.Merge(oApp.DbFill(strSQL, args))
    dt.AcceptChanges()
  End Sub

  ' Same for the table strNome of a DataSet: refilled if already there, else added.
  Private Sub RiempiTabella(ByRef ds As DataSet, ByVal strNome As String, ByVal strSQL As String, ByVal ParamArray args() As Object)
    If ds Is Nothing Then ds = New DataSet
    If ds.Tables.Contains(strNome) Then
      Riempi(ds.Tables(strNome), strSQL, args)
    Else
      Dim dt As DataTable = oApp.DbFill(strSQL, args)
      dt.TableName = strNome
      ds.Tables.Add(dt)
    End If
  End Sub

  ' True when the operator has at least one mail account in the company ("" = any company).
  Public Overridable Function ControllaConfigurazione(ByVal strDitta As String, ByVal strOperat As String) As Boolean
    Try
      Return CInt(oApp.DbScalar("SELECT count(*) FROM emailacc WHERE em_opnome = @p0 AND (@p1 = '' OR codditt = @p1) AND em_email <> ''",
                                strOperat & "", strDitta & "")) > 0
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Companies the operator may use (column codditt).
  Public Overridable Function CercaDitte(ByVal strOperat As String, ByRef dt As DataTable) As Boolean
    Try
      Riempi(dt, "SELECT codditt FROM opditt WHERE opnome = @p0 ORDER BY codditt", strOperat & "")
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' True when every account of the operator in the company ("" = all companies) is IMAP: no local system folders.
  Public Overridable Function IsMailServerImap(ByVal strDitta As String, ByVal strOperat As String, ByRef dt As DataTable) As Boolean
    Try
      Riempi(dt, "SELECT codditt, em_email, upper(em_tipo) AS em_tipo FROM emailacc WHERE em_opnome = @p0 AND (@p1 = '' OR codditt = @p1) AND em_email <> '' ORDER BY codditt",
             strOperat & "", strDitta & "")
      Return dt.Rows.Count > 0 AndAlso dt.Select("em_tipo <> 'IMAP'").Length = 0
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' The operator's mailbox address in the company; with strDitta "" the current company's one, else the first.
  Public Overridable Function CercaIndirizzoDaOperat(ByVal strDitta As String, ByVal strOperat As String, ByRef strIndirizzo As String) As Boolean
    Try
      strIndirizzo = Convert.ToString(oApp.DbScalar("SELECT em_email FROM emailacc WHERE em_opnome = @p0 AND (@p1 = '' OR codditt = @p1) AND em_email <> '' " &
                                                    "ORDER BY (codditt <> @p2), codditt LIMIT 1", strOperat & "", strDitta & "", oApp.Ditta & ""))
      Return strIndirizzo <> ""
    Catch ex As Exception
      strIndirizzo = ""
      Return Errore(ex)
    End Try
  End Function

  ' Creates the system folders of the POP3 mailbox strIndirizzo of company strDitta (strDitta "" = every
  ' POP3 mailbox of the operator) where they are missing. IMAP mailboxes get their folders from the server.
  Public Overridable Function GeneraCartelle(ByVal strDitta As String, ByVal strIndirizzo As String) As Boolean
    Try
      Dim dt As DataTable = oApp.DbFill("SELECT codditt, em_email FROM emailacc WHERE em_opnome = @p0 AND upper(em_tipo) <> 'IMAP' AND em_email <> '' " &
                                        "AND (@p1 = '' OR (codditt = @p1 AND em_email = @p2))", oApp.User.Nome, strDitta & "", strIndirizzo & "")
      For Each dr As DataRow In dt.Rows
        oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1) SELECT @p0, @p1, n, n FROM unnest(@p2) AS n ON CONFLICT DO NOTHING",
                    dr("codditt"), dr("em_email"), arCartelleSistema)
      Next
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Table EMAILDIR: the folders of the operator's mailboxes (current company's mailbox first, system folders
  ' first); table EMAILDAC: the folders other operators share with this one (with their subfolders when
  ' bCondividiSottocartelle; eda_readonly of the nearest share). strDitta "" = all companies.
  Public Overridable Function CaricaCartelle(ByVal strDitta As String, ByVal strOperat As String, ByRef ds As DataSet) As Boolean
    Try
      RiempiTabella(ds, "EMAILDIR", "SELECT d.codditt, d.ed_mailserver, d.ed_cartella, d.ed_liv1, d.ed_liv2, d.ed_liv3 " &
                    "FROM emaildir d JOIN emailacc a ON a.em_email = d.ed_mailserver AND a.codditt = d.codditt " &
                    "WHERE a.em_opnome = @p0 AND (@p1 = '' OR d.codditt = @p1) " &
                    "ORDER BY (d.codditt <> @p2), d.codditt, d.ed_mailserver, array_position(@p3, d.ed_liv1), d.ed_liv1, d.ed_liv2, d.ed_liv3",
                    strOperat & "", strDitta & "", oApp.Ditta & "", arCartelleSistema)
      RiempiTabella(ds, "EMAILDAC", "SELECT * FROM (SELECT DISTINCT ON (d.ed_mailserver, d.ed_cartella) d.codditt, g.eda_mailserver, d.ed_cartella AS eda_cartella, " &
                    "g.eda_operat, g.eda_readonly, d.ed_liv1, d.ed_liv2, d.ed_liv3, d.ed_mailserver " &
                    "FROM emaildac g JOIN emaildir d ON d.ed_mailserver = g.eda_mailserver AND (d.ed_cartella = g.eda_cartella " &
                    "OR (@p3 AND left(d.ed_cartella, length(g.eda_cartella) + 1) = g.eda_cartella || '\')) " &
                    "WHERE g.eda_operat = @p0 AND (@p1 = '' OR d.codditt = @p1) " &
                    "ORDER BY d.ed_mailserver, d.ed_cartella, length(g.eda_cartella) DESC) x " &
                    "ORDER BY eda_mailserver, codditt, array_position(@p2, ed_liv1), ed_liv1, ed_liv2, ed_liv3",
                    strOperat & "", strDitta & "", arCartelleSistema, bCondividiSottocartelle)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' True when the mailbox is an IMAP account (the company's account preferred).
  Public Overridable Function CheckAccountImap(ByVal strDitta As String, ByVal strIndirizzo As String) As Boolean
    Try
      Return Convert.ToString(oApp.DbScalar("SELECT upper(em_tipo) FROM emailacc WHERE em_email = @p0 ORDER BY (codditt <> @p1), codditt LIMIT 1",
                                            strIndirizzo & "", strDitta & "")).Trim = "IMAP"
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' "address - company" (text of a mailbox node) -> "address".
  Public Overridable Function RitornaEmailDaEmailDitta(ByVal strTesto As String) As String
    strTesto = strTesto & ""
    Dim i As Integer = strTesto.IndexOf(" - ")
    If i < 0 Then Return strTesto
    Return strTesto.Substring(0, i)
  End Function

End Class
