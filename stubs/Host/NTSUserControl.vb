' Stand-in for the ERP host's user control base (NTSUserControl): application objects and the
' module's forms created by name.
Imports System.Reflection
Imports System.Runtime.CompilerServices

Public Class NTSUserControl
  Inherits UserControl

  Public oMenu As CLE__MENU
  Public oApp As CLE__APP
  Public strNomeCampo As String = ""

  Public Sub New()
  End Sub

  <MethodImpl(MethodImplOptions.NoInlining)>
  Public Function NTSNewFormModal(ByVal strNome As String) As FRM__CHIL
    Return FRM__CHIL.CreaForm(Assembly.GetCallingAssembly(), strNome)
  End Function
End Class
