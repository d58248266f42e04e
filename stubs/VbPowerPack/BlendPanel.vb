' Stand-in for VbPowerPack's BlendPanel: a Panel whose background is a linear gradient.

''' <summary>
''' The gradient's direction, numbered as LinearGradientMode.
''' </summary>
Public Enum BlendStyle
    Horizontal = LinearGradientMode.Horizontal
    Vertical = LinearGradientMode.Vertical
    ForwardDiagonal = LinearGradientMode.ForwardDiagonal
    BackwardDiagonal = LinearGradientMode.BackwardDiagonal
End Enum

Public Class BlendFill
    Public ReadOnly Style As BlendStyle
    Public ReadOnly StartColor As Color
    Public ReadOnly EndColor As Color

    Public Sub New(ByVal style As BlendStyle, ByVal startColor As Color, ByVal endColor As Color)
        Me.Style = style
        Me.StartColor = startColor
        Me.EndColor = endColor
    End Sub
End Class

Public Class BlendPanel
    Inherits Panel

    Private m_Blend As BlendFill

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Property Blend() As BlendFill
        Get
            Return m_Blend
        End Get
        Set(ByVal value As BlendFill)
            m_Blend = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        If m_Blend Is Nothing OrElse ClientRectangle.Width = 0 OrElse ClientRectangle.Height = 0 Then
            MyBase.OnPaintBackground(e)
            Return
        End If
        Using brush As New LinearGradientBrush(ClientRectangle, m_Blend.StartColor, m_Blend.EndColor, CType(m_Blend.Style, LinearGradientMode))
            e.Graphics.FillRectangle(brush, ClientRectangle)
        End Using
    End Sub
End Class
