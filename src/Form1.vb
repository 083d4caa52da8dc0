Imports System.IO
Imports System.Text
Imports System.Net
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.ComponentModel

''' <summary>
''' Compares the Flash Player and Adobe Reader versions installed on this PC with the latest
''' versions on Adobe's web pages, reports the result in message boxes, and on confirmation
''' downloads and runs uninstallers, installers and patches one after another. VersionCheck drives
''' the whole flow: it gathers installed versions from the registry and plugin DLL files, scrapes
''' and probes for the latest versions, decides which actions are needed, then hands each download
''' to DownloadFileAndExec. Across these helpers the string "-1" signals "not found or failed", and
''' every comparison tests for it. GetLatestAdobeReaderVersion also stores the Reader installer and
''' patch URLs in fields that VersionCheck reads later, so it must run before any Reader install
''' step. With SimpleMode True the form runs one check at load and closes; otherwise it stays in the
''' tray, and a timer reruns the check on the interval chosen in the combo box.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Time of the last completed check in resident mode; RenewCheckUpdateInterval adds the chosen
    ''' number of hours to it to get NextCheckUpdate.
    ''' </summary>
    Dim LastCheckUpdate As DateTime
    ''' <summary>
    ''' Timer1_Tick starts a new check once Now passes this time.
    ''' </summary>
    Dim NextCheckUpdate As DateTime
    ''' <summary>
    ''' Check interval in hours, from 2 up to 72, set from the combo box text.
    ''' </summary>
    Dim CheckUpdateInterval As Integer
    ''' <summary>
    ''' Full Reader installer URL built by GetLatestAdobeReaderVersion and read by VersionCheck when
    ''' a full install is needed.
    ''' </summary>
    Dim AdobeReaderUrl As String
    ''' <summary>
    ''' Reader incremental patch URL, set only when GetLatestAdobeReaderVersion finds a patch on the
    ''' server.
    ''' </summary>
    Dim AdobeReaderMspUrl As String
    ''' <summary>
    ''' True selects the one-shot path in Form1_Load. False keeps the form resident with tray icon
    ''' and timer, and also makes VersionCheck update the next check time.
    ''' </summary>
    Dim SimpleMode As Boolean = True
    ''' <summary>
    ''' Set by the /q or /quiet switch; it skips the start confirmation and shows the result only
    ''' when a problem was found.
    ''' </summary>
    Dim QuietMode As Boolean = False
    Dim AutoUpdateMode As Boolean = False
    ''' <summary>
    ''' When True, VersionCheck schedules the IE Flash install even if no IE Flash Player was
    ''' detected.
    ''' </summary>
    Dim IeNewInstallFlug As Boolean = False
    ''' <summary>
    ''' When True, VersionCheck schedules the non-IE Flash install even if no plugin DLL was found
    ''' for those browsers.
    ''' </summary>
    Dim OtherBrowserNewInstallFlug As Boolean = False

    ''' <summary>
    ''' Resident mode shows the tray icon, starts the interval at "1日" (24 hours from now), and can
    ''' check at once. Simple mode reads the switches, asks before checking unless quiet, runs the
    ''' check and closes. It sets the close flag first so Form1_Closing goes straight to the exit
    ''' path.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If SimpleMode = False Then
            NotifyIcon1.Visible = True
            NotifyIcon1.ContextMenuStrip = ContextMenuStrip1
            LastCheckUpdate = Now()
            ComboBoxCheckUpdateEvery.SelectedItem = "1日"
            RenewCheckUpdateInterval()
            If CheckBoxCheckUpdateAtStart.Checked = True Then
                VersionCheck()
            End If
        Else
            GetArgsAndSetMode()
            Dim IsConfirmYes
            If QuietMode = True Then
                IsConfirmYes = vbYes
            Else
                IsConfirmYes = MsgBox("バージョンチェックを実行します。よろしいですか？", MsgBoxStyle.YesNo, "Flash_Reader_Update Ver." + My.Application.Info.Version.ToString)
            End If

            If IsConfirmYes = vbYes Then
                VersionCheck()
            End If
            CheckBoxCloseFlug.Checked = True
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The close request is cancelled only in resident mode with the close flag off; the form is
    ''' then minimized and hidden from the taskbar, so the tray icon stays the only way back. The
    ''' tray 終了 item sets the flag so that this handler hides the icon and lets the close go ahead.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        If CheckBoxCloseFlug.Checked = False And SimpleMode = False Then
            MsgBox("最小化してタスクトレイに格納します。" & vbCrLf & "終了する場合は、タスクトレイのアイコンを右クリックして「終了」をクリックしてください。")
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
            e.Cancel = True
        Else
            NotifyIcon1.Visible = False

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim AdobeReaderMspFlug As Boolean = False
        Dim LatestVersionResponseString As String

        Dim NowAdobeReaderVersion As String
        NowAdobeReaderVersion = GetNowAdobeReaderVersion()

        Dim LatestAdobeReaderVersion As Object
        LatestAdobeReaderVersion = GetLatestAdobeReaderVersion()

        LatestVersionResponseString = LatestAdobeReaderVersion(NowAdobeReaderVersion)

        If LatestVersionResponseString <> NowAdobeReaderVersion Then
            AdobeReaderMspFlug = True
            MsgBox("最新じゃない")
        Else
            MsgBox("最新")
        End If

    End Sub

    ''' <summary>
    ''' Runs the same full check and update flow as the tray menu item and the timer.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        VersionCheck()
    End Sub

    ''' <summary>
    ''' Reads the whole file at the fixed path as text in code page 932 and shows it in a message
    ''' box; it always returns True.
    ''' </summary>
    Function ReadSettingFromFile()
        Dim settingfile As String = "R:\setting.ini"
        Dim SettingReader As System.IO.StreamReader = New System.IO.StreamReader(settingfile, System.Text.Encoding.GetEncoding(932))
        Dim SettingText As String
        SettingText = SettingReader.ReadToEnd()
        SettingReader.Close()
        MsgBox(SettingText)
        Return True
    End Function

    Function WriteSettingToFile()
        Return True
    End Function

    ''' <summary>
    ''' The check runs in three phases: gather versions and build ResultMessage, choose actions
    ''' through the local flags, then, after one Yes, run the actions in a fixed order. Uninstall
    ''' comes first, then IE Flash, other-browser Flash, the full Reader installer and finally the
    ''' Reader patch. Each step blocks until its installer exits.
    ''' </summary>
    Function VersionCheck() As Boolean

        Dim DownloadFlashPlayerFlug As Boolean = False
        Dim InstallFlashPlayerIeFlug As Boolean = False
        Dim InstallFlashPlayerOtherFlug As Boolean = False
        Dim DownloadReaderFlug As Boolean = False
        Dim DownloadReaderMspFlug As Boolean = False

        Dim NowAdobeReaderVersion As String
        Dim LatestReaderVersion As String
        Dim LatestFlashVersion As String

        Dim NowAdobeReaderVersion_MajorVersion As String
        Dim NowAdobeReaderVersion_MinorVersion As String
        Dim NowAdobeReaderVersion_Build As String
        Dim LatestAdobeReaderVersion_MajorVersion As String
        Dim LatestAdobeReaderVersion_MinorVersion As String
        Dim LatestAdobeReaderVersion_Build As String

        ' Both Reader values come back as "major.minor.build" text or "-1". The server lookup also
        ' fills AdobeReaderUrl and AdobeReaderMspUrl, which the install steps below rely on.
        NowAdobeReaderVersion = GetNowAdobeReaderVersion()

        '最新のReaderVersionをサーバに問い合わせ
        LatestReaderVersion = GetLatestAdobeReaderVersion()
        StatusLabel.Text = "インストール済FlashPlayerのバージョン情報を取得しています。"

        '文字列結合用の一旦の変数
        Dim WinDir As String
        Dim ProgramFilesDir As String

        Dim IePluginKeyPath As String        '"SOFTWARE\Classes\CLSID\{D27CDB6E-AE6D-11cf-96B8-444553540000}\InprocServer32"    
        Dim SystemFlashPluginFile As String        'system32 default file
        Dim FirefoxFlashPluginFile As String    'Firefox default file
        Dim OperaFlashPluginFile As String    'Opera default file

        Dim NowIeFlashVersion As String
        Dim NowSystemFlashVersion As String
        Dim NowIeFlashLocation As String
        Dim NowFirefoxFlashVersion As String

        Dim ResultMessage As String
        Dim NowOperaFlashVersion As String

        WinDir = System.Environment.GetEnvironmentVariable("SystemRoot")                  'for flash player
        ProgramFilesDir = System.Environment.GetEnvironmentVariable("ProgramFiles")        'for flash player

        IePluginKeyPath = "SOFTWARE\Classes\CLSID\{D27CDB6E-AE6D-11cf-96B8-444553540000}\InprocServer32"        'for flash player
        ' The empty value name reads the key's default value, which is used as the path of the IE
        ' Flash DLL. If the key is missing, the value is "-1".
        NowIeFlashLocation = GetStringFromReg(IePluginKeyPath, "")                        'for flash player
        SystemFlashPluginFile = WinDir + "\system32\Macromed\Flash\NPSWF32.dll"                'for flash player
        FirefoxFlashPluginFile = ProgramFilesDir + "\Mozilla Firefox\plugins\NPSWF32.dll"    'for flash player
        OperaFlashPluginFile = ProgramFilesDir + "\Opera\program\plugins\NPSWF32.dll"        'for flash player

        NowIeFlashVersion = GetFileVersion(NowIeFlashLocation)                    'for flash player
        NowSystemFlashVersion = GetFileVersion(SystemFlashPluginFile)              'for flash player
        NowFirefoxFlashVersion = GetFileVersion(FirefoxFlashPluginFile)        'for flash player
        NowOperaFlashVersion = GetFileVersion(OperaFlashPluginFile)            'for flash player

        ResultMessage = ""
        Dim ProblemFoundFlug As Boolean = False

        StatusLabel.Text = "Adobe社Webサイトから最新バージョンの情報を取得しています。"
        ' This blocks while the embedded browser loads the page. The regex captures the dotted
        ' version that follows the Japanese label, or "-1" if the text is not found.
        LatestFlashVersion = DownloadHtmlAndGetVersion("http://get.adobe.com/jp/flashplayer/", "Adobe Flash Playerのバージョン ([0-9\.]+)")

        '最新バージョンとの比較
        '各ブラウザのFlashPlayer確認
        '-1,-1,-1,-1  （未インストール）
        '-1,xx,yy,xx  （IE6等旧バージョン含む）
        '-1,xx,xx,xx  （IE6等旧バージョン含む）
        '-1,xx,xx,yy  （異常？）
        '-1,xx,xx,-1  （一部のFlashPlayerのみが古い）
        '-1,xx,yy,xx  （一部のFlashPlayerのみが古い）
        '4.0.12.xx等のmajor.minor.build.revision なら問題なさそう
        StatusLabel.Text = "FlashPlayerのバージョン情報を比較しています。"

        ' A failed lookup counts as a problem, so the result is shown even in quiet mode. With no
        ' plugin found anywhere, nothing is scheduled for Flash and no problem is flagged.
        If LatestFlashVersion = "-1" Then
            ProblemFoundFlug = True
            ResultMessage = "◆最新FlashPlayerのバージョン情報取得に失敗しました。" + vbCrLf
        ElseIf NowIeFlashVersion = "-1" And NowSystemFlashVersion = "-1" And NowFirefoxFlashVersion = "-1" And NowOperaFlashVersion = "-1" Then
            ResultMessage = "◆FlashPlayerは検出されませんでした。" + vbCrLf
        Else

            ' A plugin that was not detected ("-1") counts as up to date here, so "all latest"
            ' means every detected copy equals the latest version string exactly.
            If (LatestFlashVersion = NowIeFlashVersion Or NowIeFlashVersion = "-1") And (LatestFlashVersion = NowSystemFlashVersion Or NowSystemFlashVersion = "-1") And (LatestFlashVersion = NowFirefoxFlashVersion Or NowFirefoxFlashVersion = "-1") And (LatestFlashVersion = NowOperaFlashVersion Or NowOperaFlashVersion = "-1") Then
                ResultMessage = "◆全てのFlashPlayerは最新です。" + vbCrLf
            Else
                ProblemFoundFlug = True
                ResultMessage = "◆旧バージョンのFlashPlayerが検出されました。" + vbCrLf
            End If

            'IE用
            If LatestFlashVersion <> NowIeFlashVersion Then
                ' An outdated IE plugin with IE updates enabled needs the uninstaller, which
                ' removes every Flash Player. That is why the other-browser install is also queued
                ' when any non-IE copy exists or a fresh install there is wanted.
                If NowIeFlashVersion <> "-1" Then
                    If CheckBoxIeFlashPlayerUpdateEnable.Checked = True Then

                        DownloadFlashPlayerFlug = True
                        InstallFlashPlayerIeFlug = True

                        If CheckBoxOtherBrowserFlashPlayerUpdateEnable.Checked = True Then
                            If (NowSystemFlashVersion <> "-1") Or (NowFirefoxFlashVersion <> "-1") Or (NowOperaFlashVersion <> "-1") Or (OtherBrowserNewInstallFlug = True) Then
                                InstallFlashPlayerOtherFlug = True
                            End If
                        End If
                    End If
                Else
                    If IeNewInstallFlug = True Then
                        DownloadFlashPlayerFlug = True
                        InstallFlashPlayerIeFlug = True
                    End If
                End If
            End If

            'IE以外のブラウザ
            If (LatestFlashVersion <> NowSystemFlashVersion And NowSystemFlashVersion <> "-1") Or (LatestFlashVersion <> NowFirefoxFlashVersion And NowFirefoxFlashVersion <> "-1") Or (LatestFlashVersion <> NowOperaFlashVersion And NowOperaFlashVersion <> "-1") Then
                If NowSystemFlashVersion <> "-1" Or NowFirefoxFlashVersion <> "-1" Or NowOperaFlashVersion <> "-1" Then
                    ' This mirrors the IE block: an update here also runs the uninstaller, so IE
                    ' Flash is reinstalled if it was present or a new IE install is wanted.
                    If CheckBoxOtherBrowserFlashPlayerUpdateEnable.Checked = True Then

                        DownloadFlashPlayerFlug = True
                        InstallFlashPlayerOtherFlug = True

                        If CheckBoxIeFlashPlayerUpdateEnable.Checked = True Then
                            If IeNewInstallFlug = True Or NowIeFlashVersion <> "-1" Then
                                InstallFlashPlayerIeFlug = True
                            End If
                        End If
                    End If
                Else
                    If OtherBrowserNewInstallFlug = True Then
                        DownloadFlashPlayerFlug = True
                        InstallFlashPlayerOtherFlug = True
                    End If
                End If
            End If

            ' The report shows the latest version, then the IE version or 未検出.
            ResultMessage += vbCrLf + "　　最新バージョン　：　" + LatestFlashVersion + vbCrLf + _
            "　　検出されたバージョン" + vbCrLf + _
            "　　　InternetExplorer用　：　"

            '古いバージョンだった場合の値と、最新を入れた場合のバージョン比較用兼表示用文字列生成
            If NowIeFlashVersion = "-1" Then
                ResultMessage += "未検出" + vbCrLf
            Else
                ResultMessage += NowIeFlashVersion + vbCrLf
            End If

            Dim NowOtherBrowserFlashVersion As String = "-1"
            If NowSystemFlashVersion <> "-1" And (NowSystemFlashVersion <> LatestFlashVersion) Then NowOtherBrowserFlashVersion = NowSystemFlashVersion
            If NowFirefoxFlashVersion <> "-1" And (NowFirefoxFlashVersion <> LatestFlashVersion) Then NowOtherBrowserFlashVersion = NowFirefoxFlashVersion
            If NowOperaFlashVersion <> "-1" And (NowOperaFlashVersion <> LatestFlashVersion) Then NowOtherBrowserFlashVersion = NowOperaFlashVersion
            If NowOtherBrowserFlashVersion = "-1" And (NowSystemFlashVersion <> "-1" Or NowFirefoxFlashVersion <> "-1" Or NowOperaFlashVersion <> "-1") Then NowOtherBrowserFlashVersion = LatestFlashVersion

            ResultMessage += "　　　Firefox、Opera、Safari用　：　"

            '古いバージョンだった場合の値と、最新を入れた場合のバージョン比較用兼表示用文字列生成
            If NowOtherBrowserFlashVersion = "-1" Then
                ResultMessage += "未検出" + vbCrLf
            Else
                ResultMessage += NowOtherBrowserFlashVersion + vbCrLf
            End If
        End If

        ' The Reader section is appended to the same message, so a single box reports both
        ' products.
        ResultMessage += vbCrLf
        'Flashバージョン確認部 ここまで


        'Readerバージョンチェック後処理 ここから
        If LatestReaderVersion = "-1" Then
            ProblemFoundFlug = True
            ResultMessage += "◆最新AdobeReaderのバージョン情報取得に失敗しました。" + vbCrLf
        ElseIf NowAdobeReaderVersion = "-1" Then
            ResultMessage += "◆AdobeReaderは検出されませんでした。" + vbCrLf

        ElseIf LatestReaderVersion = NowAdobeReaderVersion Then
            ResultMessage += "◆AdobeReaderは最新です。" + vbCrLf + vbCrLf
            ResultMessage += "　　最新バージョン　：　" + LatestReaderVersion + vbCrLf
            ResultMessage += "　　検出されたバージョン　：　" + NowAdobeReaderVersion + vbCrLf

        ElseIf NowAdobeReaderVersion = "-1" Then
            ResultMessage += "◆AdobeReaderは検出されませんでした。"
        Else

            ProblemFoundFlug = True
            ResultMessage += "◆旧バージョンのAdobeReaderが検出されました。" + vbCrLf + vbCrLf
            ResultMessage += "　　最新バージョン　：　" + LatestReaderVersion + vbCrLf
            ResultMessage += "　　検出されたバージョン　：　" + NowAdobeReaderVersion + vbCrLf

            'バージョン比較  2009/5/27追加
            Dim VersionRegex As New Regex("([0-9]+)\." + _
                                          "([0-9]+)\." + _
                                          "([0-9]+)", RegexOptions.IgnoreCase)
            Dim VersionMatch As Match

            ' Both versions are split into major, minor and build with the same three-number
            ' regex. Unmatched groups give empty strings, which never equal a number.
            VersionMatch = VersionRegex.Match(LatestReaderVersion)
            LatestAdobeReaderVersion_MajorVersion = VersionMatch.Groups(1).Value
            LatestAdobeReaderVersion_MinorVersion = VersionMatch.Groups(2).Value
            LatestAdobeReaderVersion_Build = VersionMatch.Groups(3).Value

            VersionMatch = VersionRegex.Match(NowAdobeReaderVersion)
            NowAdobeReaderVersion_MajorVersion = VersionMatch.Groups(1).Value
            NowAdobeReaderVersion_MinorVersion = VersionMatch.Groups(2).Value
            NowAdobeReaderVersion_Build = VersionMatch.Groups(3).Value

            ' Build "0" means no patch was found after the ".0" appended by
            ' GetLatestAdobeReaderVersion, so only the full installer is used. Otherwise, for
            ' latest "9.1.2" and installed "9.1.0", the same major and minor need only the patch.
            ' For installed "8.1.3", the full 9.1 installer runs first and the 9.1.2 patch runs
            ' after it.
            If LatestAdobeReaderVersion_Build = "0" Then
                'Build0存在しない
                DownloadReaderFlug = True
            ElseIf LatestAdobeReaderVersion_MajorVersion = NowAdobeReaderVersion_MajorVersion And LatestAdobeReaderVersion_MinorVersion = NowAdobeReaderVersion_MinorVersion Then
                'PatchKitのみ
                DownloadReaderMspFlug = True
            Else
                'まるごとインストーラ
                DownloadReaderFlug = True
                DownloadReaderMspFlug = True
            End If

        End If


        StatusLabel.Text = "完了"
        ' Quiet mode still shows the message when a problem was found, so failures and outdated
        ' software are always reported.
        If QuietMode = False Or ProblemFoundFlug = True Then
            MsgBox(ResultMessage, MsgBoxStyle.OkOnly, "Flash_Reader_Update Ver." + My.Application.Info.Version.ToString)
        End If
        ' The confirmation lists the steps in the same order in which the install block below runs
        ' them. DownloadFlashPlayerFlug stands for the uninstall step.
        If DownloadFlashPlayerFlug = True Or DownloadReaderFlug = True Or DownloadReaderMspFlug = True Then
            Dim IsConfirmYes As MsgBoxResult

            Dim UpdateFlow As String
            UpdateFlow = "アップデート処理は以下の順番で行われます。" + vbCrLf
            If DownloadFlashPlayerFlug = True Then
                UpdateFlow += "　　・FlashPlayerのアンインストール" + vbCrLf
            End If
            If InstallFlashPlayerIeFlug = True Then
                UpdateFlow += "　　・IE用FlashPlayerのインストール" + vbCrLf
            End If
            If InstallFlashPlayerOtherFlug = True Then
                UpdateFlow += "　　・Firefox、Opera、Safari用FlashPlayerのインストール" + vbCrLf
            End If
            If DownloadReaderFlug = True Then
                UpdateFlow += "　　・Readerのインストール" + vbCrLf
            End If
            If DownloadReaderMspFlug = True Then
                UpdateFlow += "　　・Reader用パッチのインストール" + vbCrLf
            End If
            UpdateFlow += vbCrLf + "アップデートを行いますか？"

            ' A single Yes authorizes every listed step; No skips them all, but the check still
            ' counts as done for the next-check time.
            IsConfirmYes = MsgBox(UpdateFlow, MsgBoxStyle.YesNo, "Flash_Reader_Update Ver." + My.Application.Info.Version.ToString)
            If IsConfirmYes = MsgBoxResult.Yes Then

                If DownloadFlashPlayerFlug = True Then
                    UninstallFlashPlayer()
                End If

                If InstallFlashPlayerIeFlug = True Then
                    InstallFlashPlayerIE()
                End If
                If InstallFlashPlayerOtherFlug = True Then
                    InstallFlashPlayerOtherBrowser()
                End If

                If DownloadReaderFlug = True Then
                    ' AdobeReaderUrl is the field set during this check by
                    ' GetLatestAdobeReaderVersion.
                    InstallAdobeReader(AdobeReaderUrl)
                End If

                If DownloadReaderMspFlug = True Then
                    InstallAdobeReaderMsp(AdobeReaderMspUrl)
                End If
                Dim Temp As String
                ' Every installer helper saves into this same Temp subfolder, so deleting it
                ' removes all files downloaded in this run.
                Temp = System.Environment.GetEnvironmentVariable("Temp")      'Temp
                IsConfirmYes = MsgBox("一時ファイルを保存した以下のフォルダを削除します。よろしいですか？" + vbCrLf + Temp + "\flash_reader_update", MsgBoxStyle.YesNo)

                If IsConfirmYes = MsgBoxResult.Yes Then
                    ' The True argument deletes the folder recursively, along with everything the
                    ' installers were downloaded into.
                    System.IO.Directory.Delete(Temp + "\flash_reader_update", True)
                End If
                MsgBox("アップデート完了")
            End If
        End If

        '次の更新確認時刻を更新
        If SimpleMode = False Then RenewLastCheckUpdate()

        Return True
    End Function

    ''' <summary>
    ''' Called at the end of each resident-mode check. It pushes NextCheckUpdate forward from the
    ''' current time, which stops Timer1_Tick from starting another check right away.
    ''' </summary>
    Function RenewLastCheckUpdate()
        LastCheckUpdate = Now()
        RenewCheckUpdateInterval()
        Return True
    End Function

    ''' <summary>
    ''' This maps the combo box text to hours. For example, with LastCheckUpdate at 10:00 and "4時間"
    ''' selected, the interval is 4 and the next check is 14:00 the same day. Unknown text shows an
    ''' error and returns "-1" before the next time or the label is changed.
    ''' </summary>
    Function RenewCheckUpdateInterval()

        If ComboBoxCheckUpdateEvery.SelectedItem = "2時間" Then
            CheckUpdateInterval = 2
        ElseIf ComboBoxCheckUpdateEvery.SelectedItem = "4時間" Then
            CheckUpdateInterval = 4
        ElseIf ComboBoxCheckUpdateEvery.SelectedItem = "8時間" Then
            CheckUpdateInterval = 8
        ElseIf ComboBoxCheckUpdateEvery.SelectedItem = "12時間" Then
            CheckUpdateInterval = 12
        ElseIf ComboBoxCheckUpdateEvery.SelectedItem = "1日" Then
            CheckUpdateInterval = 24
        ElseIf ComboBoxCheckUpdateEvery.SelectedItem = "2日" Then
            CheckUpdateInterval = 48
        ElseIf ComboBoxCheckUpdateEvery.SelectedItem = "3日" Then
            CheckUpdateInterval = 72
        Else
            MsgBox("エラー；コンボボックスの値が不正です。")
            Return "-1"
        End If

        NextCheckUpdate = DateAdd(DateInterval.Hour, CheckUpdateInterval, LastCheckUpdate)

        ' The ddd part writes the weekday name in the current culture.
        LabelNextUpdateCheck.Text = NextCheckUpdate.ToString("yyyy/MM/dd (ddd) HH:mm")

        Return True

    End Function

    ''' <summary>
    ''' This reads a value under HKEY_LOCAL_MACHINE, opened read-only. Type is the value name, and
    ''' "" reads the key's default value. A numeric value comes back as its decimal text through
    ''' CType, and GetNowAdobeReaderVersion relies on this when it applies CInt. A missing key or
    ''' value gives "-1".
    ''' </summary>
    Function GetStringFromReg(ByVal RegPath As String, ByVal Type As String) As String
        Dim rk As RegistryKey
        ' "HKEY_LOCAL_MACHINE"を開く
        rk = Registry.LocalMachine.OpenSubKey(RegPath, False)

        If rk Is Nothing Then
            Return "-1"
        End If

        '文字列の値を取得
        Dim RegValue As String = CType(rk.GetValue(Type), String)

        If RegValue Is Nothing Then
            rk.Close()
            Return "-1"
        Else
            '閉じる
            rk.Close()
            Return RegValue
        End If
    End Function
    ''' <summary>
    ''' Returns the version string with dots as separators, or "-1" when the file is not found.
    ''' </summary>
    Function GetFileVersion(ByVal FilePath As String) As String
        Dim fvi As FileVersionInfo

        Try
            fvi = FileVersionInfo.GetVersionInfo(FilePath)
        Catch ex As System.IO.FileNotFoundException
            Return "-1"
        End Try

        If fvi Is Nothing Then
            Return "-1"
        Else
            Return fvi.FileVersion.Replace(",", ".")
        End If
    End Function

    ''' <summary>
    ''' The 9.0 installer keys are tried first, then 8.0, and both values must be present. The two
    ''' numbers are written as 8 hex digits and split into 16-bit halves.
    ''' </summary>
    Function GetNowAdobeReaderVersion() As String
        Dim VersionMax As String
        Dim VersionMin As String

        Dim VersionMajor As String
        Dim VersionMinor As String
        Dim VersionBuild As String

        'Reader9かReader8のインストールチェック
        VersionMax = GetStringFromReg("SOFTWARE\Adobe\Acrobat Reader\9.0\Installer\", "VersionMax")
        VersionMin = GetStringFromReg("SOFTWARE\Adobe\Acrobat Reader\9.0\Installer\", "VersionMin")
        If VersionMax = "-1" Or VersionMin = "-1" Then
            VersionMax = GetStringFromReg("SOFTWARE\Adobe\Acrobat Reader\8.0\Installer\", "VersionMax")
            VersionMin = GetStringFromReg("SOFTWARE\Adobe\Acrobat Reader\8.0\Installer\", "VersionMin")
        End If
        'Readerが見つからなかった場合  （追記；これはReaderがインストールされているかいないか？まだ見つけただけ）
        If VersionMax = "-1" Or VersionMin = "-1" Then
            Return "-1"
        End If

        ' For example, VersionMax 9 gives "00000009". Its upper half is "0000", so major is 9 from
        ' the lower half. VersionMin 65538 gives "00010002", so minor is 1 and build is 2, and the
        ' result is "9.1.2".
        VersionMax = String.Format("{0:X8}", CInt(VersionMax))
        VersionMin = String.Format("{0:X8}", CInt(VersionMin))

        If VersionMax.Substring(0, 4) = "0000" Then
            VersionMajor = Integer.Parse(VersionMax.Substring(4, 4), Globalization.NumberStyles.HexNumber)
            VersionMinor = Integer.Parse(VersionMin.Substring(0, 4), Globalization.NumberStyles.HexNumber)
            VersionBuild = Integer.Parse(VersionMin.Substring(4, 4), Globalization.NumberStyles.HexNumber)
        Else
            VersionMajor = Integer.Parse(VersionMax.Substring(0, 4), Globalization.NumberStyles.HexNumber)
            VersionMinor = Integer.Parse(VersionMax.Substring(4, 4), Globalization.NumberStyles.HexNumber)
            VersionBuild = Integer.Parse(VersionMin.Substring(0, 4), Globalization.NumberStyles.HexNumber)
        End If

        ' The Integer results were converted to text when assigned to String variables, so + here
        ' joins strings, for example "9" + "." + "1".
        Return (VersionMajor + "." + VersionMinor + "." + VersionBuild)

    End Function

    ''' <summary>
    ''' This is an exact string comparison, so "9.1" and "9.1.0" count as different.
    ''' </summary>
    Function IsLatestVersionCheck(ByVal LatestVersion As String, ByVal NowVersion As String) As Boolean
        If LatestVersion = NowVersion Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The page is loaded in the form's WebBrowser with extra request headers. While the page is
    ''' busy, the loop pumps UI messages with DoEvents, and every 10 seconds it navigates again, up
    ''' to 5 times. After that it keeps waiting until the page reports Complete. The pattern's first
    ''' group is returned, or "-1" when it is empty or missing.
    ''' </summary>
    Function DownloadHtmlAndGetVersion(ByVal TargetURL As String, ByVal RegExp As String) As String
        Dim WebHtml As String
        Dim AdditionalHeaders As String = "Content-Type: application/x-www-form-urlencoded" + vbCrLf + "User-Agent: Mozilla/5.0 (Windows; U; Windows NT 5.1; ja; rv:1.9.1.3) Gecko/20090824 Firefox/3.5.3 (.NET CLR 3.5.30729)"
        WebBrowser1.Navigate(TargetURL, Nothing, Nothing, AdditionalHeaders)
        Dim RetryInterval As New System.TimeSpan(0, 0, 10)
        Dim LastNavigateTime As Date = System.DateTime.Now
        Dim RetriesLeft As Integer = 5
        While WebBrowser1.IsBusy Or WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
            If ((System.DateTime.Now - LastNavigateTime > RetryInterval) And RetriesLeft > 0) Then
                WebBrowser1.Navigate(TargetURL)
                RetriesLeft -= 1
                LastNavigateTime = System.DateTime.Now
            End If
        End While
        ' The regex runs on the body's inner HTML, so the version must appear as text inside the
        ' body.
        WebHtml = WebBrowser1.Document.Body.InnerHtml

        Dim Regex As New Regex(RegExp, RegexOptions.IgnoreCase)
        Dim Match As Match
        Match = Regex.Match(WebHtml)

        If Match.Groups(1).Value = "" Then
            Return "-1"
        End If
        Return Match.Groups(1).Value

    End Function

    ''' <summary>
    ''' The version scraped from the Reader page gets ".0" appended and is split into
    ''' major.minor.build. The full installer URL is built from those parts. Then patch URLs for
    ''' builds 1 to 9 are probed in order until one is missing. The last patch found becomes the
    ''' latest version and sets AdobeReaderMspUrl.
    ''' </summary>
    Function GetLatestAdobeReaderVersion()

        Dim LatestVersion As String
        LatestVersion = DownloadHtmlAndGetVersion("http://get.adobe.com/jp/reader/", "Reader_([0-9\.]+)_")

        ' For example, the capture "9.1" becomes "9.1.0". A failed lookup becomes "-1.0", which
        ' has no three dotted numbers, so the empty groups below return "-1".
        LatestVersion += ".0"

        Dim MajorVersion As String
        Dim MinorVersion As String
        Dim BuildVersion As String

        Dim Regex As New Regex("([0-9]+)\." + _
                                "([0-9]+)\." + _
                                "([0-9]+)", RegexOptions.IgnoreCase)
        Dim Match As Match
        Match = Regex.Match(LatestVersion)
        MajorVersion = Match.Groups(1).Value
        MinorVersion = Match.Groups(2).Value
        BuildVersion = Match.Groups(3).Value

        If MajorVersion = "" Or MinorVersion = "" Or BuildVersion = "" Then
            Return "-1"
        End If


        ' For example, 9, 1 and 0 give ".../9.x/9.1/jpn/AdbeRdr910_ja_JP.exe". This URL is set
        ' even if the patch probe below fails.
        AdobeReaderUrl = "https://ardownload.adobe.com/pub/adobe/reader/win/" + MajorVersion + ".x/" + MajorVersion + "." + MinorVersion + "/jpn/AdbeRdr" + MajorVersion + MinorVersion + BuildVersion + "_ja_JP.exe"

        Dim MajorVersionNumber As Integer = Integer.Parse(MajorVersion)

        Dim tempUrl As String
        Dim tempResult As String
        ' The probe stops at the first build that is not found. For example, if 9.1.1 and 9.1.2
        ' exist and 9.1.3 does not, the result is "9.1.2" and the patch URL points to
        ' AdbeRdrUpd912_all_incr.msp.
        For BugFixVersion As Integer = 1 To 9
            tempUrl = "https://ardownload.adobe.com/pub/adobe/reader/win/" & MajorVersionNumber & ".x/" & MajorVersionNumber & "." & MinorVersion & "." & BugFixVersion & "/misc/AdbeRdrUpd" & MajorVersionNumber & MinorVersion & BugFixVersion & "_all_incr.msp"
            tempResult = CheckUrlExists(tempUrl)
            ' A network error stops the probe and reports failure, even if earlier patches were
            ' found.
            If tempResult = "error" Then
                'エラーだった場合（ネットワークエラー）
                Return "-1"
            ElseIf tempResult = "found" Then
                LatestVersion = MajorVersionNumber & "." & MinorVersion & "." & BugFixVersion
                AdobeReaderMspUrl = tempUrl

            Else
                Exit For
            End If
        Next

        Return LatestVersion

    End Function

    ''' <summary>
    ''' The target folder is created when needed. Returns True on success and "-1" on any download
    ''' exception.
    ''' </summary>
    Function DownloadFileToLocal(ByVal FileUrl As String, ByVal DestinationFilePath As String)

        Dim WC As New WebClient        'Create WebClient
        Dim DestinationFolder As String

        DestinationFolder = System.IO.Path.GetDirectoryName(DestinationFilePath)                  '保存フォルダ指定
        If System.IO.Directory.Exists(DestinationFolder) = False Then
            System.IO.Directory.CreateDirectory(DestinationFolder)
        End If
        ' The old file is removed first, so the existence check in DownloadFileAndExec shows
        ' whether this download succeeded.
        If System.IO.File.Exists(DestinationFilePath) Then
            System.IO.File.Delete(DestinationFilePath)
        End If

        Try
            WC.DownloadFile(FileUrl, DestinationFilePath)        'DL
        Catch ex As Exception
            WC.Dispose()                                      'Dispose
            Return "-1"
        End Try
        WC.Dispose()                                         'Dispose
        Return True

    End Function

    ''' <summary>
    ''' Downloads the fixed uninstaller URL into the shared Temp subfolder, runs it and waits for it
    ''' to exit.
    ''' </summary>
    Function UninstallFlashPlayer()

        Dim FlashUninstallerFileFullpath As String
        Dim FlashUninstallerUrl As String = "https://fpdownload.adobe.com/get/flashplayer/current/uninstall_flash_player.exe"
        Dim Temp As String
        Dim FlashUninstallerExeArgument As String = "FlashPlayerアンインストーラ"

        Temp = System.Environment.GetEnvironmentVariable("Temp")
        FlashUninstallerFileFullpath = Temp + "\flash_reader_update\uninstall_flash_player.exe"

        Return DownloadFileAndExec(FlashUninstallerUrl, FlashUninstallerFileFullpath, FlashUninstallerExeArgument)

    End Function

    ''' <summary>
    ''' Same download-and-run flow as the uninstaller, with the IE (ActiveX) installer.
    ''' </summary>
    Function InstallFlashPlayerIE()
        Dim FlashActiveXInstallerFileFullpath As String
        Dim FlashActiveXInstallerUrl As String = "https://fpdownload.adobe.com/get/flashplayer/current/install_flash_player_ax.exe"
        Dim Temp As String
        Dim FlashActiveXInstallerExeArgument As String = "IE用FlashPlayerインストーラ"

        Temp = System.Environment.GetEnvironmentVariable("Temp")
        FlashActiveXInstallerFileFullpath = Temp + "\flash_reader_update\install_flash_player_ax.exe"

        Return DownloadFileAndExec(FlashActiveXInstallerUrl, FlashActiveXInstallerFileFullpath, FlashActiveXInstallerExeArgument)
    End Function

    ''' <summary>
    ''' Same download-and-run flow, with the installer used for the non-IE browsers.
    ''' </summary>
    Function InstallFlashPlayerOtherBrowser()
        Dim FlashGeneralInstallerFileFullpath As String
        Dim FlashGeneralInstallerUrl As String = "https://fpdownload.adobe.com/get/flashplayer/current/install_flash_player.exe"
        Dim Temp As String
        Dim FlashGeneralInstallerExeArgument As String = "その他のブラウザ用FlashPlayerインストーラ"

        Temp = System.Environment.GetEnvironmentVariable("Temp")
        FlashGeneralInstallerFileFullpath = Temp + "\flash_reader_update\install_flash_player.exe"

        Return DownloadFileAndExec(FlashGeneralInstallerUrl, FlashGeneralInstallerFileFullpath, FlashGeneralInstallerExeArgument)
    End Function


    ''' <summary>
    ''' The local file name is taken from the end of the URL. For example,
    ''' ".../AdbeRdrUpd912_all_incr.msp" saves as "AdbeRdrUpd912_all_incr.msp" in the Temp
    ''' subfolder.
    ''' </summary>
    Function InstallAdobeReaderMsp(ByVal FileUrl As String)
        Dim ReaderFileFullpath As String
        Dim Temp As String
        Dim ReaderExeArgument As String = "AdobeReaderパッチ"
        Dim ReaderFilename As String

        Dim Regex As New Regex(".*(AdbeRdrUpd[0-9]+_all_incr\.msp)", RegexOptions.IgnoreCase)
        Dim Match As Match
        Match = Regex.Match(FileUrl)
        ReaderFilename = Match.Groups(1).Value

        Temp = System.Environment.GetEnvironmentVariable("Temp")
        ReaderFileFullpath = Temp + "\flash_reader_update\" + ReaderFilename

        Return DownloadFileAndExec(FileUrl, ReaderFileFullpath, ReaderExeArgument)
    End Function

    ''' <summary>
    ''' The file name is taken with a pattern that fits the URL built in
    ''' GetLatestAdobeReaderVersion, such as "AdbeRdr910_ja_JP.exe".
    ''' </summary>
    Function InstallAdobeReader(ByVal FileUrl As String)
        Dim ReaderFileFullpath As String
        Dim Temp As String
        Dim ReaderExeArgument As String = "AdobeReader"
        Dim ReaderFilename As String

        Dim Regex As New Regex(".*(AdbeRdr[0-9]+_.._..\.exe)", RegexOptions.IgnoreCase)
        Dim Match As Match
        Match = Regex.Match(FileUrl)
        ReaderFilename = Match.Groups(1).Value

        Temp = System.Environment.GetEnvironmentVariable("Temp")
        ReaderFileFullpath = Temp + "\flash_reader_update\" + ReaderFilename

        Return DownloadFileAndExec(FileUrl, ReaderFileFullpath, ReaderExeArgument)
    End Function

    ''' <summary>
    ''' Title is used only in the status text. DownloadFileToLocal's return value is not used; the
    ''' existence check on the file decides whether to go on. Returns False when the file is missing
    ''' and True after the program exits.
    ''' </summary>
    Function DownloadFileAndExec(ByVal DownloadFileUrl As String, ByVal DestinationFilePath As String, ByVal Title As String)
        StatusLabel.Text = Title + "をダウンロードしています。"
        DownloadFileToLocal(DownloadFileUrl, DestinationFilePath)
        If System.IO.File.Exists(DestinationFilePath) = False Then
            MsgBox("エラー：ダウンロード済みファイルが見つかりません。")
            Return False
        End If
        StatusLabel.Text = Title + "を実行しています。"

        ' Lets the status label repaint before the UI thread blocks in WaitForExit.
        Application.DoEvents()
        ' Waiting for each process to exit keeps the steps in order, so the uninstaller finishes
        ' before any installer starts.
        Dim InstallerProcess = System.Diagnostics.Process.Start(DestinationFilePath)
        InstallerProcess.WaitForExit()
        InstallerProcess.Close()
        InstallerProcess.Dispose()
        StatusLabel.Text = "完了"
        Return True
    End Function

    ''' <summary>
    ''' Returns "found" for a status below 400 and "notfound" for an HTTP error status such as 404.
    ''' Any other WebException, such as a name or connection failure, gives "error".
    ''' GetLatestAdobeReaderVersion stops probing on either of the last two results.
    ''' </summary>
    Function CheckUrlExists(ByVal Url As String) As String

        'WebRequestの作成
        Dim Request As HttpWebRequest = CType(System.Net.WebRequest.Create(Url), HttpWebRequest)
        'Responseを保存する変数
        Dim Response As HttpWebResponse = Nothing
        Dim StatusCode As Integer
        Try
            Response = CType(Request.GetResponse(), HttpWebResponse)

            StatusCode = Response.StatusCode
        Catch ex As WebException

            ' For a protocol error the status code is read from the error response, which is
            ' closed here because the Finally block only sees Response.
            If ex.Status = WebExceptionStatus.ProtocolError Then
                Dim errorResponse = CType(ex.Response, HttpWebResponse)

                StatusCode = errorResponse.StatusCode
                errorResponse.Close()
            Else
                If (Not Response Is Nothing) Then Response.Close()
                Return "error"
            End If

        Finally
            ' This closes the successful response, so its connection is released on every path
            ' through the Try.
            If (Not Response Is Nothing) Then Response.Close()
        End Try

        If StatusCode >= 400 Then
            Return "notfound"
        End If

        Return "found"

    End Function

    ''' <summary>
    ''' Shows the message only when the popup check box is ticked; always returns True.
    ''' </summary>
    Function ErrorControl(ByVal ErrorMessage As String)
        If CheckBoxEnablePopupErrorMessage.Checked Then MsgBox(ErrorMessage)
        Return True
    End Function

    ''' <summary>
    ''' Switches are matched case-insensitively. The first element of the array is the program path,
    ''' which matches no switch.
    ''' </summary>
    Function GetArgsAndSetMode()

        Dim sArgs As String() = System.Environment.GetCommandLineArgs()
        Dim sArg As String

        For Each sArg In sArgs
            If sArg.ToLower = "/q" Or sArg.ToLower = "/quiet" Then
                QuietMode = True
            ElseIf sArg.ToLower = "/a" Or sArg.ToLower = "/autoupdate" Then

            End If

        Next
        Return True

    End Function

    ''' <summary>
    ''' Shows the input and pattern, then returns the first capture group, or the text "False" when
    ''' the group is empty.
    ''' </summary>
    Function RegExpTest(ByVal TargetString As String, ByVal RegExp As String) As String
        MsgBox(TargetString + vbCrLf + RegExp)

        Dim Regex As New Regex(RegExp, RegexOptions.IgnoreCase)
        Dim Match As Match
        Match = Regex.Match(TargetString)

        If Match.Groups(1).Value = "" Then
            Return CStr(False)
        End If
        Return Match.Groups(1).Value


    End Function

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

    End Sub

    ''' <summary>
    ''' Unticking IE updates also unticks and disables the IE new-install option; ticking it ticks
    ''' and enables that option again.
    ''' </summary>
    Private Sub CheckBoxIeFlashPlayerUpdateEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxIeFlashPlayerUpdateEnable.CheckedChanged
        If CheckBoxIeFlashPlayerUpdateEnable.Checked = False Then
            CheckBoxIeNewInstall.Checked = False
            CheckBoxIeNewInstall.Enabled = False
        Else
            CheckBoxIeNewInstall.Checked = True
            CheckBoxIeNewInstall.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the IE handler, for the other-browser new-install option.
    ''' </summary>
    Private Sub CheckBoxOtherBrowserUpdateEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOtherBrowserFlashPlayerUpdateEnable.CheckedChanged
        If CheckBoxOtherBrowserFlashPlayerUpdateEnable.Checked = False Then
            CheckBoxOtherBrowserNewInstall.Checked = False
            CheckBoxOtherBrowserNewInstall.Enabled = False
        Else
            CheckBoxOtherBrowserNewInstall.Checked = True
            CheckBoxOtherBrowserNewInstall.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxOtherBrowserNewInstall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOtherBrowserNewInstall.CheckedChanged, CheckBoxNotPopupResult.CheckedChanged, CheckBoxNotConfirmToUpdate.CheckedChanged, CheckBoxCheckUpdateAtStart.CheckedChanged, CheckBoxEnablePopupErrorMessage.CheckedChanged

    End Sub

    Private Sub CheckBoxIeNewInstall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxIeNewInstall.CheckedChanged

    End Sub

    ''' <summary>
    ''' Runs the full check and update flow from the tray menu.
    ''' </summary>
    Private Sub 更新確認ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 更新確認ToolStripMenuItem.Click
        VersionCheck()
    End Sub

    ''' <summary>
    ''' The close flag must be set before Close; otherwise Form1_Closing would cancel it and only
    ''' hide the form.
    ''' </summary>
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        CheckBoxCloseFlug.Checked = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reverses what Form1_Closing did: restores the window and shows it in the taskbar again.
    ''' </summary>
    Private Sub 設定画面を開くToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定画面を開くToolStripMenuItem.Click

        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True
    End Sub

    Private Sub ListBoxUpdateEvery_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' A new choice recomputes the next check time from LastCheckUpdate, not from the current time.
    ''' </summary>
    Private Sub ComboBoxCheckUpdateEvery_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCheckUpdateEvery.SelectedIndexChanged
        RenewCheckUpdateInterval()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Fires on each tick after the due time. The check itself moves NextCheckUpdate forward
    ''' through RenewLastCheckUpdate, so later ticks wait for the next interval.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Now() > NextCheckUpdate And SimpleMode = False Then
            VersionCheck()
        End If
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub



    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

    End Sub
End Class
