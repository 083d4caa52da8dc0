' Stand-in for the Windows machine and the vendor's download sites (stubs/).
' Run in the machine's environment (MONO_REGISTRY_PATH, SystemRoot, ProgramFiles), Install writes
' the installed Reader into the registry and the Flash plug-in files, each a PE file whose file
' version is the installed version; Publish lays out the site folder that mitmproxy serves for
' get.adobe.com, ardownload.adobe.com and fpdownload.adobe.com, with the installers copied from
' Installer.exe. A Reader version M.m.p stands for Reader M.m with patches 1 to p.
' Usage: Machine SITE [--flash-ie V] [--flash-other V] [--flash-firefox V] [--flash-opera V]
'                     [--reader V] [--latest-flash V] [--latest-reader V]   (V = none: absent)
Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports Microsoft.Win32

Public Module Machine

    Private Const IePluginKey As String = "SOFTWARE\Classes\CLSID\{D27CDB6E-AE6D-11cf-96B8-444553540000}\InprocServer32"

    Sub Main(ByVal args As String())
        Dim Options As New Dictionary(Of String, String)
        For i As Integer = 1 To args.Length - 2 Step 2
            Options(args(i)) = If(args(i + 1) = "none", Nothing, args(i + 1))
        Next
        Dim Value = Function(name As String) If(Options.ContainsKey(name), Options(name), Nothing)
        Install(Value("--flash-ie"), Value("--flash-other"), Value("--flash-firefox"), Value("--flash-opera"), Value("--reader"))
        Publish(args(0), Value("--latest-flash"), Value("--latest-reader"))
    End Sub

    Public Sub Install(Optional ByVal flashIe As String = Nothing, Optional ByVal flashOther As String = Nothing, Optional ByVal flashFirefox As String = Nothing, Optional ByVal flashOpera As String = Nothing, Optional ByVal reader As String = Nothing)
        Dim FlashFolder As String = Path.Combine(Environment.GetEnvironmentVariable("SystemRoot"), "system32", "Macromed", "Flash")
        Dim ProgramFiles As String = Environment.GetEnvironmentVariable("ProgramFiles")
        Registry.LocalMachine.DeleteSubKeyTree(IePluginKey, False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Adobe", False)
        WritePlugin(Path.Combine(FlashFolder, "Flash.ocx"), flashIe)
        WritePlugin(Path.Combine(FlashFolder, "NPSWF32.dll"), flashOther)
        WritePlugin(Path.Combine(ProgramFiles, "Mozilla Firefox", "plugins", "NPSWF32.dll"), flashFirefox)
        WritePlugin(Path.Combine(ProgramFiles, "Opera", "program", "plugins", "NPSWF32.dll"), flashOpera)
        If flashIe IsNot Nothing Then
            Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey(IePluginKey)
                Key.SetValue("", Path.Combine(FlashFolder, "Flash.ocx"))
            End Using
        End If
        If reader IsNot Nothing Then
            Dim Part As String() = reader.Split("."c)
            'GetNowAdobeReaderVersion が読む形：VersionMax の下位 16 ビットがメジャー、
            'VersionMin の上位 16 ビットがマイナー、下位 16 ビットがビルドです。
            Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Adobe\Acrobat Reader\" & Part(0) & ".0\Installer")
                ' Every Reader is written in the layout where VersionMax holds only the major
                ' number, even for 8.x. The 8.0 layout that RegistryAndFileTests also reads, with
                ' major and minor packed into VersionMax, is never produced here. For example,
                ' --reader 8.1.2 gives key 8.0 with VersionMax 8 and VersionMin &H10002.
                Key.SetValue("VersionMax", CInt(Part(0)))
                Key.SetValue("VersionMin", CInt(Part(1)) << 16 Or CInt(Part(2)))
            End Using
        End If
    End Sub

    Public Sub Publish(ByVal site As String, Optional ByVal latestFlash As String = Nothing, Optional ByVal latestReader As String = Nothing)
        For Each Host As String In {"get.adobe.com", "ardownload.adobe.com", "fpdownload.adobe.com"}
            If Directory.Exists(Path.Combine(site, Host)) Then Directory.Delete(Path.Combine(site, Host), True)
            Directory.CreateDirectory(Path.Combine(site, Host))
        Next
        For Each Name As String In {"uninstall_flash_player.exe", "install_flash_player_ax.exe", "install_flash_player.exe"}
            CopyInstaller(Path.Combine(site, "fpdownload.adobe.com", "get", "flashplayer", "current", Name))
        Next
        WritePage(Path.Combine(site, "get.adobe.com", "jp", "flashplayer"), If(latestFlash Is Nothing, "", "Adobe Flash Playerのバージョン " & latestFlash))
        Dim ReaderText As String = ""
        If latestReader IsNot Nothing Then
            Dim Part As String() = latestReader.Split("."c)
            Dim Win As String = Path.Combine(site, "ardownload.adobe.com", "pub", "adobe", "reader", "win", Part(0) & ".x")
            ReaderText = "Reader_" & Part(0) & "." & Part(1) & "_ja_JP"
            CopyInstaller(Path.Combine(Win, Part(0) & "." & Part(1), "jpn", "AdbeRdr" & Part(0) & Part(1) & "0_ja_JP.exe"))
            For Patch As Integer = 1 To CInt(Part(2))
                CopyInstaller(Path.Combine(Win, Part(0) & "." & Part(1) & "." & Patch, "misc", "AdbeRdrUpd" & Part(0) & Part(1) & Patch & "_all_incr.msp"))
            Next
        End If
        WritePage(Path.Combine(site, "get.adobe.com", "jp", "reader"), ReaderText)
    End Sub

    Private Sub WritePage(ByVal folder As String, ByVal text As String)
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "index.html"), "<html><body><p>" & text & "</p></body></html>")
    End Sub

    Private Sub CopyInstaller(ByVal destination As String)
        Directory.CreateDirectory(Path.GetDirectoryName(destination))
        File.Copy(Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), "Installer.exe"), destination, True)
    End Sub

    '空のアセンブリに、ファイル バージョンが version のバージョン リソースを付けて書き出します。
    Private Sub WritePlugin(ByVal file As String, ByVal version As String)
        If IO.File.Exists(file) Then IO.File.Delete(file)
        If version Is Nothing Then Return
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        ' The plug-in file is an empty assembly that carries only a version resource, not a
        ' working Flash plug-in. Only its file version is meant to be read.
        Dim Builder As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName(Path.GetFileNameWithoutExtension(file)), AssemblyBuilderAccess.Save, Path.GetDirectoryName(file))
        Builder.SetCustomAttribute(New CustomAttributeBuilder(GetType(AssemblyFileVersionAttribute).GetConstructor({GetType(String)}), {version}))
        Builder.DefineDynamicModule(Path.GetFileNameWithoutExtension(file), Path.GetFileName(file))
        Builder.DefineVersionInfoResource()
        Builder.Save(Path.GetFileName(file))
    End Sub

End Module
