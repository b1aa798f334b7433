' CLEXXCMAI: agenda, activities and calendar sharing (issue [calendar]).
Partial Public Class CLEXXCMAI

  Public bHasChangesAccc As Boolean

  Public Overridable Function GetUserAgenda(ByVal strDitta As String, ByRef dt As DataTable) As Boolean
    Return False ' [calendar]
  End Function

  Public Overridable Function GetDataAgenda(ByVal strDitta As String, ByVal strDataStart As String, ByVal strDataEnd As String, ByVal strOperatore As String,
                                            ByVal bEseguite As Boolean, ByVal bPreviste As Boolean, ByVal bAnnullate As Boolean, ByRef dt As DataTable) As Boolean
    Return False ' [calendar]
  End Function

  Public Overridable Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
    Return False ' [calendar]
  End Function

  Public Overridable Function TestPreSalva() As Boolean
    Return False ' [calendar]
  End Function

  Public Overridable Function SalvaTabella(ByVal strDitta As String, ByRef dt As DataTable) As Boolean
    Return False ' [calendar]
  End Function

  Public Overridable Function Ripristina(ByVal nPosizione As Integer, ByVal strFiltro As String) As Boolean
    Return False ' [calendar]
  End Function

  Public Overridable Function LeggiDatiDitta(ByVal strDitta As String) As Boolean
    Return False ' [calendar]
  End Function

End Class
