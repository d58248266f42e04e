' Stand-in for the ACT! host program, which is not rebuilt here. Run once, it records its own
' folder, ending in '/', as InstallPath under HKEY_LOCAL_MACHINE\Software\ACT\Install, as the
' host's installer does.
Module ACTSage
    Sub Main()
        Dim folder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location) & "/"
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\ACT\Install", "InstallPath", folder)
    End Sub
End Module
