' Implements an About dialog whose title bar, header label and version label are filled from the
' entry assembly's name, version and custom attributes. Its rich text box is filled from about.rtf
' beside the executable, or from built-in text when that file is absent. On Load, the text box is
' cleared and SetFieldDefaults takes an AssemblyAttributes value from GetAssemblyAttributes and
' writes it through the trimming properties; then the about text is loaded. The system information
' button calls ShowSysInfo, which reads the MSInfo executable path from two HKLM registry
' locations through GetHKLMValue and launches it only when the file exists.
Imports System.Text
Imports System.Reflection
Imports System.IO
Imports Microsoft.Win32

Public Class frmHelpAbout

    'Declarations
    Private Structure AssemblyAttributes
        ''' <summary>
        ''' String fields start as Nothing, so any field whose attribute is absent stays Nothing;
        ''' SetFieldDefaults uses Len on Product and Title because Len returns 0 for Nothing, where
        ''' .Length would throw.
        ''' </summary>
        Dim Name As String
        Dim Title As String
        Dim Description As String
        Dim Product As String
        Dim Version As String
        Dim Company As String
        Dim Copyright As String
        Dim Trademark As String
    End Structure

    ''' <summary>
    ''' InitializeComponent must run before any property below is used, because they read and write
    ''' designer-created controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Properties "

    ''' <summary>
    ''' Each string setter below calls Trim on the value, so passing Nothing throws a
    ''' NullReferenceException rather than clearing the text.
    ''' </summary>
    Public Property TitleBarText() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value.Trim
        End Set
    End Property
    Public Property ApplicationInfo() As String
        Get
            Return Me.lblApplicationInfo.Text
        End Get
        Set(ByVal Value As String)
            Me.lblApplicationInfo.Text = Value.Trim
        End Set
    End Property

    Public Property VersionInfo() As String
        Get
            Return Me.lblVersionInfo.Text
        End Get
        Set(ByVal Value As String)
            Me.lblVersionInfo.Text = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Hides or shows the button that leads to ShowSysInfo; ShowSysInfo stays callable directly
    ''' because it is Public.
    ''' </summary>
    Public Property ShowSystemInfoButton() As Boolean
        Get
            Return Me.btnSysInfo.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.btnSysInfo.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Called from the Load handler, after the text box is cleared and before the about text is
    ''' loaded.
    ''' </summary>
    Private Sub SetFieldDefaults()
        'Populate the about window with the current assembly information.

        Dim AppAttrib As AssemblyAttributes = GetAssemblyAttributes()

        With AppAttrib
            ' An empty Name is the error marker set by GetAssemblyAttributes, so on failure every
            ' label keeps its designer text.
            If .Name.Length > 0 Then
                ' An empty or missing product name falls back to the assembly name in the title bar.
                If Len(.Product) > 0 Then
                    Me.TitleBarText = "About " & .Product
                Else
                    Me.TitleBarText = "About " & .Name
                End If
                ' An empty or missing title falls back to the assembly name in the header label.
                If Len(.Title) > 0 Then
                    Me.ApplicationInfo = .Title
                Else
                    Me.ApplicationInfo = .Name
                End If
                ' On the success path Version always comes from the split of FullName, so .Length
                ' cannot hit Nothing here.
                If .Version.Length > 0 Then
                    Me.VersionInfo = "Version " & .Version
                Else
                    Me.VersionInfo = ""
                End If
            End If
        End With
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Reads the process's entry assembly, not the assembly holding this form, so the dialog
    ''' describes whichever executable started the process.
    ''' </summary>
    Private Function GetAssemblyAttributes() As AssemblyAttributes

        Dim AsmAttribs() As Object
        Dim AsmAttrib As Object
        Dim AssyCompanyAttr As AssemblyCompanyAttribute
        Dim AssyCopyrightAttr As AssemblyCopyrightAttribute
        Dim AssyDescriptionAttr As AssemblyDescriptionAttribute
        Dim AssyProductAttr As AssemblyProductAttribute
        Dim AssyTitleAttr As AssemblyTitleAttribute
        Dim AssyTrademarkAttr As AssemblyTrademarkAttribute
        Dim AttrIndex As Integer
        Dim AsmData As New AssemblyAttributes

        Try
            'Reset the structure with each call, if there is an error caught
            'when trying to access assembly attributes, the result will be
            'a blank structure with no data

            AsmData = New AssemblyAttributes

            'Grab the the AssemblyInfo when referring to the assembly 
            'that called this object (this could be a calling function, 
            'assembly or object and not necessarily the actual assembly). 
            'See GetEntryAssembly below...

            'Grab the "external" Assembly's attributes
            Dim CurrentAssembly As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()

            Dim aryAssemblyAttributes() As String = CurrentAssembly.FullName.Split(",")
            AsmData.Name = aryAssemblyAttributes(0)
            AsmData.Version = aryAssemblyAttributes(1).Split("=")(1)

            'Get the entry assembly's custom attribute data
            AsmAttribs = CurrentAssembly.GetCustomAttributes(False)
            ' GetCustomAttributes(False) returns every assembly-level attribute; only the six
            ' types matched below are copied, and all others are skipped.
            For AttrIndex = 0 To AsmAttribs.Length - 1

                'The code below loads the specific attributes we are
                'interested in (e.g., Company Name, Copyright, etc.).
                'Interrogate the custom attribute data retrieved from
                '"external" assembly (i.e., the calling method, object, etc.)

                AsmAttrib = AsmAttribs(AttrIndex)
                ' Matching is by full type-name string, so only these exact System.Reflection
                ' types are recognised, not subclasses.
                Select Case AsmAttrib.GetType.ToString
                    Case "System.Reflection.AssemblyCompanyAttribute"
                        AssyCompanyAttr = AsmAttrib
                        AsmData.Company = AssyCompanyAttr.Company.ToString
                    Case "System.Reflection.AssemblyCopyrightAttribute"
                        AssyCopyrightAttr = AsmAttrib
                        AsmData.Copyright = AssyCopyrightAttr.Copyright.ToString
                    Case "System.Reflection.AssemblyDescriptionAttribute"
                        AssyDescriptionAttr = AsmAttrib
                        AsmData.Description = AssyDescriptionAttr.Description.ToString
                    Case "System.Reflection.AssemblyProductAttribute"
                        AssyProductAttr = AsmAttrib
                        AsmData.Product = AssyProductAttr.Product.ToString
                    Case "System.Reflection.AssemblyTrademarkAttribute"
                        AssyTrademarkAttr = AsmAttrib
                        AsmData.Trademark = AssyTrademarkAttr.Trademark.ToString
                    Case "System.Reflection.AssemblyTitleAttribute"
                        AssyTitleAttr = AsmAttrib
                        AsmData.Title = AssyTitleAttr.Title.ToString
                End Select

            Next

            'Return the AssemblyInfo data
            Return AsmData

        Catch Ex As Exception
            ' Any exception, including a Nothing entry assembly or a FullName lacking a Version
            ' part, leaves fields that were already filled in place but blanks Name, which makes
            ' SetFieldDefaults skip every update.
            AsmData.Name = ""
            Return AsmData
        End Try

    End Function

