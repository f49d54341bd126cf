''' <summary>
''' The shared helpers of module WinPstCommon.
''' </summary>
Public Class CommonTests

    <Fact>
    Public Sub XmlData_IsWrittenAndReadBack_AMissingFileGivesEmptyResults()
        ' Each run writes into a new folder under the temp path, so a settings.xml from an earlier
        ' run cannot feed the read-back.
        Dim sDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim dsData As New DataSet("Settings")
        Dim table As DataTable = dsData.Tables.Add("Setting")
        table.Columns.Add("Name")
        table.Columns.Add("Value")
        table.Rows.Add("HelpFolder", "WebHelp")

        ' The name is passed with spaces around it but read back as settings.xml, so the test
        ' expects PutXMLData to trim the name and to answer "OK" on success.
        Assert.Equal("OK", PutXMLData(sDir, dsData, " settings.xml "))
        Dim dsBack As DataSet = GetXMLData(sDir, "settings.xml")
        Assert.Equal("WebHelp", dsBack.Tables("Setting").Rows(0)("Value"))

        Dim sFile As String = Path.Combine(sDir, "settings.xml")
        Dim oInfo As New FileInfo(sFile)
        ' With "W", GetFileInfo joins the file name, length, last write time and folder with
        ' tildes.
        Assert.Equal("settings.xml~" & oInfo.Length & "~" & oInfo.LastWriteTime.ToString & "~" & sDir, GetFileInfo(sFile, "W"))

        ' A missing file gives an empty DataSet rather than an error, and GetFileInfo, given
        ' folder and name apart, gives an empty string.
        Assert.Equal(0, GetXMLData(sDir, "missing.xml").Tables.Count)
        Assert.Equal("", GetFileInfo(sDir, "W", "missing.xml"))
    End Sub

    <Fact>
    Public Sub ReadConfigSetting_ReadsTheConfigFile()
        ' The value comes from the test program's own configuration file. An absent key gives
        ' Nothing, unless the second argument is True; then it throws ApplicationException, as an
        ' empty key does.
        Assert.Equal("WebHelp", ReadConfigSetting("HelpFolder"))
        Assert.Null(ReadConfigSetting("Missing"))
        Assert.Throws(Of ApplicationException)(Function() ReadConfigSetting("Missing", True))
        Assert.Throws(Of ApplicationException)(Function() ReadConfigSetting("", True))
    End Sub

    <Fact>
    Public Sub PathEndings_AddTheSlashOnlyWhenMissing()
        Assert.Equal("C:\Data\", SafeBSlashPathEndString("C:\Data"))
        Assert.Equal("C:\Data\", SafeBSlashPathEndString("C:\Data\"))
        Assert.Equal("help/pages/", SafeFSlashPathEndString("help/pages"))
        Assert.Equal("help/pages/", SafeFSlashPathEndString("help/pages/"))
    End Sub

    <Fact>
    Public Sub DatabaseValues_ConvertSafely()
        Assert.Equal("", SafeNullString(DBNull.Value))
        Assert.Equal("ab", SafeNullString(" ab "))
        Assert.Equal(0, SafeIntegerValue(DBNull.Value))
        Assert.Equal(0, SafeIntegerValue("abc"))
        ' "3.5" gives 4, so the value is rounded rather than cut off; text that is not a number
        ' and DBNull both give 0.
        Assert.Equal(4, SafeIntegerValue("3.5"))
    End Sub

    <Fact>
    Public Sub ListViewAlternatingBackColor_StripesItemsAndSubItems()
        Using lv As New ListView
            For ndx As Integer = 0 To 2
                lv.Items.Add(New ListViewItem(New String() {"Item " & ndx, "Detail " & ndx}))
            Next
            ' Striping starts at index 0 with the first colour: row 0 White, row 1 AliceBlue, row
            ' 2 White. Subitems take their row's colour too.
            ListViewAlternatingBackColor(lv, Color.White, Color.AliceBlue)

            Assert.Equal(New Color() {Color.White, Color.AliceBlue, Color.White}, lv.Items.Cast(Of ListViewItem)().Select(Function(item) item.BackColor))
            Assert.Equal(Color.AliceBlue, lv.Items(1).SubItems(1).BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub IsNumericDecimal_AcceptsDigitsAndDotsOnly()
        Assert.True(IsNumericDecimal("12.50"))
        ' A minus sign makes the text fail, so negative numbers are rejected.
        Assert.False(IsNumericDecimal("-1"))
        Assert.False(IsNumericDecimal("1a"))
    End Sub

End Class
