' Stand-in for the ERP host's child window (FRM__CHIL), base of the module's forms: application
' objects, current company, first activation, entity messages, data binding by NTSDbField,
' forms created by name, the standard zoom. There are no user roules, default values or
' scripts in the stand-in, so the hooks for them leave the controls as the designer made them.
Imports System.Reflection
Imports System.Runtime.CompilerServices

Public Class FrmPopupStub
  Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
End Class

Public Class FRM__CHIL
  Inherits Form

  Public Event ActivatedFirst(ByVal sender As Object, ByVal e As EventArgs)

  Public oMenu As CLE__MENU
  Public oApp As CLE__APP
  Public bInClosing As Boolean
  Public bRemoting As Boolean
  Public strRemoteServer As String = ""
  Public strRemotePort As String = ""
  Public NTSScript As Object
  Public CustomClass As Object
  Public dttSmartArt As New DataTable
  Public ReadOnly frmPopup As New FrmPopupStub
  Public ReadOnly frmAuto As New FrmPopupStub
  Private strDittaCorrente As String = ""
  Private bActivatedFirst As Boolean

  ' Empty: the application's company.
  Public Property DittaCorrente As String
    Get
      If strDittaCorrente = "" AndAlso oApp IsNot Nothing Then Return oApp.Ditta
      Return strDittaCorrente
    End Get
    Set(ByVal value As String)
      strDittaCorrente = If(value, "")
    End Set
  End Property

  Public Overridable Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "",
                                   Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
    oMenu = Menu
    oApp = Menu.App
    DittaCorrente = Ditta
    Return True
  End Function

  ' Under Mono without a window manager Activated never comes, so Shown raises it too.
  Private Sub AlziActivatedFirst()
    If bActivatedFirst Then Return
    bActivatedFirst = True
    RaiseEvent ActivatedFirst(Me, EventArgs.Empty)
  End Sub

  Protected Overrides Sub OnActivated(ByVal e As EventArgs)
    MyBase.OnActivated(e)
    AlziActivatedFirst()
  End Sub

  Protected Overrides Sub OnShown(ByVal e As EventArgs)
    MyBase.OnShown(e)
    AlziActivatedFirst()
  End Sub

  Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
    bInClosing = True
    MyBase.OnFormClosing(e)
    If e.Cancel Then bInClosing = False
  End Sub

  ' Errors and messages the entity raises (TipoEvento "ERRORE" / "INFO") are shown through oApp.
  Public Overridable Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)
    Select Case e.TipoEvento
      Case "ERRORE" : oApp.MsgBoxErr(e.Message)
      Case "INFO" : oApp.MsgBoxInfo(e.Message)
    End Select
  End Sub

  Public Function IsMyThrowRemoteEvent() As Boolean
    Return Not (IsDisposed OrElse Disposing)
  End Function

  Public Sub InitControlsBeginEndInit(ByVal ctl As Control, ByVal bFine As Boolean)
    If bFine Then ctl.ResumeLayout() Else ctl.SuspendLayout()
  End Sub

  Public Function NTSScriptExec(ByVal strEvento As String, ByVal oForm As Object, Optional ByVal oParam As Object = Nothing) As Object
    Return Nothing
  End Function

  Public Sub GctlSetRoules()
  End Sub

  Public Sub GctlApplicaDefaultValue(ByVal bForza As Boolean)
  End Sub

  Public Function GctlControllaOutNotEqual() As Boolean
    Return True
  End Function

  ' With no roules every item may be used: enables it, and shows it too when bVisibile.
  Public Sub GctlSetVisEnab(ByVal ctl As Object, ByVal bVisibile As Boolean)
    ctl.Enabled = True
    If bVisibile Then ctl.Visible = True
  End Sub

  Friend Shared Iterator Function TuttiControlli(ByVal ctl As Control) As IEnumerable(Of Control)
    For Each c As Control In ctl.Controls
      Yield c
      For Each cc As Control In TuttiControlli(c)
        Yield cc
      Next
    Next
  End Function

  ' Ends the edit of the focused control (grid cell or bound field) and of the bound rows.
  ' Mono has no ContainerControl.Validate, so the focused control's bindings are written here.
  Public Sub ValidaLastControl()
    For Each c As Control In TuttiControlli(Me)
      If TypeOf c Is DataGridView AndAlso CType(c, DataGridView).IsCurrentCellInEditMode Then CType(c, DataGridView).EndEdit()
    Next
    Dim ctl As Control = Me.ActiveControl
    While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
      ctl = CType(ctl, ContainerControl).ActiveControl
    End While
    While ctl IsNot Nothing AndAlso ctl IsNot Me
      For Each b As Binding In ctl.DataBindings
        b.WriteValue()
      Next
      ctl = ctl.Parent
    End While
    For Each c As Control In TuttiControlli(Me)
      For Each b As Binding In c.DataBindings
        If b.BindingManagerBase IsNot Nothing Then b.BindingManagerBase.EndCurrentEdit()
      Next
    Next
  End Sub

  Public Sub NTSFormClearDataBinding(ByVal frm As Control)
    For Each c As Control In TuttiControlli(frm)
      c.DataBindings.Clear()
    Next
  End Sub

  ' Every control with NTSDbField "TABLE.column" binds itself through its NTSBindField(bs).
  Public Sub NTSFormAddDataBinding(ByVal bs As BindingSource, ByVal frm As Control)
    For Each c As Control In TuttiControlli(frm)
      Dim mi As MethodInfo = c.GetType().GetMethod("NTSBindField", New Type() {GetType(BindingSource)})
      If mi IsNot Nothing Then mi.Invoke(c, New Object() {bs})
    Next
  End Sub

  <MethodImpl(MethodImplOptions.NoInlining)>
  Public Function NTSNewFormModal(ByVal strNome As String) As FRM__CHIL
    Return CreaForm(Assembly.GetCallingAssembly(), strNome)
  End Function

  ' The form SytaVan.<strNome> of the caller's assembly, else of any loaded one.
  Friend Shared Function CreaForm(ByVal asm As Assembly, ByVal strNome As String) As FRM__CHIL
    Dim t As Type = asm.GetType("SytaVan." & strNome, False, True)
    If t Is Nothing Then
      t = AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetType("SytaVan." & strNome, False, True)).FirstOrDefault(Function(x) x IsNot Nothing)
    End If
    If t Is Nothing Then Throw New TypeLoadException("Form SytaVan." & strNome & " not found")
    Return CType(Activator.CreateInstance(t), FRM__CHIL)
  End Function

  ' Pick list for the zoom of the focused grid column (its NTSZoom, e.g. ZOOMOPERAT).
  Public Sub NTSCallStandardZoom()
    Dim grd As Control = TuttiControlli(Me).Where(Function(c) c.GetType().GetProperty("MainView") IsNot Nothing).OrderBy(Function(c) If(c.ContainsFocus, 0, 1)).FirstOrDefault()
    If grd Is Nothing Then Return
    Dim grv As Object = CType(grd, Object).MainView
    Dim col As Object = grv.FocusedColumn
    If Not TypeOf col Is NTSGridColumn Then Return
    Dim dtt As DataTable
    Select Case CStr(col.NTSZoom)
      Case "ZOOMOPERAT" : dtt = oApp.DbFill("SELECT opnome, opdescont FROM operat ORDER BY opnome")
      Case Else : Return
    End Select
    Dim strCod As String = CLE__APP.Scegli(oApp.Tr(Me, 0, "Zoom"), dtt, CLN__STD.NTSCStr(grv.GetFocusedRowCellValue(col)))
    If strCod <> "" Then grv.SetRowCellValue(grv.FocusedRowHandle, col.FieldName, strCod)
  End Sub
End Class
