''' <summary>
''' Answers each modal frmMsgDialog on this thread while it lives: it notes what the last box showed
''' and clicks the named button.
''' </summary>
Friend Class DialogAnswer
    Implements IDisposable

    Private WithEvents m_Timer As New Timer With {.Interval = 100}
    Private ReadOnly m_Button As String
    Public Title As String
    Public Message As String
    Public Buttons As String

    Public Sub New(ByVal button As String)
        m_Button = button
        m_Timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        For Each box As frmMsgDialog In Application.OpenForms.OfType(Of frmMsgDialog)().Where(Function(f) f.Visible).ToList()
            Title = box.lblTitle.Text
            Message = box.htmMsg.Text
            Buttons = String.Join("|", box.pnlBottom.Controls.OfType(Of Button)().Where(Function(b) b.Visible).Select(Function(b) b.Text).OrderBy(Function(t) t, StringComparer.Ordinal))
            CType(box.pnlBottom.Controls(m_Button), Button).PerformClick()
            Exit For
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub

End Class
