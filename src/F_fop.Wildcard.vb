' Handles the _w controls on F_fop. Two labels hold a source folder and a destination folder. Each
' is filled by dropping folders onto it, and its text is passed to ini_ex and puti whenever it
' changes. Clicking a label or L_rc_cmd_w sends its text to qb_copy, or to notepad_e when Ctrl is
' held. A timer calls fget_show, which only reads wc_now, get_wc_max and fn_get_end and mirrors
' them on ProgressBar1 and L_tg_w, and B_stop_w can abort thread1. The shared routines
' IsEmptyDirectory and search_nulld remove empty folders below a given path.
Imports System.IO
Imports System.Timers
Imports System.Threading 'スレッドに必要

Partial Public Class F_fop
    Inherits System.Windows.Forms.Form

    Private Sub L_ori_w_Click(ByVal sender As Object, _
                           ByVal e As System.EventArgs) _
                           Handles L_ori_w.Click
        ' Any error raised inside qb_copy or notepad_e only produces a debug line, and the click
        ' does nothing further.
        On Error GoTo er
        'クリップボード Ctrlキーが押されていれば、メモ帳に貼り付ける
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            notepad_e(L_ori_w.Text)
        Else
            qb_copy(L_ori_w.Text)
        End If
        Exit Sub
        ''---------------------
er:
        On Error Resume Next
        Debug.Print("Error! L_ori_w_Click")
    End Sub
    Private Sub L_new_w_Click(ByVal sender As Object, _
                       ByVal e As System.EventArgs) _
                       Handles L_new_w.Click
        On Error GoTo er
        'クリップボード Ctrlキーが押されていれば、メモ帳に貼り付ける
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            notepad_e(L_new_w.Text)
        Else
            qb_copy(L_new_w.Text)
        End If
        Exit Sub
        ''---------------------
er:
        On Error Resume Next
        Debug.Print("Error! L_new_w_Click")
    End Sub

    Private Sub B_lbclear_rb_w_Click(ByVal sender As Object, _
                       ByVal e As System.EventArgs) _
                       Handles B_lbclear_rb_w.Click
        On Error GoTo er
        ' Clearing both labels fires their TextChanged handlers, so empty strings are passed to
        ' puti under the L_ori_w and L_new_w keys as well.
        L_ori_w.Text = ""
        L_new_w.Text = ""
        Exit Sub
        ''---------------------
er:
        On Error Resume Next
        Debug.Print("Error! B_lbclear_rb_w_Click")
    End Sub

    Private Sub B_moto_w_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles B_moto_w.Click
        On Error Resume Next
        ' fold_odr gets the current label text and its result replaces it. Under On Error Resume
        ' Next, an error in fold_odr skips the assignment, so the label keeps its old text.
        L_ori_w.Text = fold_odr(L_ori_w.Text)
    End Sub

    Private Sub B_saki_w_Click(ByVal sender As Object, _
                               ByVal e As System.EventArgs) _
                               Handles B_saki_w.Click
        On Error Resume Next
        L_new_w.Text = fold_odr(L_new_w.Text)
    End Sub

    Private Sub L_ori_w_DragDrop(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.DragEventArgs) _
                              Handles L_ori_w.DragDrop
        On Error GoTo er
        ' If GetData yields Nothing, the For Each below raises and control goes to er.
        Dim fileName As String() = _
                     CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        Dim tmp As String
        ' Every dropped path is checked. Each folder overwrites the label, so when several folders
        ' are dropped the last one wins, and each non-folder gets its own message.
        For Each tmp In fileName
            If System.IO.Directory.Exists(tmp) Then                '対象はフォルダだけ
                L_ori_w.Text = tmp
            Else
                MsgBox(tmp & "　はフォルダではありません。")
            End If
        Next

        ' This runs even when nothing valid was dropped. Example: dropping D:\a here while L_new_w
        ' already shows D:\a warns and clears L_ori_w, so the two labels never stay equal. Two
        ' empty labels pass silently.
        If L_ori_w.Text = L_new_w.Text Then
            If L_ori_w.Text <> "" Then
                MsgBox("元と先が同じです。")
                L_ori_w.Text = ""
            End If
        End If

        Exit Sub
        ''----------------
