' CLEXXCMAI: signatures, options, rules, block and unblock sender or domain (issue [settings]).
Partial Public Class CLEXXCMAI

  Public bHasChangesOpzi As Boolean

  Public Overridable Function CaricaFirma(ByRef dt As DataTable) As Boolean
    Return False ' [settings]
  End Function

  Public Overridable Function SalvaFirm(ByVal strHtml As String, ByRef dt As DataTable, ByVal strEmail As String) As Boolean
    Return False ' [settings]
  End Function

  Public Overridable Function RipristinaFirm(ByRef dt As DataTable, ByVal strEmail As String, ByRef strHtml As String) As Boolean
    Return False ' [settings]
  End Function

  Public Overridable Function CancellaFirma(ByVal strEmail As String) As Boolean
    Return False ' [settings]
  End Function

  Public Overridable Function ApriOpzi(ByRef dt As DataTable) As Boolean
    Return False ' [settings]
  End Function

  Public Overridable Function SalvaOpzi() As Boolean
    Return False ' [settings]
  End Function

  Public Overridable Function ApriRegole(ByRef ds As DataSet, ByRef dtCmb As DataTable) As Boolean
    Return False ' [settings]
  End Function

  Public Overridable Function SalvaRegole() As Boolean
    Return False ' [settings]
  End Function

  Public Overridable Function BloccaEmail(ByVal strRegola As String) As Boolean
    Return False ' [settings]
  End Function

End Class
