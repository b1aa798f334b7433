' Stand-in for the host's NTS editors and containers, on WinForms and the control library stand-in; NTSBindField(bs) binds NTSDbField.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Friend Module NTSBinding
  ' A binding of property strProp to the column of strDbField ("TABLE.column"), or Nothing when
  ' the field is blank or bs shows another table or has no such column. It is not added yet.
  Friend Function NTSCreaBinding(ByVal ctl As Control, ByVal strProp As String, ByVal strDbField As String, ByVal bs As BindingSource) As Binding
    If String.IsNullOrEmpty(strDbField) OrElse bs Is Nothing Then Return Nothing
    Dim nDot As Integer = strDbField.IndexOf("."c)
    Dim strTab As String = If(nDot > 0, strDbField.Substring(0, nDot), "")
    Dim strCol As String = strDbField.Substring(nDot + 1)
    Dim dt As DataTable = TryCast(bs.DataSource, DataTable)
    If dt Is Nothing AndAlso TypeOf bs.DataSource Is DataSet AndAlso CType(bs.DataSource, DataSet).Tables.Contains(bs.DataMember) Then dt = CType(bs.DataSource, DataSet).Tables(bs.DataMember)
    If dt IsNot Nothing AndAlso strTab <> "" AndAlso Not String.Equals(dt.TableName, strTab, StringComparison.OrdinalIgnoreCase) Then Return Nothing
    If bs.GetItemProperties(Nothing).Find(strCol, True) Is Nothing Then Return Nothing
    Dim old As Binding = ctl.DataBindings(strProp)
    If old IsNot Nothing Then ctl.DataBindings.Remove(old)
    Return New Binding(strProp, bs, strCol, True, DataSourceUpdateMode.OnPropertyChanged)
  End Function
End Module

Public Class NTSPanel
  Inherits Panel
  Implements ISupportInitialize
  Private _border As BorderStyles
  Public ReadOnly Property Appearance As New AppearanceObject
  Public ReadOnly Property LookAndFeel As New UserLookAndFeel
  Public Property NTSActiveTrasparency As Boolean

  Public Shadows Property BorderStyle As BorderStyles
    Get
      Return _border
    End Get
    Set(ByVal value As BorderStyles)
      _border = value
      MyBase.BorderStyle = If(value = BorderStyles.Simple, System.Windows.Forms.BorderStyle.FixedSingle, System.Windows.Forms.BorderStyle.None)
    End Set
  End Property

  Public Sub BeginInit() Implements ISupportInitialize.BeginInit
  End Sub
  Public Sub EndInit() Implements ISupportInitialize.EndInit
  End Sub
End Class

Public Class NTSGroupBox
  Inherits GroupBox
  Implements ISupportInitialize
  Public ReadOnly Property Appearance As New AppearanceObject
  Public Sub BeginInit() Implements ISupportInitialize.BeginInit
  End Sub
  Public Sub EndInit() Implements ISupportInitialize.EndInit
  End Sub
End Class

Public Class NTSLabel
  Inherits Label
  Public Property NTSDbField As String = ""
  Public Property Tooltip As String = ""
End Class

Public Class NTSTextBoxStr
  Inherits TextBox
  Public Property NTSDbField As String = ""
  Public Property NTSForzaVisZoom As Boolean
  Public Property NTSOldValue As String = ""
  Public ReadOnly Property Properties As New RepositoryItemTextEdit

  Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strDescr As String, ByVal nMaxLen As Integer, Optional ByVal bVuoto As Boolean = True)
    If nMaxLen > 0 Then MaxLength = nMaxLen
  End Sub

  Public Sub NTSSetParamZoom(ByVal strZoom As String)
  End Sub

  Public Sub NTSBindField(ByVal bs As BindingSource)
    Dim b As Binding = NTSCreaBinding(Me, "Text", NTSDbField, bs)
    If b IsNot Nothing Then DataBindings.Add(b)
  End Sub
End Class

