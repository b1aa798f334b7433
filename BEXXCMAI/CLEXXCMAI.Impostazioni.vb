' CLEXXCMAI: signatures, options, rules, block and unblock sender or domain.
' The rules are applied by CLEXXCMAI.Regole.vb.
Partial Public Class CLEXXCMAI

  Public bHasChangesOpzi As Boolean

  Private dttFirm As DataTable        ' signatures of the operator's mailboxes (FRMXXFIRM)
  Private dttOpzi As DataTable        ' table OPZI, one row (FRMXXOPZI)
  Private dsRegole As DataSet         ' table REGOLE (FRMXXREGO, unblock)

  ' Options of OPZI: column, settings key, default. Check boxes hold "-1"/"0", the values their
  ' NTSSetParam gives them and the form CBool reads DefaultAnteprimaLetta in.
  Private Shared ReadOnly arOpzioni(,) As String = {{"xx_fontdim", "EditorFontDim", "3"}, {"xx_font", "EditorFont", SystemFonts.DefaultFont.FontFamily.Name},
    {"xx_invio", "DefaultInvioDifferito", "0"}, {"xx_notifica", "DefaultNotifica", "0"}, {"xx_prior", "DefaultPriorita", "0"},
    {"xx_letta", "DefaultAnteprimaLetta", "-1"}, {"xx_word", "EditorWord", "0"}, {"xx_eventi", "InvioAvvisiEventi", "0"}}

  Private Shared ReadOnly arCondizioniRegole() As String = {"DOM", "IND", "INA", "INC", "TOG"}

#Region "Signatures"
  ' One row per mailbox of the operator: val (= em_email), em_email, em_firmamail, codditt.
  Public Overridable Function CaricaFirma(ByRef dt As DataTable) As Boolean
    Try
      Riempi(dt, "SELECT em_email AS val, em_email, em_firmamail, codditt FROM emailacc WHERE em_opnome = @p0 AND em_email <> '' " &
             "ORDER BY (codditt <> @p1), codditt", oApp.User.Nome, oApp.Ditta & "")
      dttFirm = dt
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  Public Overridable Function SalvaFirm(ByVal strHtml As String, ByRef dt As DataTable, ByVal strEmail As String) As Boolean
    Try
      oApp.DbExec("UPDATE emailacc SET em_firmamail = @p0 WHERE em_opnome = @p1 AND em_email = @p2", strHtml & "", oApp.User.Nome, strEmail & "")
      ImpostaFirma(dt, strEmail, strHtml & "")
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' The stored signature, back into the row of dt and strHtml.
  Public Overridable Function RipristinaFirm(ByRef dt As DataTable, ByVal strEmail As String, ByRef strHtml As String) As Boolean
    Try
      strHtml = NTSCStr(oApp.DbScalar("SELECT em_firmamail FROM emailacc WHERE em_opnome = @p0 AND em_email = @p1 LIMIT 1", oApp.User.Nome, strEmail & ""))
      ImpostaFirma(dt, strEmail, strHtml)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  Public Overridable Function CancellaFirma(ByVal strEmail As String) As Boolean
    Try
      oApp.DbExec("UPDATE emailacc SET em_firmamail = '' WHERE em_opnome = @p0 AND em_email = @p1", oApp.User.Nome, strEmail & "")
      ImpostaFirma(dttFirm, strEmail, "")
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  Private Shared Sub ImpostaFirma(ByVal dt As DataTable, ByVal strEmail As String, ByVal strHtml As String)
    If dt Is Nothing Then Return
    For Each dr As DataRow In dt.Select("em_email = " & CStrSQL(strEmail))
      dr("em_firmamail") = strHtml
    Next
  End Sub
#End Region

