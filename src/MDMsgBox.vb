' Provides a reusable modal message dialog and a module of shared helpers for settings, XML files,
' paths, null-safe conversion and list styling. MDMsgBox creates a frmMsgDialog, loads the message
' as HTML, sets the title and help topic, then sets DialogStyle, which relabels and repositions
' the buttons. Each button's click handler turns the remembered style into a DialogResult and
' hides the form, so ShowDialog returns; MDMsgBox then closes and disposes the form. The help
' topic must be set before the style, because the style setter decides whether the help button is
' shown. SafeBSlashPathEndString joins folders and file names for the XML, file-info and help
' code.
Imports System.IO
Imports System.Configuration
Imports System.Xml

''' <summary>
''' Each value picks a button layout in DialogStyle and a result mapping in the click handlers; only
''' the three Continue styles show btnContinue.
''' </summary>
Public Enum MDMsgBoxStyleEnum
    Msg
    MsgYesNo
    MsgRetryCancel
    MsgSaveDiscard
    MsgSaveDiscardContinue
    MsgDiscardContinue
    MsgDiscardContinue2
End Enum
Public Enum MDMsgBoxResultEnum
    OkSelected
    CancelSelected
    RetrySelected
End Enum
''' <summary>
''' Numbering starts at 1, so TypeWarning is 2 and TypeError is 3.
''' </summary>
Public Enum MessageTypes
    TypeStandard = 1
    TypeWarning
    TypeError
End Enum
''' <summary>
''' A single form serves every style by reusing the OK, Cancel and Continue buttons under different
''' captions and positions.
''' </summary>
Public Class frmMsgDialog
    ''' <summary>
    ''' Holds a file name relative to the application folder; it is opened by btnHelp_Click and
    ''' shows the help button when non-empty.
    ''' </summary>
    Protected m_Helptopic As String
    Protected m_Exception As Exception
    ''' <summary>
    ''' Remembered so that the click handlers can map a button to a result that suits the captions
    ''' it was given.
    ''' </summary>
    Protected m_Style As MDMsgBoxStyleEnum
    Public MDResult As MDMsgBoxResultEnum

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The stored exception is cleared again in frmMsgDialog_Closing.
    ''' </summary>
    Public WriteOnly Property SetException() As Exception
        Set(ByVal Value As Exception)
            m_Exception = Value
        End Set
    End Property
    Public WriteOnly Property HelpTopic() As String
        Set(ByVal Value As String)
            m_Helptopic = Value
        End Set
    End Property
    ''' <summary>
    ''' Only the controls named for each style are changed; the rest keep their designer layout, so
    ''' YesNo and RetryCancel only swap captions. Positions and widths are in pixels, and in button
    ''' text "&amp;" marks the access key while "&amp;&amp;" shows a literal ampersand. The help
    ''' check runs at the end, so a topic assigned after the style never reveals btnHelp.
    ''' </summary>
    Public Property DialogStyle() As MDMsgBoxStyleEnum
        Get
            DialogStyle = m_Style
        End Get
        Set(ByVal Value As MDMsgBoxStyleEnum)
            m_Style = Value
            Select Case Value
                Case MDMsgBoxStyleEnum.Msg
                    btnCancel.Visible = False
                    btnOk.Left = 292
                Case MDMsgBoxStyleEnum.MsgRetryCancel
                    btnOk.Text = "&Retry"
                    btnCancel.Text = "&Cancel"
                Case MDMsgBoxStyleEnum.MsgYesNo
                    btnOk.Text = "&Yes"
                    btnCancel.Text = "&No"
                Case MDMsgBoxStyleEnum.MsgSaveDiscard
                    btnOk.Text = "&Save Changes"
                    btnOk.Left = 50
                    btnOk.Width = 125
                    btnCancel.Text = "&Discard Changes"
                    btnCancel.Left = 200
                    btnCancel.Width = 125
                Case MDMsgBoxStyleEnum.MsgSaveDiscardContinue
                    btnOk.Text = "&Save Changes"
                    btnOk.Left = 10
                    btnOk.Width = 110
                    btnCancel.Text = "&Discard Changes"
                    btnCancel.Left = 130
                    btnCancel.Width = 110
                    btnContinue.Visible = True
                    btnContinue.Left = 250
                Case MDMsgBoxStyleEnum.MsgDiscardContinue
                    btnOk.Text = "&Discard Changes"
                    btnOk.Left = 50
                    btnOk.Width = 110
                    btnCancel.Visible = False
                    btnContinue.Visible = True
                    btnContinue.Left = 200
                Case MDMsgBoxStyleEnum.MsgDiscardContinue2
                    btnOk.Text = "&Discard Changes && Exit"
                    btnOk.Left = 30
                    btnOk.Width = 150
                    btnCancel.Visible = False
                    btnContinue.Visible = True
                    btnContinue.Left = 220
            End Select
            If m_Helptopic <> "" Then
                btnHelp.Visible = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Cancel maps to Cancel for Msg and RetryCancel and to No for YesNo, SaveDiscard and
    ''' SaveDiscardContinue; the other styles hide this button.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Select Case m_Style
            Case MDMsgBoxStyleEnum.Msg
                Me.DialogResult = DialogResult.Cancel
            Case MDMsgBoxStyleEnum.MsgRetryCancel
                Me.DialogResult = DialogResult.Cancel
            Case MDMsgBoxStyleEnum.MsgYesNo, MDMsgBoxStyleEnum.MsgSaveDiscard, MDMsgBoxStyleEnum.MsgSaveDiscardContinue
                Me.DialogResult = DialogResult.No
        End Select
        Me.Hide()
    End Sub

    ''' <summary>
    ''' For the Save styles OK means Yes, and for the Discard-only styles it means No. Traced
    ''' example: in MsgSaveDiscardContinue, Save gives Yes, Discard gives No and Continue gives
    ''' Cancel, and in MsgDiscardContinue the Discard button also gives No. Callers can therefore
    ''' read No as discard and Cancel as continue across these prompts.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Select Case m_Style
            Case MDMsgBoxStyleEnum.Msg
                Me.DialogResult = DialogResult.OK
            Case MDMsgBoxStyleEnum.MsgRetryCancel
                Me.DialogResult = DialogResult.Retry
            Case MDMsgBoxStyleEnum.MsgYesNo, MDMsgBoxStyleEnum.MsgSaveDiscard, MDMsgBoxStyleEnum.MsgSaveDiscardContinue
                Me.DialogResult = DialogResult.Yes
            Case MDMsgBoxStyleEnum.MsgDiscardContinue, MDMsgBoxStyleEnum.MsgDiscardContinue2
                Me.DialogResult = DialogResult.No
        End Select
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Every style that shows the Continue button maps it to Cancel.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        Select Case m_Style
            Case MDMsgBoxStyleEnum.MsgSaveDiscardContinue
                Me.DialogResult = DialogResult.Cancel
            Case MDMsgBoxStyleEnum.MsgDiscardContinue
                Me.DialogResult = DialogResult.Cancel
            Case MDMsgBoxStyleEnum.MsgDiscardContinue2
                Me.DialogResult = DialogResult.Cancel
        End Select
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Drops the reference to the exception so it does not stay attached to the closed form.
    ''' </summary>
    Private Sub frmMsgDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        m_Exception = Nothing
    End Sub

    Private Sub frmMsgDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "WIN-PST 3.1 Message"
    End Sub

    ''' <summary>
    ''' Opens the topic file through the shell with whatever program is registered for it. Example:
    ''' a startup folder "App" and topic "help.htm" give "App\help.htm".
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        System.Diagnostics.Process.Start(SafeBSlashPathEndString(Application.StartupPath) & m_Helptopic)
    End Sub
