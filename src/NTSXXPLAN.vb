''' <summary>
''' Planner of the calendar view (cePlan in NTSXXCMAI): the days of the shown month, each with its
''' activities (time, subject, place, state; type colour at the left). It asks its host for the
''' activities with NTSRequestData ("start;end;executed;planned;cancelled;operator") whenever the
''' month, the agenda or the state filters change; a double click on an activity raises
''' NTSEditAppointmentFormShow with its KEY, on an empty day (or "Nuovo") a "NEW" one with
''' "start|duration|operator".
''' </summary>
Public Class NTSXXPLAN
  Inherits NTSUserControl

  ''' <summary>
  ''' Raised by GetData with the code "GETDATA". The handler receives the request text and may
  ''' replace the arguments, since they are passed ByRef.
  ''' </summary>
  Public Event NTSRequestData(ByVal sender As Object, ByRef e As NTSEventArgs)
  ''' <summary>
  ''' Raised by Apri and Nuovo: "OPEN" carries the activity's KEY, and "NEW" carries start, duration
  ''' and agenda joined by "|".
  ''' </summary>
  Public Event NTSEditAppointmentFormShow(ByVal sender As Object, ByRef e As NTSEventArgs)

  Public oCallParams As CLE__CLDP
  Public strTitolo As String = ""
  Public strOperatore As String = ""
  Public strChiamante As String = ""
  ' Agendas the operator may open (columns cod, val), from ctlPar1.
  Public dttAgende As DataTable
  ' First day of the shown month.
  Public dtInizio As New Date(Today.Year, Today.Month, 1)

  ' Colours of the activity labels (COLOR "0".."11"), as OLE colours.
  Private Shared ReadOnly arColori() As Integer = {16777215, 33023, 16776960, 16711680, 16711935, 65535, 16761024, 12632319, 255, 65280, 12632256, 0}
  ''' <summary>
  ''' Parallel to arColoriStato: STATUS 0, 1 and 2 pick the text here and the cell colour there, so
  ''' both arrays must keep the same order and length.
  ''' </summary>
  Private Shared ReadOnly arStati() As String = {"Da eseguire", "Eseguita", "Annullata"}
  Private Shared ReadOnly arColoriStato() As Color = {Color.LightSkyBlue, Color.LightGreen, Color.Silver}

  Public WithEvents grPlan As DataGridView
  Public WithEvents cmdPrec, cmdSucc, cmdOggi, cmdNuovo As Button
  Public WithEvents cbAgenda As ComboBox
  Public WithEvents ckPreviste, ckEseguite, ckAnnullate As CheckBox
  Private ReadOnly lbTitolo As New Label With {.AutoSize = True, .Margin = New Padding(3, 8, 8, 0)}
  Private ReadOnly lbPeriodo As New Label With {.AutoSize = False, .Width = 110, .TextAlign = ContentAlignment.MiddleCenter, .Margin = New Padding(3, 6, 3, 0)}
  ''' <summary>
  ''' Rows are read by the columns DATAORASTART, DATAORASTOP, OGGETTO, LUOGO, COLOR, STATUS and KEY.
  ''' </summary>
  Private dttPlaning As DataTable
  ''' <summary>
  ''' True only while NTSSetParam binds cbAgenda, because setting DataSource raises
  ''' SelectedIndexChanged, which would otherwise request data during setup.
  ''' </summary>
  Private bSetParam As Boolean

  Sub New()
    MyBase.New()
    Dim pnTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32, .WrapContents = False}
    cmdPrec = New Button With {.Text = "<", .Width = 30}
    cmdSucc = New Button With {.Text = ">", .Width = 30}
    cmdOggi = New Button With {.Text = "Oggi", .Width = 50}
    cmdNuovo = New Button With {.Text = "Nuovo", .Width = 60}
    cbAgenda = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}
    ckPreviste = New CheckBox With {.Text = "Da eseguire", .Checked = True, .AutoSize = True}
    ckEseguite = New CheckBox With {.Text = "Eseguite", .Checked = True, .AutoSize = True}
    ckAnnullate = New CheckBox With {.Text = "Annullate", .Checked = True, .AutoSize = True}
    pnTop.Controls.AddRange(New Control() {lbTitolo, cmdPrec, lbPeriodo, cmdSucc, cmdOggi, cbAgenda, ckPreviste, ckEseguite, ckAnnullate, cmdNuovo})

    grPlan = New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                    .AllowUserToResizeRows = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                                    .MultiSelect = False, .BackgroundColor = Color.White}
    grPlan.Columns.Add("xx_colore", "")
    grPlan.Columns.Add("xx_giorno", "Giorno")
    grPlan.Columns.Add("xx_ora", "Ora")
    grPlan.Columns.Add("xx_oggetto", "Oggetto")
    grPlan.Columns.Add("xx_luogo", "Luogo")
    grPlan.Columns.Add("xx_stato", "Stato")
    grPlan.Columns(0).Width = 12
    grPlan.Columns(1).Width = 130
    grPlan.Columns(2).Width = 90
    grPlan.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    grPlan.Columns(4).Width = 130
    grPlan.Columns(5).Width = 90
    For Each c As DataGridViewColumn In grPlan.Columns
      c.SortMode = DataGridViewColumnSortMode.NotSortable
    Next
    ' The grid is added before the panel so that the panel, last in Controls, is docked first at
    ' the top and the Fill grid takes only the space left below it.
    Me.Controls.Add(grPlan)
    Me.Controls.Add(pnTop)
    ' Only the month label is set here; the grid stays empty until PlaningTable is assigned or the
    ' month changes.
    MostraPeriodo()
  End Sub

  Public Overridable Sub NTSSetParam(ByRef Menu As CLE__MENU, ByVal Titolo As String, ByVal Operatore As String, ByVal ChildChiamante As String, ByVal bAbilita As Boolean, ByRef Param As CLE__CLDP)
    oMenu = Menu
    oApp = oMenu.oApp
    strTitolo = Titolo
    strOperatore = Operatore
    strChiamante = ChildChiamante
    oCallParams = Param
    lbTitolo.Text = strTitolo
    ' If ctlPar1 is not a DataTable, dttAgende becomes Nothing, the combo stays unbound and
    ' strAgenda falls back to the operator.
    If Not Param Is Nothing Then dttAgende = TryCast(Param.ctlPar1, DataTable)
    bSetParam = True
    ' Finally resets bSetParam even if binding throws, so later agenda changes still request data.
    Try
      If dttAgende IsNot Nothing AndAlso dttAgende.Rows.Count > 0 Then
        cbAgenda.DisplayMember = "val"
        cbAgenda.ValueMember = "cod"
        cbAgenda.DataSource = dttAgende
      End If
    Finally
      bSetParam = False
    End Try
  End Sub

  Public Property PlaningTable() As DataTable
    Get
      Return dttPlaning
    End Get
    Set(ByVal Value As DataTable)
      dttPlaning = Value
      MostraGiorni()
    End Set
  End Property

  ' Operator whose agenda is shown: the chosen one, else the operator given to NTSSetParam.
  Public ReadOnly Property strAgenda As String
    Get
      ' If the cod column is not a string, SelectedValue fails the type test and the operator
      ' given to NTSSetParam is used instead.
      If cbAgenda.SelectedValue IsNot Nothing AndAlso TypeOf cbAgenda.SelectedValue Is String Then Return CStr(cbAgenda.SelectedValue)
      Return strOperatore
    End Get
  End Property

  ' Asks the host for the activities of the shown month with the chosen states.
  Public Overridable Sub GetData()
    ' The end date is the first day plus one month minus one day, which is the last day of the
    ' month. The Booleans become "True" or "False", in the order executed, planned, cancelled,
    ' which differs from the on-screen checkbox order. The date format follows the current
    ' culture.
    Dim e As New NTSEventArgs("GETDATA", dtInizio.ToShortDateString & ";" & dtInizio.AddMonths(1).AddDays(-1).ToShortDateString & ";" &
                              ckEseguite.Checked & ";" & ckPreviste.Checked & ";" & ckAnnullate.Checked & ";" & strAgenda)
    RaiseEvent NTSRequestData(Me, e)
  End Sub

  Private Sub MostraPeriodo()
    lbPeriodo.Text = dtInizio.ToString("MMMM yyyy")
  End Sub

  Private Sub CambiaPeriodo(ByVal dtNuovo As Date)
    ' Normalising to day 1 lets any date, such as Today, be passed in.
    dtInizio = New Date(dtNuovo.Year, dtNuovo.Month, 1)
    MostraPeriodo()
    ' The grid is redrawn at once with the new month's days and the current table, then new data
    ' is requested.
    MostraGiorni()
    GetData()
  End Sub

  ' One row per day of the month with no activity, else one per activity (the day on the first).
  Private Sub MostraGiorni()
    grPlan.Rows.Clear()
    Dim arRighe As New List(Of DataRow)
    If dttPlaning IsNot Nothing AndAlso dttPlaning.Columns.Contains("DATAORASTART") Then
      ' RowState is tested first because AndAlso short-circuits and reading a field of a deleted
      ' row throws. Rows whose start is not a Date are skipped, and sorting puts each day's
      ' activities in time order.
      arRighe = dttPlaning.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso TypeOf r("DATAORASTART") Is Date) _
                                                .OrderBy(Function(r) CDate(r("DATAORASTART"))).ToList()
    End If
    Dim dtGiorno As Date = dtInizio
    ' One pass per day of the shown month, so a 30-day month gives at least 30 grid rows.
    While dtGiorno < dtInizio.AddMonths(1)
      Dim strGiorno As String = dtGiorno.ToString("ddd dd/MM")
      Dim dtData As Date = dtGiorno
      Dim arGiorno As List(Of DataRow) = arRighe.Where(Function(r) CDate(r("DATAORASTART")).Date = dtData).ToList()
      ' Index of the day's first row, used below to bold today's date.
      Dim nPrima As Integer = grPlan.Rows.Count
      If arGiorno.Count = 0 Then
        ' An empty day's row carries its Date in Tag, and Apri and cmdNuovo_Click tell it apart
        ' from an activity row, which carries its DataRow.
        grPlan.Rows(grPlan.Rows.Add("", strGiorno, "", "", "", "")).Tag = dtGiorno
      End If
      For Each dr As DataRow In arGiorno
        Dim n As Integer = grPlan.Rows.Add("", strGiorno, CDate(dr("DATAORASTART")).ToString("HH:mm") & " - " & NTSCDate(dr("DATAORASTOP")).ToString("HH:mm"),
                                           NTSCStr(dr("OGGETTO")), NTSCStr(dr("LUOGO")), "")
        Dim row As DataGridViewRow = grPlan.Rows(n)
        row.Tag = dr
        ' Clearing the text makes the day appear only on its first activity row.
        strGiorno = ""
        If dr("COLOR") IsNot DBNull.Value Then row.Cells(0).Style.BackColor = ColorTranslator.FromOle(arColori(NTSCInt(dr("COLOR"))))
        If dr("STATUS") IsNot DBNull.Value Then
          row.Cells(5).Value = arStati(NTSCInt(dr("STATUS")))
          row.Cells(5).Style.BackColor = arColoriStato(NTSCInt(dr("STATUS")))
        End If
      Next
      ' The font goes on the day's first row, which is the only one showing the day's text.
      If dtGiorno = Today Then grPlan.Rows(nPrima).Cells(1).Style.Font = New Font(grPlan.Font, FontStyle.Bold)
      dtGiorno = dtGiorno.AddDays(1)
    End While
  End Sub

  ' Opens the activity of the row; on a day with none, a new one that day.
  Public Overridable Sub Apri(ByVal nRiga As Integer)
    ' A double click on the column header gives RowIndex -1, which this guard ignores.
    If nRiga < 0 OrElse nRiga >= grPlan.Rows.Count Then Exit Sub
    Dim dr As DataRow = TryCast(grPlan.Rows(nRiga).Tag, DataRow)
    If dr Is Nothing Then
      Nuovo(CDate(grPlan.Rows(nRiga).Tag))
    Else
      Dim e As New NTSEventArgs("OPEN", NTSCStr(dr("KEY")))
      RaiseEvent NTSEditAppointmentFormShow(Me, e)
    End If
  End Sub

  ' A new appointment of one hour at 9:00 of the day, in the shown agenda.
  Public Overridable Sub Nuovo(ByVal dtGiorno As Date)
    ' Example: any time of the chosen day becomes that day at 09:00, written in the current
    ' culture's format, then "|1|" and the agenda.
    Dim e As New NTSEventArgs("NEW", dtGiorno.Date.AddHours(9).ToString & "|1|" & strAgenda)
    RaiseEvent NTSEditAppointmentFormShow(Me, e)
  End Sub

  Private Sub grPlan_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grPlan.CellDoubleClick
    Apri(e.RowIndex)
  End Sub

  Private Sub cmdNuovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNuovo.Click
    ' Defaults to today when the shown month contains it, otherwise to the first of the shown
    ' month; a current row overrides this.
    Dim dtGiorno As Date = If(dtInizio <= Today AndAlso Today < dtInizio.AddMonths(1), Today, dtInizio)
    If grPlan.CurrentRow IsNot Nothing Then
      Dim dr As DataRow = TryCast(grPlan.CurrentRow.Tag, DataRow)
      ' An activity row gives its start date and time, and Nuovo keeps only the date.
      dtGiorno = If(dr Is Nothing, CDate(grPlan.CurrentRow.Tag), CDate(dr("DATAORASTART")))
    End If
    Nuovo(dtGiorno)
  End Sub

  Private Sub cmdPrec_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrec.Click
    CambiaPeriodo(dtInizio.AddMonths(-1))
  End Sub

  Private Sub cmdSucc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSucc.Click
    CambiaPeriodo(dtInizio.AddMonths(1))
  End Sub

  Private Sub cmdOggi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOggi.Click
    CambiaPeriodo(Today)
  End Sub

  Private Sub Filtro_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ckPreviste.CheckedChanged, ckEseguite.CheckedChanged, ckAnnullate.CheckedChanged
    ' Each toggle requests the same month again with the new state filters.
    GetData()
  End Sub

  Private Sub cbAgenda_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbAgenda.SelectedIndexChanged
    ' Skipped while NTSSetParam binds the combo.
    If Not bSetParam Then GetData()
  End Sub

End Class