er:
        On Error Resume Next
        Debug.Print("Error! L_ori_w_DragDrop")
    End Sub

    Private Sub L_ori_w_DragEnter(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.DragEventArgs) _
                              Handles L_ori_w.DragEnter
        On Error GoTo er
        'ドラッグされているデータがファイルのとき
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'コピーとする (これがないと受け入れてくれない)
            e.Effect = DragDropEffects.Copy
        Else
            'ファイル以外はドラッグアンドドロップを無効にする
            e.Effect = DragDropEffects.None
        End If
        Exit Sub
        ''----------------
er:
        On Error Resume Next
        Debug.Print("Error! L_ori_w_DragEnter")
    End Sub

    Private Sub L_new_w_DragDrop(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.DragEventArgs) _
                                 Handles L_new_w.DragDrop
        On Error GoTo er
        Dim fileName As String() = _
                     CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        Dim tmp As String
        For Each tmp In fileName
            If System.IO.Directory.Exists(tmp) Then                '対象はフォルダだけ
                L_new_w.Text = tmp
            Else
                MsgBox(tmp & "　はフォルダではありません。")
            End If
        Next

        ' Same check as in L_ori_w_DragDrop, but here the newly dropped side, L_new_w, is the one
        ' cleared.
        If L_ori_w.Text = L_new_w.Text Then
            If L_new_w.Text <> "" Then
                MsgBox("元と先が同じです。")
                L_new_w.Text = ""
            End If

        End If

        Exit Sub
        ''----------------
er:
        On Error Resume Next
        Debug.Print("Error! L_new_w_DragDrop")
    End Sub

    Private Sub L_new_w_DragEnter(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.DragEventArgs) _
                                  Handles L_new_w.DragEnter
        On Error GoTo er
        'ドラッグされているデータがファイルのとき
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'コピーとする (これがないと受け入れてくれない)
            e.Effect = DragDropEffects.Copy
        Else
            'ファイル以外はドラッグアンドドロップを無効にする
            e.Effect = DragDropEffects.None
        End If
        Exit Sub
        ''----------------
er:
        On Error Resume Next
        Debug.Print("Error! L_new_w_DragEnter")
    End Sub

    Private Sub L_ori_w_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles L_ori_w.TextChanged
        ' ini_ex is called before each puti, and the key is the control's own name. Every drop,
        ' clear or fold_odr change therefore passes the new text to puti at once.
        On Error GoTo er
        ini_ex()
        puti("L_ori_w", L_ori_w.Text)
        Exit Sub
        ''-----------------
er:
        On Error Resume Next
        Debug.Print("Error! L_ori_w_TextChanged")
    End Sub

    Private Sub L_new_w_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles L_new_w.TextChanged
        ' Unlike L_ori_w_TextChanged, errors here are ignored silently, and puti still runs even
        ' if ini_ex fails.
        On Error Resume Next
        ini_ex()
        puti("L_new_w", L_new_w.Text)
    End Sub

    Private Sub CB_waited_c_w_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_waited_c_w.CheckedChanged
        On Error GoTo er
        ini_ex()
        ' The Boolean Checked value is passed instead of text. RB_rootc_CheckedChanged does the
        ' same under its own name.
        puti("CB_waited_c_w", CB_waited_c_w.Checked)
        Exit Sub
        ''----------------
er:
        On Error Resume Next
        Debug.Print("Error! CB_waited_c_w_CheckedChanged")
    End Sub

    Private Sub L_rc_cmd_w_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles L_rc_cmd_w.Click
        On Error GoTo er
        'クリップボード Ctrlキーが押されていれば、メモ帳に貼り付ける
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            notepad_e(L_rc_cmd_w.Text)
        Else
            qb_copy(L_rc_cmd_w.Text)
        End If
        Exit Sub
        ''----------------
