' CLEXXCMAI: mail lists, read flags, counters and refresh (issue [lists]).
Partial Public Class CLEXXCMAI

  Public Overridable Function CaricaEmail(ByVal strEmail As String, ByVal strOperat As String, ByRef ds As DataSet, ByVal bCmai As Boolean,
                                          ByVal strLiv1 As String, ByVal strLiv2 As String, ByVal strLiv3 As String) As Boolean
    Return False ' [lists]
  End Function

  Public Overridable Function CaricaEmailDaPercorso(ByVal strDitta As String, ByVal strPercorso As String, ByVal strEmail As String, ByRef ds As DataSet, ByVal bCmai As Boolean) As Boolean
    Return False ' [lists]
  End Function

  Public Overridable Function AggiornaLetta(ByVal strDitta As String, ByVal lId As Integer, ByVal strLetta As String) As Boolean
    Return False ' [lists]
  End Function

  Public Overridable Function ContaEmailDaLeggere(ByVal strDitta As String, ByVal strCartella As String, ByVal strMailserver As String, ByRef nDaLeggere As Integer) As Boolean
    Return False ' [lists]
  End Function

  Public Overridable Function ContaPostaInArrivo(ByVal strMailserver As String, ByVal strCartella As String, ByRef lNuove As Integer, ByVal strDataDa As String) As Boolean
    Return False ' [lists]
  End Function

  Public Overridable Function AggiornaNuoveEmail(ByVal strDitta As String, ByVal strMailserver As String, ByVal strCartella As String, ByVal bCmai As Boolean) As Boolean
    Return False ' [lists]
  End Function

  Public Overridable Function ContaTutteEmailDaLeggere(ByRef dt As DataTable) As Boolean
    Return False ' [lists]
  End Function

End Class
