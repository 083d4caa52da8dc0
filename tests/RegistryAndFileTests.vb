Imports Microsoft.Win32

'インストール済みの Reader と FlashPlayer のバージョンを読む規則です（スタンドインなし）。
Public Class RegistryAndFileTests

    Private Const Installer As String = "SOFTWARE\Adobe\Acrobat Reader\{0}\Installer"

    Private Shared Sub WriteReader(ByVal version As String, ByVal max As Integer, ByVal min As Integer)
        Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey(String.Format(Installer, version))
            Key.SetValue("VersionMax", max)
            Key.SetValue("VersionMin", min)
        End Using
    End Sub

    ''' <summary>
    ''' These cases trace both layouts. In the first, VersionMax 9 gives the major 9, and VersionMin
    ''' &amp;H10003 gives 1 and 3, so 9.1.3. In the second, VersionMax &amp;H80001 gives 8 and 1,
    ''' and VersionMin's high half, 2, gives the build, so 8.1.2. In the third, &amp;H1000C yields
    ''' build 12, printed in decimal.
    ''' </summary>
    <Theory>
    <InlineData("9.0", &H9, &H10003, "9.1.3")>
    <InlineData("8.0", &H80001, &H20000, "8.1.2")>
    <InlineData("9.0", &H9, &H1000C, "9.1.12")>
    Public Sub ReadsReaderVersionInBothRegistryLayouts(ByVal key As String, ByVal max As Integer, ByVal min As Integer, ByVal expected As String)
        ' Clearing the Adobe keys first keeps a Reader left behind by another test from being
        ' found instead.
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Adobe", False)
        WriteReader(key, max, min)
        Using Program As New Form1()
            Assert.Equal(expected, Program.GetNowAdobeReaderVersion())
        End Using
    End Sub

    <Fact>
    Public Sub ReadsReader9ThenReader8ThenReportsNothingInstalled()
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Adobe", False)
        WriteReader("8.0", &H80001, &H20000)
        ' A 9.0 key with VersionMax but no VersionMin is passed over, and the 8.0 entry is read.
        Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey(String.Format(Installer, "9.0"))
            Key.SetValue("VersionMax", &H9)
        End Using
        Using Program As New Form1()
            Assert.Equal("8.1.2", Program.GetNowAdobeReaderVersion())
            WriteReader("9.0", &H9, &H10003)
            Assert.Equal("9.1.3", Program.GetNowAdobeReaderVersion())
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Adobe", False)
            Assert.Equal("-1", Program.GetNowAdobeReaderVersion())
        End Using
    End Sub

    <Fact>
    Public Sub ReadsFileVersionOrReportsMissingFile()
        Using Program As New Form1()
            Assert.Equal("-1", Program.GetFileVersion(Environment.GetEnvironmentVariable("SystemRoot") & "\system32\Macromed\Flash\missing.dll"))
            ' This passes only while the program assembly's file version equals its assembly
            ' version.
            Assert.Equal(GetType(Form1).Assembly.GetName().Version.ToString(), Program.GetFileVersion(GetType(Form1).Assembly.Location))
        End Using
    End Sub

End Class