#Region "Options"
  ' Settings of the host (table settings) through its menu object.
  Private Function Impostazioni() As CLE__MENU
    Return New CLE__MENU With {.oApp = oApp}
  End Function

  ' Table OPZI, one row: each option from the user's settings (BSXXCMAI/OPZIONIUT), else the general
  ' ones (BSXXCMAI/OPZIONI), else its default. Edits set bHasChangesOpzi.
  Public Overridable Function ApriOpzi(ByRef dt As DataTable) As Boolean
    Try
      Dim oSet As CLE__MENU = Impostazioni()
      If dt Is Nothing Then dt = New DataTable
      RemoveHandler dt.ColumnChanging, AddressOf OpziCambiata
      dt.TableName = "OPZI"
      dt.Rows.Clear()
      Dim dr As DataRow = dt.NewRow
      For i As Integer = 0 To arOpzioni.GetLength(0) - 1
        If Not dt.Columns.Contains(arOpzioni(i, 0)) Then dt.Columns.Add(arOpzioni(i, 0), GetType(String))
        Dim strVal As String = oSet.GetSettingBus("BSXXCMAI", "OPZIONIUT", ".", arOpzioni(i, 1), " ", " ", " ")
        If strVal = " " Then strVal = oSet.GetSettingBus("BSXXCMAI", "OPZIONI", ".", arOpzioni(i, 1), arOpzioni(i, 2), " ", arOpzioni(i, 2))
        If arOpzioni(i, 2) = "0" OrElse arOpzioni(i, 2) = "-1" Then strVal = ValoreCheck(strVal)
        dr(arOpzioni(i, 0)) = strVal
      Next
      dt.Rows.Add(dr)
      dt.AcceptChanges()
      AddHandler dt.ColumnChanging, AddressOf OpziCambiata
      dttOpzi = dt
      bHasChangesOpzi = False
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  Private Sub OpziCambiata(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    If NTSCStr(e.ProposedValue) <> NTSCStr(e.Row(e.Column)) Then bHasChangesOpzi = True
  End Sub

  ' A check value as "-1"/"0" ("S", "-1", "True" = checked).
  Private Shared Function ValoreCheck(ByVal strVal As String) As String
    Select Case strVal.Trim.ToUpper
      Case "S", "-1", "1", "TRUE" : Return "-1"
      Case Else : Return "0"
    End Select
  End Function

  ' Writes the options of the held OPZI row as the user's settings (BSXXCMAI/OPZIONIUT).
  Public Overridable Function SalvaOpzi() As Boolean
    Try
      Dim oSet As CLE__MENU = Impostazioni()
      Dim dr As DataRow = dttOpzi.Rows(0)
      dr.EndEdit()
      For i As Integer = 0 To arOpzioni.GetLength(0) - 1
        Dim strVal As String = NTSCStr(dr(arOpzioni(i, 0)))
        If arOpzioni(i, 2) = "0" OrElse arOpzioni(i, 2) = "-1" Then strVal = ValoreCheck(strVal)
        oSet.SaveSettingBus("BSXXCMAI", "OPZIONIUT", ".", arOpzioni(i, 1), strVal, " ", "NS.", "NS.", "...")
      Next
      dttOpzi.AcceptChanges()
      bHasChangesOpzi = False
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function
#End Region

#Region "Rules"
  ' Table REGOLE (re_id, re_email, re_cond, re_valcond, re_azione, re_valazione): the rules of the
  ' operator's mailboxes; dtCmb (em_email): those mailboxes.
  Public Overridable Function ApriRegole(ByRef ds As DataSet, ByRef dtCmb As DataTable) As Boolean
    Try
      Riempi(dtCmb, "SELECT DISTINCT em_email FROM emailacc WHERE em_opnome = @p0 AND em_email <> '' ORDER BY em_email", oApp.User.Nome)
      RiempiTabella(ds, "REGOLE", "SELECT re_id, re_email, re_cond, re_valcond, re_azione, re_valazione FROM regole " &
                    "WHERE lower(re_email) IN (SELECT lower(em_email) FROM emailacc WHERE em_opnome = @p0) ORDER BY re_id", oApp.User.Nome)
      dsRegole = ds
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Stores the changes of the held REGOLE table (the grid's pending edit included). A condition must
  ' be one of arCondizioniRegole with a value, the action "SPO" with a folder; a blank mailbox is the
  ' operator's only one. Nothing is stored when a row is wrong; a new row with nothing in it is no rule.
  Public Overridable Function SalvaRegole() As Boolean
    Try
      Dim dt As DataTable = dsRegole.Tables("REGOLE")
      ' The grid's pending rows are checked before they are ended: Mono's grid shows an ended new row twice
      ' until the table is accepted.
      Dim arInModifica As List(Of DataRowView) = dt.DefaultView.Cast(Of DataRowView).Where(Function(v) v.IsNew OrElse v.IsEdit).ToList
      Dim dtCaselle As DataTable = oApp.DbFill("SELECT DISTINCT em_email FROM emailacc WHERE em_opnome = @p0 AND em_email <> ''", oApp.User.Nome)
      For Each dr As DataRow In dt.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent).Union(arInModifica.Select(Function(v) v.Row))
        If RegolaVuota(dr) Then Continue For
        If NTSCStr(dr("re_email")).Trim = "" AndAlso dtCaselle.Rows.Count = 1 Then dr("re_email") = dtCaselle.Rows(0)("em_email")
        Dim strErr As String = ""
        If NTSCStr(dr("re_email")).Trim = "" Then
          strErr = "Indicare l'indirizzo e-mail della regola"
        ElseIf Array.IndexOf(arCondizioniRegole, NTSCStr(dr("re_cond")).Trim.ToUpper) < 0 Then
          strErr = "Condizione non valida: '" & NTSCStr(dr("re_cond")) & "'"
        ElseIf NTSCStr(dr("re_valcond")).Trim = "" Then
          strErr = "Indicare il valore della condizione"
        ElseIf NTSCStr(dr("re_azione")).Trim.ToUpper <> "SPO" Then
          strErr = "Azione non valida: '" & NTSCStr(dr("re_azione")) & "'"
        ElseIf NTSCStr(dr("re_valazione")).Trim = "" Then
          strErr = "Indicare la cartella in cui spostare le e-mail"
        End If
        If strErr <> "" Then Throw New ApplicationException(strErr)
      Next
      arInModifica.ForEach(Sub(v) v.EndEdit())
      ' A row keeps the re_id it is stored under, so a save cut short is finished by the next one.
      For Each dr As DataRow In dt.Rows
        If dr.RowState = DataRowState.Deleted Then
          oApp.DbExec("DELETE FROM regole WHERE re_id = @p0", dr("re_id", DataRowVersion.Original))
        ElseIf dr.RowState = DataRowState.Unchanged OrElse RegolaVuota(dr) Then
          Continue For
        ElseIf IsDBNull(dr("re_id")) Then
          dr("re_id") = oApp.DbScalar("INSERT INTO regole (re_email, re_cond, re_valcond, re_azione, re_valazione) VALUES (@p0, @p1, @p2, @p3, @p4) RETURNING re_id",
                                      dr("re_email"), NTSCStr(dr("re_cond")).Trim.ToUpper, dr("re_valcond"), NTSCStr(dr("re_azione")).Trim.ToUpper, dr("re_valazione"))
        Else
          oApp.DbExec("UPDATE regole SET re_email = @p0, re_cond = @p1, re_valcond = @p2, re_azione = @p3, re_valazione = @p4 WHERE re_id = @p5",
                      dr("re_email"), NTSCStr(dr("re_cond")).Trim.ToUpper, dr("re_valcond"), NTSCStr(dr("re_azione")).Trim.ToUpper, dr("re_valazione"), dr("re_id"))
        End If
      Next
      dt.AcceptChanges()
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  Private Shared Function RegolaVuota(ByVal dr As DataRow) As Boolean
    Return IsDBNull(dr("re_id")) AndAlso {"re_cond", "re_valcond", "re_azione", "re_valazione"}.All(Function(c) NTSCStr(dr(c)).Trim = "")
  End Function

  ' strRegola = "re_email|re_cond|re_valcond|re_azione|re_valazione" (built by the grid menu's Blocca
  ' items): added unless the same rule is there ("@dom" and "dom" are the same domain).
  Public Overridable Function BloccaEmail(ByVal strRegola As String) As Boolean
    Try
      Dim ar() As String = NTSCStr(strRegola).Split("|"c)
      If ar.Length <> 5 Then Throw New ApplicationException("Regola non valida: '" & strRegola & "'")
      oApp.DbExec("INSERT INTO regole (re_email, re_cond, re_valcond, re_azione, re_valazione) SELECT @p0, @p1, @p2, @p3, @p4 WHERE NOT EXISTS (SELECT 1 FROM regole " &
                  "WHERE lower(re_email) = lower(@p0) AND upper(re_cond) = @p1 AND ltrim(lower(re_valcond), CASE WHEN @p1 = 'DOM' THEN '@' ELSE '' END) = " &
                  "ltrim(lower(@p2), CASE WHEN @p1 = 'DOM' THEN '@' ELSE '' END) AND upper(re_azione) = @p3 AND lower(re_valazione) = lower(@p4))",
                  ar(0).Trim, ar(1).Trim.ToUpper, ar(2).Trim, ar(3).Trim.ToUpper, ar(4).Trim)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function
#End Region

End Class
