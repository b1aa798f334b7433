' Stand-in for the host's bars and menus (NTSBarManager, NTSBar, NTSBar*Item, NTSPopupMenu) on the control library stand-in's bars.
Imports DevExpress.XtraBars

Public Class NTSBarManager
  Inherits BarManager
End Class

Public Class NTSBar
  Inherits Bar
  ' The tool strip already shows each item's Hint (or Caption) as its tool tip.
  Public Sub NTSSetToolTip()
  End Sub
End Class

Public Class NTSBarButtonItem
  Inherits BarItem
End Class

Public Class NTSBarSubItem
  Inherits BarItem
  Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)

  Protected Overrides ReadOnly Property SubLinks As List(Of LinkPersistInfo)
    Get
      Return LinksPersistInfo
    End Get
  End Property
End Class

' With NTSIsCheckBox a click toggles Checked; CheckedChanged follows every change of Checked.
Public Class NTSBarMenuItem
  Inherits BarItem
  Private _checked As Boolean
  Public Event CheckedChanged(ByVal sender As Object, ByVal e As ItemClickEventArgs)
  Public Property NTSIsCheckBox As Boolean

  Public Property Checked As Boolean
    Get
      Return _checked
    End Get
    Set(ByVal value As Boolean)
      If value = _checked Then Exit Property
      _checked = value
      UpdateShown()
      RaiseEvent CheckedChanged(Me, New ItemClickEventArgs)
    End Set
  End Property

  Protected Overrides ReadOnly Property IsChecked As Boolean
    Get
      Return _checked
    End Get
  End Property

  Protected Overrides Sub OnItemClick()
    If NTSIsCheckBox Then Checked = Not Checked
    MyBase.OnItemClick()
  End Sub
End Class

' The links of NTSSubMenuItem as a context menu.
Public Class NTSPopupMenu
  Inherits PopupMenu
  Public Property Name As String = ""
  Public Property NTSSubMenuItem As NTSBarSubItem

  Protected Overrides Function GetLinks() As List(Of LinkPersistInfo)
    Return If(NTSSubMenuItem Is Nothing, Nothing, NTSSubMenuItem.LinksPersistInfo)
  End Function
End Class
