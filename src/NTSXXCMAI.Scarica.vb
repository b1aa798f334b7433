Imports SytaVan.CLN__STD
Imports DevExpress.XtraBars

Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  ''' <summary>
  ''' Downloads the focused message again from its mail server (as Alt+Ctrl+Shift+G on the list),
  ''' then the preview shows it anew.
  ''' </summary>
  Public Overridable Sub tlbRiscarica_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbRiscarica.ItemClick
    Dim grvGrid As NTSGridView = grvCmai
    Dim strPrefix As String = ""
    Try
      If Not bCmai Then
        grvGrid = grvInvio
        strPrefix = "i"
      End If
      If grvGrid.NTSGetCurrentDataRow Is Nothing Then Exit Sub

      If Not oCleCmai.ScaricaID(NTSCStr(grvGrid.NTSGetCurrentDataRow("em" & strPrefix & "_mailserver")), NTSCStr(grvGrid.NTSGetCurrentDataRow("em" & strPrefix & "_idmsgserver"))) Then Exit Sub

      ' A different id makes the focused-row handler open the message again.
      ceXxvmai.lIdEmail = 0
      Griglia_NTSFocusedRowChanged(grvGrid, strPrefix)
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' IMAP mailboxes only: downloads the mailbox of the selected node (its server folders and their
  ''' new mail), then reloads the tree and selects the same node again.
  ''' </summary>
  Public Overridable Sub tlbSincImap_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbSincImap.ItemClick
    Dim nodo As TreeNode = tvCartelle.SelectedNode
    Dim nodoDitta As TreeNode = nodo
    Dim strDitta As String = ""
    Try
      While Not nodoDitta Is Nothing AndAlso NTSCStr(nodoDitta.Tag) <> "Ditta"
        nodoDitta = nodoDitta.Parent
      End While
      If nodoDitta Is Nothing Then Exit Sub
      If nodoDitta.Text.IndexOf(" - ") > -1 Then strDitta = nodoDitta.Text.Substring(nodoDitta.Text.IndexOf(" - ") + 3)
      If Not oCleCmai.CheckAccountImap(strDitta, nodoDitta.Name) Then Exit Sub

      oCleCmai.Scarica(nodoDitta.Name)

      ' The companies of the tree, as after send/receive.
      If strDittaFiltro <> "" Then
        strDitta = strDittaFiltro
      ElseIf tlbMultiDitta.Checked Then
        strDitta = ""
      Else
        strDitta = oParent.DittaCorrente
      End If
      If Not CaricaCartelle(strDitta, strOperat) Then Exit Sub

      ' The same node in the new tree: same name under a parent of the same name.
      If Not nodo Is Nothing Then
        For Each nodoNuovo As TreeNode In tvCartelle.Nodes.Find(nodo.Name, True)
          If (nodoNuovo.Parent Is Nothing AndAlso nodo.Parent Is Nothing) OrElse _
             (Not nodoNuovo.Parent Is Nothing AndAlso Not nodo.Parent Is Nothing AndAlso nodoNuovo.Parent.Name = nodo.Parent.Name) Then
            tvCartelle.SelectedNode = nodoNuovo
          End If
        Next
      End If
      tmAggiorna_Tick(Me, Nothing)
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

End Class
