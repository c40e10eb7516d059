' Drives a form's delete and copy tools. Paths dropped on a list box are filtered by the selected
' mode. They are then either turned into rd/del lines in the shared batch_t list, which batch_make
' writes to batch_path and batch_exe runs through the command interpreter, or passed one by one to
' fast_rm.exe. The copy side takes a source and a destination folder by drag and drop and runs a
' chain of checks and confirmations. It then hands a command to batch_make_fop and runs it with
' batch_exe. Check box and text settings are saved as they change through ini_ex and puti.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices

#Const DEBUG = 1

Partial Public Class F_fop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs fast_rm.exe from the application folder with the quoted folder path as its only
    ''' argument. When waite_f is True, Shell's third argument blocks this thread until that process
    ''' exits. Otherwise it returns as soon as the process starts. A failure such as a missing exe
    ''' is only written to the debug output.
    ''' </summary>
    Public Sub fast_rm_exe(ByVal folder_n As String, ByVal waite_f As Boolean)
        On Error GoTo ERR1

        ' コマンドの実行
        If waite_f Then
            Call Shell(Application.StartupPath & "\fast_rm.exe " & ControlChars.Quote & folder_n & ControlChars.Quote, AppWinStyle.NormalFocus, True)
        Else

            Shell(Application.StartupPath & "\fast_rm.exe " & ControlChars.Quote & folder_n & ControlChars.Quote, AppWinStyle.NormalFocus, False)
        End If
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! fast_rm_exe")
    End Sub
    ''' <summary>
    ''' Accepts a drag only when it carries a file-drop list, so any other dragged data shows the
    ''' no-drop cursor.
    ''' </summary>
    Private Sub TB_path_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        On Error GoTo ERR1
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! TB_path_DragEnter")
    End Sub
    Private Sub TB_path_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Each dropped path is first checked against the list by lb_double_ch, which shows its own
    ''' message for a duplicate. RB_dm1 accepts only existing files, RB_dm2 and RB_dm3 accept only
    ''' existing folders, and RB_dm4 accepts anything. Each mode is tested separately. When a path
    ''' is rejected, Exact_msgbox asks whether to cancel the rest. Exact_msg = 1 stops the loop, but
    ''' paths already added stay in the list.
    ''' </summary>
    Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragDrop
        On Error GoTo ERR1
        Dim fileName As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        Dim f_name As String
        For Each f_name In fileName
            If lb_double_ch(f_name) Then
                If RB_dm1.Checked Then
                    If IO.File.Exists(f_name) Then
                        ListBox1.Items.Add(f_name)
                    Else
                        Emsg_t = f_name & "　はファイルではありませんので、リストには含めません。全て中止しますか？"
                        Eb_num = 2
                        Exact_msgbox()
                        If Exact_msg = 1 Then
                            Exit Sub
                        End If
                    End If
                End If
                If RB_dm2.Checked Then
                    If IO.Directory.Exists(f_name) Then
                        ListBox1.Items.Add(f_name)
                    Else
                        Emsg_t = f_name & "　はフォルダではありませんので、リストには含めません。全て中止しますか？"
                        Eb_num = 2
                        Exact_msgbox()
                        If Exact_msg = 1 Then
                            Exit Sub
                        End If
                    End If
                End If
                If RB_dm3.Checked Then
                    If IO.Directory.Exists(f_name) Then
                        ListBox1.Items.Add(f_name)
                    Else
                        Emsg_t = f_name & "　はフォルダではありませんので、リストには含めません。全て中止しますか？"
                        Eb_num = 2
                        Exact_msgbox()
                        If Exact_msg = 1 Then
                            Exit Sub
                        End If

                    End If
                End If
                If RB_dm4.Checked Then
                    ListBox1.Items.Add(f_name)
                End If
            End If
        Next
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! ListBox1_DragDrop")
    End Sub
    ''' <summary>
    ''' Same file-drop filter as the text box handler, so only Explorer-style drops reach
    ''' ListBox1_DragDrop.
    ''' </summary>
    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragEnter
        On Error GoTo ERR1
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! ListBox1_DragEnter")
    End Sub
    ''' <summary>
    ''' Joins every list item with a newline after each, so two items give "A" CRLF "B" CRLF. The
    ''' click's selection is then cleared. Holding Ctrl sends the text to Notepad; otherwise qb_copy
    ''' receives it. An empty list produces an empty string, and nothing is sent.
    ''' </summary>
    Private Sub ListBox1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseClick
        On Error GoTo ERR1
        tmp_t = ""
        Dim n As Integer
        For n = 0 To ListBox1.Items.Count - 1
            tmp_t = tmp_t & ListBox1.Items(n) & Environment.NewLine
        Next
        ListBox1.ClearSelected()
        If tmp_t <> "" Then
            If My.Computer.Keyboard.CtrlKeyDown Then
                notepad_e(tmp_t)
            Else
                qb_copy(tmp_t)
            End If
        End If

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! ListBox1_MouseClick")
    End Sub
    ''' <summary>
    ''' Starts Notepad, brings it to the front by process id, puts the text on the clipboard and
    ''' sends Ctrl+V to the active window. The True argument keeps the clipboard data after this
    ''' program exits. With Resume Next, a failed step does not stop the later ones.
    ''' </summary>
    Public Sub notepad_e(ByVal t_txt As String)
        Dim PID As Integer

        On Error Resume Next
        PID = Shell("notepad.exe", AppWinStyle.NormalFocus)
        ' Notepad's window must exist before it can be activated and take the paste.
        Process.GetProcessById(PID).WaitForInputIdle()
        AppActivate(PID)
        Clipboard.SetDataObject(t_txt, True)
        SendKeys.Send("^V")
    End Sub

    ''' <summary>
    ''' Only the list is emptied. batch_t is rebuilt on the next run anyway.
    ''' </summary>
    Private Sub B_lbclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_lbclear.Click
        On Error Resume Next
        ListBox1.Items.Clear()
    End Sub


    ''' <summary>
    ''' batch_t is cleared first so commands from an earlier run are not written again. RB_dm1,
    ''' RB_dm3 and RB_dm4 go through the batch script, which picks rd or del for each path. RB_dm2
    ''' sends each folder to fast_rm.exe instead.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error GoTo ERR1
        If ListBox1.Items.Count = 0 Then
            MsgBox("ファイルまたはフォルダをドラッグ指定して下さい。")
            Exit Sub
        End If
        batch_t.Clear()
        If RB_dm1.Checked Or RB_dm3.Checked Or RB_dm4.Checked Then
            dela_exe()
        End If
        If RB_dm2.Checked Then
            FRM_exe()
        End If
        Exit Sub
