Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  Public Overridable Sub CaricaAttivita()
    ' [calendar] next activities of the operator in grAttivit.
  End Sub

End Class
