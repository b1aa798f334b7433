' Stand-in for the control library's DevExpress.XtraBars: bars shown as tool strips, sub items as drop-down menus, shortcuts.
Imports System.ComponentModel

Namespace Global.DevExpress.XtraBars

  Public Enum BarLinkUserDefines
    None
  End Enum

  Public Enum BarDockStyle
    Top
  End Enum

  Public Enum BarItemPaintStyle
    [Default]
    CaptionInMenu
  End Enum

  Public Enum BarItemLinkAlignment
    [Default]
    Right
  End Enum

  Public Class ItemClickEventArgs
    Inherits EventArgs
  End Class

  Public Class BarShortcut
    Friend ReadOnly Key As Keys
    Public Sub New(ByVal k As Keys)
      Key = k
    End Sub
  End Class

  ' One link of a bar or sub item: the item, with a separator before it when BeginGroup.
  Public Class LinkPersistInfo
    Friend ReadOnly Item As BarItem
    Friend ReadOnly BeginGroup As Boolean
    Public Sub New(ByVal oItem As BarItem, Optional ByVal bBeginGroup As Boolean = False)
      Item = oItem
      BeginGroup = bBeginGroup
    End Sub
    Public Sub New(ByVal userDefines As BarLinkUserDefines, ByVal bUserValue As Boolean, ByVal oItem As BarItem, ByVal bBeginGroup As Boolean)
      Me.New(oItem, bBeginGroup)
    End Sub
  End Class

  Public Class BarOptions
    Public Property AllowQuickCustomization As Boolean
    Public Property DisableClose As Boolean
    Public Property DrawDragBorder As Boolean
    Public Property UseWholeRow As Boolean
  End Class

  Public Class BarDockControl
    Inherits Control
  End Class

  ' A command; it is shown by one tool strip item per place it is linked in, and its
  ' Caption, Glyph, Enabled and Visible are applied to all of them at once.
  Public Class BarItem
    Inherits Component
    Public Event ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
    Private _caption As String = ""
    Private _enabled As Boolean = True
    Private _visible As Boolean = True
    Private _glyph As Image
    Private _glyphPath As String = ""
    Friend ReadOnly Shown As New List(Of ToolStripItem)
    Public Property Alignment As BarItemLinkAlignment
    Public Property Description As String
    Public Property Hint As String
    Public Property Id As Integer
    Public Property ItemShortcut As BarShortcut
    Public Property Manager As BarManager
    Public Property Name As String
    Public Property PaintStyle As BarItemPaintStyle

    Public Property Caption As String
      Get
        Return _caption
      End Get
      Set(ByVal value As String)
        _caption = value
        UpdateShown()
      End Set
    End Property

    Public Property Enabled As Boolean
      Get
        Return _enabled
      End Get
      Set(ByVal value As Boolean)
        _enabled = value
        UpdateShown()
      End Set
    End Property

    Public Property Visible As Boolean
      Get
        Return _visible
      End Get
      Set(ByVal value As Boolean)
        _visible = value
        UpdateShown()
      End Set
    End Property

    Public Property Glyph As Image
      Get
        Return _glyph
      End Get
      Set(ByVal value As Image)
        _glyph = value
        UpdateShown()
      End Set
    End Property

    ' The host's items (NTSBar*Item) set it: that image file ("\" or "/" path) becomes the Glyph when
    ' it is there. Read from memory, since Image.FromFile ignores MONO_IOMAP.
    Public Property GlyphPath As String
      Get
        Return _glyphPath
      End Get
      Set(ByVal value As String)
        _glyphPath = value
        If String.IsNullOrWhiteSpace(value) Then Exit Property
        Dim strFile As String = value.Replace("\"c, "/"c)
        If Not IO.File.Exists(strFile) Then Exit Property
        Try
          Glyph = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(strFile)))
        Catch ex As Exception
        End Try
      End Set
    End Property

    ' Links of a sub item (Nothing for a plain item).
    Protected Friend Overridable ReadOnly Property SubLinks As List(Of LinkPersistInfo)
      Get
        Return Nothing
      End Get
    End Property

    Protected Friend Overridable ReadOnly Property IsChecked As Boolean
      Get
        Return False
      End Get
    End Property

    ' As leaving the cell does, a click first ends the edit of a grid cell in progress on the bars' form.
    Protected Friend Overridable Sub OnItemClick()
      If Manager IsNot Nothing AndAlso Manager.Form IsNot Nothing Then XtraGrid.GridGrid.EndEdits(Manager.Form)
      RaiseEvent ItemClick(Me, New ItemClickEventArgs)
    End Sub

    Protected Sub UpdateShown()
      For Each t As ToolStripItem In Shown
        t.Visible = _visible
        If TypeOf t Is ToolStripSeparator Then Continue For
        t.Text = _caption
        t.Image = _glyph
        t.Enabled = _enabled
        t.ToolTipText = If(String.IsNullOrEmpty(Hint), _caption, Hint)
        If TypeOf t Is ToolStripButton Then CType(t, ToolStripButton).Checked = IsChecked
        If TypeOf t Is ToolStripMenuItem AndAlso SubLinks Is Nothing Then CType(t, ToolStripMenuItem).Checked = IsChecked
      Next
    End Sub

    Friend Function CreateShown(ByVal bInMenu As Boolean) As ToolStripItem
      Dim t As ToolStripItem
      If SubLinks IsNot Nothing Then
        Dim d As ToolStripDropDownItem = If(bInMenu, CType(New ToolStripMenuItem, ToolStripDropDownItem), New ToolStripDropDownButton)
        AddLinks(d.DropDownItems, SubLinks, True)
        t = d
      Else
        t = If(bInMenu, CType(New ToolStripMenuItem, ToolStripItem), New ToolStripButton)
        AddHandler t.Click, Sub() OnItemClick()
      End If
      t.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
      Return Track(t)
    End Function

    Private Function Track(ByVal t As ToolStripItem) As ToolStripItem
      t.Tag = Me
      Shown.Add(t)
      UpdateShown()
      Return t
    End Function

    ' Forgets the items shown by a menu that is built again (popup menus).
    Friend Shared Sub Unshow(ByVal items As ToolStripItemCollection)
      For Each t As ToolStripItem In items
        If TypeOf t Is ToolStripDropDownItem Then Unshow(CType(t, ToolStripDropDownItem).DropDownItems)
        If TypeOf t.Tag Is BarItem Then CType(t.Tag, BarItem).Shown.Remove(t)
      Next
    End Sub

    Friend Shared Sub AddLinks(ByVal items As ToolStripItemCollection, ByVal links As List(Of LinkPersistInfo), ByVal bInMenu As Boolean)
      For Each l As LinkPersistInfo In links
        If l.Item Is Nothing Then Continue For
        ' The separator is shown and hidden with its item.
        If l.BeginGroup AndAlso items.Count > 0 Then items.Add(l.Item.Track(New ToolStripSeparator))
        items.Add(l.Item.CreateShown(bInMenu))
      Next
    End Sub
  End Class

  Public Class Bar
    Inherits Component
    Friend Strip As ToolStrip
    Public Property BarName As String
    Public Property DockCol As Integer
    Public Property DockRow As Integer
    Public Property DockStyle As BarDockStyle
    Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
    Public ReadOnly Property OptionsBar As New BarOptions
    Public Property Text As String
  End Class

  ' A context menu of links, shown at a screen point; its items are built again at each showing.
  Public Class PopupMenu
    Inherits Component
    Private oMenu As ContextMenuStrip
    Public Property Manager As BarManager

    Protected Overridable Function GetLinks() As List(Of LinkPersistInfo)
      Return Nothing
    End Function

    Public Sub ShowPopup(ByVal pt As Point)
      Dim links As List(Of LinkPersistInfo) = GetLinks()
      If links Is Nothing Then Exit Sub
      If oMenu Is Nothing Then oMenu = New ContextMenuStrip With {.ShowItemToolTips = True}
      BarItem.Unshow(oMenu.Items)
      oMenu.Items.Clear()
      BarItem.AddLinks(oMenu.Items, links, True)
      oMenu.Show(pt)
    End Sub
  End Class

  ' Shows its bars as tool strips docked at the top of Form (built at EndInit, or when Form is
  ' set outside BeginInit/EndInit), wrapping onto more rows where one is too short (Mono draws
  ' overflowing items over the others), and runs the items' shortcuts for keys pressed on that form.
  Public Class BarManager
    Inherits Component
    Implements ISupportInitialize
    Private Shared ReadOnly Managers As New List(Of BarManager)
    Private Shared oFilter As KeyFilter
    Private _form As Control
    Private bInInit As Boolean
    Public Property AllowCustomization As Boolean
    Public ReadOnly Property Bars As New List(Of Bar)
    Public ReadOnly Property DockControls As New List(Of BarDockControl)
    Public ReadOnly Property Items As New List(Of BarItem)
    Public Property MaxItemId As Integer

    Public Property Form As Control
      Get
        Return _form
      End Get
      Set(ByVal value As Control)
        _form = value
        If Not bInInit Then Build()
      End Set
    End Property

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
      bInInit = True
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
      bInInit = False
      Build()
    End Sub

    Private Sub Build()
      If _form Is Nothing Then Exit Sub
      For Each it As BarItem In Items
        it.Manager = Me
      Next
      For Each b As Bar In Bars
        If b.Strip IsNot Nothing Then Continue For
        b.Strip = New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden, .Text = b.Text, .ShowItemToolTips = True,
                                      .LayoutStyle = ToolStripLayoutStyle.Flow}
        BarItem.AddLinks(b.Strip.Items, b.LinksPersistInfo, False)
        _form.Controls.Add(b.Strip)
      Next
      SyncLock Managers
        If Not Managers.Contains(Me) Then Managers.Add(Me)
        If oFilter Is Nothing Then
          oFilter = New KeyFilter
          Application.AddMessageFilter(oFilter)
        End If
      End SyncLock
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      SyncLock Managers
        Managers.Remove(Me)
      End SyncLock
      MyBase.Dispose(disposing)
    End Sub

    Private Function RunShortcut(ByVal frm As Form, ByVal k As Keys) As Boolean
      If _form Is Nothing OrElse _form.FindForm() IsNot frm Then Return False
      For Each it As BarItem In Items
        If it.ItemShortcut IsNot Nothing AndAlso it.ItemShortcut.Key = k AndAlso it.Enabled AndAlso it.Visible Then
          it.OnItemClick()
          Return True
        End If
      Next
      Return False
    End Function

    ' Sees key presses before the focused control does, on any form of the process.
    Private Class KeyFilter
      Implements IMessageFilter
      Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg <> &H100 AndAlso m.Msg <> &H104 Then Return False
        Dim c As Control = Control.FromChildHandle(m.HWnd)
        If c Is Nothing Then Return False
        Dim frm As Form = c.FindForm()
        If frm Is Nothing Then Return False
        Dim k As Keys = CType(CInt(m.WParam.ToInt64() And &HFFFF), Keys) Or Control.ModifierKeys
        Dim lst() As BarManager
        SyncLock Managers
          lst = Managers.ToArray()
        End SyncLock
        For Each bm As BarManager In lst
          If bm._form IsNot Nothing AndAlso bm._form.IsDisposed Then
            SyncLock Managers
              Managers.Remove(bm)
            End SyncLock
          ElseIf bm.RunShortcut(frm, k) Then
            Return True
          End If
        Next
        Return False
      End Function
    End Class
  End Class

End Namespace
