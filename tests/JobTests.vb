Imports System.IO
Imports Machine

'一つのジョブに一つのテストです。プログラムは起動と同じ道を通り、スタンドインが答えます。
Public Class JobTests

    Private Const OldFlash As String = "10.0.22.87"
    Private Const LatestFlash As String = "10.0.32.18"
    ''' <summary>
    ''' Both folders come from the environment, so the tests write into the same site folder and
    ''' temp folder that the program reads.
    ''' </summary>
    Private ReadOnly Site As String = Environment.GetEnvironmentVariable("SITE")
    Private ReadOnly Temp As String = Environment.GetEnvironmentVariable("Temp")

    'stubs/start の既定と同じく、Flash も Reader も古い状態です。
    Private Sub InstallOldAndPublishLatest()
        ' Old Flash is written for IE and for the shared system32 plug-in, while Firefox and Opera
        ' get none. The installed Reader 8.1.2 is older than the published 9.1.3, which puts a
        ' full installer plus patches 1 to 3 on the site.
        Install(OldFlash, OldFlash, reader:="8.1.2")
        Publish(Site, LatestFlash, "9.1.3")
    End Sub

    <Fact>
    Public Sub StartAsksFirstAndNoEndsTheProgram()
        InstallOldAndPublishLatest()
        ' No to the first box ends the program at once, so exactly one text is recorded.
        Dim Boxes As Dialogs = Dialogs.RunProgram(DialogResult.No)
        Assert.Equal({"バージョンチェックを実行します。よろしいですか？"}, Boxes.Texts)
        Assert.Equal("Flash_Reader_Update Ver." & Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString(), Boxes.Titles(0))
    End Sub

    <Fact>
    Public Sub VersionCheckReportsEveryInstalledPluginAndReader()
        ' Only Opera is old while IE is current. The expected text shows the old Opera version
        ' reported on the Firefox, Opera, Safari line. Reader is already current.
        Install(LatestFlash, LatestFlash, flashOpera:=OldFlash, reader:="9.1.3")
        Publish(Site, LatestFlash, "9.1.3")
        ' Yes starts the check, OK closes the result, and No declines the update plan that is
        ' recorded as Texts(2).
        Dim Boxes As Dialogs = Dialogs.RunProgram(DialogResult.Yes, DialogResult.OK, DialogResult.No)
        Assert.Equal("◆旧バージョンのFlashPlayerが検出されました。" & vbCrLf & vbCrLf & _
                     "　　最新バージョン　：　10.0.32.18" & vbCrLf & _
                     "　　検出されたバージョン" & vbCrLf & _
                     "　　　InternetExplorer用　：　10.0.32.18" & vbCrLf & _
                     "　　　Firefox、Opera、Safari用　：　10.0.22.87" & vbCrLf & vbCrLf & _
                     "◆AdobeReaderは最新です。" & vbCrLf & vbCrLf & _
                     "　　最新バージョン　：　9.1.3" & vbCrLf & _
                     "　　検出されたバージョン　：　9.1.3" & vbCrLf, Boxes.Texts(1))
        ' StartsWith is used because the plan text goes on after the Flash steps.
        Assert.StartsWith("アップデート処理は以下の順番で行われます。" & vbCrLf & "　　・FlashPlayerのアンインストール" & vbCrLf & "　　・IE用FlashPlayerのインストール" & vbCrLf & "　　・Firefox、Opera、Safari用FlashPlayerのインストール" & vbCrLf & vbCrLf, Boxes.Texts(2))
    End Sub

    <Fact>
    Public Sub QuietModeShowsNothingWhenAllIsUpToDate()
        Install(LatestFlash, LatestFlash, reader:="9.1.3")
        Publish(Site, LatestFlash, "9.1.3")
        ' Quiet mode runs as its own mono process and has no Dialogs to answer it. Any box would
        ' block until the 60-second wait ends, and Kill keeps a hung process from outliving the
        ' test.
        Using Program As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """ /q") With {.UseShellExecute = False})
            Dim Ended As Boolean = Program.WaitForExit(60000)
            If Not Ended Then Program.Kill()
            Assert.True(Ended, "a dialog waits for an answer")
            Assert.Equal(0, Program.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateRunsEveryInstallerInOrderAndDeletesTheTempFolder()
        InstallOldAndPublishLatest()
        ' The log is cleared first so that the assertion sees only this run's installers; deleting
        ' a missing file does not throw.
        File.Delete(Path.Combine(Temp, "installers.log"))
        Dim Boxes As Dialogs = Dialogs.RunProgram(DialogResult.Yes, DialogResult.OK, DialogResult.Yes, DialogResult.Yes, DialogResult.OK)
        ' The Flash steps come first, then Reader. Since 8.1 is older than 9.1, the full
        ' AdbeRdr910 installer runs, and then only the last patch, 913, runs, although Publish
        ' also placed 911 and 912 on the site.
        Assert.Equal({"uninstall_flash_player.exe", "install_flash_player_ax.exe", "install_flash_player.exe", "AdbeRdr910_ja_JP.exe", "AdbeRdrUpd913_all_incr.msp"}, File.ReadAllLines(Path.Combine(Temp, "installers.log")))
        Assert.False(Directory.Exists(Path.Combine(Temp, "flash_reader_update")))
        Assert.Equal("アップデート完了", Boxes.Texts.Last())
    End Sub

    <Theory>
    <InlineData(True, "◆最新FlashPlayerのバージョン情報取得に失敗しました。", "◆最新AdobeReaderのバージョン情報取得に失敗しました。")>
    <InlineData(False, "◆FlashPlayerは検出されませんでした。", "◆AdobeReaderは検出されませんでした。")>
    Public Sub ResultSaysWhatCouldNotBeFoundOrFetched(ByVal installed As Boolean, ByVal flash As String, ByVal reader As String)
        If installed Then
            Install(OldFlash, OldFlash, reader:="8.1.2")
            ' With no versions, Publish writes empty pages, so neither latest version can be read.
            ' In the other case, Install() with no arguments removes every plug-in and Reader key.
            Publish(Site)
        Else
            Install()
            Publish(Site, LatestFlash, "9.1.3")
        End If
        Dim Boxes As Dialogs = Dialogs.RunProgram(DialogResult.Yes, DialogResult.OK)
        Assert.Equal(flash & vbCrLf & vbCrLf & reader & vbCrLf, Boxes.Texts(1))
        ' Only the start box and the result box appear, because nothing can be updated and no plan
        ' is offered.
        Assert.Equal(2, Boxes.Texts.Count)
    End Sub

    <Fact>
    Public Sub MissingDownloadIsReportedAndTheOtherStepsRun()
        InstallOldAndPublishLatest()
        ' Only the IE installer is removed from the site, so its download is missing. The log then
        ' shows the remaining four installers still ran in order.
        File.Delete(Path.Combine(Site, "fpdownload.adobe.com", "get", "flashplayer", "current", "install_flash_player_ax.exe"))
        File.Delete(Path.Combine(Temp, "installers.log"))
        Dim Boxes As Dialogs = Dialogs.RunProgram(DialogResult.Yes, DialogResult.OK, DialogResult.Yes, DialogResult.OK, DialogResult.Yes, DialogResult.OK)
        Assert.Equal("エラー：ダウンロード済みファイルが見つかりません。", Boxes.Texts(3))
        Assert.Equal({"uninstall_flash_player.exe", "install_flash_player.exe", "AdbeRdr910_ja_JP.exe", "AdbeRdrUpd913_all_incr.msp"}, File.ReadAllLines(Path.Combine(Temp, "installers.log")))
    End Sub

End Class