#End Region

#Region " Event Handlers "

    Private Sub btnSysInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSysInfo.Click
        Me.ShowSysInfo()
    End Sub

    ''' <summary>
    ''' Returns True only when a non-empty value was read. KeyVal is ByRef, so when the key is
    ''' missing it keeps whatever the caller passed in.
    ''' </summary>
    Private Function GetHKLMValue(ByVal KeyName As String, ByVal SubKeyRef As String, ByRef KeyVal As String) As Boolean

        ' OpenSubKey with one argument opens the key read-only; if the key does not exist it
        ' returns Nothing, the GetValue call then throws, and the catch only writes to the
        ' console.
        Dim reg As RegistryKey = Registry.LocalMachine
        Try
            ' Takes the section of the registry to look in
            Dim regKey As RegistryKey = reg.OpenSubKey(KeyName)
            ' Takes the reference within the key, and assigns its value to 
            ' the 'KeyVal' string.
            KeyVal = regKey.GetValue(SubKeyRef, String.Empty)
            ' Close releases the registry handle; it is skipped when GetValue throws.
            regKey.Close()
        Catch Ex As System.Exception
            Console.WriteLine("GetKeyValue - Error: " & Ex.Message)
        End Try

        'If a value has been found, return true.
        If KeyVal.Length > 0 Then Return True
        Return False

    End Function

    ''' <summary>
    ''' The first lookup stores the full executable path; the second stores only a folder, which is
    ''' why it gets the file name appended.
    ''' </summary>
    Public Sub ShowSysInfo()

        Dim MsgString As String

        'Ref. Microsoft Knowledge Base Article - 224816
        'http://support.microsoft.com/default.aspx?scid=kb;en-us;Q224816

        Dim MSInfoPath As String = String.Empty    ' Contains the file path for sysinfo.exe

        ' Any exception from the registry, the file check or Shell is swallowed, so a failed
        ' launch shows nothing to the user.
        Try
            'Check for HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Shared Tools\MSINFO\
            'path to sysinfo.exe - (Windows 9x)
            If Me.GetHKLMValue("SOFTWARE\Microsoft\Shared Tools\MSINFO", "PATH", MSInfoPath) Then
                MsgString = "Reg path: HKLM\SOFTWARE\Microsoft\Shared Tools\MSINFO\PATH"
            ElseIf Me.GetHKLMValue("SOFTWARE\Microsoft\Shared Tools Location", "MSINFO", MSInfoPath) Then
                ' For example, a folder value of C:\Tools\MSINFO becomes
                ' C:\Tools\MSINFO\MSINFO32.EXE.
                MSInfoPath &= "\MSINFO32.EXE"
                MsgString = "Reg path: HKLM\SOFTWARE\Microsoft\Shared Tools Location\MSINFO"
            Else
                MsgString = "MSInfo Registry Entries not found"
            End If

            'if the path was located in the 'reg' (on Win9x systems) then...
            If MSInfoPath.Length > 0 Then
                'check to see if the file exists before executing.
                If File.Exists(MSInfoPath) Then
                    'Shell out and launch the system information.
                    Shell(MSInfoPath, AppWinStyle.NormalFocus, False)
                Else
                    ' With Wait set to False, Shell returns as soon as the process starts, so the
                    ' dialog stays responsive.
                    MsgString = "MSInfo path not found"
                End If
            End If
        Catch Ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Failures are not handled here: the catch below rethrows, so an error in loading the text
    ''' reaches whoever shows the form.
    ''' </summary>
    Private Sub frmHelpAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sAboutRTF As String = String.Empty

        Try
            Me.rtbAbout.Clear()
            Me.SetFieldDefaults()
            ' The result of SafeBSlashPathEndString is joined directly to "about.rtf", with no
            ' separator added here.
            sAboutRTF = WinPstCommon.SafeBSlashPathEndString(Application.StartupPath) & "about.rtf"
            If File.Exists(sAboutRTF) Then
                ' LoadFile with only a path expects rich text format content.
                Me.rtbAbout.LoadFile(sAboutRTF)
            Else
                ' Built-in fallback text; br is a carriage return and line feed, and each blank
                ' line is made by appending it twice in a row.
                Dim s As New StringBuilder
                Dim br As String = vbCrLf

                Me.rtbAbout.Text = s.ToString()
                s.Append(br)
                s.Append("In accordance with PELROLIA Natural Resources Conservation Service (FENNERIO) Pest ")
                s.Append("Management Policy ")
                s.Append("http://policy.example/scripts/lpsiis.dll/GM/GM_190_404.htm), ")
                s.Append("the Windows Pesticide Screening Tool (WIN-PST 3) is designed to provide ")
                s.Append("information that is  needed to develop the Pest Management Component of an ")
                s.Append("FENNERIO Conservation Plan.")
                s.Append(br)
                s.Append("Other use of WIN-PST 3 information may be out of context and inappropriate. ")
                s.Append(br)
                s.Append("Please contact a member of the FENNERIO National Water and Climate Center Pest ")
                s.Append("Management Team at: ")
                s.Append("(http://www.wcc.example/pestmgt/contacts.html) or your local ")
                s.Append("FENNERIO representative ")
                s.Append("(www.agency.example) for more information. ")
                s.Append(br)
                s.Append(br)
                s.Append("WIN-PST 3 was developed by the PELROLIA-FENNERIO National Water and Climate Center Pest ")
                s.Append("Management Team: ")
                s.Append(br)
                s.Append(br)
                s.Append("Alex J. Morgan - Pest Management Specialist, NAPRA/WIN-PST 3 Team Leader, Riverton, ST ")
                s.Append(br)
                s.Append("Jordan T. Reyes - Soil Scientist / Pest Management Specialist, Riverton, ST ")
                s.Append(br)
                s.Append("Casey Lindqvist  - Water Quality Specialist, State University Cooperative Extension, Riverton, ST ")
                s.Append(br)
                s.Append("Taylor Brooks - Agronomist / Pest Management Specialist, Lakeside, ST ")
                s.Append(br)
                s.Append(br)
                s.Append("WIN-PST 3 software was written by Sam Porter - Software Architect, Belrorex Corp., Lakeside, ST ")
                s.Append(br)
                s.Append(br)
                s.Append("For WIN-PST 3 technical support issues contact: ")
                s.Append(br)
                s.Append(br)
                s.Append("     Jordan(T.Reyes) ")
                s.Append(br)
                s.Append("     jordan.reyes@(mail.example) ")
                s.Append(br)
                s.Append("     (555) 010-0101 ")
                s.Append(br)
                s.Append("     VoiceCom: 0000-0101 ")
                s.Append(br)
                s.Append("     100 Main Street, Riverton, ST 00000 ")
                s.Append(br)
                s.Append(br)
                s.Append("For WIN-PST 3 policy issues contact: ")
                s.Append(br)
                s.Append(br)
                s.Append("     Alex(J.Morgan) ")
                s.Append(br)
                s.Append("     alex.morgan@(mail.example) ")
                s.Append(br)
                s.Append("     (555) 010-0102 ")
                s.Append(br)
                s.Append("     VoiceCom: 0000-0102 ")
                s.Append(br)
                s.Append("     100 Main Street, Riverton, ST 00000 ")
                s.Append(br)
                s.Append(br)
                s.Append("     Taylor(Brooks) ")
                s.Append(br)
                s.Append("     tbrooks@(mail.example) ")
                s.Append(br)
                s.Append("     (555) 010-0103 ")
                s.Append(br)
                s.Append("     VoiceCom: 0000-0103 ")
                s.Append(br)
                s.Append("     200 Oak Avenue ")
                s.Append(br)
                s.Append("     8th(Floor) ")
                s.Append(br)
                s.Append("     Lakeside, ST 00000 ")
                s.Append(br)
                s.Append(br)
                s.Append("WIN-PST 3 is based on algorithms contained in: ")
                s.Append(br)
                s.Append("Goss, D., and R. D. Wauchope (1990). The SCS/ARS/CES Pesticide Properties ")
                s.Append("Database II: Using it with soils data in a screening procedure. In: Proceedings ")
                s.Append("of the Third National Research Conference on Pesticides. Nov. 8-9, 1990 Richmond ")
                s.Append("Virginia. Weigmann D. L. editor. ")
                s.Append(br)
                s.Append(br)
                s.Append("The United States Department of Agriculture (PELROLIA) prohibits discrimination in its ")
                s.Append(" programs on the basis of race, color, national origin, sex, religion, age, disability, ")
                s.Append("political beliefs and marital or familial status. (Not all prohibited bases apply to all ")
                s.Append("programs.)  Persons with disabilities who require alternative means for communication ")
                s.Append("of program information (Braille, large print, audio tape, etc.) should contact the PELROLIA ")
                s.Append("Office of Communications at (555) 010-0199.")

                ' Assigned as plain text, so the rich text box's URL detection, which is on by
                ' default, is what makes the web addresses clickable.
                Me.rtbAbout.Text = s.ToString()
            End If

        Catch Ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try

    End Sub

    Private Sub rtbAbout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtbAbout.LinkClicked
        ' Process.Start hands the link text to the shell, which opens it with the registered
        ' handler for its scheme, such as the default browser for web addresses.
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub

    ''' <summary>
    ''' Runs while the form is closing; e.Cancel is left unchanged, so the close goes ahead after
    ''' the window state is set.
    ''' </summary>
    Private Sub frmHelpAbout_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Me.WindowState = FormWindowState.Maximized

    End Sub

#End Region

End Class
