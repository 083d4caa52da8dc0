Namespace My

    'MyType WindowsForms のアプリケーション クラスです。Form1 をメイン フォームにします。
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.EnableVisualStyles = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsApplication1.Form1
        End Sub

        'Form1 は簡易モードで Load の中で自ら閉じます。Mono の Windows Forms では Application.Run が
        'そのあと閉じたフォームを表示しようとして ObjectDisposedException を投げるので、
        'メイン フォームがすでに閉じられているときは正常終了として扱います。
        Protected Overrides Sub OnRun()
            Try
                MyBase.OnRun()
            Catch ex As ObjectDisposedException When Me.MainForm Is Nothing
            End Try
        End Sub

    End Class

End Namespace
