' Stand-in for the ERP host's event arguments.
Public Class NTSEventArgs
  Inherits EventArgs
  Public Property TipoEvento As String = ""
  Public Property Message As String = ""
  Public Sub New()
  End Sub
  Public Sub New(ByVal strTipo As String, ByVal strMessage As String)
    TipoEvento = strTipo
    Message = strMessage
  End Sub
End Class

Public Class NTSRowColChangeEventArgs
  Inherits EventArgs
End Class
