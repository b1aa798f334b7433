Imports SytaVan.CLN__STD

Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  ''' <summary>
  ''' Adds to dt (columns codditt, em_mailserver, em_cartella, made on the first call) one row per folder
  ''' of nodo and of its subtree, once each: the mailbox is the nearest "Ditta" node's Name, the path the
  ''' folder Names from level 1 (own folders, Tag "1".."3") or the Tag (shared folders). Under an "Email"
  ''' node only the mailbox whose Text is strDitta ("" = all); strEmail is the caller's mailbox address.
  ''' </summary>
  Public Overridable Sub CercaSottocartelle(ByVal nodo As TreeNode, ByVal dt As DataTable, ByVal strDitta As String, ByVal strEmail As String)
    Try
      If Not dt.Columns.Contains("em_mailserver") Then
        dt.Columns.Add("codditt")
        dt.Columns.Add("em_mailserver")
        dt.Columns.Add("em_cartella")
      End If

      Select Case NTSCStr(nodo.Tag)
        Case "Email"
          For Each nodoFiglio As TreeNode In nodo.Nodes
            If strDitta = "" OrElse nodoFiglio.Text.Trim = strDitta Then CercaSottocartelle(nodoFiglio, dt, "", strEmail)
          Next
          Exit Sub
        Case "Operat", "Ditta"
        Case Else
          Dim nodoDitta As TreeNode = nodo
          Dim strCartella As String = ""
          Dim bPropria As Boolean = (NTSCStr(nodo.Tag) = "1" OrElse NTSCStr(nodo.Tag) = "2" OrElse NTSCStr(nodo.Tag) = "3")
          While NTSCStr(nodoDitta.Tag) <> "Ditta"
            If bPropria Then strCartella = nodoDitta.Name & IIf(strCartella = "", "", "\" & strCartella).ToString
            nodoDitta = nodoDitta.Parent
          End While
          If Not bPropria Then strCartella = NTSCStr(nodo.Tag)
          Dim strDittaNodo As String = ""
          Dim iPos As Integer = nodoDitta.Text.IndexOf(" - ")
          If iPos > -1 Then strDittaNodo = nodoDitta.Text.Substring(iPos + 3).Trim
          If dt.Select("em_mailserver = " & CStrSQL(nodoDitta.Name) & " AND em_cartella = " & CStrSQL(strCartella)).Length = 0 Then
            dt.Rows.Add(strDittaNodo, nodoDitta.Name, strCartella)
          End If
      End Select

      For Each nodoFiglio As TreeNode In nodo.Nodes
        CercaSottocartelle(nodoFiglio, dt, strDitta, strEmail)
      Next
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

End Class
