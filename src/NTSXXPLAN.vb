''' <summary>
''' Planner of the calendar view (cePlan in NTSXXCMAI). It asks its host for the activities of the
''' shown period with NTSRequestData ("start;end;executed;planned;cancelled;operator") and shows
''' PlaningTable; opening or creating an appointment raises NTSEditAppointmentFormShow.
''' </summary>
Public Class NTSXXPLAN
  Inherits NTSUserControl

  Public Event NTSRequestData(ByVal sender As Object, ByRef e As NTSEventArgs)
  Public Event NTSEditAppointmentFormShow(ByVal sender As Object, ByRef e As NTSEventArgs)

  Public oCallParams As CLE__CLDP
  Public strTitolo As String = ""
  Public strOperatore As String = ""
  Public strChiamante As String = ""
  ' Agendas the operator may open (columns cod, val), from ctlPar1.
  Public dttAgende As DataTable

  Public WithEvents grPlan As DataGridView
  Private dttPlaning As DataTable

  Sub New()
    MyBase.New()
    grPlan = New DataGridView
    grPlan.Dock = DockStyle.Fill
    grPlan.ReadOnly = True
    grPlan.AllowUserToAddRows = False
    grPlan.AllowUserToDeleteRows = False
    Me.Controls.Add(grPlan)
  End Sub

  Public Overridable Sub NTSSetParam(ByRef Menu As CLE__MENU, ByVal Titolo As String, ByVal Operatore As String, ByVal ChildChiamante As String, ByVal bAbilita As Boolean, ByRef Param As CLE__CLDP)
    oMenu = Menu
    oApp = oMenu.oApp
    strTitolo = Titolo
    strOperatore = Operatore
    strChiamante = ChildChiamante
    oCallParams = Param
    If Not Param Is Nothing Then dttAgende = TryCast(Param.ctlPar1, DataTable)
  End Sub

  Public Property PlaningTable() As DataTable
    Get
      Return dttPlaning
    End Get
    Set(ByVal Value As DataTable)
      dttPlaning = Value
      grPlan.DataSource = Value
    End Set
  End Property

  Public Overridable Sub GetData()
    ' [calendar] the period shown; for now the current month, every status.
    Dim dtInizio As New Date(Today.Year, Today.Month, 1)
    Dim e As New NTSEventArgs("GETDATA", dtInizio.ToShortDateString & ";" & dtInizio.AddMonths(1).AddDays(-1).ToShortDateString & ";True;True;True;" & strOperatore)
    RaiseEvent NTSRequestData(Me, e)
  End Sub

End Class
