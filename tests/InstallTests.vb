Imports Microsoft.Win32

''' <summary>
''' The wizard as the program starts it: welcome page, system resources check, install and exit.
''' </summary>
Public Class InstallTests
    Implements IDisposable

    ' The key path as frmInstall31 writes it: Mono keeps a cache for each path string, and only the
    ' same string shares it.
    Private Const sComponentsKey As String = "SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Installer\\UserData\\S-1-5-18\\Components"
    ''' <summary>
    ''' This is the test output folder, where WIN-PST.exe and Setup.exe lie beside this assembly.
    ''' </summary>
    Private ReadOnly m_Output As String = Path.GetDirectoryName(GetType(InstallTests).Assembly.Location)
    ''' <summary>
    ''' The starting folder is kept so Dispose can restore it after tests change it.
    ''' </summary>
    Private ReadOnly m_CurrentDirectory As String = Environment.CurrentDirectory
    Private ReadOnly m_Form As frmInstall31
    ''' <summary>
    ''' Clicks OK on every message box the wizard shows during a test and keeps the last box's
    ''' title.
    ''' </summary>
    Private ReadOnly m_Answer As New DialogAnswer("btnOk")

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no component keys and a
    ''' fresh wizard. False keeps the delete from throwing when the key is absent.
    ''' </summary>
    Public Sub New()
        Registry.LocalMachine.DeleteSubKeyTree(sComponentsKey, False)
        ' The form is shown without a message loop of its own, so each PerformClick runs its
        ' handler to the end before the next line.
        m_Form = New frmInstall31
        m_Form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = m_CurrentDirectory
        m_Form.Dispose()
        m_Answer.Dispose()
    End Sub

    Private Sub Register(ByVal componentGUID As String, ByVal value As String)
        ' Components is opened by the constant and the GUID subkey is opened from it, keeping the
        ' path string that frmInstall31 uses. The value is named by the product code.
        Using components As RegistryKey = Registry.LocalMachine.CreateSubKey(sComponentsKey), key As RegistryKey = components.CreateSubKey(componentGUID)
            key.SetValue("8B5AB6A4C5FF07546BDA9D36BBD7DFC0", value)
        End Using
    End Sub

    <Fact>
    Public Sub Start_ShowsWelcomePage()
        ' Started through Sub Main, so the page checked is the one the program itself opens with.
        RunProgram(
            Sub(main)
                Assert.Contains("This process installs the<br><b>Windows Pesticide Screening Tool, Version 3.1</b>", main.htmMsg.Text)
                Assert.Equal("Click Next to check system resources.", main.stbStatus.Text)
                Assert.Equal("&Next", main.btnNext.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Next_NothingRegistered_OffersInstall()
        ' With nothing registered, one Next goes straight to the install offer, without a results
        ' table.
        m_Form.btnNext.PerformClick()

        Assert.Contains("WIN-PST 3.1 is ready to install.", m_Form.htmMsg.Text)
        Assert.DoesNotContain("System Check Results", m_Form.htmMsg.Text)
        Assert.Equal("Install", m_Form.btnNext.Text)
        Assert.Equal("Click Install to begin the installation.", m_Form.stbStatus.Text)
    End Sub

    <Fact>
    Public Sub Next_WinPst30Registered_ListsItAndLogs()
        Dim sExe As String = Path.Combine(m_Output, "WIN-PST.exe")
        ' The WIN-PST.exe program registers itself and writes its data and path files into
        ' m_Output, which the page below must list.
        Using stub As Process = Process.Start(New ProcessStartInfo("mono", """" & sExe & """") With {.UseShellExecute = False})
            stub.WaitForExit()
            Assert.Equal(0, stub.ExitCode)
        End Using
        ' The log is named by today's date in yyMMdd form. Deleting it first means only this
        ' Next's entries are read.
        Dim sLog As String = Path.Combine(m_Output, "Log", String.Format("{0:yyMMdd}", Now) & "DebugLog.txt")
        If File.Exists(sLog) Then File.Delete(sLog)

        m_Form.btnNext.PerformClick()

        Dim sPage As String = m_Form.htmMsg.Text
        Assert.Contains("System Check Results", sPage)
        ' Each location is a table row, with label and value in the smaller font.
        Assert.Contains("Installation location: </font></td><td><font size=""-1"">" & m_Output & "</font>", sPage)
        Assert.Contains("Executable location: </font></td><td><font size=""-1"">" & sExe & "</font>", sPage)
        Assert.Contains("WinPst MDB location: </font></td><td><font size=""-1"">" & Path.Combine(m_Output, "WinPst.mdb") & "</font>", sPage)
        Assert.Contains("SSURGO MDB location: </font></td><td><font size=""-1"">" & Path.Combine(m_Output, "SSURGO.mdb") & "</font>", sPage)
        Assert.Contains("WIN-PST 3.1 is ready to install.", sPage)
        Assert.Equal("Install", m_Form.btnNext.Text)

        Dim sLogText As String = File.ReadAllText(sLog)
        Assert.Contains("----D> Key found: ", sLogText)
        Assert.Contains("----D> bWinPst30Found: True", sLogText)
        Assert.Contains("D> Executable location: " & sExe, sLogText)
    End Sub

    <Fact>
    Public Sub Next_OtherVersionOrMissingExe_CannotProceed()
        Dim sExe As String = Path.Combine(m_Output, "Setup.exe")
        ' With Setup.exe registered as the executable, the test expects the check to report
        ' version 1.0, stop, and hide Next.
        Register("68AD3A5404B92A129C1E59073A2D365C", sExe)

        m_Form.btnNext.PerformClick()

        Assert.Contains("WIN-PST version 1.0 installed at:<br>" & sExe, m_Form.htmMsg.Text)
        Assert.Contains("<b>Unable to proceed.</b>", m_Form.htmMsg.Text)
        Assert.Equal("Unable to proceed.", m_Form.stbStatus.Text)
        Assert.False(m_Form.btnNext.Visible)

        ' An executable that is registered but gone ends in the error box, then the same stop.
        Using form As New frmInstall31
            ' The value is overwritten with a path that does not exist before this second wizard
            ' runs its check.
            Register("68AD3A5404B92A129C1E59073A2D365C", Path.Combine(m_Output, "missing.exe"))
            form.Show()
            form.btnNext.PerformClick()

            ' The error box's title is the name of the failing method, and the page then shows the
            ' exception type.
            Assert.Equal("doChk4Version30", m_Answer.Title)
            Assert.Contains("FileNotFoundException", form.htmMsg.Text)
            Assert.False(form.btnNext.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Install_RunsSetupFromCurrentFolder()
        ' Setup.exe is looked for in the current folder, here the output folder that holds it.
        Environment.CurrentDirectory = m_Output
        m_Form.btnNext.PerformClick()

        ' The first Next checks the system and turns the button into Install; this second one runs
        ' Setup.
        m_Form.btnNext.PerformClick()

        Assert.Contains("WIN-PST 3.1 installation completed. <br><br>Click <b>Exit</b>.", m_Form.htmMsg.Text)
        Assert.Equal("WIN-PST 3.1 installation completed.", m_Form.stbStatus.Text)
        Assert.False(m_Form.btnNext.Visible)
    End Sub

    <Fact>
    Public Sub Install_WithoutSetup_ShowsFileNotFound()
        ' A new, empty folder, so Setup.exe cannot be found.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        m_Form.btnNext.PerformClick()

        m_Form.btnNext.PerformClick()

        Assert.Contains("File not found: <b>Setup.exe</b>", m_Form.htmMsg.Text)
        Assert.Equal("File not found: Setup.exe", m_Form.stbStatus.Text)
        Assert.False(m_Form.btnNext.Visible)
    End Sub

    <Fact>
    Public Sub Exit_ButtonAndMenuCloseTheWindow()
        ' The Exit button closes the form, which also disposes it.
        m_Form.btnExit.PerformClick()
        Assert.True(m_Form.IsDisposed)

        Using form As New frmInstall31
            form.Show()
            form.mnuExit.PerformClick()
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub Help_PagesShipAndHelpEndsInTheErrorBox()
        ' SafeBSlashPathEndString supplies the trailing backslash before the page names are
        ' appended.
        Dim sStartup As String = SafeBSlashPathEndString(Application.StartupPath)
        Assert.True(File.Exists(sStartup & "WebHelp\WIN-PSTHelp.htm"))
        Assert.True(File.Exists(sStartup & "WebHelp\Introduction\About_WIN-PST.htm"))

        ' Mono cannot hand a document to a browser, so opening the page fails here; the error box
        ' is shown and the installer stays open.
        m_Form.mnuInstallation.PerformClick()
        ' Each failing help handler reports through the error box, titled with the handler's name.
        Assert.Equal("btnHelp_Click", m_Answer.Title)
        m_Form.mnuAbout.PerformClick()
        Assert.Equal("mnuAbout_Click", m_Answer.Title)
        Assert.True(m_Form.Visible)
    End Sub

End Class
