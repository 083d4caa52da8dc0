Imports System.Reflection

'テストがモーダルのメッセージ ボックスを待たないように、開いたボックスに順に答えます。
'Windows Forms のタイマーはモーダル ループの中でも動くので、ボックスのタイトルと本文を
'記録して、answers の順に（尽きたら No で）閉じます。
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Titles As New List(Of String)
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Answers As Queue(Of DialogResult)
    ''' <summary>
    ''' Each tick answers at most one box and then returns. Several open boxes are therefore closed
    ''' one per 50 ms tick, oldest in the OpenForms order first.
    ''' </summary>
    Private WithEvents Ticker As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray answers As DialogResult())
        Me.Answers = New Queue(Of DialogResult)(answers)
        Ticker.Start()
    End Sub

    '起動と同じく My.MyApplication から Form1 を作り、プログラムを最後まで走らせます。
    'Mono では Load の中で閉じたフォームの終了メッセージがスレッドのキューに残るので、
    '起動ごとにプロセスが新しいのと同じく、一回ごとに新しいスレッドで走らせます。
    Public Shared Function RunProgram(ByVal ParamArray answers As DialogResult()) As Dialogs
        ' These are set on the program thread and read only after Join, which orders the writes
        ' before the reads.
        Dim Boxes As Dialogs = Nothing
        Dim Failure As Exception = Nothing
        Dim Program As New Threading.Thread(
            Sub()
                Try
                    Using Answering As New Dialogs(answers)
                        Boxes = Answering
                        ' The Dialogs is created on the program thread, so its Forms timer ticks
                        ' in that thread's message loop, including inside the modal boxes. The
                        ' Using stops the timer once Run returns.
                        Call New Global.WindowsApplication1.My.MyApplication().Run(New String() {})
                    End Using
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        Program.Start()
        Program.Join()
        ' The program's own exception becomes the inner exception, so the test failure still shows
        ' where the program broke.
        If Failure IsNot Nothing Then Throw New InvalidOperationException("the program failed", Failure)
        ' Ticker is disposed by now, but Titles and Texts remain readable for the asserts.
        Return Boxes
    End Function

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each Box As Form In Application.OpenForms
            ' A box whose DialogResult is already set is only waiting to close. Skipping it keeps
            ' it from being recorded or answered twice.
            If Box.GetType().Name = "MessageBoxForm" AndAlso Box.DialogResult = DialogResult.None Then
                Titles.Add(Box.Text)
                Texts.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
                Box.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.No)
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub

End Class
