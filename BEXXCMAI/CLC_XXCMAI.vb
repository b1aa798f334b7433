' Namespace types FRMXXACCC imports (SQL texts and column dictionary of the module); nothing reads them.
Namespace Global.BEXXCMAI
  Public Class CLC_XXCMAI_TextSQL
  End Class

  Public Class CLC_XXCMAI_Dizionario
  End Class
End Namespace
