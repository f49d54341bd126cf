' Stand-in for Syncfusion.Windows.Forms.HTMLUI.HTMLUIControl (Syncfusion Essential Studio, not
' served here), which renders HTML. This one keeps the HTML it is given as its Text and shows that
' text plainly: tags taken out, a line break for each <br>, </p> and </tr>.
Imports System.Text.RegularExpressions

Namespace Syncfusion.Windows.Forms.HTMLUI

    Public Class HTMLUIControl
        Inherits Panel
        Implements ISupportInitialize

        Public Property EnableMultithreading As Boolean
        Public Property IsOriginalTextCached As Boolean
        Public Property ShowTitle As Boolean
        Public Property StartupDocument As String
        Public Property StartupFolder As String

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        ''' <summary>
        ''' The format that text is shown in: its Font is the control's own.
        ''' </summary>
        Public ReadOnly Property DefaultFormat As Control
            Get
                Return Me
            End Get
        End Property

        <Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Public Sub LoadFromString(ByVal html As String)
            Text = html
        End Sub

        ''' <summary>
        ''' The text as shown on screen.
        ''' </summary>
        Private ReadOnly Property PlainText As String
            Get
                Dim s As String = Regex.Replace(If(Text, ""), "<br\s*/?>|</p>|</tr>", vbCrLf, RegexOptions.IgnoreCase)
                Return Regex.Replace(s, "<[^>]*>", "")
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            TextRenderer.DrawText(e.Graphics, PlainText, Font, ClientRectangle, ForeColor, TextFormatFlags.WordBreak)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