ERR1:
        On Error Resume Next
        MsgBox("エラーしました。")
    End Sub
    ''' <summary>
    ''' DefaultButton2 makes Cancel the default, so pressing Enter aborts. A path that is a folder
    ''' at this moment becomes "rd /s /q". Anything else becomes "del". Percent signs are doubled
    ''' because cmd expands %name% in batch files, so "C:\50%off" is written as "C:\50%%off".
    ''' Selecting each row shows progress. The optional pause keeps the console open after the last
    ''' command.
    ''' </summary>
    Public Sub dela_exe()
        On Error GoTo ERR1
        If MsgBox("削除します。元には戻せません。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        Dim n As Integer
        For n = 0 To ListBox1.Items.Count - 1
            If IO.Directory.Exists(ListBox1.Items(n)) Then
                batch_t.Add("rd  /s /q " & ControlChars.Quote & Replace(ListBox1.Items(n), "%", "%%") & ControlChars.Quote)
            Else
                batch_t.Add("del " & ControlChars.Quote & Replace(ListBox1.Items(n), "%", "%%") & ControlChars.Quote)
            End If
            ListBox1.SelectedIndex = n
        Next
        If CB_waited.Checked Then
            batch_t.Add("pause")
        End If
        batch_make()
        batch_exe(CB_waite.Checked)

        Exit Sub
ERR1:
        On Error Resume Next
        MsgBox("エラーしました。")
    End Sub
    ''' <summary>
    ''' Same flow as dela_exe, but every item is written as a del line whether it is a file or a
    ''' folder.
    ''' </summary>
    Public Sub del_exe()
        On Error GoTo ERR1
        If MsgBox("ファイルを削除します。元には戻せません。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        Dim n As Integer
        For n = 0 To ListBox1.Items.Count - 1
            batch_t.Add("del " & ControlChars.Quote & Replace(ListBox1.Items(n), "%", "%%") & ControlChars.Quote)
            ListBox1.SelectedIndex = n
        Next
        If CB_waited.Checked Then
            batch_t.Add("pause")
        End If
        batch_make()
        batch_exe(CB_waite.Checked)
        Exit Sub
ERR1:
        On Error Resume Next
        MsgBox("エラーしました。")
    End Sub
    ''' <summary>
    ''' Same flow as dela_exe, but every item is written as rd /s /q, which removes the folder and
    ''' everything under it without asking.
    ''' </summary>
    Public Sub delfo_exe()
        On Error GoTo ERR1
        If MsgBox("フォルダを削除します。元には戻せません。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        Dim n As Integer
        For n = 0 To ListBox1.Items.Count - 1
            batch_t.Add("rd  /s /q " & ControlChars.Quote & Replace(ListBox1.Items(n), "%", "%%") & ControlChars.Quote)
            ListBox1.SelectedIndex = n
        Next
        If CB_waited.Checked Then
            batch_t.Add("pause")
        End If
        batch_make()
        batch_exe(CB_waite.Checked)
        Exit Sub
ERR1:
        On Error Resume Next
        MsgBox("エラーしました。")
    End Sub

    ''' <summary>
    ''' Each list item goes to fast_rm.exe in turn. With CB_waite checked, each deletion finishes
    ''' before the next starts. Unchecked, all of them are launched at once and this loop ends
    ''' immediately.
    ''' </summary>
    Public Sub FRM_exe()
        On Error GoTo ERR1
        If MsgBox("フォルダを削除します。元には戻せません。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        Dim n As Integer
        For n = 0 To ListBox1.Items.Count - 1
            fast_rm_exe(ListBox1.Items(n), CB_waite.Checked)
            ListBox1.SelectedIndex = n
        Next
        Exit Sub
ERR1:
        On Error Resume Next
        MsgBox("エラーしました。")
    End Sub


    ''' <summary>
    ''' The result is set to True before the loop, so an empty list or an error lets the path in.
    ''' The match is a plain string comparison, so paths that differ only in letter case or a
    ''' trailing backslash count as different. No return type is declared, so callers receive an
    ''' Object holding a Boolean.
    ''' </summary>
    Public Function lb_double_ch(ByVal path_d As String)
        On Error GoTo ERR1
        lb_double_ch = True
        Dim n As Integer
        For n = 0 To ListBox1.Items.Count - 1
            If path_d = ListBox1.Items(n) Then
                MsgBox(path_d & " は既にリストボックスにあります。")
                lb_double_ch = False
                Exit Function
            End If
        Next
        Exit Function
ERR1:
        On Error Resume Next
        Debug.Print("Error! lb_double_ch")
    End Function
    ''' <summary>
    ''' Writes and runs whatever batch_t currently holds, without clearing it or asking for
    ''' confirmation.
    ''' </summary>
    Public Sub Button5_test()
        On Error GoTo ERR1
        batch_make()
        batch_exe(CB_waite.Checked)

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! Button5_test")
    End Sub

    Public Sub batch_make()
        On Error GoTo ERR1
        ' False overwrites any earlier script instead of appending to it. Shift_JIS is used
        ' because cmd.exe reads the script in the console code page, so non-ASCII paths must be in
        ' that encoding to match. A character outside it raises an error instead of becoming "?",
        ' which del would take as a wildcard.
        Dim sr As New System.IO.StreamWriter(batch_path, False, System.Text.Encoding.GetEncoding("shift_jis", System.Text.EncoderFallback.ExceptionFallback, System.Text.DecoderFallback.ExceptionFallback))
        Dim tmp_line As String
        For Each tmp_line In batch_t
            sr.WriteLine(tmp_line)
        Next
        ' The writer must be closed so that the script is flushed and batch_exe can open and later
        ' delete the file.
        sr.Close()
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! batch_make")
        ' The script is removed, so batch_exe runs neither a part of it nor one left by an earlier run.
        sr.Close()
        File.Delete(batch_path)
        MsgBox("エラーしました。")
    End Sub
    ''' <summary>
    ''' Runs batch_path through cmd /c, which ends the console when the script ends unless the
    ''' script itself pauses. Only the waiting branch deletes the script, after cmd exits. The other
    ''' branch leaves the file in place, because cmd is still reading it, and the next batch_make
    ''' overwrites it. On any error the script is deleted, so a later call cannot run it by mistake.
    ''' </summary>
    Public Sub batch_exe(ByVal waite_f As Boolean)
        On Error GoTo ERR1

        ' コマンドの実行
        If waite_f Then
            Dim p As System.Diagnostics.ProcessStartInfo
            Dim myProcess As System.Diagnostics.Process

            p = New System.Diagnostics.ProcessStartInfo()
            ' A .bat is run by the command interpreter that ComSpec names, as Windows does.
            p.FileName = Environment.GetEnvironmentVariable("ComSpec")
            p.Arguments = "/c " & ControlChars.Quote & batch_path & ControlChars.Quote
            p.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
            myProcess = System.Diagnostics.Process.Start(p)
            myProcess.WaitForExit()
            myProcess.Close()
            File.Delete(batch_path)
        Else
            System.Diagnostics.Process.Start(Environment.GetEnvironmentVariable("ComSpec"), "/c " & ControlChars.Quote & batch_path & ControlChars.Quote)
        End If


        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! batch_exe")
        File.Delete(batch_path)
    End Sub

    ''' <summary>
    ''' When several items are dropped, the last folder wins. Each non-folder is reported but does
    ''' not stop the loop. If the source then equals the destination, the source is cleared. Both
    ''' empty is allowed, and cm_chk catches that later.
    ''' </summary>
    Private Sub L_ori_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles L_ori.DragDrop
        On Error GoTo ERR1
        Dim fileName As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        Dim f_name As String
        For Each f_name In fileName
            If IO.Directory.Exists(f_name) Then
                L_ori.Text = f_name
            Else
                MsgBox(f_name & "　はフォルダではありません。")
            End If
        Next
        If L_ori.Text = L_new.Text Then
            If L_ori.Text <> "" Then
                MsgBox("元と先が同じです。")
                L_ori.Text = ""
            End If
        End If
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! L_ori_DragDrop")
    End Sub
    Private Sub L_ori_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles L_ori.DragEnter
        On Error GoTo ERR1
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! L_ori_DragEnter")
    End Sub
    ''' <summary>
    ''' Mirror of L_ori_DragDrop for the destination. On a clash, the field just dropped on is the
    ''' one cleared.
    ''' </summary>
    Private Sub L_new_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles L_new.DragDrop
        On Error GoTo ERR1
        Dim fileName As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        Dim f_name As String
        For Each f_name In fileName
            If IO.Directory.Exists(f_name) Then
                L_new.Text = f_name
            Else
                MsgBox(f_name & "　はフォルダではありません。")
            End If
        Next
        If L_ori.Text = L_new.Text Then
            If L_new.Text <> "" Then
                MsgBox("元と先が同じです。")
                L_new.Text = ""
            End If
        End If
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! L_new_DragDrop")
    End Sub
    Private Sub L_new_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles L_new.DragEnter
        On Error GoTo ERR1
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! L_new_DragEnter")
    End Sub


    ''' <summary>
    ''' Each setting handler in this file calls ini_ex before puti, so the value is saved the moment
    ''' it changes.
    ''' </summary>
    Private Sub CB_allodr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_allodr.CheckedChanged
        On Error GoTo ERR1
        ini_ex()
        puti("CB_allodr", CB_allodr.Checked)
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! CB_allodr_CheckedChanged")
    End Sub

    ''' <summary>
    ''' Checks run in this order, and any failure stops the copy: the folder-name checks, robocopy
    ''' availability when robocopy is chosen, robo_pchk, then cm_chk and a confirmation worded for
    ''' move or copy. A check function that fails before setting its result returns Nothing. Nothing
    ''' compares equal to False, so the click stops there too. The command text from L_rc_cmd is
    ''' written by batch_make_fop and run with the wait flag from CB_waite_c.
    ''' </summary>
    Private Sub B_rb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_rb.Click
        On Error GoTo ERR1
        If cpath_chk() = False Then
            Exit Sub
        End If
        If cpath_chk2() = False Then
            Exit Sub
        End If

        If RB_robocopy.Checked Then
            robocopy_chk()
            If robocopy_f = False Then
                Emsg_t = "robocopyは使用出来ません。"
                Eb_num = 1
                Exact_msgbox()
                Exit Sub
            End If
        End If

        If Not robo_pchk() Then
            Exit Sub
        End If


        ini_ex()
        If cm_chk() Then

            If CB_move.Checked Then
                If MsgBox("フォルダを移動します。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            Else
                If MsgBox("フォルダをコピーします。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If

            batch_make_fop(L_rc_cmd.Text)

            batch_exe(CB_waite_c.Checked)
        End If

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! B_rb_Click")
    End Sub
    ''' <summary>
    ''' Skipped entirely when CB_allodr is checked. A warning is shown only when the destination's
    ''' last two folder names match. Exact_msg = 1 is the answer that accepts the question, which
    ''' here means continue. In ListBox1_DragDrop the same answer means cancel all.
    ''' </summary>
    Public Function cpath_chk()
        On Error GoTo ERR1
        If CB_allodr.Checked Then

            cpath_chk = True
            Exit Function
        End If

        Dim f_ori1 As String
        Dim fn_new As String
        Dim tmp_fop() As String
        ' This compares the last two segments of L_fnmake.Text. For example, "D:\back\data\data"
        ' gives "data" and "data" and triggers the warning. At least one separator (\ or /) is
        ' needed, or the index becomes -1 and the error handler takes over.
        tmp_fop = L_fnmake.Text.Split("\"c, "/"c)
        f_ori1 = tmp_fop(UBound(tmp_fop) - 1)
        fn_new = tmp_fop(UBound(tmp_fop))

        If f_ori1 = fn_new Then
            tmp_t = "コピー先のフォルダ名が、" & Environment.NewLine & "【" & f_ori1 & "\" & fn_new & "】　とダブっています。" & Environment.NewLine & Environment.NewLine & "【コピー元のフォルダをコピー先に作成する】の指定を外して下さい。" & Environment.NewLine & "そのまま、続行する場合はokを選択して下さい。"

            Emsg_t = tmp_t
            Eb_num = 2
            Exact_msgbox()

            If Exact_msg = 1 Then
                cpath_chk = True
            Else
                cpath_chk = False
                Exit Function
            End If


        Else
            cpath_chk = True

        End If
        Exit Function
ERR1:
        On Error Resume Next
        Debug.Print("Error! cpath_chk")
    End Function

    ''' <summary>
    ''' When both labels hold the same text, the message is shown and the function exits without
    ''' setting its result, so the caller gets Nothing rather than True.
    ''' </summary>
    Public Function cpath_chk_W()
        On Error GoTo ERR1

        If L_ori_w.Text = L_new_w.Text Then

            tmp_t = "コピー元と先のフォルダ名が同じです。"

            Emsg_t = tmp_t
            Eb_num = 1
            Exact_msgbox()
            Exit Function

        End If

        cpath_chk_W = True
        Exit Function
ERR1:
        On Error Resume Next
        Debug.Print("Error! cpath_chk_W")
    End Function


    ''' <summary>
    ''' Compares the source's last segment with the destination's. For example, source
    ''' "D:\src\photos" and destination "E:\bk" give "photos" and "bk", so the warning appears. A
    ''' trailing backslash gives an empty last segment, which also differs. Eb_cb1 adds a "don't
    ''' show again" box. Eb_cb1_r is saved as the stored "True" even when the user then cancels, and
    ''' from then on the check is skipped.
    ''' </summary>
    Public Function cpath_chk2()
        On Error GoTo ERR1
        Dim f_ori1 As String
        Dim fn_new As String
        Dim tmp_fop() As String
        tmp_fop = L_ori.Text.Split("\"c, "/"c)
        f_ori1 = tmp_fop(UBound(tmp_fop))
        tmp_fop = L_fnmake.Text.Split("\"c, "/"c)
        fn_new = tmp_fop(UBound(tmp_fop))

        If geti("cpath_chk2") = "True" Then
            cpath_chk2 = True
        Else


            If f_ori1 <> fn_new Then
                tmp_t = "コピー元のフォルダ" & Environment.NewLine & "【" & f_ori1 & "】は、" & Environment.NewLine & "コピー先に作成されない指定になっています。" & Environment.NewLine & Environment.NewLine & "フォルダ作成する場合は、" & Environment.NewLine & "【コピー元のフォルダをコピー先に作成する】" & Environment.NewLine & "をチェックして下さい。" & Environment.NewLine & Environment.NewLine & "作成せずに、続行する場合はokを選択して下さい。" & Environment.NewLine & Environment.NewLine & "★このメッセージを再び表示しない場合は、左上のチェックをして下さい。"

                Emsg_t = tmp_t
                Eb_num = 2
                Eb_cb1 = True
                Exact_msgbox()
                If Eb_cb1_r = True Then

                    puti("cpath_chk2", "True")
                End If

                If Exact_msg = 1 Then
                    cpath_chk2 = True
                Else
                    cpath_chk2 = False
                    Exit Function
                End If


            Else
                cpath_chk2 = True

            End If
        End If
        Exit Function
ERR1:
        On Error Resume Next
        Debug.Print("Error! cpath_chk2")
    End Function


    ''' <summary>
    ''' Setting another box's Checked fires that box's own handler, which saves it too. Checking
    ''' this box therefore also saves CB_move as False. Moving and the two options here exclude each
    ''' other, and either of them turns off CB_allodr.
    ''' </summary>
    Private Sub CB_motochk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_motochk.CheckedChanged
        On Error GoTo ERR1
        ini_ex()
        puti("CB_motochk", CB_motochk.Checked)
        If CB_motochk.Checked Or CB_sakinewchk.Checked Then
            CB_allodr.Checked = False
        End If
        If CB_motochk.Checked Then
            CB_move.Checked = False
        End If

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! CB_motochk_CheckedChanged")
    End Sub

    ''' <summary>
    ''' Same rule as CB_motochk_CheckedChanged, seen from the other box. Checking it clears
    ''' CB_allodr and CB_move, and their handlers save the new values.
    ''' </summary>
    Private Sub CB_sakinewchk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_sakinewchk.CheckedChanged
        On Error GoTo ERR1
        ini_ex()
        puti("CB_sakinewchk", CB_sakinewchk.Checked)
        If CB_motochk.Checked Or CB_sakinewchk.Checked Then
            CB_allodr.Checked = False
        End If
        If CB_sakinewchk.Checked Then
            CB_move.Checked = False
        End If

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! CB_sakinewchk_CheckedChanged")
    End Sub

    ''' <summary>
    ''' Saved on every keystroke, so the stored text always matches the box.
    ''' </summary>
    Private Sub TB_allodr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_allodr.TextChanged
        On Error GoTo ERR1
        ini_ex()
        puti("TB_allodr", TB_allodr.Text)


        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! TB_allodr_TextChanged")
    End Sub

    ''' <summary>
    ''' Checking move clears CB_motochk and CB_sakinewchk. Their handlers then run and save False.
    ''' The first test reads CB_sakinewchk before it is cleared, so CB_allodr can be cleared even
    ''' when move is being unchecked.
    ''' </summary>
    Private Sub CB_move_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_move.CheckedChanged
        On Error GoTo ERR1
        ini_ex()
        puti("CB_move", CB_move.Checked)
        If CB_move.Checked Or CB_sakinewchk.Checked Then
            CB_allodr.Checked = False
        End If
        If CB_move.Checked Then
            CB_motochk.Checked = False
            CB_sakinewchk.Checked = False
        End If
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! CB_move_CheckedChanged")
    End Sub

    ''' <summary>
    ''' Only persists the box's state. Nothing in this file reads CB_np.
    ''' </summary>
    Private Sub CB_np_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_np.CheckedChanged
        On Error GoTo ERR1
        ini_ex()
        puti("CB_np", CB_np.Checked)

        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! CB_np_CheckedChanged")
    End Sub


    ''' <summary>
    ''' Every test runs, so an empty source and an empty destination show two messages in a row. The
    ''' result starts as True and only ever turns False. An empty robocopy parameter set can still
    ''' go ahead if the user agrees. An empty xcopy parameter set is always refused. An error keeps
    ''' whatever result was set before it.
    ''' </summary>
    Public Function cm_chk()
        On Error GoTo ERR1
        cm_chk = True
        If L_ori.Text = "" Then
            cm_chk = False
            MsgBox("元のフォルダ名を指定して下さい。")
        End If
        If L_new.Text = "" Then
            cm_chk = False
            MsgBox("先のフォルダ名を指定して下さい。")
        End If
        If CB_allodr.Checked And RB_robocopy.Checked And TB_allodr.Text = "" Then
            If MsgBox("robocopyのパラメータがありません。無くとも実行出来ます。実行しますか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then

                cm_chk = False
            End If
        End If
        If CB_allodr.Checked And RB_xcopy.Checked And TB_allodrx.Text = "" Then
            cm_chk = False
            MsgBox("xcopyのパラメータを指定して下さい。")
        End If
        Exit Function


ERR1:
        On Error Resume Next
        Debug.Print("Error! cm_chk")
    End Function


End Class