End Class
Module WinPstCommon
    ' ================================================================
    ' CLR Object to read config settings in the app.config file
    ' -----------------------------------------------------------------
    Public configurationAppSettings As System.Collections.Specialized.NameValueCollection = System.Configuration.ConfigurationManager.AppSettings
    ' ================================================================
    ' Function to deserialize an XML file into a dataset
    ' -----------------------------------------------------------------
    Public Function GetXMLData(ByVal sPath As String, Optional ByVal sFilename As String = "") As DataSet
        ' A missing file yields an empty DataSet with no tables instead of an error.
        Dim dsData As New DataSet
        Dim sFullpath As String
        Try
            ' With no file name, sPath is taken as the full file path; otherwise the trimmed name
            ' is joined to the folder with one backslash.
            If sFilename.Length > 0 Then
                sFullpath = SafeBSlashPathEndString(sPath) & sFilename.Trim
            Else
                sFullpath = sPath
            End If
            If File.Exists(sFullpath) = True Then
                Dim oSettings As New XmlReaderSettings
                ' Document type declarations are skipped, and with no resolver the reader fetches
                ' no external resources while parsing.
                oSettings.DtdProcessing = DtdProcessing.Ignore
                oSettings.XmlResolver = Nothing
                Using oReader As XmlReader = XmlReader.Create(sFullpath, oSettings)
                    ' InferSchema builds tables and columns from the element structure, so the
                    ' shape depends on the file contents.
                    dsData.ReadXml(oReader, XmlReadMode.InferSchema)
                End Using
            End If
            Return dsData
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' ================================================================
    ' Function to serialize a dataset into an XML file
    ' -----------------------------------------------------------------
    Public Function PutXMLData(ByVal sPath As String, ByVal sData As DataSet, Optional ByVal sFilename As String = "") As String
        Try
            Dim sFullpath As String
            If sFilename.Length > 0 Then
                sFullpath = SafeBSlashPathEndString(sPath) & sFilename.Trim
            Else
                sFullpath = sPath
            End If
            ' WriteXml creates or overwrites the file. The fixed "OK" return only marks success,
            ' because any failure is rethrown.
            sData.WriteXml(sFullpath)
            Return "OK"
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' ================================================================
    ' Function to read keys in the config file
    ' -----------------------------------------------------------------
    Public Function ReadConfigSetting(ByVal KeyName As String, Optional ByVal ThrowExceptionIfMissing As Boolean = False) As String
        ' Starts empty so that the catch block sees a blank value if lookup fails before
        ' assignment.
        Dim KeyValue As String = String.Empty
        Try
            ' An empty key name raises only when the flag is set; otherwise the lookup still runs.
            If KeyName = "" Then
                If ThrowExceptionIfMissing = True Then
                    Throw New ApplicationException("Missing key name while calling WinPstCommon+ReadConfigSetting")
                End If
            End If
            ' A key that is absent from the config file returns Nothing, or throws with the flag set.
            KeyValue = configurationAppSettings.Get(KeyName)
            If KeyValue Is Nothing AndAlso ThrowExceptionIfMissing = True Then
                Throw New ApplicationException("Missing key:" & KeyName & " in config file.")
            End If
            Return KeyValue
        Catch ex As Exception
            If ThrowExceptionIfMissing = True Then
                If Trim(KeyValue) = "" Then
                    Throw New ApplicationException("Missing key value:" & KeyName & " in config file.", ex)
                End If
            End If
            Return KeyValue
        End Try

    End Function
    ' ================================================================
    ' Function to return a path that ends in back slash
    ' -----------------------------------------------------------------
    Public Function SafeBSlashPathEndString(ByVal strValue As String) As String
        Try
            ' Example: "data" becomes "data\" while "data\" is returned unchanged, so joining a
            ' file name never doubles the separator.
            If Not strValue.EndsWith("\") Then
                Return strValue & "\"
            Else
                Return strValue
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' ================================================================
    ' Function to return a path that ends in forward slash
    ' -----------------------------------------------------------------
    Public Function SafeFSlashPathEndString(ByVal strValue As String) As String
        Try
            ' Same rule as the backslash version, for paths that use forward slashes.
            If Not strValue.EndsWith("/") Then
                Return strValue & "/"
            Else
                Return strValue
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' ================================================================
    ' Function to return a safe DB Null string
    ' -----------------------------------------------------------------
    Public Function SafeNullString(ByVal objValue As Object) As String
        Try
            ' A database null becomes "", and any other value is converted to text and trimmed.
            If IsDBNull(objValue) = True Then
                Return ""
            Else
                Return objValue.ToString.Trim
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' ================================================================
    ' Function to return a safe DB Null integer
    ' -----------------------------------------------------------------
    Public Function SafeIntegerValue(ByVal objValue As Object) As Integer
        Try
            If IsDBNull(objValue) = True Then
                Return 0
            Else
                ' Text that IsNumeric rejects gives 0. CInt rounds halves to even, so "2.5" gives
                ' 2 and "3.5" gives 4, and a value beyond the Integer range raises an overflow
                ' that is rethrown.
                If IsNumeric(objValue) = True Then
                    Return CInt(objValue)
                Else
                    Return 0
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' ================================================================
    ' Function to get a file's specific date time parameter
    ' -----------------------------------------------------------------
    Public Function GetFileInfo(ByVal sPath As String, ByVal sDatetype As String, Optional ByVal sFilename As String = "") As String
        Try
            Dim sFullpath As String
            If sFilename.Length > 0 Then
                sFullpath = SafeBSlashPathEndString(sPath) & sFilename.Trim
            Else
                sFullpath = sPath
            End If
            ' Returns "name~length~time~folder", with the time formatted by the current culture.
            ' For example, a 120-byte file "a.xml" gives "a.xml~120~<time>~<folder>". A missing
            ' file gives an empty string.
            If File.Exists(sFullpath) = True Then
                Dim oInfo As FileInfo = New FileInfo(sFullpath)
                ' Only "C" selects the creation time; every other code falls back to the last
                ' write time.
                If sDatetype = "C" Then
                    Return oInfo.Name.Trim & "~" & oInfo.Length.ToString & "~" & oInfo.CreationTime.ToString & _
                    "~" & Path.GetDirectoryName(sFullpath)
                Else
                    Return oInfo.Name.Trim & "~" & oInfo.Length.ToString & "~" & oInfo.LastWriteTime.ToString & _
                    "~" & Path.GetDirectoryName(sFullpath)
                End If
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' ================================================================
    ' Handy sub to quickly alternate the back ground colors of two
    ' toggling colors of a listviewitem
    ' -----------------------------------------------------------------
    Public Sub ListViewAlternatingBackColor(ByVal lv As ListView, ByVal color1 As Color, ByVal Color2 As Color)
        Try
            Dim item As ListViewItem
            Dim subItem As ListViewItem.ListViewSubItem
            For Each item In lv.Items
                ' Rows 0, 2 and 4 get color1 and rows 1 and 3 get Color2. The colours follow each
                ' row's current Index, so the sub must run again after sorting, inserting or
                ' removing rows.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = color1
                Else
                    item.BackColor = Color2
                End If

                ' Subitems are copied explicitly so the whole row is striped even when a row draws
                ' its subitems with their own styles.
                For Each subItem In item.SubItems
                    subItem.BackColor = item.BackColor
                Next
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ' ================================================================
    ' Function to show the custom message box
    ' -----------------------------------------------------------------
    Public Function MDMsgBox(ByVal Message As String, ByVal Title As String, _
    ByVal Style As MDMsgBoxStyleEnum, Optional ByVal HelpAvailable As String = "", _
    Optional ByVal Details As String = "", Optional ByVal htmFormatted As Boolean = False) As DialogResult
        Dim mBox As New frmMsgDialog
        Dim DlgRes As Windows.Forms.DialogResult
        Try
            ' Pre-formatted HTML is loaded as given. Plain text has each CrLf turned into a line
            ' break and the whole message shown in bold; a lone LF is not converted.
            If htmFormatted = True Then
                mBox.htmMsg.LoadFromString(Message.ToString)
            Else
                Message = Message.Replace(ControlChars.CrLf, "<br>")
                mBox.htmMsg.LoadFromString("<b>" & Message & "</b>")
            End If
            mBox.lblTitle.Text = Title
            mBox.HelpTopic = HelpAvailable.ToString
            ' Must follow HelpTopic, because the style setter reads the topic to decide whether to
            ' show the help button.
            mBox.DialogStyle = Style
            ' Blocks until a button handler sets DialogResult and hides the form; the result
            ' returned follows the style mapping in those handlers.
            DlgRes = mBox.ShowDialog
            mBox.Close()
            mBox.Dispose()
            Return DlgRes
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ' ================================================================
    ' Function validates if string is a numeric decimal value
    ' -----------------------------------------------------------------
    Public Function IsNumericDecimal(ByVal sString As String) As Boolean
        ' Returns False on the first character that is neither a digit nor a period, so signs,
        ' commas and spaces all fail. An empty string returns True because the loop never runs.
        For iloop As Integer = 0 To sString.Length - 1
            ' Each one-character string is compared against "0" and "9" as text, which accepts
            ' exactly the ten digit characters.
            If (sString.Substring(iloop, 1) <> ".") AndAlso (sString.Substring(iloop, 1) > "9" Or sString.Substring(iloop, 1) < "0") Then
                Return False
            End If
        Next
        Return True
    End Function
End Module
