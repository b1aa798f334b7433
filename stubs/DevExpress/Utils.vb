' Stand-in for the control library's DevExpress.Utils and DevExpress.LookAndFeel: appearance objects and enums.
Imports System.Drawing.Drawing2D

Namespace Global.DevExpress.Utils

  ''' <summary>
  ''' This stub has only Default and False, while the library's DefaultBoolean also has True.
  ''' </summary>
  Public Enum DefaultBoolean
    [Default]
    [False]
  End Enum

  Public Enum WordWrap
    [Default]
    Wrap
    NoWrap
  End Enum

  ''' <summary>
  ''' The library's HorzAlignment also has Near and Center, which this stub lacks.
  ''' </summary>
  Public Enum HorzAlignment
    [Default]
    Far
  End Enum

  Public Class AppearanceOptions
    Public Property UseBackColor As Boolean
    Public Property UseForeColor As Boolean
    Public Property UseImage As Boolean
    Public Property UseTextOptions As Boolean
  End Class

  Public Class TextOptions
    Public Property HAlignment As HorzAlignment
    Public Property WordWrap As WordWrap
  End Class

  ' Font and BackColor count only once assigned (the grid applies the assigned ones).
  Public Class AppearanceObject
    Private _font As Font
    Private _backColor As Color = Color.Empty
    Friend bFontSet As Boolean
    Public Property ForeColor As Color
    Public Property GradientMode As LinearGradientMode
    Public ReadOnly Property Options As New AppearanceOptions
    Public ReadOnly Property TextOptions As New TextOptions

    Public Property Font As Font
      Get
        Return If(_font, Control.DefaultFont)
      End Get
      Set(ByVal value As Font)
        _font = value
        bFontSet = value IsNot Nothing
      End Set
    End Property

    Public Property BackColor As Color
      Get
        Return _backColor
      End Get
      Set(ByVal value As Color)
        _backColor = value
        Options.UseBackColor = True
      End Set
    End Property

    Public Sub DrawBackground(ByVal cache As GraphicsCache, ByVal bounds As Rectangle)
      Using br As New SolidBrush(If(_backColor.IsEmpty, SystemColors.Window, _backColor))
        cache.Graphics.FillRectangle(br, bounds)
      End Using
    End Sub
  End Class

  Public Class GraphicsCache
    Public ReadOnly Property Graphics As Graphics
    Public Sub New(ByVal g As Graphics)
      Graphics = g
    End Sub
  End Class

End Namespace

Namespace Global.DevExpress.LookAndFeel

  Public Enum LookAndFeelStyle
    UltraFlat
  End Enum

  Public Class UserLookAndFeel
    Public Property Style As LookAndFeelStyle
    Public Property UseDefaultLookAndFeel As Boolean = True
  End Class

End Namespace
