' Stand-in for the host's grid (NTSGrid, NTSGridView, NTSGridColumn) on the control library stand-in's grid.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class NTSGrid
  Inherits GridControl
End Class

' Editing is gated by NTSAllowInsert/Delete/Update; a row with changes passes NTSBeforeRowUpdate
' before it is left. Questions go through the application object given to NTSSetParam.
Public Class NTSGridView
  Inherits GridView
  Private oMenu As CLE__MENU
  Private strColBackColor As String = ""
  Private rRipristino As DataRow
  Public Event NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As RowAllowEventArgs)
  Public Event NTSFocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs)
  Public Event NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs)
  Public Property NTSAllowDelete As Boolean = True
  Public Property NTSAllowInsert As Boolean = True
  Public Property NTSAllowUpdate As Boolean = True
  Public Property NTSMenuContext As Object
  Public Property Enabled As Boolean = True

  Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strDescr As String)
    oMenu = Menu
  End Sub

  ' Rows take their back colour from this column: a Color, or an integer ARGB (0 = none).
  Public Sub AddColumnBackColor(ByVal strColonna As String)
    strColBackColor = strColonna
    RefreshData()
  End Sub

  Public Function NTSGetCurrentDataRow() As DataRow
    Dim drv As DataRowView = RigaCorrente(DataBinding)
    Return If(drv Is Nothing, Nothing, drv.Row)
  End Function

  Public Function SOLNONEXGetCurrentDataRow() As DataRow
    Return NTSGetCurrentDataRow()
  End Function

  Public Sub NTSNuovo(ByVal strParam As String)
    If Not NTSAllowInsert OrElse DataBinding Is Nothing Then Exit Sub
    If RowCount > 0 AndAlso Not CanLeaveRow() Then Exit Sub
    Dim o As Object = DataBinding.AddNew()
    ' Mono's BindingSource.AddNew leaves Position where it was.
    DataBinding.Position = DataBinding.IndexOf(o)
    ShowFocusedRow(True)
  End Sub

  Public Function NTSDeleteRigaCorrente(ByVal bs As BindingSource, ByVal bChiedi As Boolean, ByVal strMsg As String) As Boolean
    Dim drv As DataRowView = RigaCorrente(bs)
    If Not NTSAllowDelete OrElse drv Is Nothing Then Return False
    If bChiedi AndAlso Chiedi(If(strMsg, "Cancellare la riga corrente?"), False) <> DialogResult.Yes Then Return False
    Dim nPos As Integer = bs.Position
    If drv.IsNew Then
      bs.CancelEdit()
    Else
      drv.CancelEdit()
      drv.Delete()
    End If
    ' The row that takes the deleted one's place gets the focus.
    If bs.Count > 0 Then bs.Position = Math.Min(nPos, bs.Count - 1)
    Return True
  End Function

  ' Abort when nothing changed; else Yes (without asking when bSenzaChiedere), No or Cancel.
  ' On Yes the edit of the row is ended, unless a required column is empty (then Cancel).
  Public Function NTSSalvaRigaCorrente(ByVal bs As BindingSource, ByVal bHasChanges As Boolean, ByVal bSenzaChiedere As Boolean) As DialogResult
    PostEditor()
    Dim drv As DataRowView = RigaCorrente(bs)
    If Not bHasChanges AndAlso Not (drv IsNot Nothing AndAlso RigaModificata(drv)) Then Return DialogResult.Abort
    Dim risp As DialogResult = If(bSenzaChiedere, DialogResult.Yes, Chiedi("Salvare le modifiche apportate?", True))
    If risp <> DialogResult.Yes Then Return risp
    If drv IsNot Nothing Then
      For Each c As GridColumn In Columns
        Dim nc As NTSGridColumn = TryCast(c, NTSGridColumn)
        If nc Is Nothing OrElse Not nc.bRichiesto OrElse Not drv.Row.Table.Columns.Contains(c.FieldName) Then Continue For
        If Convert.ToString(drv(c.FieldName)).Trim = "" Then
          Avvisa("Il campo '" & If(nc.strDescr <> "", nc.strDescr, c.Caption) & "' è obbligatorio")
          Return DialogResult.Cancel
        End If
      Next
    End If
    bs.EndEdit()
    Return risp
  End Function

  ' False when there is no current row, it has no changes or the user says no; else the
  ' pending edit is dropped and After rejects what is left of the row's changes.
  Public Function NTSRipristinaRigaCorrenteBefore(ByVal bs As BindingSource, ByVal bChiedi As Boolean) As Boolean
    PostEditor()
    Dim drv As DataRowView = RigaCorrente(bs)
    If drv Is Nothing OrElse Not RigaModificata(drv) Then Return False
    If bChiedi AndAlso Chiedi("Ripristinare i valori originali della riga corrente?", False) <> DialogResult.Yes Then Return False
    rRipristino = If(drv.IsNew, Nothing, drv.Row)
    bs.CancelEdit()
    Return True
  End Function

  Public Sub NTSRipristinaRigaCorrenteAfter()
    If rRipristino IsNot Nothing AndAlso rRipristino.RowState <> DataRowState.Detached AndAlso rRipristino.RowState <> DataRowState.Unchanged Then rRipristino.RejectChanges()
    rRipristino = Nothing
    RefreshData()
  End Sub

  Private Shared Function RigaCorrente(ByVal bs As BindingSource) As DataRowView
    If bs Is Nothing OrElse bs.Position < 0 Then Return Nothing
    Return TryCast(bs.Current, DataRowView)
  End Function

  ' New, or a value differs from the stored one (an edit ended without changes leaves a row Modified).
  Private Shared Function RigaModificata(ByVal drv As DataRowView) As Boolean
    Dim r As DataRow = drv.Row
    If drv.IsNew OrElse r.RowState = DataRowState.Added Then Return True
    Dim verPrima As DataRowVersion = If(r.HasVersion(DataRowVersion.Original), DataRowVersion.Original, DataRowVersion.Current)
    Dim verOra As DataRowVersion = If(r.HasVersion(DataRowVersion.Proposed), DataRowVersion.Proposed, DataRowVersion.Current)
    For Each c As DataColumn In r.Table.Columns
      If Not Equals(r(c, verOra), r(c, verPrima)) Then Return True
    Next
    Return False
  End Function

  Private Function Chiedi(ByVal strMsg As String, ByVal bAnnulla As Boolean) As DialogResult
    If oMenu IsNot Nothing AndAlso oMenu.oApp IsNot Nothing Then
      Return If(bAnnulla, oMenu.oApp.MsgBoxInfoYesNoCancel(strMsg), oMenu.oApp.MsgBoxInfoYesNo_DefNo(strMsg))
    End If
    Return MessageBox.Show(strMsg, "", If(bAnnulla, MessageBoxButtons.YesNoCancel, MessageBoxButtons.YesNo), MessageBoxIcon.Question)
  End Function

  Private Sub Avvisa(ByVal strMsg As String)
    If oMenu IsNot Nothing AndAlso oMenu.oApp IsNot Nothing Then oMenu.oApp.MsgBoxErr(strMsg) Else MessageBox.Show(strMsg)
  End Sub

  Protected Overrides Function CanLeaveRow() As Boolean
    If Not MyBase.CanLeaveRow() Then Return False
    Dim drv As DataRowView = RigaCorrente(DataBinding)
    If drv Is Nothing OrElse Not RigaModificata(drv) Then Return True
    Dim e As New RowAllowEventArgs
    RaiseEvent NTSBeforeRowUpdate(Me, e)
    Return e.Allow
  End Function

  Protected Overrides Sub OnFocusChanged(ByVal bRowChanged As Boolean)
    If bRowChanged Then RaiseEvent NTSFocusedRowChanged(Me, New FocusedRowChangedEventArgs)
    Dim e As New NTSRowColChangeEventArgs
    RaiseEvent NTSRowColChange(Me, e)
  End Sub

  ' A disabled column is read-only; without NTSAllowUpdate only new rows and the "xx" fields
  ' (not stored ones, such as the selection ticks) can be edited.
  Protected Overrides Function IsCellEditable(ByVal col As GridColumn, ByVal drv As DataRowView) As Boolean
    Dim nc As NTSGridColumn = TryCast(col, NTSGridColumn)
    If nc IsNot Nothing AndAlso Not nc.Enabled Then Return False
    If drv IsNot Nothing AndAlso Not NTSAllowUpdate AndAlso Not drv.IsNew AndAlso drv.Row.RowState <> DataRowState.Added AndAlso Not col.FieldName.StartsWith("xx") Then Return False
    Return MyBase.IsCellEditable(col, drv)
  End Function

  Protected Overrides Sub FormatRow(ByVal r As DataRow, ByVal style As DataGridViewCellStyle)
    If strColBackColor = "" OrElse Not r.Table.Columns.Contains(strColBackColor) Then Exit Sub
    Dim v As Object = r(strColBackColor)
    If TypeOf v Is Color Then
      style.BackColor = CType(v, Color)
    ElseIf v IsNot DBNull.Value AndAlso IsNumeric(v) AndAlso CInt(v) <> 0 Then
      Dim c As Color = Color.FromArgb(CInt(v))
      style.BackColor = If(c.A = 0, Color.FromArgb(255, c), c)
    End If
  End Sub
