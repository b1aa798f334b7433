' Stand-in for the control library's DevExpress.XtraEditors: editor property bags and the owner-draw arguments.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace Global.DevExpress.XtraEditors

  Public Class ListBoxDrawItemEventArgs
    Inherits EventArgs
    Public ReadOnly Property Appearance As New AppearanceObject
    Public ReadOnly Property Bounds As Rectangle
    Public ReadOnly Property Cache As GraphicsCache
    Public ReadOnly Property Graphics As Graphics
    Public ReadOnly Property Item As Object
    Public Property Handled As Boolean

    Public Sub New(ByVal g As Graphics, ByVal rc As Rectangle, ByVal oItem As Object, ByVal clBack As Color)
      Graphics = g
      Cache = New GraphicsCache(g)
      Bounds = rc
      Item = oItem
      Appearance.BackColor = clBack
    End Sub
  End Class

End Namespace

Namespace Global.DevExpress.XtraEditors.Controls

  Public Enum BorderStyles
    [Default]
    NoBorder
    Simple
  End Enum

  Public Enum ButtonPredefines
    Combo
    DropDown
  End Enum

  Public Enum TextEditStyles
    Standard
    HideTextEditor
    DisableTextEditor
  End Enum

  Public Class EditorButton
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The kind argument is ignored here, while the library's EditorButton keeps it in its Kind
    ''' property.
    ''' </summary>
    Public Sub New(ByVal k As ButtonPredefines)
    End Sub
  End Class

End Namespace

Namespace Global.DevExpress.XtraEditors.Repository

  ' Designer-set settings of an editor; BeginInit/EndInit are accepted.
  Public Class RepositoryItem
    Implements ISupportInitialize
    Public ReadOnly Property Appearance As New AppearanceObject
    Public ReadOnly Property AppearanceDisabled As New AppearanceObject
    Public Property AutoHeight As Boolean = True
    ''' <summary>
    ''' BeginInit and EndInit do nothing in this stub. In the library, they hold back change
    ''' notifications until EndInit.
    ''' </summary>
    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
  End Class

  Public Class RepositoryItemTextEdit
    Inherits RepositoryItem
    Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)
    Public Property MaxLength As Integer
  End Class

  Public Class RepositoryItemComboBox
    Inherits RepositoryItemTextEdit
    Public Property DropDownRows As Integer = 7
    Public Property TextEditStyle As Controls.TextEditStyles
  End Class

  Public Class RepositoryItemCheckEdit
    Inherits RepositoryItem
    Private _caption As String = ""
    Public Overridable Property Caption As String
      Get
        Return _caption
      End Get
      Set(ByVal value As String)
        _caption = value
      End Set
    End Property
  End Class

  Public Class RepositoryItemMemoEdit
    Inherits RepositoryItemTextEdit
  End Class

End Namespace
