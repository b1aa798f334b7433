' Stand-in for the ERP host's base business entity (CLE__BASE): keeps the application objects
' handed to Init and raises RemoteEvent for the user interface.
Public Class CLE__BASE
  Public Event RemoteEvent(ByVal sender As Object, ByRef e As NTSEventArgs)

  Public oApp As CLE__APP
  Public oScript As Object
  Public oCleComm As Object
  Public strNomeAnagrafica As String = ""

  Public Overridable Function Init(ByRef App As CLE__APP, ByRef ScriptEngine As Object, ByRef CleComm As Object, ByVal strAnagrafica As String,
                                   ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
    oApp = App
    oScript = ScriptEngine
    oCleComm = CleComm
    strNomeAnagrafica = strAnagrafica
    Return True
  End Function

  Public Sub ThrowRemoteEvent(ByVal e As NTSEventArgs)
    RaiseEvent RemoteEvent(Me, e)
  End Sub
End Class
