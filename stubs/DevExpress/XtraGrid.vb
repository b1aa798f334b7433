' Stand-in for the control library's DevExpress.XtraGrid: the grid shows and edits its DataSource through a DataGridView.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace Global.DevExpress.XtraGrid

  ''' <summary>
  ''' Only Equal exists here. XtraGrid's FormatConditionEnum also offers other kinds, such as
  ''' NotEqual, Between, Less and Greater.
  ''' </summary>
  Public Enum FormatConditionEnum
    Equal
  End Enum

  Public Enum ColumnFilterMode
    Display
    DisplayText
  End Enum

  ' Rows (or only the column's cells) whose column value equals Value1 take Appearance.
  Public Class StyleFormatCondition
    Private ReadOnly eCond As FormatConditionEnum
    Friend ReadOnly Column As GridColumn
    Private ReadOnly oValue1 As Object
    Public ReadOnly Property Appearance As New AppearanceObject
    Public Property ApplyToRow As Boolean

    ''' <summary>
    ''' The tag argument is dropped here, whereas XtraGrid's condition keeps it in its Tag property.
    ''' </summary>
    Public Sub New(ByVal cond As FormatConditionEnum, ByVal col As GridColumn, ByVal tag As Object, ByVal value1 As Object)
      eCond = cond
      Column = col
      oValue1 = value1
    End Sub

    Friend Function Matches(ByVal r As DataRow) As Boolean
      If Column Is Nothing OrElse Not r.Table.Columns.Contains(Column.FieldName) Then Return False
      ' Both sides are compared as strings, unlike XtraGrid, which compares the typed values. So a
      ' cell holding the number 1 matches a Value1 of "1", and a DBNull cell matches a Value1 of
      ' Nothing, because Convert.ToString gives "" for both.
      Return eCond = FormatConditionEnum.Equal AndAlso Convert.ToString(r(Column.FieldName)) = Convert.ToString(oValue1)
    End Function
  End Class

  Public Class ControlNavigator
    Public Property Name As String
  End Class

  ' The grid control: a DataGridView filling it, driven by its main view.
  Public Class GridControl
    Inherits Control
    Implements ISupportInitialize
    Friend ReadOnly Grid As New GridGrid
    Private _view As BaseView
    Private _ds As Object
    Public ReadOnly Property EmbeddedNavigator As New ControlNavigator
    Public ReadOnly Property ViewCollection As New List(Of BaseView)

    Public Sub New()
      Controls.Add(Grid)
      AddHandler Grid.MouseMove, Sub(s, e) OnMouseMove(e)
    End Sub

    Public Property MainView As BaseView
      Get
        Return _view
      End Get
      Set(ByVal value As BaseView)
        _view = value
        If value IsNot Nothing Then value.GridControl = Me
      End Set
    End Property

    Public Property DataSource As Object
      Get
        Return _ds
      End Get
      Set(ByVal value As Object)
        _ds = value
        If _view IsNot Nothing Then _view.Bind(value)
      End Set
    End Property

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
      If _view IsNot Nothing Then _view.Refresh()
    End Sub
  End Class

  Friend Class GridGrid
    Inherits DataGridView
    Friend View As GridView
    Private bUser As Boolean
    Private bRightClick As Boolean
    Private nReset As Integer

    Public Sub New()
      AutoGenerateColumns = False
      AllowUserToAddRows = False
      AllowUserToDeleteRows = False
      RowHeadersVisible = False
      SelectionMode = DataGridViewSelectionMode.FullRowSelect
      MultiSelect = False
      BackgroundColor = SystemColors.Window
      Dock = DockStyle.Fill
      AddHandler Rows.CollectionChanged, Sub(s, e) If e.Action = System.ComponentModel.CollectionChangeAction.Refresh Then nReset += 1
    End Sub

    ' A row change asked by the user passes through the view's BeforeLeaveRow first. When the
    ' handlers reset the rows (Mono resets them at every AcceptChanges), the move is made afterwards.
    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
      If bRightClick Then Return False
      If bUser AndAlso View IsNot Nothing AndAlso CurrentCellAddress.Y >= 0 AndAlso rowIndex <> CurrentCellAddress.Y Then
        bUser = False
        If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
        Dim nPrima As Integer = nReset
        If Not View.LeaveRow() Then Return False
        If nReset <> nPrima Then
          BeginInvoke(New MethodInvoker(Sub() If rowIndex < RowCount AndAlso columnIndex < ColumnCount Then CurrentCell = Me(columnIndex, rowIndex)))
          Return False
        End If
      End If
      Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function

    ' A right click first focuses the row under the pointer (for the context menus); that move,
    ' made or deferred, is its only one: the grid's own move of the click is left out.
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
      bUser = True
      Try
        If e.Button = MouseButtons.Right Then
          Dim h As HitTestInfo = HitTest(e.X, e.Y)
          If h.RowIndex >= 0 AndAlso h.ColumnIndex >= 0 Then CurrentCell = Me(h.ColumnIndex, h.RowIndex)
          bRightClick = True
        End If
        MyBase.OnMouseDown(e)
      Finally
        bUser = False
        bRightClick = False
      End Try
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
      bUser = True
      Try
        MyBase.OnKeyDown(e)
      Finally
        bUser = False
      End Try
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
      bUser = True
      Try
        Return MyBase.ProcessDialogKey(keyData)
      Finally
        bUser = False
      End Try
    End Function

    ' Ends the edit of the cell in progress in the grids inside c.
    Friend Shared Sub EndEdits(ByVal c As Control)
      For Each ch As Control In c.Controls
        If TypeOf ch Is GridGrid AndAlso CType(ch, GridGrid).IsCurrentCellInEditMode Then CType(ch, GridGrid).EndEdit() Else EndEdits(ch)
      Next
    End Sub
  End Class

End Namespace

Namespace Global.DevExpress.XtraGrid.Columns

  Public Class OptionsColumn
    Public Property AllowEdit As Boolean = True
    Public Property AllowSort As DefaultBoolean
    Public Property [ReadOnly] As Boolean
  End Class

  Public Class OptionsColumnFilter
    Public Property AllowFilter As Boolean = True
  End Class

  ' A column: FieldName, Caption, Visible, VisibleIndex and Width are shown live by its view.
  Public Class GridColumn
    Inherits Component
    Friend View As GridView
    Private _caption As String = ""
    Private _field As String = ""
    Private _visible As Boolean
    Private _visibleIndex As Integer = -1
    Private _width As Integer = 75
    ''' <summary>
    ''' AppearanceCell is only stored and is never applied to the cells here, whereas XtraGrid
    ''' paints a column's cells with it. In this stub, FormatCell is the only per-column styling
    ''' hook.
    ''' </summary>
    Public ReadOnly Property AppearanceCell As New AppearanceObject
    ''' <summary>
    ''' FilterMode and OptionsFilter are only stored. This stub has no filtering at all, so unlike
    ''' XtraGrid's column filters they change nothing.
    ''' </summary>
    Public Property FilterMode As ColumnFilterMode
    Public Property Name As String = ""
    Public ReadOnly Property OptionsColumn As New OptionsColumn
    Public ReadOnly Property OptionsFilter As New OptionsColumnFilter

    Public Property Caption As String
      Get
        Return _caption
      End Get
      Set(ByVal value As String)
        _caption = value
        OnChanged()
      End Set
    End Property

    Public Property FieldName As String
      Get
        Return _field
      End Get
      Set(ByVal value As String)
        _field = value
        OnChanged()
      End Set
    End Property

    Public Property Visible As Boolean
      Get
        Return _visible
      End Get
      Set(ByVal value As Boolean)
        _visible = value
        OnChanged()
      End Set
    End Property

    Public Property VisibleIndex As Integer
      Get
        Return _visibleIndex
      End Get
      Set(ByVal value As Integer)
        _visibleIndex = value
        OnChanged()
      End Set
    End Property

    Public Property Width As Integer
      Get
        Return _width
      End Get
      Set(ByVal value As Integer)
        _width = value
        OnChanged()
      End Set
    End Property

    Protected Friend Sub OnChanged()
      If View IsNot Nothing Then View.SyncColumns()
    End Sub

    ' Only the read-only state of its grid column: rebuilding the columns from a focus event breaks the grid.
    Protected Friend Sub OnEditableChanged()
      If View IsNot Nothing Then View.SyncReadOnly(Me)
    End Sub

    Protected Friend Overridable Function CreateCellColumn() As DataGridViewColumn
      Return New DataGridViewTextBoxColumn
    End Function

    Protected Friend Overridable Sub FormatCell(ByVal e As DataGridViewCellFormattingEventArgs)
    End Sub

    ' The value to store for v, just written by the cell's editor.
    Protected Friend Overridable Function ParseEditedValue(ByVal v As Object) As Object
      Return v
    End Function

    ' Whether a check box cell with value v is checked, and the value a click writes in its place.
    Protected Friend Overridable Function IsCheckedValue(ByVal v As Object) As Boolean
      Return TypeOf v Is Boolean AndAlso CBool(v)
    End Function

    Protected Friend Overridable Function ToggleValue(ByVal v As Object) As Object
      Return Not IsCheckedValue(v)
    End Function
  End Class

