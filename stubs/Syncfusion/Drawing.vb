' Stand-in for Syncfusion.Drawing (Syncfusion Essential Studio, not served here): only what the
' forms set. A BrushInfo keeps a gradient style and its two colours for GradientLabel and
' GradientPanel to paint.
Imports System.Drawing.Drawing2D

Namespace Syncfusion.Drawing

    Public Enum GradientStyle
        Horizontal
        Vertical
    End Enum

    Public Class BrushInfo
        Friend ReadOnly Style As GradientStyle
        Friend ReadOnly Color1 As Color
        Friend ReadOnly Color2 As Color

        Public Sub New(ByVal style As GradientStyle, ByVal color1 As Color, ByVal color2 As Color)
            Me.Style = style
            Me.Color1 = color1
            Me.Color2 = color2
        End Sub

        ''' <summary>
        ''' Fills the rectangle with the gradient, from Color1 to Color2 in the style's direction.
        ''' </summary>
        Friend Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle)
            If rect.Width <= 0 OrElse rect.Height <= 0 Then Return
            Dim mode As LinearGradientMode = LinearGradientMode.Horizontal
            If Style = GradientStyle.Vertical Then mode = LinearGradientMode.Vertical
            Using brush As New LinearGradientBrush(rect, Color1, Color2, mode)
                g.FillRectangle(brush, rect)
            End Using
        End Sub
    End Class

End Namespace
