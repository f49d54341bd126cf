Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WINPST_Install.frmInstall31
        End Sub

    End Class

End Namespace