Public Class NTSTextBoxNum
  Inherits TextBox
  Public Property NTSDbField As String = ""
  Public Property NTSFormat As String = ""
  Public Property NTSForzaVisZoom As Boolean
  Public Property NTSOldValue As String = ""
  Public ReadOnly Property Properties As New RepositoryItemTextEdit

  Public Sub New()
    TextAlign = HorizontalAlignment.Right
  End Sub

  Public Property EditValue As Object
    Get
      Return Text
    End Get
    Set(ByVal value As Object)
      Text = Convert.ToString(value)
    End Set
  End Property

  ' (format, digits, minimum, maximum): the digits limit the length.
  Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strDescr As String, ByVal strFormato As String, Optional ByVal nCifre As Integer = 0, Optional ByVal dMin As Decimal = 0, Optional ByVal dMax As Decimal = 0)
    NTSFormat = strFormato
    If nCifre > 0 Then MaxLength = nCifre
  End Sub

  Public Sub NTSSetParamTabe(ByVal Menu As CLE__MENU, ByVal strDescr As String, ByVal nTabella As Integer)
  End Sub

  Public Sub NTSBindField(ByVal bs As BindingSource)
    Dim b As Binding = NTSCreaBinding(Me, "Text", NTSDbField, bs)
    If b IsNot Nothing Then DataBindings.Add(b)
  End Sub
End Class

Public Class NTSMemoBox
  Inherits TextBox
  Public Property NTSDbField As String = ""
  Public ReadOnly Property Properties As New RepositoryItemMemoEdit

  Public Sub New()
    Multiline = True
    ScrollBars = System.Windows.Forms.ScrollBars.Vertical
  End Sub

  Public Sub NTSBindField(ByVal bs As BindingSource)
    Dim b As Binding = NTSCreaBinding(Me, "Text", NTSDbField, bs)
    If b IsNot Nothing Then DataBindings.Add(b)
  End Sub
End Class

' DrawItem carries the library's arguments; with a handler attached the list is owner-drawn
' and an item the handler leaves unhandled is drawn as usual.
Public Class NTSComboBox
  Inherits ComboBox
  Private evDraw As EventHandler(Of ListBoxDrawItemEventArgs)
  Public Property NTSDbField As String = ""
  Public ReadOnly Property Properties As New RepositoryItemComboBox

  Public Shadows Custom Event DrawItem As EventHandler(Of ListBoxDrawItemEventArgs)
    AddHandler(ByVal value As EventHandler(Of ListBoxDrawItemEventArgs))
      evDraw = CType([Delegate].Combine(evDraw, value), EventHandler(Of ListBoxDrawItemEventArgs))
      DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
    End AddHandler
    RemoveHandler(ByVal value As EventHandler(Of ListBoxDrawItemEventArgs))
      evDraw = CType([Delegate].Remove(evDraw, value), EventHandler(Of ListBoxDrawItemEventArgs))
    End RemoveHandler
    RaiseEvent(ByVal sender As Object, ByVal e As ListBoxDrawItemEventArgs)
      If evDraw IsNot Nothing Then evDraw.Invoke(sender, e)
    End RaiseEvent
  End Event

  Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
    If e.Index < 0 OrElse e.Index >= Items.Count Then
      e.DrawBackground()
      Exit Sub
    End If
    Dim strItem As String = GetItemText(Items(e.Index))
    Dim a As New ListBoxDrawItemEventArgs(e.Graphics, e.Bounds, strItem, e.BackColor)
    RaiseEvent DrawItem(Me, a)
    If Not a.Handled Then
      e.DrawBackground()
      Using br As New SolidBrush(e.ForeColor)
        e.Graphics.DrawString(strItem, e.Font, br, e.Bounds)
      End Using
    End If
    e.DrawFocusRectangle()
  End Sub

  Public Sub NTSSetParam(ByVal strDescr As String)
  End Sub

  ' Between DataSource and ValueMember the value is the whole row: the change is raised once ValueMember is set
  ' (Mono's ValueMember does not raise it).
  Protected Overrides Sub OnSelectedValueChanged(ByVal e As EventArgs)
    If DataSource IsNot Nothing AndAlso ValueMember = "" Then Exit Sub
    MyBase.OnSelectedValueChanged(e)
  End Sub

  Protected Overrides Sub OnValueMemberChanged(ByVal e As EventArgs)
    MyBase.OnValueMemberChanged(e)
    OnSelectedValueChanged(e)
  End Sub

  Public Sub NTSBindField(ByVal bs As BindingSource)
    Dim b As Binding = NTSCreaBinding(Me, "SelectedValue", NTSDbField, bs)
    If b IsNot Nothing Then DataBindings.Add(b)
  End Sub
