' Stand-in for the ERP host's call-parameter bag (CLE__CLDP) and shared-controls holder (CLE__EVNT).
Public Class CLE__CLDP
  Public bPar1, bPar2, bPar3, bPar4, bPar5 As Boolean
  Public ctlPar1 As Object
  Public dPar1, dPar2, dPar3, dPar4 As Double
  Public strPar1 As String = ""
  Public strPar2 As String = ""
  Public strPar3 As String = ""
  Public strPar4 As String = ""
  Public strParam As String = ""
End Class

Public Class CLE__EVNT
End Class
