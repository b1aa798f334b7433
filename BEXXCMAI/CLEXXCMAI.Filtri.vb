' CLEXXCMAI: filters by address, lead, account and operator, document filter, flat view, quick search (issue [filters]).
Partial Public Class CLEXXCMAI

  Public bNoCartelle As Boolean
  Public strFiltroEmail As String = ""
  Public strTipoFiltro As String = ""
  Public strCod As String = ""
  Public strTipoRk As String = ""
  Public strSerie As String = ""
  Public lAnno, lNum, lVers, lRata, lAtt, lChia, lContr, lOppo, lCampagna, lConto As Integer

  Public Overridable Function CaricaEmailDaCerca(ByRef dtCartelle As DataTable, ByRef ds As DataSet, ByVal bCmai As Boolean) As Boolean
    Return False ' [filters]
  End Function

  Public Overridable Function ComponiFiltroSingolo(ByVal strEmail As String) As Boolean
    Return False ' [filters]
  End Function

  Public Overridable Function LeadInOrganig(ByVal strDitta As String, ByVal lLead As Integer, ByRef dt As DataTable) As Boolean
    Return False ' [filters]
  End Function

  Public Overridable Function ComponiFiltroMultiploLead(ByRef dtLead As DataTable, ByRef dtOrg As DataTable) As Boolean
    Return False ' [filters]
  End Function

  Public Overridable Function ContoInOrganig(ByVal strDitta As String, ByVal lConto As Integer, ByRef dt As DataTable) As Boolean
    Return False ' [filters]
  End Function

  Public Overridable Function ComponiFiltroMultiploConto(ByRef dtConto As DataTable, ByRef dtOrg As DataTable) As Boolean
    Return False ' [filters]
  End Function

  Public Overridable Function RicercaVeloce(ByVal strTesto As String, ByVal bOggetto As Boolean, ByVal bMessaggio As Boolean, ByVal bNomeAllegato As Boolean,
                                            ByRef strFiltro As String, ByVal bCmai As Boolean) As Boolean
    Return False ' [filters]
  End Function

End Class
