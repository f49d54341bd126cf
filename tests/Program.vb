''' <summary>
''' Runs the program in this test's process as its users start it, through its own Sub Main, and
''' hands its main window, once open, to a check before the window is closed. The program is then
''' the entry assembly, as it is for the dialogs it shows.
''' </summary>
Friend Module Program

    Public Sub RunProgram(ByVal check As Action(Of frmInstall31))
        Dim failure As Exception = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    Dim main As frmInstall31 = Application.OpenForms.OfType(Of frmInstall31)().FirstOrDefault(Function(f) f.Visible)
                    If main Is Nothing Then Return
                    timer.Stop()
                    Try
                        check(main)
                    Catch ex As Exception
                        failure = ex
                    End Try
                    main.Close()
                    Application.ExitThread()
                End Sub
            timer.Start()
            AppDomain.CurrentDomain.ExecuteAssembly(GetType(frmInstall31).Assembly.Location)
        End Using
        If failure IsNot Nothing Then Throw failure
    End Sub

End Module
