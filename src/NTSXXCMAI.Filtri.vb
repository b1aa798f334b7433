Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  Public Overridable Sub CercaSottocartelle(ByVal nodo As TreeNode, ByVal dt As DataTable, ByVal strDitta As String, ByVal strEmail As String)
    ' [filters] folders under nodo for the search.
  End Sub

End Class
