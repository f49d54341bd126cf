' Stand-in for Setup.exe, the WIN-PST 3.1 setup program that the installer runs from the
' installation media, which this machine lacks. It installs nothing, says so and ends with 0.
Module Setup

    Function Main() As Integer
        Console.WriteLine("Setup.exe stand-in: nothing was installed.")
        Return 0
    End Function

End Module
