Imports SytaVan.CLN__STD
Imports DevExpress.XtraBars

Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  ''' <summary>
  ''' Names of the nodes from the top node down to nodo, joined by "\": own folders give
  ''' "operator\mailbox\folder\sub", shared folders "ownerMailbox\mailbox\folder". Names carry no
  ''' unread counter.
  ''' </summary>
  Public Overridable Function TrovaPercorsoCartella(ByVal nodo As TreeNode) As String
    Dim strPercorso As String = ""
    Try
      While Not nodo Is Nothing
        strPercorso = nodo.Name & IIf(strPercorso = "", "", "\" & strPercorso).ToString
        nodo = nodo.Parent
      End While
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
    Return strPercorso
  End Function

  Public Overridable Sub AggiornaCartelle(ByVal nodo As TreeNode, ByRef bCambiato As Boolean, ByVal dt As DataTable)
    ' [lists] unread counters "Name (k)" and bold font on the folder nodes.
  End Sub

  Public Overridable Sub Griglia_DoubleClick(ByVal grvGrid As NTSGridView, ByVal strPrefix As String)
    ' [lists] opens the focused message.
  End Sub

  Public Overridable Sub Griglia_MouseMove(ByVal grvGrid As NTSGridView, ByVal dt As DataTable, ByVal strPrefix As String, ByVal e As System.Windows.Forms.MouseEventArgs)
    ' [lists] drag of the ticked or focused messages.
  End Sub

  Public Overridable Sub tlbLetta_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbLetta.ItemClick
    ' [lists] marks the ticked or focused messages as read.
  End Sub

End Class
