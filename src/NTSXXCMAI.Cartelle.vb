Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  Public Overridable Function CercaCestino(ByVal nodoDitta As TreeNode) As String
    ' [folders] path of the trash under an own mailbox.
    Return ""
  End Function

  Public Overridable Function CercaCestinoAltri(ByVal nodoDitta As TreeNode) As String
    ' [folders] path of the trash under another operator's mailbox.
    Return ""
  End Function

  Public Overridable Sub AggiornaTagNodi(ByVal nodo As TreeNode, ByVal lLivello As Integer)
    ' [folders] depth tags of the subfolders after a move.
  End Sub

End Class
