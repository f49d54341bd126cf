' Stand-in for a WIN-PST 3.0 installation, which this machine lacks: a program whose file version
' is 3.0. Run, it registers itself as Windows Installer would have, one value under each of the
' five component keys that frmInstall31 looks for, and writes the data file and the two text files
' that name the main and the SSURGO database, all beside itself.
Imports System.IO
Imports Microsoft.Win32

Module WinPst30

    Private Const sComponentsKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components"
    Private Const sProductCodeGUID As String = "8B5AB6A4C5FF07546BDA9D36BBD7DFC0"

    Sub Main()
        Dim sExe As String = Reflection.Assembly.GetExecutingAssembly().Location
        Dim sDir As String = Path.GetDirectoryName(sExe)
        Dim sMdb As String = Path.Combine(sDir, "WinPst.mdb")
        Dim sMdbPath As String = Path.Combine(sDir, "SetMainDBPath.txt")
        Dim sSdbPath As String = Path.Combine(sDir, "SetSSURGODBPath.txt")

        File.WriteAllBytes(sMdb, New Byte() {})
        File.WriteAllText(sMdbPath, sMdb)
        File.WriteAllText(sSdbPath, Path.Combine(sDir, "SSURGO.mdb"))

        Register(sProductCodeGUID, sDir)
        Register("68AD3A5404B92A129C1E59073A2D365C", sExe)
        Register("7527EF6D11232263932478A4EF4EAB13", sMdb)
        Register("A103A5695FABF9E55524DB23D75D400C", sMdbPath)
        Register("BD23C30294EEA296ACABD59745008FB6", sSdbPath)
        Console.WriteLine("WIN-PST 3.0 registered at " & sDir)
    End Sub

    ''' <summary>
    ''' Windows Installer names each value under a component key by the product code.
    ''' </summary>
    Private Sub Register(ByVal componentGUID As String, ByVal value As String)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(sComponentsKey & "\" & componentGUID)
            key.SetValue(sProductCodeGUID, value)
        End Using
    End Sub

End Module
