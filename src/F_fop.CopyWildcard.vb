' Handles the folder-copy tab and the wildcard-copy tab of the form: it checks input, saves
' settings, shows help text and runs the copy. A copy works by writing one command into the batch
' file at batch_path in Shift_JIS, running that file and waiting for it, then deleting it. On the
' wildcard tab, wild_exput builds a robocopy or xcopy line into L_rc_cmd_w, and B_rb_w_Click runs
' that line. In collect mode, xcopy first fills the staging folder t_fn, and copy_matome then
' copies every file from there into one destination folder on a worker thread, following the
' overwrite choice held in samef_f. Most control changes call ini_ex and store the new value
' through puti under the control's name.
Imports System.IO
Imports System.IO.Path
Imports System.Text
Imports System.Threading

Partial Public Class F_fop
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False and names the first empty field, checked in this order: source folder,
    ''' destination folder, wildcard. Returns True when all three hold text. The result starts as
    ''' True, so an unexpected error also returns True.
    ''' </summary>
    Function cm_chk_w()
        On Error GoTo ErrEx

        cm_chk_w = True
        If L_ori_w.Text = "" Then
            cm_chk_w = False
            MsgBox("元のフォルダ名を指定して下さい。")
            Exit Function
        End If


        If L_new_w.Text = "" Then
            cm_chk_w = False
            MsgBox("先のフォルダ名を指定して下さい。")
            Exit Function
        End If

        If T_wild.Text = "" Then
            cm_chk_w = False
            MsgBox("ワイルドカードを指定して下さい。")
            Exit Function
        End If
        Exit Function
ErrEx:
        On Error Resume Next
        Debug.Print("Error! cm_chk")

    End Function

    ''' <summary>
    ''' Returns True without checking when CB_allodr is unchecked. Otherwise it checks the parameter
    ''' box of the selected tool: TB_allodr for robocopy, TB_allodrx otherwise. It rejects text that
    ''' contains the tool's name or a backslash, because only switches may be entered there.
    ''' </summary>
    Function robo_pchk()
        On Error GoTo ErrEx

        robo_pchk = True

        If CB_allodr.Checked = False Then
            Exit Function
        End If


        If RB_robocopy.Checked = True Then
            tmp_t = TB_allodr.Text.ToLower


            ' The name test runs on the lowered copy, so "RoboCopy" is caught too. The backslash
            ' test needs no lowering.
            If InStr(tmp_t, "robocopy") > 0 Or InStr(TB_allodr.Text, "\") > 0 Then

                tmp_t = "robocopyのパラメータが異常です。" & Environment.NewLine & "パラメータ指定に、robocopyの文字、フォルダパスは指定出来ません。" & Environment.NewLine & "純粋にパラメータのみ、スペースで区切って下さい。"
                Emsg_t = tmp_t
                Eb_num = 1
                Exact_msgbox()
                robo_pchk = False
                Exit Function
            End If
        Else
            tmp_t = TB_allodrx.Text.ToLower

            If InStr(tmp_t, "xcopy") > 0 Or InStr(TB_allodrx.Text, "\") > 0 Then
                tmp_t = "xcopyのパラメータが異常です。" & Environment.NewLine & "パラメータ指定に、xcopyの文字、フォルダパスは指定出来ません。" & Environment.NewLine & "純粋にパラメータのみ、スペースで区切って下さい。"
                Emsg_t = tmp_t
                Eb_num = 1
                Exact_msgbox()
                robo_pchk = False
                Exit Function
            End If
        End If
        Exit Function
ErrEx:
        On Error Resume Next
        Debug.Print("Error! robo_pchk")
    End Function

    Private Sub B_lbclear_rb_Click(sender As Object, e As EventArgs) Handles B_lbclear_rb.Click
        On Error GoTo ErrEx
        L_ori.Text = ""
        L_new.Text = ""
        L_fnmake.Text = ""
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! B_lbclear_rb_Click")
    End Sub


    '引数：batchの中身
    Sub batch_make_fop(batch_te As String)
        ' Writes the batch file at batch_path: an optional md line, the given command text, then
        ' an optional pause, one per line. Each call replaces the file.
        On Error GoTo ErrEx
        Dim sr As StreamWriter
        Dim t As String
        Dim al As New ArrayList

        '出力テキストを作成
        tmp_t = New DirectoryInfo(GetDirectoryName(L_ori.Text & "\tmp.txt")).Name

        ' Adding "\tmp.txt" to L_ori.Text and taking its directory makes DirectoryInfo.Name give
        ' the source's last segment, so "C:\work\photos" gives "photos". With CB_fnmake unchecked,
        ' md creates a folder of that name relative to the batch's working directory.
        If CB_fnmake.Checked = False Then al.Add("md " & ControlChars.Quote & tmp_t & ControlChars.Quote)
        al.Add(batch_te)

        If CB_waited_c.Checked = True Then al.Add("pause")

        '出力先ファイル指定
        sr = New StreamWriter(batch_path, False, Encoding.GetEncoding("shift_jis", EncoderFallback.ExceptionFallback, DecoderFallback.ExceptionFallback))
        ' Shift_JIS with exception fallbacks makes any character outside that code page throw,
        ' instead of being written as a question mark, so the error path runs.
        For Each t In al
            sr.WriteLine(t)
        Next
        sr.Close()
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! batch_make_fop")
        ' A path outside Shift_JIS or a failed write leaves no script, neither a part of this one
        ' nor one left by an earlier run.
        sr.Close()
        File.Delete(batch_path)
        MsgBox("エラーしました。")

    End Sub

    ''' <summary>
    ''' Same as batch_make_fop, but for the wildcard tab: there is no md line, and CB_waited_c_w
    ''' decides whether a pause is added.
    ''' </summary>
    Sub batch_make_fop_w(batch_te As String)
        On Error GoTo ErrEx
        Dim sr As StreamWriter
        Dim t As String
        Dim al As New ArrayList

        '出力テキストを作成
        tmp_t = New DirectoryInfo(GetDirectoryName(L_ori_w.Text & "\tmp.txt")).Name


        al.Add(batch_te)

        If CB_waited_c_w.Checked = True Then al.Add("pause")

        '出力先ファイル指定
        sr = New StreamWriter(batch_path, False, Encoding.GetEncoding("shift_jis", EncoderFallback.ExceptionFallback, DecoderFallback.ExceptionFallback))
        For Each t In al
            sr.WriteLine(t)
        Next
        sr.Close()
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! batch_make_fop_w")
        ' A path outside Shift_JIS or a failed write leaves no script, neither a part of this one
        ' nor one left by an earlier run.
        sr.Close()
        File.Delete(batch_path)
        MsgBox("エラーしました。")

    End Sub

    ''' <summary>
    ''' Runs the batch at batch_path in a normal window, blocks the calling thread until it exits,
    ''' then deletes the file. If the start fails, the error path only prints, and the file stays.
    ''' </summary>
    Sub batch_exe_fop()
        On Error GoTo ErrEx
        Dim PS As New ProcessStartInfo()
        Dim result As Process

        PS.FileName = batch_path
        PS.WindowStyle = ProcessWindowStyle.Normal
        result = System.Diagnostics.Process.Start(PS)
        result.WaitForExit()
        result.Close()
        File.Delete(batch_path)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! batch_exe_fop")
    End Sub

    ''' <summary>
    ''' Each RB_dm choice stores its state through puti and empties ListBox1, so entries listed
    ''' under the previous choice are not kept.
    ''' </summary>
    Private Sub RB_dm1_CheckedChanged(sender As Object, e As EventArgs) Handles RB_dm1.CheckedChanged
        On Error Resume Next

        puti("RB_dm1", RB_dm1.Checked)
        ListBox1.Items.Clear()
    End Sub

    Private Sub RB_dm3_CheckedChanged(sender As Object, e As EventArgs) Handles RB_dm3.CheckedChanged
        On Error GoTo ErrEx
        puti("RB_dm3", RB_dm3.Checked)
        ListBox1.Items.Clear()
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! RB_dm3_CheckedChanged")
    End Sub


    Private Sub RB_dm2_CheckedChanged(sender As Object, e As EventArgs) Handles RB_dm2.CheckedChanged

        On Error GoTo ErrEx
        ini_ex()
        puti("RB_dm2", RB_dm2.Checked)
        ListBox1.Items.Clear()
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! RB_dm2_CheckedChanged")
    End Sub

    ''' <summary>
    ''' Asks for confirmation through Exact_msgbox with Eb_num 2, and stops when Exact_msg comes
    ''' back as 2. Otherwise it runs "robocopy /?" through dos_direct_multiline and reads the
    ''' captured output from dos_dm_t.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error GoTo ErrEx

        tmp_t = "robocopyコマンドのヘルプを表示します！"
        Emsg_t = tmp_t
        Eb_num = 2
        Exact_msgbox()

        If Exact_msg = 2 Then
            Exit Sub
        End If
        dos_dm_o.Clear()
        dos_dm_o.Add("robocopy /?")
        dos_direct_multiline()
        ' Empty output counts as a failed run, and nothing is written.
        If dos_dm_t <> "" Then
        Else
            tmp_t = "実行異常"
            MsgBox(tmp_t)
            Exit Sub
        End If

        ' The help text is overwritten on every run and opened with notepad.exe.
        tmp_t = Application.StartupPath & "\robocopy_h.txt"
        text_out(tmp_t, dos_dm_t)
        Shell("notepad.exe " & ControlChars.Quote & tmp_t & ControlChars.Quote, AppWinStyle.NormalFocus)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! Button3_Click")
    End Sub

    'HELPテキスト出力用関数
    Sub text_out(t_path As String, text_d As String)
        ' Overwrites t_path with text_d in the system default encoding, followed by a line break.
        On Error GoTo ErrEx
        Dim sr As New System.IO.StreamWriter(t_path, False, System.Text.Encoding.Default)

        sr.WriteLine(text_d)
        sr.Close()
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! text_out")
    End Sub


    ''' <summary>
    ''' Ctrl+click opens the label's text with notepad_e. A plain click copies the text to the
    ''' clipboard. L_new and L_rc_cmd behave the same way.
    ''' </summary>
    Private Sub L_ori_Click(sender As Object, e As EventArgs) Handles L_ori.Click
        On Error GoTo ErrEx
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            notepad_e(L_ori.Text)
            Exit Sub
        End If
        qb_copy(L_ori.Text)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! L_ori_Click")
    End Sub

    '入力文字列をクリップボードにコピー
    Sub qb_copy(t_data As String)
        ' Empty text is ignored. Passing True to SetDataObject keeps the data on the clipboard
        ' after the application exits.
        On Error GoTo ErrEx
        If t_data = "" Then Exit Sub

        Clipboard.SetDataObject(t_data, True)
        Emsg_t = "クリップボードに内容をコピーしました。"
        Eb_num = 1
        Exact_msgbox()

        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! qb_copy")
    End Sub

    ''' <summary>
    ''' Each edit of the source path goes through ini_ex, and puti stores it under "L_ori".
    ''' </summary>
    Private Sub L_ori_TextChanged(sender As Object, e As EventArgs) Handles L_ori.TextChanged
        On Error GoTo ErrEx
        ini_ex()

        puti("L_ori", L_ori.Text)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! L_ori_TextChanged")
    End Sub

    Private Sub L_new_Click(sender As Object, e As EventArgs) Handles L_new.Click
        On Error GoTo ErrEx
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            notepad_e(L_new.Text)
            Exit Sub
        End If
        qb_copy(L_new.Text)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! L_new_Click")
    End Sub

    Private Sub L_new_TextChanged(sender As Object, e As EventArgs) Handles L_new.TextChanged
        On Error Resume Next
        ini_ex()
        puti("L_new", L_new.Text)
    End Sub

    Private Sub L_rc_cmd_Click(sender As Object, e As EventArgs) Handles L_rc_cmd.Click
        On Error GoTo ErrEx
        If My.Computer.Keyboard.CtrlKeyDown = True Then
            notepad_e(L_rc_cmd.Text)
            Exit Sub
        End If
        qb_copy(L_rc_cmd.Text)
        Exit Sub
ErrEx:
        On Error Resume Next
    End Sub


    Private Sub CB_waite_CheckedChanged(sender As Object, e As EventArgs) Handles CB_waite.CheckedChanged
        On Error Resume Next
        ini_ex()
        puti("CB_waite", CB_waite.Checked)

    End Sub

    Private Sub CB_waited_CheckedChanged(sender As Object, e As EventArgs) Handles CB_waited.CheckedChanged
        On Error Resume Next
        ini_ex()
        puti("CB_waited", CB_waited.Checked)
    End Sub

    Private Sub RB_robocopy_CheckedChanged(sender As Object, e As EventArgs) Handles RB_robocopy.CheckedChanged
        On Error Resume Next
        ini_ex()
        puti("RB_robocopy", RB_robocopy.Checked)
    End Sub

    Private Sub RB_xcopy_CheckedChanged(sender As Object, e As EventArgs) Handles RB_xcopy.CheckedChanged
        On Error Resume Next
        ini_ex()
        puti("RB_xcopy", RB_xcopy.Checked)
    End Sub

    Private Sub TB_allodrx_TextChanged(sender As Object, e As EventArgs) Handles TB_allodrx.TextChanged
        On Error GoTo ErrEx

        ini_ex()
        puti("TB_allodrx", TB_allodrx.Text)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! L_new_TextChanged")
    End Sub

    ''' <summary>
    ''' Same flow as the robocopy help button, but for "xcopy /?", written to xcopy_h.txt beside the
    ''' executable.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo ErrEx

        tmp_t = "xcopyコマンドのヘルプを表示します！"
        Emsg_t = tmp_t
        Eb_num = 2
        Exact_msgbox()

        If Exact_msg = 2 Then
            Exit Sub
        End If
        dos_dm_o.Clear()
        dos_dm_o.Add("xcopy /?")
        dos_direct_multiline()
        If dos_dm_t <> "" Then
        Else
            tmp_t = "実行異常"
            MsgBox(tmp_t)
            Exit Sub
        End If

        tmp_t = Application.StartupPath & "\xcopy_h.txt"
        text_out(tmp_t, dos_dm_t)
        Shell("notepad.exe " & ControlChars.Quote & tmp_t & ControlChars.Quote, AppWinStyle.NormalFocus)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! Button1_Click_1")
    End Sub

    Private Sub CB_fnmake_CheckedChanged(sender As Object, e As EventArgs) Handles CB_fnmake.CheckedChanged
        On Error GoTo ErrEx
        ini_ex()
        puti("CB_fnmake", CB_fnmake.Checked)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! CB_fnmake_CheckedChanged")
    End Sub

    Private Sub CB_waite_c_CheckedChanged(sender As Object, e As EventArgs) Handles CB_waite_c.CheckedChanged
        On Error GoTo ErrEx
        ini_ex()
        puti("CB_waite_c", CB_waite_c.Checked)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! CB_waite_c_CheckedChanged")
    End Sub

    Private Sub CB_waited_c_CheckedChanged(sender As Object, e As EventArgs) Handles CB_waited_c.CheckedChanged
        On Error GoTo ErrEx
        ini_ex()
        puti("CB_waited_c", CB_waited_c.Checked)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! CB_waited_c_CheckedChanged")
    End Sub

    Private Sub RB_dm4_CheckedChanged(sender As Object, e As EventArgs) Handles RB_dm4.CheckedChanged

        On Error GoTo ErrEx
        puti("RB_dm4", RB_dm4.Checked)
        ListBox1.Items.Clear()
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! RB_dm4_CheckedChanged")
    End Sub

    Private Sub B_pdel_Click(sender As Object, e As EventArgs) Handles B_pdel.Click
        On Error Resume Next
        F_pdel.Show()
    End Sub

    ''' <summary>
    ''' The selected tab index is stored under the key "Tab1".
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        On Error Resume Next
        puti("Tab1", TabControl1.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Draws each tab header itself: the selected tab on light blue, the others on gainsboro, with
    ''' the caption centered both ways inside e.Bounds.
    ''' </summary>
    Private Sub TabControl1_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        On Error GoTo ErrEx
        Dim tab As TabControl = DirectCast(sender, TabControl)

        Dim strText As String = tab.TabPages(e.Index).Text
        Dim backBrush As Brush
        Dim foreBrush As Brush
        ' State is a set of flags, so the Selected bit is masked out rather than the whole value
        ' compared. A selected tab that also has focus still matches.
        If (e.State And DrawItemState.Selected) = _
            DrawItemState.Selected Then
            foreBrush = Brushes.Black
            backBrush = Brushes.LightBlue
        Else
            foreBrush = Brushes.Black
            backBrush = Brushes.Gainsboro
        End If

        'format文字列を作成
        Dim sf As New StringFormat()

        sf.Alignment = StringAlignment.Center

        sf.LineAlignment = StringAlignment.Center


        'Tabを塗りつぶす
        e.Graphics.FillRectangle(backBrush, e.Bounds)

        '文字列を描く
        e.Graphics.DrawString(strText, _
                              e.Font, _
                              foreBrush, _
                              e.Bounds, _
                              sf)
        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! TabControl1_DrawItem")
    End Sub

    Private Sub B_moto_Click(sender As Object, e As EventArgs) Handles B_moto.Click
        On Error Resume Next
        L_ori.Text = fold_odr(L_ori.Text)
    End Sub

    ''' <summary>
    ''' Shows a folder dialog and returns the chosen path, or name_d unchanged on cancel. The dialog
    ''' starts at name_d if that folder exists, else at its parent if that exists, else at the
    ''' desktop root.
    ''' </summary>
    Function fold_odr(name_d As String)
        On Error GoTo ErrEx

        Dim FolderSelect As New FolderBrowserDialog

        FolderSelect.Description = "フォルダを指定してください。"

        If name_d <> "" Then
            If Directory.Exists(name_d) Then
                FolderSelect.SelectedPath = name_d
                GoTo OK_loop
            End If
            ' Covers a typed path whose last folder is missing: "D:\old\gone" opens the dialog at
            ' "D:\old".
            Dim t_path As String = System.IO.Path.GetDirectoryName(name_d)

            If Directory.Exists(t_path) Then
                FolderSelect.SelectedPath = t_path
                GoTo OK_loop
            End If
            FolderSelect.RootFolder = Environment.SpecialFolder.Desktop
        Else
            FolderSelect.RootFolder = Environment.SpecialFolder.Desktop
        End If
OK_loop:

        FolderSelect.ShowNewFolderButton = True
        If FolderSelect.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Return FolderSelect.SelectedPath
        End If
        Return name_d
' The error path ends without a Return, so the function then gives Nothing.
ErrEx:
        On Error Resume Next
        Debug.Print("Error! fold_odr")
    End Function

    Private Sub B_saki_Click(sender As Object, e As EventArgs) Handles B_saki.Click
        On Error Resume Next
        L_new.Text = fold_odr(L_new.Text)
    End Sub

    Private Sub RB_robocopy_w_CheckedChanged(sender As Object, e As EventArgs) Handles RB_robocopy_w.CheckedChanged
        On Error Resume Next

        ini_ex()
        puti("RB_robocopy_w", RB_robocopy_w.Checked)
    End Sub

    Private Sub RB_xcopy_w_CheckedChanged(sender As Object, e As EventArgs) Handles RB_xcopy_w.CheckedChanged
        On Error Resume Next
        ini_ex()
        puti("RB_xcopy_w", RB_xcopy_w.Checked)
    End Sub

    ''' <summary>
    ''' T_WILD_EX puts "*.*" back when the box is emptied. That assignment raises TextChanged again,
    ''' and the nested call finds text and changes nothing, so it does not loop.
    ''' </summary>
    Private Sub T_wild_TextChanged(sender As Object, e As EventArgs) Handles T_wild.TextChanged
        On Error GoTo ErrEx
        T_WILD_EX()
        ini_ex()

        Exit Sub
ErrEx:
        On Error Resume Next

    End Sub
    Sub T_WILD_EX()
        On Error GoTo ErrEx
        If T_wild.Text = "" Then T_wild.Text = "*.*"
        Exit Sub
ErrEx:
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Runs the copy on the wildcard tab, storing the pattern before any check. With RB_rootc, all
    ''' matching files are collected into one folder. Otherwise the generated robocopy or xcopy
    ''' command keeps the folder tree.
    ''' </summary>
    Private Sub B_rb_w_Click(sender As Object, e As EventArgs) Handles B_rb_w.Click
        puti("T_wild", T_wild.Text)
        On Error GoTo ErrEx
        If cpath_chk_W() = False Then Exit Sub

        Dim Rtext As String

        'root直下にコピー
        If RB_rootc.Checked = True Then
            If MsgBox("ファイルをコピーします" & ControlChars.CrLf & "★コピー先にフォルダは作成しません。★" & ControlChars.CrLf & "★全て同一フォルダにコピーします。★" & ControlChars.CrLf & "元と同じフォルダを作成する場合は、robocopy or xcopy を選択して下さい。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            ' OK sets samef_f to True, so copy_matome overwrites same-named files. Cancel sets it
            ' to False, so a time stamp is added to the name instead.
            If MsgBox("★同一ファイル名の上書き　選択★" & ControlChars.CrLf & "同一ファイル名は上書きしますか？" & ControlChars.CrLf & "【キャンセル】を選択すると" & ControlChars.CrLf & "自動で別名をつけて保存します", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
                samef_f = False
            Else
                samef_f = True
            End If

            T_wc.Enabled = True
            L_tg_w.Text = ""


            ' In this mode, the command in L_rc_cmd_w copies matching files with their tree into
            ' the staging folder t_fn. copy_matome then flattens them into L_new_w.
            batch_make_fop_w(L_rc_cmd_w.Text)
            ' A normal window is shown, and True waits for the batch to finish. The batch
            ' file can therefore be deleted on the next line.
            CreateObject("WScript.Shell").Run(batch_path, AppWinStyle.NormalFocus, True)
            File.Delete(batch_path)

            ' copy_matome runs on a separate thread, so this handler goes on to fget_show while
            ' files may still be copying.
            thread1 = New System.Threading.Thread(AddressOf copy_matome)
            thread1.Start()


        Else
            '通常のコピー
            If RB_robocopy.Checked = True Then     'robocopy使用の場合、何か確認
                ' This check reads RB_robocopy rather than RB_robocopy_w. robocopy_chk reports its
                ' result through robocopy_f.
                robocopy_chk()
                If robocopy_f = False Then
                    Emsg_t = "robocopyは使用出来ません。"
                    Eb_num = 1
                    Exact_msgbox()

                    Exit Sub
                End If
            End If


            If cm_chk_w() = True Then

                ini_ex()
                If MsgBox("フォルダをコピーします。" & ControlChars.CrLf & "★コピー先に元と同じフォルダを作成します。★" & ControlChars.CrLf & "フォルダを作成しない場合は、ファイルまとめ" & ControlChars.CrLf & "を選択して下さい。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
                    Exit Sub
                End If

                batch_make_fop_w(L_rc_cmd_w.Text)
                CreateObject("WScript.Shell").Run(batch_path, AppWinStyle.NormalFocus, True)
                File.Delete(batch_path)


                ' Cancel skips the cleanup and goes straight to the completion message.
                If MsgBox("コピー先の空のフォルダを削除しますか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "確認") = MsgBoxResult.Cancel Then
                    GoTo kan
                End If

                ' Lists every folder under the destination with dir /ad /b /s and sorts the list
                ' in reverse, so children come before parents. "D:\out\a\b" sorts after
                ' "D:\out\a", so it is removed first, after which "D:\out\a" may be empty. rd
                ' without /s removes only empty folders, so folders holding files stay. %% is
                ' doubled because the line runs from a batch file.
                Rtext = "for /f " & ControlChars.Quote & "delims=" & ControlChars.Quote & " %%d in ('dir " & ControlChars.Quote & L_new_w.Text & ControlChars.Quote & " /ad /b /s ^| sort /r') do rd " & ControlChars.Quote & "%%d" & ControlChars.Quote
                batch_make_fop_w(Rtext)
                CreateObject("WScript.Shell").Run(batch_path, AppWinStyle.NormalFocus, True)
                File.Delete(batch_path)
kan:
                MsgBox("コピー完了")
            End If
        End If
        ' Reached by both branches; in collect mode it may run before the worker thread has
        ' finished.
        fget_show()

        Exit Sub
ErrEx:
        On Error Resume Next
        Debug.Print("Error! B_rb_Click")
    End Sub
    ''' <summary>
    ''' Worker-thread step of collect mode. It lists every file under t_fn that matches T_wild,
    ''' including subfolders, copies each one straight into L_new_w, then removes t_fn. The listing
    ''' has its own error label, so a failed listing shows a different message from a failed copy.
    ''' </summary>
    Sub copy_matome()
        On Error GoTo ErrEx
        Dim anotherNameExist As String
        Dim name, ext, timestamp As String

        fn_get_end = False
        fn_get_end_o = False
        On Error GoTo ErrEx2
        Dim stFiles As String()
        stFiles = System.IO.Directory.GetFiles(t_fn, T_wild.Text, System.IO.SearchOption.AllDirectories)

        On Error GoTo ErrEx
        ' UBound of an empty array is -1, so -1 means no file matched.
        get_wc_max = UBound(stFiles, 1)
        If get_wc_max = -1 Then
            MsgBox("対象ファイルはありません")
            Exit Sub
        End If
        ' fn_get_end becomes True once the list is known. wc_now then holds the index of the file
        ' being copied, from 0 up to get_wc_max.
        fn_get_end = True

        For i As Integer = LBound(stFiles, 1) To UBound(stFiles, 1)
            wc_now = i


            '「コピー先」に同名ファイルがある場合はタイムスタンプをケツに付けて記録
            anotherNameExist = L_new_w.Text & "\" & GetFileName(stFiles(i))
            ' Files from different subfolders land in one folder, so names can clash. With samef_f
            ' False, a clash gives a stamped name: "report.txt" becomes "report_" + stamp +
            ' ".txt". With samef_f True, or when there is no clash, File.Copy overwrites, so the
            ' last file with that name wins.
            If (File.Exists(anotherNameExist) And samef_f = False) Then

                name = GetFileNameWithoutExtension(stFiles(i))
                ext = GetExtension(stFiles(i))
                ' The millisecond count is appended to the format string as literal digits without
                ' padding. The stamp is 14 digits followed by 1 to 3 more, so 5 ms and 50 ms give
                ' names of different lengths. A stamped name already taken, by a same-named file
                ' copied in the same millisecond, is stamped again until it is free.
                Do
                    timestamp = DateTime.Now.ToString("yyyyMMddHHmmss" & DateTime.Now.Millisecond)   'ファイル上書きが起きないよう補足情報としてミリ秒まで取得
                Loop While File.Exists(L_new_w.Text & "\" & name & "_" & timestamp & ext)

                File.Copy(stFiles(i), L_new_w.Text & "\" & name & "_" & timestamp & ext, True)
            Else
                '普通にコピー
                File.Copy(stFiles(i), anotherNameExist, True)
            End If

        Next i

        ' t_fn is removed after success and also on both error paths.
        DeleteDirectory(t_fn)
        MsgBox("コピー完了")
        Exit Sub
ErrEx:
        On Error Resume Next
        DeleteDirectory(t_fn)
        MsgBox("コピー異常")
        Exit Sub
ErrEx2:
        MsgBox("フォルダ情報取得エラー")
        DeleteDirectory(t_fn)
    End Sub
    ''' <summary>
    ''' Builds the command shown in L_rc_cmd_w from the wildcard tab's paths and pattern. RB_rootc
    ''' is tested last, so when it is checked its command replaces any earlier one.
    ''' </summary>
    Sub wild_exput()
        On Error GoTo ErrEx
        If RB_robocopy_w.Checked = True Then
            ' robocopy takes the pattern as a separate argument. /s and /e include subfolders,
            ' empty ones too; /xo skips files older than the copy already at the destination; /np
            ' hides per-file progress.
            L_rc_cmd_w.Text = "robocopy " & ControlChars.Quote & L_ori_w.Text & ControlChars.Quote & " " & ControlChars.Quote & L_new_w.Text & ControlChars.Quote & " " & T_wild.Text & " /xo /s /e /np"
        End If
        If RB_xcopy_w.Checked = True Then
            ' xcopy takes the pattern joined to the source path. /d copies only files newer than
            ' the destination copy, /y suppresses overwrite prompts, and the trailing backslash
            ' marks the destination as a folder.
            L_rc_cmd_w.Text = "xcopy " & ControlChars.Quote & L_ori_w.Text & "\" & T_wild.Text & ControlChars.Quote & " " & ControlChars.Quote & L_new_w.Text & "\" & ControlChars.Quote & " /d /s /e /y"
        End If
        If RB_rootc.Checked = True Then
            ' Collect mode uses the same xcopy line but targets the staging folder t_fn, which
            ' copy_matome later empties into L_new_w.
            L_rc_cmd_w.Text = "xcopy " & ControlChars.Quote & L_ori_w.Text & "\" & T_wild.Text & ControlChars.Quote & " " & ControlChars.Quote & t_fn & "\" & ControlChars.Quote & " /d /s /e /y"
        End If
        Exit Sub
ErrEx:
        On Error Resume Next

    End Sub
End Class