End Class

Public Class NTSCheckBoxText
  Public Property NTSDbField As String = ""
End Class

' The check box's settings; its Caption is the text the check box shows.
Public Class NTSCheckBoxProperties
  Inherits RepositoryItemCheckEdit
  Private ReadOnly ck As CheckBox
  Public Sub New(ByVal owner As CheckBox)
    ck = owner
  End Sub
  Public Overrides Property Caption As String
    Get
      Return MyBase.Caption
    End Get
    Set(ByVal value As String)
      MyBase.Caption = value
      ck.Text = value
    End Set
  End Property
End Class

' Checked stands for NTSCheckValue, unchecked for NTSUnCheckValue (the values bound and stored).
Public Class NTSCheckBox
  Inherits CheckBox
  Public Property NTSCheckValue As String = "S"
  Public Property NTSUnCheckValue As String = "N"
  Public ReadOnly Property NTSText As New NTSCheckBoxText
  Public ReadOnly Property Properties As NTSCheckBoxProperties

  Public Sub New()
    Properties = New NTSCheckBoxProperties(Me)
  End Sub

  Public Property EditValue As Object
    Get
      Return Checked
    End Get
    Set(ByVal value As Object)
      Checked = If(TypeOf value Is Boolean, CBool(value), Convert.ToString(value) = NTSCheckValue)
    End Set
  End Property

  Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strDescr As String, ByVal strCheck As String, ByVal strUnCheck As String)
    NTSCheckValue = strCheck
    NTSUnCheckValue = strUnCheck
  End Sub

  Public Sub NTSBindField(ByVal bs As BindingSource)
    Dim b As Binding = NTSCreaBinding(Me, "Checked", NTSText.NTSDbField, bs)
    If b Is Nothing Then Exit Sub
    AddHandler b.Format, Sub(s, e) e.Value = (Convert.ToString(e.Value) = NTSCheckValue)
    AddHandler b.Parse, Sub(s, e) e.Value = If(CBool(e.Value), NTSCheckValue, NTSUnCheckValue)
    DataBindings.Add(b)
  End Sub
End Class

Public Class NTSButton
  Inherits Button
  Public Property ImagePath As String = ""
  Public Property ImageText As String = ""
  Public Property NTSContextMenu As Object
End Class

Public Class NTSTreeView
  Inherits TreeView
End Class

Public Class NTSSplitter
  Inherits Splitter
End Class

' A save-file dialog with the settings given (SaveFileDialog itself cannot be inherited).
Public Class NTSSaveFileDialog
  Inherits CommonDialog
  Public Property AddExtension As Boolean = True
  Public Property CheckFileExists As Boolean
  Public Property CheckPathExists As Boolean = True
  Public Property DefaultExt As String = ""
  Public Property FileName As String = ""
  Public Property Filter As String = ""
  Public Property FilterIndex As Integer = 1
  Public Property InitialDirectory As String = ""
  Public Property OverwritePrompt As Boolean = True
  Public Property ShowHelp As Boolean
  Public Property Title As String = ""
  Public Property ValidateNames As Boolean = True

  Public Overrides Sub Reset()
  End Sub

  Protected Overrides Function RunDialog(ByVal hwndOwner As IntPtr) As Boolean
    Using d As New SaveFileDialog With {.AddExtension = AddExtension, .CheckFileExists = CheckFileExists, .CheckPathExists = CheckPathExists,
                                        .DefaultExt = DefaultExt, .FileName = FileName, .Filter = Filter, .FilterIndex = FilterIndex,
                                        .InitialDirectory = InitialDirectory, .OverwritePrompt = OverwritePrompt, .Title = Title, .ValidateNames = ValidateNames}
      If d.ShowDialog() <> DialogResult.OK Then Return False
      FileName = d.FileName
      FilterIndex = d.FilterIndex
      Return True
    End Using
  End Function
End Class

Public Class NTSToolTipController
  Inherits Component
End Class