er:
        On Error Resume Next
        Debug.Print("Error! L_ori_w_Click")
    End Sub

    Private Sub RB_rootc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_rootc.CheckedChanged
        On Error Resume Next
        ini_ex()
        puti("RB_rootc", RB_rootc.Checked)
    End Sub

    ''' <summary>
    ''' False covers three cases: a missing folder, a folder with any file or subfolder, and a
    ''' folder whose entries cannot be listed (the Catch). Only a readable empty folder yields True.
    ''' </summary>
    Public Shared Function IsEmptyDirectory(ByVal dir As String) As Boolean
        'dirが存在しない時は、Falseを返す
        If System.IO.Directory.Exists(dir) = False Then
            Return False
        End If

        Try
            Dim fses As String()
            'ディレクトリが空かどうか調べる（空ならTrue、空でなければFalseを返す）
            fses = System.IO.Directory.GetFileSystemEntries(dir)
            Return (fses.Length = 0)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A folder is tested before its children, so a folder that becomes empty only because this
    ''' call deletes its subfolders is kept. For A\B\C with only C empty, one call on A deletes C
    ''' and leaves B.
    ''' </summary>
    Public Shared Sub search_nulld(ByVal path As String)
        '空のフォルダを見つけたら、フォルダ毎削除する
        If IsEmptyDirectory(path) = True Then
            Console.WriteLine(path)
            ' An exception here is not caught in this call. For child folders, the caller's Try
            ' around search_nulld swallows it, but for the top-level path it reaches whoever
            ' called search_nulld.
            System.IO.Directory.Delete(path, True)
        Else

            'フォルダしらべる。
            'Exceptionが発生する可能性のある処理
            Try
                'フォルダの取得
                Dim dirs As String() = Directory.GetDirectories(path)
                'カレントディレクトリのフォルダを取得
                Dim dir As String
                ' A child that cannot be deleted is passed over, and the remaining entries in dirs
                ' are still visited.
                For Each dir In dirs
                    Try
                        search_nulld(dir)
                    Catch
                    End Try
                Next dir
            Catch e As Exception
                'Exceptionが発生したときの処理
            End Try

        End If
    End Sub
    Private Sub T_wc_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_wc.Tick
        ' Errors from fget_show are dropped here without any debug line. fget_show also has its
        ' own handler.
        On Error GoTo er
        '-------------------
        fget_show()
        '-------------------
        Exit Sub
        ''-----------------
er:
        On Error Resume Next
    End Sub

    
    Private Sub B_stop_w_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_stop_w.Click
        On Error Resume Next
        '削除中止ボタン　　呼び出し元で Thread.Sleep(100) でないとうまく動作しないようだ。
        If MsgBox("処理を中断します。", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then Exit Sub
        ' Cancel is the default button, so pressing Enter keeps the run going. On OK thread1 is
        ' aborted, and any error, such as thread1 being Nothing, is ignored.
        thread1.Abort()
    End Sub
    ''' <summary>
    ''' Runs on each timer tick and shows counters set elsewhere. fn_get_end_o latches, so the bar
    ''' range is set once per run, on the first tick after fn_get_end turns True. copy_matome clears
    ''' the latch when a run starts.
    ''' </summary>
    Public Sub fget_show()
        On Error GoTo er
        If fn_get_end = True And fn_get_end_o = False Then
            fn_get_end_o = True
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = get_wc_max
            ProgressBar1.Value = 0
        End If
        ' Value is set on every tick. If wc_now falls outside Minimum..Maximum, the assignment
        ' raises and control jumps to er, so L_tg_w is not updated on that tick.
        ProgressBar1.Value = wc_now
        ' get_wc_max works as a zero-based last index. wc_now 0 with get_wc_max 9 shows "1 / 10",
        ' and -1 is shown as "0 / 0".
        If get_wc_max = -1 Then
            L_tg_w.Text = "0 / 0"
        Else
            L_tg_w.Text = (wc_now + 1) & " / " & (get_wc_max + 1)
        End If

        Exit Sub
        ''-----------------
er:
        On Error Resume Next
        Debug.Print("Error! ")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If System.IO.Directory.Exists(L_ori_w.Text) = True Then
            ' The path is wrapped in quotes so a folder with spaces reaches explorer.exe as one
            ' argument. Button5_Click does the same for L_new_w.
            Shell("explorer.exe " & ControlChars.Quote & L_ori_w.Text & ControlChars.Quote, AppWinStyle.NormalFocus)
        Else
            MsgBox("フォルダがありません。")
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If System.IO.Directory.Exists(L_new_w.Text) = True Then
            Shell("explorer.exe " & ControlChars.Quote & L_new_w.Text & ControlChars.Quote, AppWinStyle.NormalFocus)
        Else
            MsgBox("フォルダがありません。")
        End If
    End Sub
End Class