End Class

' Column kinds set by NTSSetParam*: text, number, date, check (checked/unchecked values) and
' combo (value and display columns of a table). Enabled = False makes it read-only.
Public Class NTSGridColumn
  Inherits GridColumn
  Private _enabled As Boolean = True
  Private strTipo As String = "STR"
  Private nMaxLen As Integer
  Private strFormato As String = ""
  Private strCheck As String
  Private strUnCheck As String
  Private dttCombo As DataTable
  Private strComboDisplay As String
  Private strComboValue As String
  Friend strDescr As String = ""
  Friend bRichiesto As Boolean
  Public Property NTSForzaVisZoom As Boolean
  Public Property NTSRepositoryComboBox As Object
  Public Property NTSRepositoryItemCheck As Object
  Public Property NTSRepositoryItemMemo As Object
  Public Property NTSRepositoryItemText As Object

  Public Property Enabled As Boolean
    Get
      Return _enabled
    End Get
    Set(ByVal value As Boolean)
      _enabled = value
      OnEditableChanged()
    End Set
  End Property

  Private Sub Imposta(ByVal strKind As String, ByVal strDescrizione As String)
    strTipo = strKind
    strDescr = strDescrizione
    OnChanged()
  End Sub

  Public Sub NTSSetParamSTR(ByVal Menu As CLE__MENU, ByVal strDescrizione As String, ByVal nLunghezza As Integer, Optional ByVal bVuoto As Boolean = True)
    nMaxLen = nLunghezza
    Imposta("STR", strDescrizione)
  End Sub

  Public Sub NTSSetParamNUM(ByVal Menu As CLE__MENU, ByVal strDescrizione As String, ByVal strFormat As String, ByVal nCifre As Integer, ByVal dMin As Decimal, ByVal dMax As Decimal)
    strFormato = strFormat
    Imposta("NUM", strDescrizione)
  End Sub

  Public Sub NTSSetParamDATA(ByVal Menu As CLE__MENU, ByVal strDescrizione As String, ByVal bVuoto As Boolean, ByVal strFormat As String, ByVal dtMin As Date, ByVal dtMax As Date)
    Imposta("DATA", strDescrizione)
  End Sub

  Public Sub NTSSetParamCHK(ByVal Menu As CLE__MENU, ByVal strDescrizione As String, ByVal strValCheck As String, ByVal strValUnCheck As String)
    strCheck = strValCheck
    strUnCheck = strValUnCheck
    Imposta("CHK", strDescrizione)
  End Sub

  Public Sub NTSSetParamCMB(ByVal Menu As CLE__MENU, ByVal strDescrizione As String, ByVal dtt As DataTable, ByVal strDisplay As String, ByVal strValue As String)
    dttCombo = dtt
    strComboDisplay = strDisplay
    strComboValue = strValue
    Imposta("CMB", strDescrizione)
  End Sub

  Public Property NTSZoom As String = ""

  Public Sub NTSSetParamZoom(ByVal strZoom As String)
    NTSZoom = strZoom
  End Sub

  Public Sub NTSSetRichiesto()
    bRichiesto = True
  End Sub

  Protected Overrides Function CreateCellColumn() As DataGridViewColumn
    Select Case strTipo
      Case "CHK"
        Return New DataGridViewCheckBoxColumn
      Case "CMB"
        Return New DataGridViewComboBoxColumn With {.DataSource = dttCombo, .DisplayMember = strComboDisplay, .ValueMember = strComboValue,
                                                    .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing}
      Case Else
        Dim c As New DataGridViewTextBoxColumn
        If nMaxLen > 0 Then c.MaxInputLength = nMaxLen
        If strTipo = "NUM" Then
          c.DefaultCellStyle.Format = strFormato
          c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        Return c
    End Select
  End Function

  ' Check cells show whether the value is the checked one; combo cells show the display text
  ' of their value, and an edited one stores the value again (Mono's combo cell does neither).
  Protected Overrides Sub FormatCell(ByVal e As DataGridViewCellFormattingEventArgs)
    If strTipo = "CHK" Then
      e.Value = IsCheckedValue(e.Value)
      e.FormattingApplied = True
    ElseIf strTipo = "CMB" Then
      Dim r As DataRow = RigaCombo(strComboValue, e.Value)
      If r IsNot Nothing Then
        e.Value = Convert.ToString(r(strComboDisplay))
        e.FormattingApplied = True
      End If
    End If
  End Sub

  Protected Overrides Function ParseEditedValue(ByVal v As Object) As Object
    Dim r As DataRow = If(strTipo = "CMB", RigaCombo(strComboDisplay, v), Nothing)
    Return If(r Is Nothing, v, r(strComboValue))
  End Function

  Private Function RigaCombo(ByVal strCol As String, ByVal v As Object) As DataRow
    If dttCombo Is Nothing Then Return Nothing
    For Each r As DataRow In dttCombo.Rows
      If Convert.ToString(r(strCol)) = Convert.ToString(v) Then Return r
    Next
    Return Nothing
  End Function

  Protected Overrides Function IsCheckedValue(ByVal v As Object) As Boolean
    Return If(strTipo = "CHK", Convert.ToString(v) = strCheck, MyBase.IsCheckedValue(v))
  End Function

  Protected Overrides Function ToggleValue(ByVal v As Object) As Object
    If strTipo <> "CHK" Then Return MyBase.ToggleValue(v)
    Return If(IsCheckedValue(v), strUnCheck, strCheck)
  End Function
End Class
