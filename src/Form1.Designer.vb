<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button2 = New System.Windows.Forms.Button
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.CheckBoxIeNewInstall = New System.Windows.Forms.CheckBox
        Me.CheckBoxOtherBrowserNewInstall = New System.Windows.Forms.CheckBox
        Me.CheckBoxIeFlashPlayerUpdateEnable = New System.Windows.Forms.CheckBox
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable = New System.Windows.Forms.CheckBox
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.設定画面を開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.更新確認ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckBoxCloseFlug = New System.Windows.Forms.CheckBox
        Me.CheckBoxNotPopupResult = New System.Windows.Forms.CheckBox
        Me.CheckBoxNotConfirmToUpdate = New System.Windows.Forms.CheckBox
        Me.ComboBoxCheckUpdateEvery = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelNextUpdateCheck = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBoxCheckUpdateAtStart = New System.Windows.Forms.CheckBox
        Me.CheckBoxEnablePopupErrorMessage = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(68, 46)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(404, 110)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "FlashPlayer及びAdobe Readerのバージョンチェック"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(489, 9)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Size = New System.Drawing.Size(332, 186)
        Me.WebBrowser1.TabIndex = 2
        Me.WebBrowser1.TabStop = False
        Me.WebBrowser1.Url = New System.Uri("", System.UriKind.Relative)
        Me.WebBrowser1.Visible = False
        Me.WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 452)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(554, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'CheckBoxIeNewInstall
        '
        Me.CheckBoxIeNewInstall.AutoSize = True
        Me.CheckBoxIeNewInstall.Location = New System.Drawing.Point(68, 223)
        Me.CheckBoxIeNewInstall.Name = "CheckBoxIeNewInstall"
        Me.CheckBoxIeNewInstall.Size = New System.Drawing.Size(378, 16)
        Me.CheckBoxIeNewInstall.TabIndex = 4
        Me.CheckBoxIeNewInstall.Text = "IE用FlashPlayerがインストールされていない場合は新規にインストールする。"
        Me.CheckBoxIeNewInstall.UseVisualStyleBackColor = True
        '
        'CheckBoxOtherBrowserNewInstall
        '
        Me.CheckBoxOtherBrowserNewInstall.AutoSize = True
        Me.CheckBoxOtherBrowserNewInstall.Location = New System.Drawing.Point(68, 243)
        Me.CheckBoxOtherBrowserNewInstall.Name = "CheckBoxOtherBrowserNewInstall"
        Me.CheckBoxOtherBrowserNewInstall.Size = New System.Drawing.Size(448, 16)
        Me.CheckBoxOtherBrowserNewInstall.TabIndex = 4
        Me.CheckBoxOtherBrowserNewInstall.Text = "IE以外のブラウザ用FlashPlayerがインストールされていない場合は新規にインストールする。"
        Me.CheckBoxOtherBrowserNewInstall.UseVisualStyleBackColor = True
        '
        'CheckBoxIeFlashPlayerUpdateEnable
        '
        Me.CheckBoxIeFlashPlayerUpdateEnable.AutoSize = True
        Me.CheckBoxIeFlashPlayerUpdateEnable.Checked = True
        Me.CheckBoxIeFlashPlayerUpdateEnable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxIeFlashPlayerUpdateEnable.Location = New System.Drawing.Point(68, 179)
        Me.CheckBoxIeFlashPlayerUpdateEnable.Name = "CheckBoxIeFlashPlayerUpdateEnable"
        Me.CheckBoxIeFlashPlayerUpdateEnable.Size = New System.Drawing.Size(197, 16)
        Me.CheckBoxIeFlashPlayerUpdateEnable.TabIndex = 4
        Me.CheckBoxIeFlashPlayerUpdateEnable.Text = "IEのFlashPlayerを更新対象にする。"
        Me.CheckBoxIeFlashPlayerUpdateEnable.UseVisualStyleBackColor = True
        '
        'CheckBoxOtherBrowserFlashPlayerUpdateEnable
        '
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.AutoSize = True
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.Checked = True
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.Location = New System.Drawing.Point(68, 201)
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.Name = "CheckBoxOtherBrowserFlashPlayerUpdateEnable"
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.Size = New System.Drawing.Size(267, 16)
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.TabIndex = 4
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.Text = "IE以外のブラウザのFlashPlayerを更新対象にする。"
        Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Flash Reader自動アップデータ"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.設定画面を開くToolStripMenuItem, Me.更新確認ToolStripMenuItem, Me.終了ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(146, 70)
        '
        '設定画面を開くToolStripMenuItem
        '
        Me.設定画面を開くToolStripMenuItem.Name = "設定画面を開くToolStripMenuItem"
        Me.設定画面を開くToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.設定画面を開くToolStripMenuItem.Text = "設定画面を開く"
        '
        '更新確認ToolStripMenuItem
        '
        Me.更新確認ToolStripMenuItem.Name = "更新確認ToolStripMenuItem"
        Me.更新確認ToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.更新確認ToolStripMenuItem.Text = "すぐに更新確認"
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.終了ToolStripMenuItem.Text = "終了"
        '
        'CheckBoxCloseFlug
        '
        Me.CheckBoxCloseFlug.AutoSize = True
        Me.CheckBoxCloseFlug.Location = New System.Drawing.Point(68, 12)
        Me.CheckBoxCloseFlug.Name = "CheckBoxCloseFlug"
        Me.CheckBoxCloseFlug.Size = New System.Drawing.Size(145, 16)
        Me.CheckBoxCloseFlug.TabIndex = 5
        Me.CheckBoxCloseFlug.Text = "終了判定フラグ（非表示）"
        Me.CheckBoxCloseFlug.UseVisualStyleBackColor = True
        Me.CheckBoxCloseFlug.Visible = False
        '
        'CheckBoxNotPopupResult
        '
        Me.CheckBoxNotPopupResult.AutoSize = True
        Me.CheckBoxNotPopupResult.Location = New System.Drawing.Point(68, 265)
        Me.CheckBoxNotPopupResult.Name = "CheckBoxNotPopupResult"
        Me.CheckBoxNotPopupResult.Size = New System.Drawing.Size(262, 16)
        Me.CheckBoxNotPopupResult.TabIndex = 4
        Me.CheckBoxNotPopupResult.Text = "自動更新確認時に確認結果をポップアップしない。"
        Me.CheckBoxNotPopupResult.UseVisualStyleBackColor = True
        '
        'CheckBoxNotConfirmToUpdate
        '
        Me.CheckBoxNotConfirmToUpdate.AutoSize = True
        Me.CheckBoxNotConfirmToUpdate.Location = New System.Drawing.Point(68, 287)
        Me.CheckBoxNotConfirmToUpdate.Name = "CheckBoxNotConfirmToUpdate"
        Me.CheckBoxNotConfirmToUpdate.Size = New System.Drawing.Size(393, 16)
        Me.CheckBoxNotConfirmToUpdate.TabIndex = 4
        Me.CheckBoxNotConfirmToUpdate.Text = "自動更新確認時に、実行確認メッセージを表示せずにアップデートを実行する。"
        Me.CheckBoxNotConfirmToUpdate.UseVisualStyleBackColor = True
        '
        'ComboBoxCheckUpdateEvery
        '
        Me.ComboBoxCheckUpdateEvery.AutoCompleteCustomSource.AddRange(New String() {"2時間", "4時間", "8時間", "12時間", "1日", "2日", "3日"})
        Me.ComboBoxCheckUpdateEvery.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCheckUpdateEvery.FormattingEnabled = True
        Me.ComboBoxCheckUpdateEvery.Items.AddRange(New Object() {"2時間", "4時間", "8時間", "12時間", "1日", "2日", "3日"})
        Me.ComboBoxCheckUpdateEvery.Location = New System.Drawing.Point(64, 403)
        Me.ComboBoxCheckUpdateEvery.Name = "ComboBoxCheckUpdateEvery"
        Me.ComboBoxCheckUpdateEvery.Size = New System.Drawing.Size(66, 20)
        Me.ComboBoxCheckUpdateEvery.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(137, 406)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "おきに更新を自動確認する。　　　次回更新確認予定："
        '
        'LabelNextUpdateCheck
        '
        Me.LabelNextUpdateCheck.AutoSize = True
        Me.LabelNextUpdateCheck.Location = New System.Drawing.Point(410, 406)
        Me.LabelNextUpdateCheck.Name = "LabelNextUpdateCheck"
        Me.LabelNextUpdateCheck.Size = New System.Drawing.Size(11, 12)
        Me.LabelNextUpdateCheck.TabIndex = 9
        Me.LabelNextUpdateCheck.Text = "-"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'CheckBoxCheckUpdateAtStart
        '
        Me.CheckBoxCheckUpdateAtStart.AutoSize = True
        Me.CheckBoxCheckUpdateAtStart.Location = New System.Drawing.Point(68, 331)
        Me.CheckBoxCheckUpdateAtStart.Name = "CheckBoxCheckUpdateAtStart"
        Me.CheckBoxCheckUpdateAtStart.Size = New System.Drawing.Size(177, 16)
        Me.CheckBoxCheckUpdateAtStart.TabIndex = 4
        Me.CheckBoxCheckUpdateAtStart.Text = "起動時に更新確認を実行する。"
        Me.CheckBoxCheckUpdateAtStart.UseVisualStyleBackColor = True
        '
        'CheckBoxEnablePopupErrorMessage
        '
        Me.CheckBoxEnablePopupErrorMessage.AutoSize = True
        Me.CheckBoxEnablePopupErrorMessage.Location = New System.Drawing.Point(68, 309)
        Me.CheckBoxEnablePopupErrorMessage.Name = "CheckBoxEnablePopupErrorMessage"
        Me.CheckBoxEnablePopupErrorMessage.Size = New System.Drawing.Size(183, 16)
        Me.CheckBoxEnablePopupErrorMessage.TabIndex = 4
        Me.CheckBoxEnablePopupErrorMessage.Text = "エラーメッセージをポップアップする。"
        Me.CheckBoxEnablePopupErrorMessage.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(331, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 31)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "テスト"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 474)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CheckBoxCloseFlug)
        Me.Controls.Add(Me.CheckBoxOtherBrowserFlashPlayerUpdateEnable)
        Me.Controls.Add(Me.ComboBoxCheckUpdateEvery)
        Me.Controls.Add(Me.CheckBoxIeFlashPlayerUpdateEnable)
        Me.Controls.Add(Me.LabelNextUpdateCheck)
        Me.Controls.Add(Me.CheckBoxOtherBrowserNewInstall)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxIeNewInstall)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.CheckBoxNotPopupResult)
        Me.Controls.Add(Me.CheckBoxNotConfirmToUpdate)
        Me.Controls.Add(Me.CheckBoxEnablePopupErrorMessage)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CheckBoxCheckUpdateAtStart)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.ShowInTaskbar = False
        Me.Text = "Flash Reader自動アップデータ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CheckBoxIeNewInstall As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOtherBrowserNewInstall As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIeFlashPlayerUpdateEnable As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOtherBrowserFlashPlayerUpdateEnable As System.Windows.Forms.CheckBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 更新確認ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定画面を開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxCloseFlug As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNotPopupResult As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNotConfirmToUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxCheckUpdateEvery As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelNextUpdateCheck As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CheckBoxCheckUpdateAtStart As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEnablePopupErrorMessage As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
