Imports System.IO
Imports Microsoft.Win32

Public Class frmInstall31

    'Declarations
    Private dlgResult As DialogResult

    ''' <summary>
    ''' Prefix put in front of a file name when doSavFiles renames a data file and when
    ''' doRegistryAdd records the new path. Both build the path the same way, so the registry value
    ''' matches the renamed file only while both use this constant.
    ''' </summary>
    Private Const sSavePrefix As String = "save31-"
    ''' <summary>
    ''' Parent key under HKEY_LOCAL_MACHINE that doRegistryAdd opens for writing; sSaveRegKeyname is
    ''' the subkey it creates or reuses beneath it.
    ''' </summary>
    Private Const sSaveRegSoftware As String = "SOFTWARE"
    Private Const sSaveRegKeyname As String = "WINPST31"

    ''' <summary>
    ''' Each of these five constants is compared, ignoring case, with the subkey names under the
    ''' Installer Components key. ResourceStruct.New binds each one to exactly one resourceTypes
    ''' value.
    ''' </summary>
    Private Const sProductCodeGUID As String = "8B5AB6A4C5FF07546BDA9D36BBD7DFC0"
    Private Const sWinPstExeGUID As String = "68AD3A5404B92A129C1E59073A2D365C"
    Private Const sWinPstMdbGUID As String = "7527EF6D11232263932478A4EF4EAB13"
    Private Const sSetMainDBPathGUID As String = "A103A5695FABF9E55524DB23D75D400C"
    Private Const sSetSSURGODBPathGUID As String = "BD23C30294EEA296ACABD59745008FB6"

    ''' <summary>
    ''' Set by doRegLoad when any one of the five component keys matches, not only the product key.
    ''' btnNext_Click uses it to decide whether to run the version check.
    ''' </summary>
    Private bWinPst30Found As Boolean = False
    ''' <summary>
    ''' Set by doChk4Version30: True when the executable reports major version 3 and minor version
    ''' 0.
    ''' </summary>
    Private bWinPstVersion30Found As Boolean = False
    Private sProductCodeValue As String = String.Empty
    Private sWinPstExeValue As String = String.Empty
    Private sWinPstMdbValue As String = String.Empty
    Private sSetMainDBPathValue As String = String.Empty
    Private sSetSSURGODBPathValue As String = String.Empty

    Private myProcessMatch() As String = New String() {"win-pst", "win-pst31"}

    ''' <summary>
    ''' Current wizard step; btnNext_Click branches on it, so the same button performs a different
    ''' action on each click.
    ''' </summary>
    Private myPage As formPage
    Private sLocalPath As String
    Private regLocalMachine As RegistryKey = Registry.LocalMachine
    ''' <summary>
    ''' Shared HTML and error-text builder used by every step. Each user clears it with Remove(0,
    ''' Length) before appending, so text from an earlier step does not carry over.
    ''' </summary>
    Private strMsg As New System.Text.StringBuilder

    ''' <summary>
    ''' Only Initial, StartInstall and Completed are ever assigned in this form; a click on
    ''' Resources or Details does nothing.
    ''' </summary>
    Enum formPage As Integer
        Initial = 1
        Resources = 2
        StartInstall = 3
        Details = 4
        Completed = 5
    End Enum

    ''' <summary>
    ''' The values run 0 to 4 in the same order as the resources array below, but every loop walks
    ''' the array by index and switches on rscomponentType rather than relying on that order.
    ''' </summary>
    Enum resourceTypes As Integer
        Product = 0
        Exe = 1
        Mdb = 2
        MDBPath = 3
        SDBPath = 4
    End Enum

    ''' <summary>
    ''' One entry per resource type. Product sits at index 0, so in doSavFiles it is handled before
    ''' the file entries that are compared against its path.
    ''' </summary>
    Private resources() As ResourceStruct = _
     New ResourceStruct() {New ResourceStruct(resourceTypes.Product), _
                           New ResourceStruct(resourceTypes.Exe), _
                           New ResourceStruct(resourceTypes.Mdb), _
                           New ResourceStruct(resourceTypes.MDBPath), _
                           New ResourceStruct(resourceTypes.SDBPath)}

    'Public structure and Enumerations
    Public Structure ResourceStruct
        ''' <summary>
        ''' rscomponentValue is filled by doRegLoad from the matching registry key; rsIdent is both
        ''' the on-screen label and, once trimmed, the value name written by doRegistryAdd.
        ''' </summary>
        Public rscomponentType As resourceTypes
        Public rscomponentGUID As String
        Public rscomponentValue As String
        Public rsIdent As String
        ''' <summary>
        ''' Chooses the component key name and the label for the given type. The label keeps its
        ''' trailing ": " so it can be joined straight to a path in log lines and HTML rows.
        ''' </summary>
        Public Sub New(ByVal componentType As resourceTypes)
            rscomponentType = componentType
            Select Case rscomponentType
                Case resourceTypes.Product
                    rscomponentGUID = sProductCodeGUID
                    rsIdent = "Installation location: "
                Case resourceTypes.Exe
                    rscomponentGUID = sWinPstExeGUID
                    rsIdent = "Executable location: "
                Case resourceTypes.Mdb
                    rscomponentGUID = sWinPstMdbGUID
                    rsIdent = "WinPst Main MDB location: "
                Case resourceTypes.MDBPath
                    rscomponentGUID = sSetMainDBPathGUID
                    rsIdent = "WinPst MDB location: "
                Case resourceTypes.SDBPath
                    rscomponentGUID = sSetSSURGODBPathGUID
                    rsIdent = "SSURGO MDB location: "
            End Select

            ' Starts as an empty string so that entries with no matching key still give later
            ' Trim, StartsWith and Path calls a string to work on.
            rscomponentValue = String.Empty
        End Sub
    End Structure

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Shows the welcome text and puts the wizard on its first step.
    ''' </summary>
    Private Sub frmInstall31_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dlgResult As DialogResult

        Try
            With strMsg
                .Remove(0, strMsg.Length)
                .Append("<p align=""center"">")
                .Append("This process installs the")
                .Append("<br>")
                .Append("<b>Windows Pesticide Screening Tool, Version 3.1</b>")
                .Append("<br><br>")
                .Append("Installing WIN-PST 3.1 will not affect a WIN-PST 3.0 installation. ")
                .Append("<br><br>")
                .Append("Click <b>Next</b> to continue.")
                .Append("<br><br>")
                .Append("Click <b>Help</b> for additional installation information.")
                .Append("</p>")
            End With

            ' htmMsg is given the HTML string built above; every step of the wizard replaces its
            ' whole content this way.
            htmMsg.LoadFromString(strMsg.ToString)
            stbStatus.Text = "Click Next to check system resources."
            ' Setting Initial makes the first Next click run the system check.
            myPage = formPage.Initial

        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "Load Processing Error", MDMsgBoxStyleEnum.Msg, "", "", False)

        End Try

    End Sub

    ''' <summary>
    ''' Scans every subkey name under the Components key and compares it with all five component
    ''' names. On a match it opens that subkey and copies each of its values, as a string, into the
    ''' matching resources entry. Each value overwrites the previous one, so the entry ends with the
    ''' last value in GetValueNames order. The function returns "OK", or the exception text, which
    ''' btnNext_Click displays.
    ''' </summary>
    Private Function doRegLoad() As String
        Dim ndx As Integer = 0
        Dim sID As String
        Dim sValue As String
        Dim ndz As Integer

        Try
            Dim regkey As RegistryKey
            Dim sGuidArray(), sSaveArray() As String

            ' The key is only read; when it is missing OpenSubKey returns Nothing, no entry is
            ' filled and nothing is closed.
            regkey = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Installer\\UserData\\S-1-5-18\\Components")
            If Not (Nothing Is regkey) Then
                sGuidArray = regkey.GetSubKeyNames
                For Each item As String In sGuidArray
                    For ndx = 0 To UBound(resources)
                        ' Key names are case-insensitive; not every registry keeps the case they
                        ' were written in.
                        If String.Equals(item, resources(ndx).rscomponentGUID, StringComparison.OrdinalIgnoreCase) Then
                            'success
                            bWinPst30Found = True

                            sID = item
                            WriteToLogFile("D> Key found: " & sID, 2)

                            Dim regsubkey As RegistryKey
                            regsubkey = regkey.OpenSubKey(sID)
                            If Not (Nothing Is regsubkey) Then
                                sSaveArray = regsubkey.GetValueNames
                                ' The loop runs once for each value name. A subkey with no values
                                ' leaves the entry empty but still counts as found.
                                For ndz = 0 To UBound(sSaveArray)
                                    sValue = CType(regsubkey.GetValue(sSaveArray(ndz)), String)
                                    WriteToLogFile("D> Key value: " & sValue, 2)
                                    resources(ndx).rscomponentValue = sValue
                                Next ndz
                                regsubkey.Close()
                            End If
                            ' Leaves only the inner loop: one subkey name can equal at most one
                            ' component name, so there is no need to test the rest.
                            Exit For
                        End If
                    Next ndx
                Next item
                regkey.Close()
            End If

            WriteToLogFile("D> bWinPst30Found: " & bWinPst30Found.ToString, 2)

            ' Logs every entry at level 1, including those left empty, so the log shows which
            ' components were not found.
            For ndx = 0 To UBound(resources)
                WriteToLogFile("D> " & resources(ndx).rsIdent & resources(ndx).rscomponentValue, 1)
            Next ndx

            Return "OK"
        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "doRegLoad", MDMsgBoxStyleEnum.Msg, "", "", False)
            Return ex.ToString

        End Try

    End Function

    ''' <summary>
    ''' Checks that the product folder exists and that every file entry except the executable
    ''' exists, and collects a "not found" line for each one missing. Found files that lie under the
    ''' product path are renamed in place with the save prefix. Example: product "C:\App" and main
    ''' database "C:\App\data\main.mdb" become "C:\App\data\save31-main.mdb". It returns "OK" when
    ''' nothing was missing, otherwise the collected lines.
    ''' </summary>
    Private Function doSavFiles() As String
        Dim sDir As String
        Dim sFile As String
        Dim sOldFile As String
        Dim sNewFile As String
        Dim sNewPath As String
        Dim sOutMsg As String = "OK"

        Dim sStartPath As String = String.Empty
        Dim ndx As Integer = 0

        Try
            'D> Display version info
            WriteToLogFile("D> doSavFiles:", 2)

            strMsg.Remove(0, strMsg.Length)
            For ndx = 0 To UBound(resources)
                sFile = resources(ndx).rscomponentValue
                Select Case resources(ndx).rscomponentType
                    Case resourceTypes.Product
                        If Not (System.IO.Directory.Exists(sFile.ToString)) Then
                            strMsg.Append("Error not found: " & resources(ndx).rsIdent & sFile.ToString)
                            strMsg.Append(vbNewLine)
                        End If
                        ' Assigned even when the folder is missing. If the value is empty,
                        ' StartsWith("") is true for every path, so every file that exists would
                        ' be renamed.
                        sStartPath = sFile

                    ' The executable is neither checked nor renamed.
                    Case resourceTypes.Exe

                    Case Else
                        If Not (System.IO.File.Exists(sFile.ToString)) Then
                            strMsg.Append("Error not found: " & resources(ndx).rsIdent & sFile.ToString)
                            strMsg.Append(vbNewLine)
                        Else
                            ' A plain, case-sensitive prefix test on the text: "C:\app\x.mdb" does
                            ' not start with "C:\App", so that file would stay where it is.
                            If sFile.StartsWith(sStartPath) Then
                                sDir = IO.Path.GetDirectoryName(sFile)
                                sOldFile = IO.Path.GetFileName(sFile)
                                sNewFile = sSavePrefix & sOldFile
                                sNewPath = SafeBSlashPathEndString(sDir) & sNewFile

                                WriteToLogFile("D> rename from: " & sFile & " to: " & sNewPath, 1)
                                ' File.Move throws when the target name already exists. The Catch
                                ' then returns the exception text, and the remaining entries are
                                ' not processed.
                                IO.File.Move(sFile, sNewPath)
                            End If
                        End If
                End Select
            Next ndx

            ' An empty builder means no "not found" lines were added, so every checked path
            ' existed.
            If strMsg.Length = 0 Then
                'All values are found
                Return sOutMsg
            Else
                Return strMsg.ToString
            End If

        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "doSavFiles", MDMsgBoxStyleEnum.Msg, "", "", False)
            Return ex.ToString

        End Try
    End Function

    ''' <summary>
    ''' Opens HKLM\SOFTWARE for writing and creates or reuses the save subkey. It then writes one
    ''' value per entry except the executable, named by the trimmed label. Product stores its path
    ''' as is; the other entries store the prefixed path doSavFiles would produce. For example,
    ''' "C:\App\main.mdb" is saved as "C:\App\save31-main.mdb" under "WinPst Main MDB location:".
    ''' The prefixed path is written whether or not the rename happened.
    ''' </summary>
    Private Function doRegistryAdd() As String
        Dim sDir As String
        Dim sFile As String
        Dim sOldFile As String
        Dim sNewFile As String
        Dim sNewPath As String
        Dim sOutMsg As String = "OK"
        Dim rk2 As Microsoft.Win32.RegistryKey
        Dim rk As Microsoft.Win32.RegistryKey
        Dim ndx As Integer = 0

        Try
            'D> Display version info
            WriteToLogFile("D> doRegistryAdd:", 2)

            ' Opening for write can throw when the process lacks rights to HKEY_LOCAL_MACHINE; the
            ' Catch then returns the exception text.
            rk2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sSaveRegSoftware, True)
            ' CreateSubKey opens the key if it already exists, so a repeat run overwrites the same
            ' value names instead of failing.
            rk = rk2.CreateSubKey(sSaveRegKeyname)

            strMsg.Remove(0, strMsg.Length)
            For ndx = 0 To UBound(resources)
                sFile = resources(ndx).rscomponentValue
                Select Case resources(ndx).rscomponentType
                    Case resourceTypes.Product
                        rk.SetValue(resources(ndx).rsIdent.Trim, sFile.Trim)
                        WriteToLogFile("D> Product key: " & resources(ndx).rsIdent.Trim & " - " & sFile.Trim, 1)

                    Case resourceTypes.Exe

                    Case Else
                        sDir = IO.Path.GetDirectoryName(sFile)
                        sOldFile = IO.Path.GetFileName(sFile)
                        sNewFile = sSavePrefix & sOldFile
                        sNewPath = SafeBSlashPathEndString(sDir) & sNewFile
                        rk.SetValue(resources(ndx).rsIdent.Trim, sNewPath.Trim)
                        WriteToLogFile("D> Else key: " & resources(ndx).rsIdent.Trim & " - " & sNewPath.Trim, 1)

                End Select
            Next ndx
            rk.Close()
            rk2.Close()

            Return sOutMsg

        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "doRegistryAdd", MDMsgBoxStyleEnum.Msg, "", "", False)
            Return ex.ToString

        End Try
    End Function

    ''' <summary>
    ''' Only the executable entry is examined. A file version with major part 3 and minor part 0,
    ''' whatever the build and revision, sets the flag and returns "OK". Any other version returns
    ''' an HTML fragment naming that version and the path; for example 3.1 yields "... version 3.1
    ''' installed at:&lt;br&gt;" followed by the file path.
    ''' </summary>
    Private Function doChk4Version30() As String
        Dim fvi As System.Diagnostics.FileVersionInfo
        Dim sOutMsg As String = "OK"
        Dim sFile As String
        Dim ndx As Integer = 0
        Dim sString As String

        Try
            'D> Display version info
            WriteToLogFile("D> doChk4Version30:", 2)

            For ndx = 0 To UBound(resources)
                sFile = resources(ndx).rscomponentValue

                Select Case resources(ndx).rscomponentType
                    Case resourceTypes.Exe
                        fvi = System.Diagnostics.FileVersionInfo.GetVersionInfo(sFile)
                        If (fvi.FileMajorPart = 3) And (fvi.FileMinorPart = 0) Then
                            bWinPstVersion30Found = True
                        Else
                            sString = "WIN-PST version " & fvi.FileMajorPart.ToString & "." & fvi.FileMinorPart.ToString & " installed at:<br>"
                            sString = sString & sFile
                            bWinPstVersion30Found = False
                            Return sString
                        End If
                End Select
            Next ndx

            Return sOutMsg

        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "doChk4Version30", MDMsgBoxStyleEnum.Msg, "", "", False)
            Return ex.ToString

        End Try
    End Function

    ''' <summary>
    ''' Advances the wizard according to myPage. Initial runs the registry scan and version check
    ''' and shows the result; StartInstall runs Setup.exe; Completed falls out of the Select and
    ''' closes the form.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim ndx As Integer = 0
        Dim sString As String
        Dim sDetail As String

        Try

            Select Case myPage
                Case Is = formPage.Initial
                    'Look for the win-pst 3.0
                    stbStatus.Text = "Checking System Resources ..."
                    ' DoEvents lets the status text repaint before the registry scan blocks the UI
                    ' thread.
                    Application.DoEvents()

                    sString = doRegLoad()
                    ' On failure the button reads Install but myPage stays Initial, so the next
                    ' click repeats the check rather than starting setup.
                    If sString <> "OK" Then
                        btnNext.Text = "Install"
                        ' Exception text uses line breaks, which HTML ignores; they are turned
                        ' into <br> so the message keeps its lines.
                        sString = sString.Replace(vbNewLine, "<br>")
                        htmMsg.LoadFromString(sString)
                        stbStatus.Text = "Unable to search registry."
                        stbStatus.BackColor = Color.Yellow
                        Exit Sub
                    End If

                    strMsg.Remove(0, strMsg.Length)

                    ' When no component key was found there is no earlier install to inspect, so
                    ' the wizard goes straight to the ready message.
                    If bWinPst30Found Then
                        sString = doChk4Version30()
                        If sString <> "OK" Then
                            With strMsg
                                .Append("<p align=""center"">")
                                .Append(sString)
                                .Append("<br><br>")
                                .Append("<b>Unable to proceed.</b>")
                                .Append("</p>")
                            End With

                            ' Hiding Next leaves only Exit; myPage stays Initial, so the wizard
                            ' cannot move on.
                            btnNext.Visible = False
                            stbStatus.Text = "Unable to proceed."
                            stbStatus.BackColor = Color.Yellow

                        Else
                            With strMsg
                                .Append("<p align=""center""><b>System Check Results</b>")
                                .Append("<br>")
                                .Append("WIN-PST 3.0 installation information:")
                                .Append("</p>")
                            End With
                            strMsg.Append("<table cellSpacing=""0"" cellPadding=""0"" width=""100%"" border=""0"">")

                            ' Product and Exe rows show the stored value itself. MDBPath and
                            ' SDBPath rows show the contents of the file that value points to, and
                            ' the Mdb entry is not listed.
                            For ndx = 0 To UBound(resources)
                                Select Case resources(ndx).rscomponentType
                                    Case resourceTypes.Product, _
                                         resourceTypes.Exe
                                        With strMsg
                                            .Append("<tr>")
                                            .Append("<td align=""right""><font size=""-1"">" & resources(ndx).rsIdent & "</font></td>")
                                            .Append("<td><font size=""-1"">" & resources(ndx).rscomponentValue & "</font></td>")
                                            .Append("</tr>")
                                        End With

                                    Case resourceTypes.MDBPath, _
                                         resourceTypes.SDBPath
                                        ' If the file cannot be read, loadTextFile shows an error
                                        ' box and returns an empty string, so the row's detail
                                        ' cell is empty.
                                        sDetail = loadTextFile(resources(ndx).rscomponentValue.ToString)
                                        With strMsg
                                            .Append("<tr>")
                                            .Append("<td align=""right""><font size=""-1"">" & resources(ndx).rsIdent & "</font></td>")
                                            .Append("<td><font size=""-1"">" & sDetail & "</font></td>")
                                            .Append("</tr>")
                                        End With

                                    Case Else

                                End Select

                            Next ndx

                            strMsg.Append("</table>")
                            With strMsg
                                .Append("<p align=""center"">")
                                .Append("WIN-PST 3.1 is ready to install.")
                                .Append("<br>")
                                .Append("Installing WIN-PST 3.1 will not affect a WIN-PST 3.0 installation. ")
                                .Append("<br><br>")
                                .Append("Click <b>Install</b> to begin the installation.")
                                .Append("</p>")
                            End With

                            btnNext.Text = "Install"
                            stbStatus.Text = "Click Install to begin the installation."
                            Application.DoEvents()
                            ' Makes the next click take the StartInstall branch.
                            myPage = formPage.StartInstall
                        End If

                    Else
                        With strMsg
                            .Append("<p align=""center"">")
                            .Append("WIN-PST 3.1 is ready to install.")
                            .Append("<br><br>")
                            .Append("Click <b>Install</b> to begin the installation.")
                            .Append("</p>")
                        End With

                        btnNext.Text = "Install"
                        stbStatus.Text = "Click Install to begin the installation."
                        Application.DoEvents()
                        myPage = formPage.StartInstall
                    End If

                    htmMsg.LoadFromString(strMsg.ToString)
                    Exit Sub

                Case Is = formPage.StartInstall
                    Dim oProcess As System.Diagnostics.Process

                    ' "Setup.exe" is a relative name, resolved against the current working
                    ' directory rather than the application's startup folder.
                    If File.Exists("Setup.exe") Then
                        oProcess = New System.Diagnostics.Process()
                        oProcess.StartInfo.FileName = "Setup.exe"
                        oProcess.StartInfo.ErrorDialog = True
                        oProcess.StartInfo.ErrorDialogParentHandle = Me.Handle
                        oProcess.StartInfo.UseShellExecute = False
                        oProcess.Start()
                        ' WaitForExit blocks the UI thread until setup ends. The completion
                        ' message follows any exit of that process, because its exit code is not
                        ' read.
                        oProcess.WaitForExit()

                        btnNext.Visible = False
                        stbStatus.BackColor = Color.AliceBlue
                        stbStatus.Text = "WIN-PST 3.1 installation completed."
                        Application.DoEvents()
                        myPage = formPage.Completed

                        strMsg.Remove(0, strMsg.Length)
                        With strMsg
                            .Append("<p align=""center"">")
                            .Append("WIN-PST 3.1 installation completed. ")
                            .Append("<br><br>")
                            .Append("Click <b>Exit</b>.")
                            .Append("</p>")
                        End With
                        htmMsg.LoadFromString(strMsg.ToString)

                    Else
                        strMsg.Remove(0, strMsg.Length)
                        With strMsg
                            .Append("<p align=""center""><font color=""red"">File not found: <b>Setup.exe</b></font></p>")
                            .Append("<p align=""center"">Unable to continue the installation.</p>")
                        End With
                        htmMsg.LoadFromString(strMsg.ToString)

                        stbStatus.Text = "File not found: Setup.exe"
                        stbStatus.BackColor = Color.Yellow
                        btnNext.Visible = False
                        ' Setting Completed with Next hidden leaves Exit as the only way out.
                        myPage = formPage.Completed
                    End If
                    Exit Sub

                ' Completed has no body, so control leaves the Select and reaches Me.Close below.
                Case Is = formPage.Completed

                Case Is = formPage.Resources, _
                     formPage.Details
                    Exit Sub

                Case Else
                    Exit Sub

            End Select

            'Default return
            Me.Close()

        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "Processing Next Error", MDMsgBoxStyleEnum.Msg, "", "", False)

        End Try
    End Sub

    ''' <summary>
    ''' The Exit button and the Exit menu item share this handler.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click, mnuExit.Click
        Me.Close()
    End Sub

    ' Write Message to Log file
    Public Sub WriteToLogFile(ByRef Message As String, Optional ByVal nDebuglevel As Integer = 1)

        ' The threshold nCurrentDebugLevel is fixed at 4, so messages of level 1 to 4 are written
        ' and higher levels are dropped. Each line goes to a daily file in a Log folder beside the
        ' executable, named from the two-digit year, month and day followed by DebugLog.txt. The
        ' line is stamped with the short date and time, and levels above 1 are indented with
        ' dashes.
        Dim sFileName As String = "" ' Set Name of file
        Dim file As StreamWriter = Nothing
        Dim nCurrentDebugLevel As Integer = 4

        Dim today As DateTime = Now
        Dim bFileExist As Boolean = False
        Dim sOutmsg As String = String.Empty
        Dim sBuildmsg As String
        Dim ncount As Integer = 0

        Try
            If nCurrentDebugLevel > 0 Then
                If nDebuglevel <= nCurrentDebugLevel Then
                    sFileName = System.Windows.Forms.Application.StartupPath & "\Log"
                    ' Check if directory exist if not create it
                    If Not Directory.Exists(sFileName) Then
                        Directory.CreateDirectory(sFileName)
                    End If
                    sFileName = sFileName & "\" & String.Format("{0:yyMMdd}", Now) & "DebugLog.txt"

                    ' bFileExist becomes the StreamWriter append flag: an existing file for the
                    ' day is appended to, and a missing one is created.
                    If System.IO.File.Exists(sFileName) = True Then
                        bFileExist = True
                    Else
                        bFileExist = False
                    End If

                    ncount = 0
                    If nDebuglevel > 1 Then
                        ' The indent is twice the level: level 2 gives four dashes, level 3 six;
                        ' level 1 gets none.
                        ncount = nDebuglevel * 2
                    End If
                    sBuildmsg = New String("-"c, ncount) & Message
                    sOutmsg = today.ToShortDateString & " " & today.ToShortTimeString & " " & sBuildmsg

                    file = New StreamWriter(sFileName, bFileExist)
                    file.WriteLine(sOutmsg)
                    file.Flush()
                    file.Close()
                End If
            End If
        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "WriteToLogFile", MDMsgBoxStyleEnum.Msg, "", "", False)
            ' After showing the error, the exception is rethrown, so a caller such as doRegLoad
            ' catches it, shows its own box and returns the text as a failure.
            Throw ex
        Finally
            If file Is Nothing Then
            Else
                file.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds the About page path from the startup folder and hands it to the shell, which opens it
    ''' with the program associated with .htm files.
    ''' </summary>
    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim HelpFile As String = "WebHelp\Introduction\About_WIN-PST.htm"
        Dim myfile As String

        Try
            myfile = SafeBSlashPathEndString(System.Windows.Forms.Application.StartupPath) & HelpFile

            System.Diagnostics.Process.Start(myfile)

        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "mnuAbout_Click", MDMsgBoxStyleEnum.Msg, "", "", False)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the main help page the same way; the Help button and the Installation menu item share
    ''' this handler.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click, mnuInstallation.Click
        Dim HelpFile As String = "WebHelp\WIN-PSTHelp.htm"
        Dim myfile As String

        Try
            myfile = SafeBSlashPathEndString(System.Windows.Forms.Application.StartupPath) & HelpFile

            System.Diagnostics.Process.Start(myfile)

        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "btnHelp_Click", MDMsgBoxStyleEnum.Msg, "", "", False)

        End Try

    End Sub

    ''' <summary>
    ''' Reads the whole file as text. On any failure, including a missing file or an empty path, it
    ''' shows the error and returns an empty string rather than throwing, so btnNext_Click can still
    ''' build its table.
    ''' </summary>
    Private Function loadTextFile(ByVal sFile As String) As String
        Dim sr As StreamReader
        Try
            sr = New StreamReader(sFile)
            loadTextFile = sr.ReadToEnd()
            sr.Close()
        Catch ex As Exception
            dlgResult = MDMsgBox(ex.ToString, "loadTextFile", MDMsgBoxStyleEnum.Msg, "", "", False)
            loadTextFile = ""

        End Try

    End Function

End Class
