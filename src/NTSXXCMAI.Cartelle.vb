Imports SytaVan.CLN__STD
Imports DevExpress.XtraBars

Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  ''' <summary>
  ''' Path (TrovaPercorsoCartella) of the trash folder (ImageKey TRA) under an own mailbox node; "" when
  ''' it has none.
  ''' </summary>
  Public Overridable Function CercaCestino(ByVal nodoDitta As TreeNode) As String
    Dim nodo As TreeNode = NodoCestino(nodoDitta)
    If nodo Is Nothing Then Return ""
    Return TrovaPercorsoCartella(nodo)
  End Function

  ''' <summary>
  ''' Path of the trash folder under a mailbox node of another operator, without the top "Email" node
  ''' ("mailbox\...\Cestino"); "" when it has none.
  ''' </summary>
  Public Overridable Function CercaCestinoAltri(ByVal nodoDitta As TreeNode) As String
    Dim nodo As TreeNode = NodoCestino(nodoDitta)
    If nodo Is Nothing Then Return ""
    Dim strPercorso As String = TrovaPercorsoCartella(nodo)
    Return strPercorso.Substring(strPercorso.IndexOf("\"c) + 1)
  End Function

  ' The trash node nearest to the top under nodo.
  Private Function NodoCestino(ByVal nodo As TreeNode) As TreeNode
    Dim arNodi As New Queue(Of TreeNode)
    arNodi.Enqueue(nodo)
    While arNodi.Count > 0
      For Each n As TreeNode In arNodi.Dequeue().Nodes
        If n.ImageKey = "TRA" Then Return n
        arNodi.Enqueue(n)
      Next
    End While
    Return Nothing
  End Function

  ''' <summary>
  ''' After a folder move: the subfolders of nodo (whose Tag is already lLivello) get the depths below it.
  ''' </summary>
  Public Overridable Sub AggiornaTagNodi(ByVal nodo As TreeNode, ByVal lLivello As Integer)
    For Each n As TreeNode In nodo.Nodes
      n.Tag = CStr(lLivello + 1)
      AggiornaTagNodi(n, lLivello + 1)
    Next
  End Sub

  ''' <summary>
  ''' Mailbox (Name of the nearest "Ditta" node) and path in it of a folder node: own folders the Names
  ''' from depth 1 joined by "\", shared folders their Tag. False for the other nodes.
  ''' </summary>
  Private Function PercorsoNodo(ByVal nodo As TreeNode, ByRef strEmail As String, ByRef strCartella As String) As Boolean
    Dim strTag As String = NTSCStr(nodo.Tag)
    If strTag = "" OrElse strTag = "Operat" OrElse strTag = "Email" OrElse strTag = "Ditta" Then Return False
    Dim bPropria As Boolean = (strTag = "1" OrElse strTag = "2" OrElse strTag = "3")
    strCartella = If(bPropria, nodo.Name, strTag)
    Dim nodoDitta As TreeNode = nodo.Parent
    While NTSCStr(nodoDitta.Tag) <> "Ditta"
      If bPropria Then strCartella = nodoDitta.Name & "\" & strCartella
      nodoDitta = nodoDitta.Parent
    End While
    strEmail = nodoDitta.Name
    Return True
  End Function

  Private Function CartellaPropria(ByRef strEmail As String, ByRef strCartella As String) As Boolean
    Dim nodo As TreeNode = tvCartelle.SelectedNode
    If nodo Is Nothing Then Return False
    Select Case NTSCStr(nodo.Tag)
      Case "1", "2", "3" : Return PercorsoNodo(nodo, strEmail, strCartella)
    End Select
    Return False
  End Function

#Region "Drop of the dragged mail on a folder"
  ' The folder under the pointer that can take the dragged mail (not the shown one, not read-only).
  Private Function NodoDestinazione(ByVal e As DragEventArgs) As TreeNode
    If strMailDragDrop = "" AndAlso Not e.Data.GetDataPresent(GetType(DataRow())) Then Return Nothing
    Dim nodo As TreeNode = tvCartelle.GetNodeAt(tvCartelle.PointToClient(New Point(e.X, e.Y)))
    If nodo Is Nothing OrElse nodo Is tvCartelle.SelectedNode OrElse nodo.ImageKey = "REA" Then Return Nothing
    If Not PercorsoNodo(nodo, "", "") Then Return Nothing
    Return nodo
  End Function

  Public Overridable Sub tvCartelle_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles tvCartelle.DragOver
    Try
      e.Effect = If(NodoDestinazione(e) Is Nothing, DragDropEffects.None, DragDropEffects.Move)
    Catch ex As Exception
      e.Effect = DragDropEffects.None
    End Try
  End Sub

  ''' <summary>
  ''' Mail dropped on a folder: the dragged rows (else the ticked mail of the list shown, else its focused
  ''' mail) move there.
  ''' </summary>
  Public Overridable Sub tvCartelle_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles tvCartelle.DragDrop
    Dim strEmail As String = ""
    Dim strCartella As String = ""
    Try
      Dim nodo As TreeNode = NodoDestinazione(e)
      If nodo Is Nothing OrElse bOnlyRead OrElse Not PercorsoNodo(nodo, strEmail, strCartella) Then Exit Sub
      Dim arRighe() As DataRow = TryCast(e.Data.GetData(GetType(DataRow())), DataRow())
      If arRighe Is Nothing Then
        Dim dt As DataTable = dsCmai.Tables(If(bCmai, "EMAILS", "EMAILSI"))
        If dt Is Nothing Then Exit Sub
        arRighe = dt.Select(If(bCmai, "xx_sel", "xxi_sel") & " = 'S'")
        If arRighe.Length = 0 Then arRighe = {If(bCmai, grvCmai, grvInvio).NTSGetCurrentDataRow}
      End If
      Me.Cursor = Cursors.WaitCursor
      oCleCmai.SpostaEmailCartella(strCartella, oParent.DittaCorrente, strEmail, arRighe, Nothing)
      tvCartelle_AfterSelect(Me, New TreeViewEventArgs(tvCartelle.SelectedNode))
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      strMailDragDrop = ""
      Me.Cursor = Cursors.Default
    End Try
  End Sub
#End Region

#Region "Folder menu: sharing, empty trash"
  ''' <summary>
  ''' Opens the sharing dialog FRMXXCOND for the selected own folder (strPar1 mailbox, strPar2 folder path).
  ''' </summary>
  Public Overridable Sub tlbCondividi_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbCondividi.ItemClick
    Dim ObjFrm As FRMXXCOND = Nothing
    Dim oCldp As New CLE__CLDP
    Try
      If Not CartellaPropria(oCldp.strPar1, oCldp.strPar2) Then Exit Sub
      ObjFrm = CType(Me.NTSNewFormModal("FRMXXCOND"), FRMXXCOND)
      If Not ObjFrm.Init(oMenu, oCldp, Me.oParent.DittaCorrente, Nothing) Then Exit Sub
      ObjFrm.InitEntity(oCleCmai)
      ObjFrm.ShowDialog(Me)
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      If Not (ObjFrm Is Nothing) Then ObjFrm.Dispose()
      ObjFrm = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' Removes, after asking, every sharing of the selected own folder.
  ''' </summary>
  Public Overridable Sub tlbEliminaCondivisione_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbEliminaCondivisione.ItemClick
    Dim strEmail As String = ""
    Dim strCartella As String = ""
    Dim dtt As New DataTable
    Try
      If Not CartellaPropria(strEmail, strCartella) Then Exit Sub
      If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 0, "Eliminare tutte le condivisioni della cartella '|" & strCartella & "|'?")) = DialogResult.No Then Exit Sub
      If Not oCleCmai.ListaOperat(oParent.DittaCorrente, strEmail, strCartella, dtt) Then Exit Sub
      For Each dr As DataRow In dtt.Select()
        dr.Delete()
      Next
      oCleCmai.RecordSalva(oParent.DittaCorrente, strCartella)
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' Deletes for good, after asking, every mail of the selected trash folder (of any period), then shows
  ''' the folder again.
  ''' </summary>
  Public Overridable Sub tlbSvuotaCestino_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbSvuotaCestino.ItemClick
    Dim nodo As TreeNode = tvCartelle.SelectedNode
    Dim strEmail As String = ""
    Dim strCartella As String = ""
    Dim ds As New DataSet
    Dim lMesi As Integer = oCleCmai.lUltimiMesi
    Try
      If nodo Is Nothing OrElse nodo.ImageKey <> "TRA" OrElse bOnlyRead OrElse Not PercorsoNodo(nodo, strEmail, strCartella) Then Exit Sub
      If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 0, "Eliminare definitivamente tutte le e-mail del cestino?")) = DialogResult.No Then Exit Sub
      Me.Cursor = Cursors.WaitCursor
      oCleCmai.lUltimiMesi = 9999
      Select Case NTSCStr(nodo.Tag)
        Case "1", "2", "3"
          Dim arLiv() As String = (strCartella & "\\").Split("\"c)
          If Not oCleCmai.CaricaEmail(strEmail, strOperat, ds, True, arLiv(0), arLiv(1), arLiv(2)) Then Exit Sub
        Case Else
          Dim nodoEmail As TreeNode = nodo
          While NTSCStr(nodoEmail.Tag) <> "Email"
            nodoEmail = nodoEmail.Parent
          End While
          If Not oCleCmai.CaricaEmailDaPercorso(strDittaInUso, strCartella, nodoEmail.Name, ds, True) Then Exit Sub
      End Select
      oCleCmai.lUltimiMesi = lMesi
      For Each dr As DataRow In ds.Tables("EMAILS").Rows
        If Not oCleCmai.CancellaEmail(NTSCStr(dr("em_mailserver")), NTSCStr(dr("em_idmsgserver")), NTSCInt(dr("em_id")), True) Then Exit For
      Next
      tvCartelle_AfterSelect(Me, New TreeViewEventArgs(nodo))
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      oCleCmai.lUltimiMesi = lMesi
      Me.Cursor = Cursors.Default
    End Try
  End Sub
#End Region

End Class
