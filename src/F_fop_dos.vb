' Runs cmd commands from the form in several ways. dos_bat_real and Button2 use Process with
' redirected output, and dos_bat_exe uses Shell with a chosen window style. A third way writes a
' batch file with batch_make and runs it with batch_exe. The buttons pass fixed commands and
' paths. batch_make and batch_exe share batch_path, so batch_make must run first, and batch_exe
' deletes the file once the batch ends.
Imports System.IO


Public Class F_fop_dos

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        dos_bat_exe("C:\tmp\test.bat", 2, True, 10)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        MsgBox(dos_bat_real("dir c:\", False))

    End Sub
    Public Function dos_bat_real(ByVal cmd_t As String, ByVal tf As Boolean)
        Dim process1 = New System.Diagnostics.Process()
        ' UseShellExecute must be False, as set below, for the standard output redirection to be
        ' allowed.
        process1.StartInfo.FileName = System.Environment.GetEnvironmentVariable("ComSpec")

        process1.StartInfo.UseShellExecute = False
        '標準出力をリダイレクトする
        process1.StartInfo.RedirectStandardOutput = True
        '標準入力をリダイレクトしない
        process1.StartInfo.RedirectStandardInput = False
        'ウインドウの表示／非表示
        process1.StartInfo.CreateNoWindow = tf


        '引数に"/c"をつけてコマンドを渡す（引用符で囲んで、書かれたままのコマンドを渡す）
        '/w をつけないと結果を読み取れない（最後の結果だけは読み取れる）

        process1.StartInfo.Arguments = "/c """ & cmd_t & " /w"""

        ' With Button3's "dir c:\" the arguments become /c "dir c:\ /w", because /w is appended
        ' inside the quotes after whatever command is given.
        process1.Start()

        'バッチの出力結果を変数に代入
        Dim results = process1.StandardOutput.ReadToEnd()

        process1.WaitForExit()
        process1.Close()
        Console.WriteLine(results)


        ' The Function has no As clause, so this is returned as Object. Button3 passes it straight
        ' to MsgBox as the captured text.
        Return results
    End Function
    ''' <summary>
    ''' aws 1 to 6 choose the window style, with 2 and 6 alike and 4 and 5 alike. Any other value
    ''' leaves ret at -1 and shows the error. Shell returns 0 when a wait ends in time, and the
    ''' process ID otherwise. tout is in milliseconds, so Button1's 10 waits at most 10 ms.
    ''' </summary>
    Public Function dos_bat_exe(ByVal cmd_t As String, ByVal aws As Integer, ByVal tf As Boolean, ByVal tout As Integer)
        Dim cont_t
        ' Example: Button1 passes C:\tmp\test.bat, giving cmd.exe /c "C:\tmp\test.bat". The quotes
        ' keep a path with spaces whole.
        cont_t = "cmd.exe /c " & """" & cmd_t & """"
        Dim ret As Integer = -1
        Select Case aws
            Case 1 : ret = Shell(cont_t, AppWinStyle.Hide, tf, tout)
            Case 2 : ret = Shell(cont_t, AppWinStyle.NormalFocus, tf, tout)
            Case 3 : ret = Shell(cont_t, AppWinStyle.MaximizedFocus, tf, tout)
            Case 4 : ret = Shell(cont_t, AppWinStyle.MinimizedNoFocus, tf, tout)
            Case 5 : ret = Shell(cont_t, AppWinStyle.MinimizedNoFocus, tf, tout)
            Case 6 : ret = Shell(cont_t, AppWinStyle.NormalFocus, tf, tout)
        End Select

        ' No Return statement follows, so callers always get Nothing. Only this message signals an
        ' aws outside 1 to 6.
        If ret = -1 Then MsgBox("エラーしました。")
    End Function


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MsgBox("これは特殊なディレクトリ削除を実行させているので、結果は無しと表示されます。")
        Dim process1 As System.Diagnostics.Process
        ' Standard input is redirected but never written. Only standard output is read, so
        ' anything xcopy writes to standard error is not shown.
        Dim psi As New System.Diagnostics.ProcessStartInfo()
        psi.FileName = System.Environment.GetEnvironmentVariable("ComSpec")

        '標準入力をリダイレクトする
        psi.RedirectStandardInput = True

        '標準出力をリダイレクトする
        psi.RedirectStandardOutput = True

        psi.UseShellExecute = False

        '画面を表示しない
        psi.CreateNoWindow = True

        '引数に"/c"をつけてコマンドを渡す
        psi.Arguments = "/c ""C:\Windows\System32\xcopy /d /Y /C /I C:\tmp\*.* C:\tmp"""

        'テキストを表示Shellだと色々都合わるいこともある。
        process1 = System.Diagnostics.Process.Start(psi)

        '出力されるテキスト（標準出力とエラー出力）をすべて取得する
        Dim results = process1.StandardOutput.ReadToEnd()

        System.Diagnostics.Debug.Print(results)
        MsgBox(results)

        'プロセス終了まで待機する
        'WaitForExitはReadToEndの後である必要がある
        '(親プロセス、子プロセスでブロック防止のため)
        process1.WaitForExit()
        process1.Close()

    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Three commands are queued in dos_dm_o, then dos_direct_multiline(Nothing) is called, and
        ' dos_dm_t is read afterwards as its result text.
        dos_dm_o.Add("dir c:\")
        dos_dm_o.Add("dir c:\tmp")
        dos_dm_o.Add("pause")

        dos_direct_multiline(Nothing)
        If dos_dm_t <> "" Then
            MsgBox(dos_dm_t)
        Else
            tmp_t = "実行結果の表示はありません。" & Environment.NewLine & "コマンドの内容によっては、正常実行されると、表示無しの場合があります。"
            MsgBox(tmp_t)
        End If
    End Sub

    ''-------------------
    ''そのまま実行は、できない気がするのでbatファイルを作る。それを実行させる。
    Public batch_path As String = Application.StartupPath & "\batch.bat"
    ''' <summary>
    ''' batch_path lies in the startup folder and is shared with batch_exe. Each call overwrites the
    ''' file in Shift_JIS with the one command line followed by pause.
    ''' </summary>
    Public Sub batch_make(ByVal batch_te As String)
        'バッチファイルを作成する
        Dim ArrList As New ArrayList()
        ArrList.Add(batch_te)
        ArrList.Add("pause")

        Dim sw As New IO.StreamWriter(batch_path, _
                                        False, _
                                        System.Text.Encoding.GetEncoding("shift_jis"))

        For Each t As String In ArrList
            '１行毎に書き込む
            sw.WriteLine(t)
        Next

        'ファイルを閉じる
        sw.Close()
    End Sub

    Public Sub batch_exe()
        'プロセス起動情報を設定
        Dim myProcess As System.Diagnostics.Process
        Dim processStartInfo As New System.Diagnostics.ProcessStartInfo()
        processStartInfo.FileName = System.Environment.GetEnvironmentVariable("ComSpec")
        ' The batch path is quoted so a startup folder with spaces still works.
        processStartInfo.Arguments = "/c " & ControlChars.Quote & batch_path & ControlChars.Quote
        processStartInfo.WindowStyle = _
            System.Diagnostics.ProcessWindowStyle.Normal

        'バッチファイルを実行する
        myProcess = System.Diagnostics.Process.Start(processStartInfo)

        'プロセスの終了を待機する場合
        myProcess.WaitForExit()
        ' WaitForExit has returned by this point. Because of the pause that batch_make adds, that
        ' means a key was pressed in the batch window, and only then is the file deleted.
        myProcess.Close()

        '使用したバッチファイルは削除する
        System.IO.File.Delete(batch_path)
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'バッチファイルを作成して実行
        ''-------------------
        ''そのまま実行は、できない気がするのでbatファイルを作る。それを実行させる。

        batch_make("copy C:\tmp\test\*.* C:\tmp\test1")
        ' batch_exe runs only after batch_make has written batch_path, and it blocks this click
        ' until the batch window ends.
        batch_exe()

    End Sub

End Class