End Namespace

Namespace Global.DevExpress.XtraGrid.Views.Base

  Public Enum ShowFilterPanelMode
    [Default]
    Never
  End Enum

  ''' <summary>
  ''' Handlers get only Allow, which defaults to True. XtraGrid's RowAllowEventArgs also carries the
  ''' RowHandle of the row being left.
  ''' </summary>
  Public Class RowAllowEventArgs
    Inherits EventArgs
    Public Property Allow As Boolean = True
  End Class

  ''' <summary>
  ''' This class is empty here, while XtraGrid's FocusedRowChangedEventArgs gives the
  ''' PrevFocusedRowHandle and the FocusedRowHandle.
  ''' </summary>
  Public Class FocusedRowChangedEventArgs
    Inherits EventArgs
  End Class

  ''' <summary>
  ''' This class is empty here, so CustomDrawCell handlers learn no cell, column, row handle or
  ''' Graphics. Unlike with XtraGrid's arguments, they cannot mark the cell as handled to take over
  ''' its drawing.
  ''' </summary>
  Public Class RowCellCustomDrawEventArgs
    Inherits EventArgs
  End Class

  Public Class BaseView
    Inherits Component
    Implements ISupportInitialize
    Private _grid As GridControl
    Public Event BeforeLeaveRow(ByVal sender As Object, ByVal e As RowAllowEventArgs)
    Public Event CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs)
    Public Event DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Event KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Property Name As String = ""

    Public Property GridControl As GridControl
      Get
        Return _grid
      End Get
      Set(ByVal value As GridControl)
        If value Is _grid Then Exit Property
        _grid = value
        If value IsNot Nothing Then Attach(value)
      End Set
    End Property

    Friend Overridable Sub Attach(ByVal g As GridControl)
    End Sub

    Friend Overridable Sub Bind(ByVal ds As Object)
    End Sub

    Friend Overridable Sub Refresh()
    End Sub

    Friend bInInit As Boolean

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
      bInInit = True
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
      bInInit = False
      Refresh()
    End Sub

    Protected Function RaiseBeforeLeaveRow() As Boolean
      Dim e As New RowAllowEventArgs
      RaiseEvent BeforeLeaveRow(Me, e)
      Return e.Allow
    End Function

    Protected Sub RaiseCustomDrawCell(ByVal e As RowCellCustomDrawEventArgs)
      RaiseEvent CustomDrawCell(Me, e)
    End Sub

    Protected Sub RaiseDoubleClick(ByVal e As EventArgs)
      RaiseEvent DoubleClick(Me, e)
    End Sub

    Protected Sub RaiseKeyDown(ByVal e As KeyEventArgs)
      RaiseEvent KeyDown(Me, e)
    End Sub

    Protected Sub RaiseMouseDown(ByVal e As MouseEventArgs)
      RaiseEvent MouseDown(Me, e)
    End Sub
  End Class

End Namespace

Namespace Global.DevExpress.XtraGrid.Views.Grid

  Public Enum NewItemRowPosition
    None
    Bottom
  End Enum

  Public Enum GroupFooterShowMode
    [Default]
    Hidden
  End Enum

  Public Class GridOptionsBehavior
    Public Property Editable As Boolean = True
  End Class

  ''' <summary>
  ''' GridOptionsCustomization, GridOptionsFilter, GridOptionsNavigation, GridOptionsSelection and
  ''' GridOptionsView are only stored, and nothing in this stub reads them. Unlike in XtraGrid, they
  ''' change no row sizing, filter editor, Enter or Tab navigation, focused-row look, column auto
  ''' width, new-item row, filter panel or group panel.
  ''' </summary>
  Public Class GridOptionsCustomization
    Public Property AllowRowSizing As Boolean
  End Class

  Public Class GridOptionsFilter
    Public Property AllowFilterEditor As Boolean = True
  End Class

  Public Class GridOptionsNavigation
    Public Property EnterMoveNextColumn As Boolean
    Public Property UseTabKey As Boolean = True
  End Class

  Public Class GridOptionsSelection
    Public Property EnableAppearanceFocusedRow As Boolean = True
  End Class

  Public Class GridOptionsView
    Public Property ColumnAutoWidth As Boolean = True
    Public Property NewItemRowPosition As NewItemRowPosition
    Public Property ShowFilterPanelMode As ShowFilterPanelMode
    Public Property ShowGroupPanel As Boolean = True
  End Class

  ' The view: rows are the items of a BindingSource over the DataSource (row handle = position).
  Public Class GridView
    Inherits BaseView
    Private bs As BindingSource
    Private nLastPos As Integer = -1
    Private rLast As DataRow
    Private cLast As GridColumn
    Private nUpdate As Integer
    Private bSync As Boolean
    Public ReadOnly Property Columns As New List(Of GridColumn)
    Public ReadOnly Property FormatConditions As New List(Of StyleFormatCondition)
    Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
    Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
    Public ReadOnly Property OptionsFilter As New GridOptionsFilter
    Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation
    Public ReadOnly Property OptionsSelection As New GridOptionsSelection
    Public ReadOnly Property OptionsView As New GridOptionsView
    Public Property ActiveFilterEnabled As Boolean = True
    Public Property GroupFooterShowMode As GroupFooterShowMode
    ''' <summary>
    ''' MinRowHeight and RowHeight are only stored. The DataGridView rows keep their own height,
    ''' whereas XtraGrid sizes its rows from these values.
    ''' </summary>
    Public Property MinRowHeight As Integer
    Public Property RowHeight As Integer

    Private ReadOnly Property Dgv As GridGrid
      Get
        Return If(GridControl Is Nothing, Nothing, GridControl.Grid)
      End Get
    End Property

    Protected ReadOnly Property DataBinding As BindingSource
      Get
        Return bs
      End Get
    End Property

    Friend Overrides Sub Attach(ByVal g As GridControl)
      Dim d As GridGrid = g.Grid
      d.View = Me
      AddHandler d.CellFormatting, AddressOf Dgv_CellFormatting
      AddHandler d.CellEndEdit, AddressOf Dgv_CellEndEdit
      AddHandler d.CellBeginEdit, AddressOf Dgv_CellBeginEdit
      AddHandler d.CurrentCellChanged, Sub(s, e) CheckFocus()
      AddHandler d.CellMouseClick, Sub(s, e) If e.Button = MouseButtons.Left Then ToggleCheck(e.ColumnIndex, e.RowIndex)
      AddHandler d.DataError, Sub(s, e) e.ThrowException = False
      AddHandler d.CellPainting, AddressOf Dgv_CellPainting
      AddHandler d.KeyDown, AddressOf Dgv_KeyDown
      ' Any button focuses the grid (a right click too, before its menu opens), as DevExpress does.
      AddHandler d.MouseDown, Sub(s, e)
                                If Not d.Focused Then d.Focus()
                                RaiseMouseDown(e)
                              End Sub
      AddHandler d.DoubleClick, Sub(s, e) RaiseDoubleClick(e)
      If g.DataSource IsNot Nothing Then Bind(g.DataSource) Else SyncColumns()
    End Sub

    Friend Overrides Sub Bind(ByVal ds As Object)
      If bs IsNot Nothing Then RemoveHandler bs.CurrentChanged, AddressOf Bs_CurrentChanged
      bs = TryCast(ds, BindingSource)
      If bs Is Nothing AndAlso ds IsNot Nothing Then bs = New BindingSource(ds, "")
      If bs IsNot Nothing Then AddHandler bs.CurrentChanged, AddressOf Bs_CurrentChanged
      If Dgv IsNot Nothing Then
        SyncColumns()
        Dgv.DataSource = bs
      End If
      CheckFocus()
    End Sub

    Friend Overrides Sub Refresh()
      SyncColumns()
    End Sub

    Private Sub Bs_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs)
      CheckFocus()
    End Sub

    Friend Sub SyncReadOnly(ByVal gc As GridColumn)
      If Dgv Is Nothing Then Exit Sub
      For Each c As DataGridViewColumn In Dgv.Columns
        If c.Tag Is gc Then c.ReadOnly = TypeOf c Is DataGridViewCheckBoxColumn OrElse Not IsCellEditable(gc, Nothing)
      Next
    End Sub

    ' Builds the grid's columns again from Columns, in VisibleIndex order.
    Friend Sub SyncColumns()
      Dim d As GridGrid = Dgv
      If d Is Nothing OrElse bInInit Then Exit Sub
      Dim ordered As List(Of GridColumn) = Columns.OrderBy(Function(c) If(c.Visible AndAlso c.VisibleIndex >= 0, c.VisibleIndex, Integer.MaxValue)).ToList()
      bSync = True
      Try
        d.Columns.Clear()
        For Each gc As GridColumn In ordered
          gc.View = Me
          Dim c As DataGridViewColumn = gc.CreateCellColumn()
          c.Name = gc.Name
          c.DataPropertyName = gc.FieldName
          c.HeaderText = gc.Caption
          c.Width = If(gc.Width > 0, gc.Width, 75)
          c.Visible = gc.Visible
          c.SortMode = If(gc.OptionsColumn.AllowSort = DefaultBoolean.False, DataGridViewColumnSortMode.NotSortable, DataGridViewColumnSortMode.Automatic)
          c.ReadOnly = TypeOf c Is DataGridViewCheckBoxColumn OrElse Not IsCellEditable(gc, Nothing)
          c.Tag = gc
          d.Columns.Add(c)
        Next
        ShowFocusedRow(False)
      Finally
        bSync = False
      End Try
      CheckFocus()
    End Sub

    ' Puts the grid's current cell on the focused row (first visible column when none).
    Protected Sub ShowFocusedRow(ByVal bFocus As Boolean)
      Dim d As GridGrid = Dgv
      If d Is Nothing OrElse bs Is Nothing OrElse bs.Position < 0 OrElse bs.Position >= d.RowCount Then Exit Sub
      Dim c As DataGridViewColumn = d.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
      If c Is Nothing Then Exit Sub
      Try
        If d.CurrentCell Is Nothing OrElse d.CurrentCell.RowIndex <> bs.Position Then d.CurrentCell = d(c.Index, bs.Position)
        If bFocus Then d.Focus()
      Catch ex As Exception
      End Try
    End Sub

    Private Function ColumnAt(ByVal i As Integer) As GridColumn
      If i < 0 OrElse Dgv Is Nothing OrElse i >= Dgv.Columns.Count Then Return Nothing
      Return TryCast(Dgv.Columns(i).Tag, GridColumn)
    End Function

    Private Function RowViewAt(ByVal i As Integer) As DataRowView
      If bs Is Nothing OrElse i < 0 OrElse i >= bs.Count Then Return Nothing
      Return TryCast(bs(i), DataRowView)
    End Function

    Private Sub Dgv_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
      Dim gc As GridColumn = ColumnAt(e.ColumnIndex)
      Dim drv As DataRowView = RowViewAt(e.RowIndex)
      If drv IsNot Nothing Then
        FormatRow(drv.Row, e.CellStyle)
        For Each fc As StyleFormatCondition In FormatConditions
          If (fc.ApplyToRow OrElse fc.Column Is gc) AndAlso fc.Matches(drv.Row) Then
            If fc.Appearance.bFontSet Then e.CellStyle.Font = fc.Appearance.Font
            If Not fc.Appearance.BackColor.IsEmpty Then e.CellStyle.BackColor = fc.Appearance.BackColor
          End If
        Next
      End If
      If gc IsNot Nothing Then gc.FormatCell(e)
    End Sub

    Private Sub Dgv_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs)
      Dim gc As GridColumn = ColumnAt(e.ColumnIndex)
      If gc Is Nothing OrElse Not IsCellEditable(gc, RowViewAt(e.RowIndex)) Then e.Cancel = True
    End Sub

    ' Mono raises no CellParsing: an edited value is put right here.
    Private Sub Dgv_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
      Dim gc As GridColumn = ColumnAt(e.ColumnIndex)
      Dim drv As DataRowView = RowViewAt(e.RowIndex)
      If gc Is Nothing OrElse drv Is Nothing OrElse Not drv.Row.Table.Columns.Contains(gc.FieldName) Then Exit Sub
      Dim v As Object = gc.ParseEditedValue(drv(gc.FieldName))
      If Not Equals(v, drv(gc.FieldName)) Then drv(gc.FieldName) = v
    End Sub

    ' Check box cells are drawn here from the column's checked value (Mono draws only Boolean
    ' values and ignores the formatted one) and toggled here (their grid column is read-only), writing the column's value to the row.
    Private Sub Dgv_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
      If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
      RaiseCustomDrawCell(New RowCellCustomDrawEventArgs)
      If Not TypeOf Dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then Exit Sub
      e.Paint(e.ClipBounds, e.PaintParts And Not DataGridViewPaintParts.ContentForeground)
      Dim pt As New Point(e.CellBounds.X + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Y + (e.CellBounds.Height - 13) \ 2)
      Dim bChecked As Boolean = ColumnAt(e.ColumnIndex) IsNot Nothing AndAlso ColumnAt(e.ColumnIndex).IsCheckedValue(e.Value)
      CheckBoxRenderer.DrawCheckBox(e.Graphics, pt, If(bChecked, VisualStyles.CheckBoxState.CheckedNormal, VisualStyles.CheckBoxState.UncheckedNormal))
      e.Handled = True
    End Sub

    Private Sub Dgv_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
      RaiseKeyDown(e)
      If e.KeyCode = Keys.Space AndAlso Dgv.CurrentCell IsNot Nothing Then ToggleCheck(Dgv.CurrentCell.ColumnIndex, Dgv.CurrentCell.RowIndex)
    End Sub

    Private Sub ToggleCheck(ByVal nCol As Integer, ByVal nRow As Integer)
      Dim gc As GridColumn = ColumnAt(nCol)
      Dim drv As DataRowView = RowViewAt(nRow)
      If gc Is Nothing OrElse drv Is Nothing OrElse Not TypeOf Dgv.Columns(nCol) Is DataGridViewCheckBoxColumn Then Exit Sub
      If Not IsCellEditable(gc, drv) OrElse Not drv.Row.Table.Columns.Contains(gc.FieldName) Then Exit Sub
      drv.Row(gc.FieldName) = If(gc.ToggleValue(drv.Row(gc.FieldName)), DBNull.Value)
    End Sub

    ' Raises the focus events when the focused row or column has changed since the last call.
    Private Sub CheckFocus()
      If bSync Then Exit Sub
      Dim nPos As Integer = If(bs Is Nothing, -1, bs.Position)
      Dim drv As DataRowView = RowViewAt(nPos)
      Dim r As DataRow = If(drv Is Nothing, Nothing, drv.Row)
      Dim c As GridColumn = FocusedColumn
      Dim bRow As Boolean = nPos <> nLastPos OrElse r IsNot rLast
      Dim bCol As Boolean = c IsNot cLast AndAlso r IsNot Nothing
      nLastPos = nPos
      rLast = r
      cLast = c
      If bRow OrElse bCol Then OnFocusChanged(bRow)
    End Sub

    Friend Function LeaveRow() As Boolean
      Return CanLeaveRow()
    End Function

    Protected Overridable Function CanLeaveRow() As Boolean
      PostEditor()
      Return RaiseBeforeLeaveRow()
    End Function

    ' Writes a value still in the cell's editor to the row.
    Protected Sub PostEditor()
      If Dgv IsNot Nothing AndAlso Dgv.IsCurrentCellInEditMode Then Dgv.EndEdit()
    End Sub

    Protected Overridable Sub OnFocusChanged(ByVal bRowChanged As Boolean)
    End Sub

    Protected Overridable Function IsCellEditable(ByVal col As GridColumn, ByVal drv As DataRowView) As Boolean
      Return OptionsBehavior.Editable AndAlso col.OptionsColumn.AllowEdit AndAlso Not col.OptionsColumn.ReadOnly
    End Function

    Protected Overridable Sub FormatRow(ByVal r As DataRow, ByVal style As DataGridViewCellStyle)
    End Sub

    Public ReadOnly Property RowCount As Integer
      Get
        Return If(bs Is Nothing, 0, bs.Count)
      End Get
    End Property

    Public Function GetDataRow(ByVal rowHandle As Integer) As DataRow
      Dim drv As DataRowView = RowViewAt(rowHandle)
      Return If(drv Is Nothing, Nothing, drv.Row)
    End Function

    ' -1 when there is no row; setting it moves the current row (clamped to the rows there are).
    Public Property FocusedRowHandle As Integer
      Get
        Return If(bs Is Nothing, -1, bs.Position)
      End Get
      Set(ByVal value As Integer)
        If bs Is Nothing OrElse bs.Count = 0 Then Exit Property
        value = Math.Max(0, Math.Min(value, bs.Count - 1))
        If value = bs.Position Then Exit Property
        If Not CanLeaveRow() Then Exit Property
        bs.Position = value
        ShowFocusedRow(False)
      End Set
    End Property

    Public ReadOnly Property FocusedColumn As GridColumn
      Get
        Dim d As GridGrid = Dgv
        If d IsNot Nothing AndAlso d.CurrentCell IsNot Nothing Then Return ColumnAt(d.CurrentCell.ColumnIndex)
        Return Columns.Where(Function(c) c.Visible).OrderBy(Function(c) If(c.VisibleIndex >= 0, c.VisibleIndex, Integer.MaxValue)).FirstOrDefault()
      End Get
    End Property

    Public ReadOnly Property Focused As Boolean
      Get
        Return GridControl IsNot Nothing AndAlso GridControl.ContainsFocus
      End Get
    End Property

    ' With no data row focused, the new-item row is: its cells hold the empty values of a new row.
    Public Function GetFocusedRowCellValue(ByVal col As GridColumn) As Object
      Dim r As DataRow = GetDataRow(FocusedRowHandle)
      Dim dt As DataTable = If(r IsNot Nothing, r.Table, If(bs IsNot Nothing AndAlso TypeOf bs.List Is DataView, CType(bs.List, DataView).Table, Nothing))
      If dt Is Nothing OrElse col Is Nothing OrElse Not dt.Columns.Contains(col.FieldName) Then Return Nothing
      Return If(r Is Nothing, dt.Columns(col.FieldName).DefaultValue, r(col.FieldName))
    End Function

    Public Sub SetRowCellValue(ByVal rowHandle As Integer, ByVal fieldName As String, ByVal value As Object)
      Dim r As DataRow = GetDataRow(rowHandle)
      If r IsNot Nothing Then r(fieldName) = If(value, DBNull.Value)
    End Sub

    Public Sub RefreshData()
      If bs IsNot Nothing Then bs.ResetBindings(False)
      If Dgv IsNot Nothing Then Dgv.Invalidate()
      CheckFocus()
    End Sub

    ''' <summary>
    ''' BeginUpdate only counts nesting, so repainting is not held back in between, unlike XtraGrid.
    ''' EndUpdate just invalidates the grid once the count is back to zero, and an unmatched
    ''' EndUpdate leaves the count at zero.
    ''' </summary>
    Public Sub BeginUpdate()
      nUpdate += 1
    End Sub

    Public Sub EndUpdate()
      nUpdate = Math.Max(0, nUpdate - 1)
      If nUpdate = 0 AndAlso Dgv IsNot Nothing Then Dgv.Invalidate()
    End Sub
  End Class

End Namespace
