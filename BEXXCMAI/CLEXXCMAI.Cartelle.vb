' CLEXXCMAI: delete and move mail, folder management, folder picker and folder sharing (issue [folders]).
Partial Public Class CLEXXCMAI

  Public Overridable Function CancellaEmail(ByVal strMailserver As String, ByVal strIdMsgServer As String, ByVal lId As Integer, ByVal bEliminaLaRigaSeAncoraAlServer As Boolean) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function SpostaEmailCartella(ByVal strCartella As String, ByVal strDitta As String, ByVal strEmail As String, ByVal drRows() As DataRow, ByVal drRow As DataRow) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function CercaCestinoDaAccount(ByVal strAccount As String) As String
    Return "" ' [folders]
  End Function

  Public Overridable Function NuovaCartella(ByVal strNome As String, ByVal strOperat As String, ByVal strMailserver As String, ByVal strLiv1 As String, ByVal strLiv2 As String) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function NuovaCartellaAltri(ByVal strNome As String, ByVal strPercorsoPadre As String, ByVal strEmailTesto As String, ByVal strDittaTesto As String) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function CancellaCartella(ByVal strOperat As String, ByVal strDitta As String, ByVal strLiv1 As String, ByVal strLiv2 As String, ByVal strLiv3 As String) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function RinominaCartella(ByVal strOperat As String, ByVal strDitta As String, ByVal strNuovoNome As String,
                                               ByVal strLiv1 As String, ByVal strLiv2 As String, ByVal strLiv3 As String) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function SpostaCartella(ByVal strIndirizzo As String, ByVal strDitta As String, ByVal strNomeCartella As String, ByVal lLivello As Integer,
                                             ByVal strCartellaDest As String, ByVal strDittaDest As String) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function ListaCartelle(ByVal strEmail As String, ByVal lLivello As Integer, ByRef dt As DataTable, ByVal strDitta As String, ByVal strCartella As String) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function CaricaCombo(ByRef dtEmail As DataTable, ByRef dtDitta As DataTable) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function ListaOperat(ByVal strDitta As String, ByVal strEmail As String, ByVal strCartella As String, ByRef dt As DataTable) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function RecordSalva(ByVal strDitta As String, ByVal strCartella As String) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function RecordRipristina(ByVal nPosizione As Integer, ByVal strFiltro As String) As Boolean
    Return False ' [folders]
  End Function

  Public Overridable Function TuttiSolaLettura(ByVal strValore As String) As Boolean
    Return False ' [folders]
  End Function

End Class
