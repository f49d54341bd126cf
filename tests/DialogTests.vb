Imports System.Reflection
Imports System.Reflection.Emit
Imports Microsoft.Win32

''' <summary>
''' The message dialog that MDMsgBox shows, and the About dialog.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Each row gives the style, the help topic, the button to click by name, the visible captions
    ''' sorted ordinally and joined with |, and the expected result. The same button name yields
    ''' different results under different styles, and &amp;Help shows only when a topic is given.
    ''' </summary>
    <Theory>
    <InlineData(MDMsgBoxStyleEnum.Msg, "", "btnOk", "&Ok", DialogResult.OK)>
    <InlineData(MDMsgBoxStyleEnum.MsgYesNo, "", "btnOk", "&No|&Yes", DialogResult.Yes)>
    <InlineData(MDMsgBoxStyleEnum.MsgYesNo, "", "btnCancel", "&No|&Yes", DialogResult.No)>
    <InlineData(MDMsgBoxStyleEnum.MsgRetryCancel, "WebHelp\WIN-PSTHelp.htm", "btnOk", "&Cancel|&Help|&Retry", DialogResult.Retry)>
    <InlineData(MDMsgBoxStyleEnum.MsgRetryCancel, "", "btnCancel", "&Cancel|&Retry", DialogResult.Cancel)>
    <InlineData(MDMsgBoxStyleEnum.MsgDiscardContinue, "", "btnContinue", "&Discard Changes|C&ontinue", DialogResult.Cancel)>
    <InlineData(MDMsgBoxStyleEnum.MsgSaveDiscard, "", "btnOk", "&Discard Changes|&Save Changes", DialogResult.Yes)>
    <InlineData(MDMsgBoxStyleEnum.MsgSaveDiscardContinue, "", "btnCancel", "&Discard Changes|&Save Changes|C&ontinue", DialogResult.No)>
    <InlineData(MDMsgBoxStyleEnum.MsgDiscardContinue2, "", "btnOk", "&Discard Changes && Exit|C&ontinue", DialogResult.No)>
    Public Sub MDMsgBox_ShowsTheStyleButtonsAndReturnsTheClickedResult(ByVal style As MDMsgBoxStyleEnum, ByVal helpTopic As String, ByVal button As String, ByVal buttons As String, ByVal expected As DialogResult)
        ' The answerer must exist before MDMsgBox is called, because the box is modal and does not
        ' return until a button is clicked; its timer ticks on this thread inside the dialog's
        ' message loop.
        Using answer As New DialogAnswer(button)
            Dim result As DialogResult = MDMsgBox("Line one" & vbCrLf & "line two", "The title", style, helpTopic)

            Assert.Equal(expected, result)
            Assert.Equal("The title", answer.Title)
            ' The message is expected in bold, with the line break turned into <br>.
            Assert.Equal("<b>Line one<br>line two</b>", answer.Message)
            Assert.Equal(buttons, answer.Buttons)
        End Using
    End Sub

    ''' <summary>
    ''' Shows the About dialog from the running program, which is then the entry assembly.
    ''' </summary>
    Private Sub ShowAbout(ByVal check As Action(Of frmHelpAbout))
        ' Running inside the program makes frmInstall31's assembly the entry assembly, which the
        ' dialog describes.
        RunProgram(
            Sub(main)
                Using about As New frmHelpAbout
                    about.Show(main)
                    check(about)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsTheEntryAssemblyAndBuiltInTextThenCloses()
        ShowAbout(
            Sub(about)
                ' Title, application name and version all describe the installer's entry assembly,
                ' not the test assembly.
                Assert.Equal("About WIN-PST 3.1 Installation", about.Text)
                Assert.Equal("WINPSTInstall", about.lblApplicationInfo.Text)
                Assert.Equal("Version 3.1.0.0", about.lblVersionInfo.Text)
                Assert.Contains("the Windows Pesticide Screening Tool (WIN-PST 3) is designed", about.rtbAbout.Text)

                ' A form opened with Show is disposed when it is closed, which the close button
                ' must do.
                about.btnClose.PerformClick()
                Assert.True(about.IsDisposed)
            End Sub)
    End Sub

    ''' <summary>
    ''' Public and Shared so the emitted program can call it without an instance. It writes to
    ''' standard output so the parent test can read the result.
    ''' </summary>
    Public Shared Sub ShowAboutFromPlainCaller()
        Using about As New frmHelpAbout
            about.Show()
            Console.Write(about.Text & "|" & about.lblApplicationInfo.Text & "|" & about.lblVersionInfo.Text)
        End Using
    End Sub

    ''' <summary>
    ''' An entry program built without product or title attributes, run as a process of its own: the
    ''' About dialog falls back to its name.
    ''' </summary>
    <Fact>
    Public Sub About_EntryAssemblyWithoutProductOrTitle_ShowsItsName()
        ' The exe is saved into the program folder so it runs beside the assemblies it calls. Its
        ' AssemblyName carries no version, hence the expected Version 0.0.0.0.
        Dim caller As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("PlainCaller"), AssemblyBuilderAccess.Save, Application.StartupPath)
        Dim callerType As TypeBuilder = caller.DefineDynamicModule("PlainCaller", "PlainCaller.exe").DefineType("Caller")
        Dim main As MethodBuilder = callerType.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static)
        Dim il As ILGenerator = main.GetILGenerator()
        il.EmitCall(OpCodes.Call, GetType(DialogTests).GetMethod("ShowAboutFromPlainCaller"), Nothing)
        il.Emit(OpCodes.Ret)
        callerType.CreateType()
        ' The entry point is set before Save so the saved file has a Main to run.
        caller.SetEntryPoint(main)
        caller.Save("PlainCaller.exe")

        ' Only in a process of its own can PlainCaller be the entry assembly.
        Using run As Process = Process.Start(New ProcessStartInfo("mono", "PlainCaller.exe") With {.WorkingDirectory = Application.StartupPath, .UseShellExecute = False, .RedirectStandardOutput = True})
            Assert.Equal("About PlainCaller|PlainCaller|Version 0.0.0.0", run.StandardOutput.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub About_LoadsAboutRtfFromTheProgramFolder()
        Dim sAboutRTF As String = Path.Combine(Application.StartupPath, "about.rtf")
        ' A minimal RTF document. Its \par ends the text with a line break, hence the Trim in the
        ' check.
        File.WriteAllText(sAboutRTF, "{\rtf1\ansi Text of the about file.\par}")
        Try
            ShowAbout(Sub(about) Assert.Equal("Text of the about file.", about.rtbAbout.Text.Trim))
        Finally
            ' The file is removed even when the check fails, so the other About tests see the
            ' built-in text.
            File.Delete(sAboutRTF)
        End Try
    End Sub

    <Fact>
    Public Sub About_SystemInfoRunsTheToolTheRegistryNames()
        Dim sDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim sTool As String = Path.Combine(sDir, "msinfo")
        ' The script only creates a file named after itself plus .ran, which shows the test that
        ' it was started.
        File.WriteAllText(sTool, "#!/bin/sh" & vbLf & "touch ""$0.ran""" & vbLf)
        ' The script must be executable, or the dialog could not start it.
        Process.Start("chmod", "+x """ & sTool & """").WaitForExit()
        ' The About dialog takes the tool's path from the PATH value under this key.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Shared Tools\MSINFO")
            key.SetValue("PATH", sTool)
        End Using

        ShowAbout(Sub(about) about.btnSysInfo.PerformClick())

        Dim waited As Integer = 0
        ' The tool runs in its own process, so the test polls every 100 ms for up to 10 seconds.
        While Not File.Exists(sTool & ".ran") AndAlso waited < 10000
            Threading.Thread.Sleep(100)
            waited += 100
        End While
        Assert.True(File.Exists(sTool & ".ran"))
    End Sub

End Class
