' CLEXXCMAI: filters by address, lead, account and operator, document filter, flat view, quick search.
Partial Public Class CLEXXCMAI

  Public bNoCartelle As Boolean
  ' Addresses of the filter, lower case, separated by ";" (ComponiFiltro*); "" = no address filter.
  Public strFiltroEmail As String = ""
  Public strTipoFiltro As String = ""
  Public strCod As String = ""
  Public strTipoRk As String = ""
  Public strSerie As String = ""
  Public lAnno, lNum, lVers, lRata, lAtt, lChia, lContr, lOppo, lCampagna, lConto As Integer

  ' Addresses of a text ("a@x.it; b@y.it"), lower case, added to ar once each.
  Private Shared Sub AggiungiIndirizzi(ByVal ar As List(Of String), ByVal strTesto As String)
    For Each s As String In (strTesto & "").ToLower.Split(New Char() {";"c, ","c, " "c}, StringSplitOptions.RemoveEmptyEntries)
      If Not ar.Contains(s) Then ar.Add(s)
    Next
  End Sub

  ' The search list: the folders of dtCartelle (em_mailserver, em_cartella from the tree), or every
  ' folder the operator can read when bNoCartelle or dtCartelle is empty; the period lUltimiMesi; the
  ' address / lead / account / operator filter; the document filter.
  Public Overridable Function CaricaEmailDaCerca(ByRef dtCartelle As DataTable, ByRef ds As DataSet, ByVal bCmai As Boolean) As Boolean
    Try
      Dim args As New List(Of Object) From {oApp.User.Nome, bCondividiSottocartelle}
      Dim sb As New System.Text.StringBuilder
      Dim P = Function(o As Object) As String
                args.Add(o)
                Return "@p" & (args.Count - 1)
              End Function

      If Not bNoCartelle AndAlso dtCartelle IsNot Nothing AndAlso dtCartelle.Rows.Count > 0 Then
        Dim arMail As New List(Of String), arCart As New List(Of String)
        For Each dr As DataRow In dtCartelle.Rows
          arMail.Add(NTSCStr(dr("em_mailserver")))
          arCart.Add(NTSCStr(dr("em_cartella")))
        Next
        sb.Append(" AND (e.em_mailserver, e.em_cartella) IN (SELECT * FROM unnest(" & P(arMail.ToArray) & "::text[], " & P(arCart.ToArray) & "::text[]))")
      End If

      ' Address filter: sender, To or Cc holds the typed text (e-mail) or is one of the addresses of the lead /
      ' account and its contacts; for a lead also the mail linked to it.
      Dim arInd As New List(Of String)
      AggiungiIndirizzi(arInd, strFiltroEmail)
      Dim arCod() As String = (strCod & "").Split("|"c)
      Select Case (strTipoFiltro & "").ToLower
        Case "email"
          If arInd.Count > 0 Then
            sb.Append(" AND EXISTS (SELECT 1 FROM unnest(" & P(arInd.ToArray) & "::text[]) i WHERE strpos(lower(e.em_mitt || ';' || e.em_dest || ';' || e.em_cc), i) > 0)")
          End If
        Case "lead", "conto"
          If arInd.Count > 0 Then
            sb.Append(" AND (regexp_split_to_array(lower(e.em_mitt || ';' || e.em_dest || ';' || e.em_cc), '[;,<>\s]+') && " & P(arInd.ToArray) & "::text[]")
            If strTipoFiltro.ToLower = "lead" AndAlso arCod.Length = 2 Then
              sb.Append(" OR (e.em_leadmitt = " & P(NTSCInt(arCod(0))) & " AND e.codditt = " & P(arCod(1)) & ")")
            End If
            sb.Append(")")
          End If
        Case "operatore"
          If (strCod & "").Trim <> "" Then sb.Append(" AND e.em_opmitt = " & P(strCod.Trim))
      End Select

      ' Document filter: the code's link column; 0 / blank fields are any value.
      Dim Campo = Sub(strCampo As String, lVal As Integer, bQualsiasi As Boolean)
                    If lVal <> 0 Then
                      sb.Append(" AND e." & strCampo & " = " & P(lVal))
                    ElseIf bQualsiasi Then
                      sb.Append(" AND e." & strCampo & " <> 0")
                    End If
                  End Sub
      Select Case (strTipoRk & "").Trim
        Case "", "-"
        Case "^" : Campo("em_codcrac", lAtt, True)
        Case "'" : Campo("em_codoppo", lOppo, True)
        Case "=" : Campo("em_codcamp", lCampagna, True)
        Case "§" : Campo("em_numcontr", lContr, True)
        Case "*" : Campo("em_codchia", lChia, True)
        Case Else
          sb.Append(" AND e.em_tipork = " & P(strTipoRk.Trim))
          If (strSerie & "").Trim <> "" Then sb.Append(" AND e.em_serie = " & P(strSerie.Trim))
          Campo("em_anno", lAnno, False)
          Campo("em_numord", lNum, False)
          If strTipoRk.Trim = "!" Then Campo("em_vers", lVers, False)
          If strTipoRk.Trim = "@" Then
            Campo("em_numrata", lRata, False)
            Campo("em_conto", lConto, False)
          End If
      End Select

      ' The mail the operator can read: his own mailboxes ("N"), the folders shared with him (the nearest share's mark).
      Return CaricaElenco(ds, bCmai, "", "", "CASE WHEN EXISTS (SELECT 1 FROM emailacc a WHERE a.em_opnome = @p0 AND a.em_email = e.em_mailserver " &
                          "AND a.codditt = e.codditt) THEN 'N' ELSE " & strSQLCondivisione & " END", sb.ToString, args.ToArray)
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  Public Overridable Function ComponiFiltroSingolo(ByVal strEmail As String) As Boolean
    Dim arInd As New List(Of String)
    AggiungiIndirizzi(arInd, strEmail)
    strFiltroEmail = String.Join(";", arInd)
    Return True
  End Function

  ' Org-chart contacts (organig) of a lead / of an account of the company.
  Public Overridable Function LeadInOrganig(ByVal strDitta As String, ByVal lLead As Integer, ByRef dt As DataTable) As Boolean
    Try
      Riempi(dt, "SELECT codditt, og_progr, og_descont, og_email FROM organig WHERE codditt = @p0 AND og_codlead = @p1 ORDER BY og_progr", strDitta & "", lLead)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  Public Overridable Function ContoInOrganig(ByVal strDitta As String, ByVal lConto As Integer, ByRef dt As DataTable) As Boolean
    Try
      Riempi(dt, "SELECT codditt, og_progr, og_descont, og_email FROM organig WHERE codditt = @p0 AND og_conto = @p1 ORDER BY og_progr", strDitta & "", lConto)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' strFiltroEmail = the e-mail of the lead (LEADS row) / account (ANAGRACF row) and of its contacts.
  Public Overridable Function ComponiFiltroMultiploLead(ByRef dtLead As DataTable, ByRef dtOrg As DataTable) As Boolean
    Return ComponiFiltroMultiplo(dtLead, "le_email", dtOrg)
  End Function

  Public Overridable Function ComponiFiltroMultiploConto(ByRef dtConto As DataTable, ByRef dtOrg As DataTable) As Boolean
    Return ComponiFiltroMultiplo(dtConto, "an_email", dtOrg)
  End Function

  Private Function ComponiFiltroMultiplo(ByVal dt As DataTable, ByVal strColonna As String, ByVal dtOrg As DataTable) As Boolean
    Dim arInd As New List(Of String)
    For Each dr As DataRow In dt.Rows
      AggiungiIndirizzi(arInd, NTSCStr(dr(strColonna)))
    Next
    If dtOrg IsNot Nothing Then
      For Each dr As DataRow In dtOrg.Rows
        AggiungiIndirizzi(arInd, NTSCStr(dr("og_email")))
      Next
    End If
    strFiltroEmail = String.Join(";", arInd)
    Return True
  End Function

  ' strFiltro = a row filter of the loaded list (EMAILS, or EMAILSI when not bCmai): "em_id IN (...)" of the
  ' rows whose subject, text or attachment names (as ticked) hold strTesto; "em_id = -1" when none does;
  ' "" when nothing is ticked.
  Public Overridable Function RicercaVeloce(ByVal strTesto As String, ByVal bOggetto As Boolean, ByVal bMessaggio As Boolean, ByVal bNomeAllegato As Boolean,
                                            ByRef strFiltro As String, ByVal bCmai As Boolean) As Boolean
    Try
      strFiltro = ""
      If Not (bOggetto OrElse bMessaggio OrElse bNomeAllegato) Then Return True
      ' Among the rows of the list loaded last (a folder or a search); with none held, among all the mail (the
      ' row filter keeps the list's rows).
      Dim arId As New List(Of Integer)
      Dim strTabella As String = IIf(bCmai, "EMAILS", "EMAILSI").ToString
      Dim bTutte As Boolean = dsElenco Is Nothing OrElse Not dsElenco.Tables.Contains(strTabella)
      If Not bTutte Then
        For Each dr As DataRow In dsElenco.Tables(strTabella).Rows
          If dr.RowState <> DataRowState.Deleted Then arId.Add(NTSCInt(dr(IIf(bCmai, "em_id", "emi_id").ToString)))
        Next
      End If
      Dim strTrova As String = "%" & (strTesto & "").Trim.Replace("\", "\\").Replace("%", "\%").Replace("_", "\_") & "%"
      Dim dt As DataTable = oApp.DbFill("SELECT e.em_id FROM emails e WHERE (@p5 OR e.em_id = ANY(@p0)) AND ((@p1 AND e.em_oggetto ILIKE @p4) " &
                                        "OR (@p2 AND e.em_testo ILIKE @p4) OR (@p3 AND EXISTS (SELECT 1 FROM emailall a WHERE a.em_id = e.em_id " &
                                        "AND a.eal_nome ILIKE @p4))) ORDER BY e.em_id", arId.ToArray, bOggetto, bMessaggio, bNomeAllegato, strTrova, bTutte)
      If dt.Rows.Count = 0 Then
        strFiltro = "em_id = -1"
      Else
        strFiltro = "em_id IN (" & String.Join(", ", dt.Rows.Cast(Of DataRow).Select(Function(dr) CStr(dr(0)))) & ")"
      End If
      Return True
    Catch ex As Exception
      strFiltro = ""
      Return Errore(ex)
    End Try
  End Function

End Class
