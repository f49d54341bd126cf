' Stand-in for Syncfusion.Windows.Forms.Tools (Syncfusion Essential Studio, not served here): only
' the controls and members the forms set. The gradient controls paint their BrushInfo; the status
' bar keeps its panels where the designer put them, and a panel shows its Text on its BackColor.
Imports Syncfusion.Drawing

Namespace Syncfusion.Windows.Forms.Tools

    Public Enum HorzFlowAlign
        Left
        Right
    End Enum

    Public Class GradientLabel
        Inherits Label

        Public Property BorderSides As Border3DSide = Border3DSide.All
        Public Shadows Property BorderStyle As Border3DStyle = Border3DStyle.Flat
        Public Property BackgroundColor As BrushInfo

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            If BackgroundColor IsNot Nothing Then BackgroundColor.Paint(e.Graphics, ClientRectangle)
            ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, BorderStyle, BorderSides)
        End Sub
    End Class

    Public Class GradientPanel
        Inherits Panel
        Implements ISupportInitialize

        Public Property BorderColor As Color
        Public Property BackgroundColor As BrushInfo

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            If BackgroundColor IsNot Nothing Then BackgroundColor.Paint(e.Graphics, ClientRectangle)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Spacing and CustomLayoutBounds are stored but never read, so each panel stays where it was
    ''' placed. The Syncfusion status bar lays out its panels itself.
    ''' </summary>
    Public Class StatusBarAdv
        Inherits Panel
        Implements ISupportInitialize

        Public Property BorderColor As Color
        Public Property CustomLayoutBounds As Rectangle
        Public Property Spacing As Size

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class StatusBarAdvPanel
        Inherits Label
        Implements ISupportInitialize

        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color
        Public Property BorderSingle As ButtonBorderStyle
        Public Property HAlign As HorzFlowAlign
        Public Shadows Property PreferredSize As Size

        Public Property Alignment As HorizontalAlignment
            Get
                If TextAlign = ContentAlignment.MiddleRight Then Return HorizontalAlignment.Right
                Return HorizontalAlignment.Left
            End Get
            Set(ByVal value As HorizontalAlignment)
                TextAlign = If(value = HorizontalAlignment.Right, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
