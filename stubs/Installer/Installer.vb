' Stand-in for the vendor's Flash uninstaller and installers and the Reader installer and patch
' (stubs/): Machine copies it into the site under each of their names. Run by the program, it
' appends a line naming itself to installers.log in the machine's %Temp% and exits 0.
Module Installer

    Sub Main()
        Dim Log As String = IO.Path.Combine(Environment.GetEnvironmentVariable("Temp"), "installers.log")
        IO.File.AppendAllText(Log, IO.Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location) & vbLf)
    End Sub

End Module
