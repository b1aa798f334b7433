' Stand-in for the host's bars and menus (NTSBarManager, NTSBar, NTSBar*Item, NTSPopupMenu) on the control library stand-in's bars.
Imports DevExpress.XtraBars

Friend Module NTSGlyph
  ' The image of a glyph file ("\" or "/" paths); Nothing when the path is blank, the file is
  ' missing or is no image. Read from memory, since Image.FromFile ignores MONO_IOMAP.
  Friend Function NTSCaricaGlyph(ByVal strPath As String) As Image
    If String.IsNullOrWhiteSpace(strPath) Then Return Nothing
    strPath = strPath.Replace("\"c, "/"c)
    If Not IO.File.Exists(strPath) Then Return Nothing
    Try
      Return Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(strPath)))
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
End Module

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
  Private _glyphPath As String = ""
  ' Setting it loads that image as the Glyph when the file is there.
  Public Property GlyphPath As String
    Get
      Return _glyphPath
    End Get
    Set(ByVal value As String)
      _glyphPath = value
      Dim img As Image = NTSCaricaGlyph(value)
      If img IsNot Nothing Then Glyph = img
    End Set
  End Property
End Class

Public Class NTSBarSubItem
  Inherits BarItem
  Private _glyphPath As String = ""
  Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)

  Public Property GlyphPath As String
    Get
      Return _glyphPath
    End Get
    Set(ByVal value As String)
      _glyphPath = value
      Dim img As Image = NTSCaricaGlyph(value)
      If img IsNot Nothing Then Glyph = img
    End Set
  End Property

  Protected Overrides ReadOnly Property SubLinks As List(Of LinkPersistInfo)
    Get
      Return LinksPersistInfo
    End Get
  End Property
End Class

' With NTSIsCheckBox a click toggles Checked; CheckedChanged follows every change of Checked.
Public Class NTSBarMenuItem
  Inherits BarItem
  Private _glyphPath As String = ""
  Private _checked As Boolean
  Public Event CheckedChanged(ByVal sender As Object, ByVal e As ItemClickEventArgs)
  Public Property NTSIsCheckBox As Boolean

  Public Property GlyphPath As String
    Get
      Return _glyphPath
    End Get
    Set(ByVal value As String)
      _glyphPath = value
      Dim img As Image = NTSCaricaGlyph(value)
      If img IsNot Nothing Then Glyph = img
    End Set
  End Property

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
