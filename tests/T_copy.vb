Imports EvreRio

''' <summary>
''' Tests of the copy tab of F_fop. Each test builds a source tree under root and points L_ori and
''' L_new at it, then either reads the command shown in L_rc_cmd or clicks B_rb and checks the files
''' on disk.
''' </summary>
Public Class T_copy
    Inherits T_base

    ''' <summary>
    ''' open_copy sets these and the test methods read them afterwards; they are Nothing until
    ''' open_copy has run.
    ''' </summary>
    Private src, dst As String

    ''' <summary>
    ''' The source is root\src_name and holds the files that tree makes; the target is root\dst and
    ''' starts empty.
    ''' </summary>
    Private Function open_copy(Optional src_name As String = "src") As F_fop
        src = tree(src_name)
        dst = root & "\dst"
        IO.Directory.CreateDirectory(dst)
        Dim f = open_fop()
        f.L_ori.Text = src
        f.L_new.Text = dst
        ' Waiting is ticked, so run_copy returns only after the command has finished, and the file
        ' asserts that follow need no polling; the test that unticks it uses wait_for instead.
        f.CB_waite_c.Checked = True
        Return f
    End Function

    ''' <summary>
    ''' The answers are queued before the click because the dialogs are modal; T_base's timer takes
    ''' the answers in order as each dialog opens.
    ''' </summary>
    Private Sub run_copy(f As F_fop, ParamArray answers As String())
        answer(answers)
        raise(f.B_rb, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub commands_follow_the_options()
        Dim f = open_copy()
        ' q holds the quoted source and dst\src, because CB_fnmake starts ticked and then the
        ' target is the source folder's own name under dst (root\dst\src).
        Dim q As String = """" & src & """ """ & dst & "\src"""
        f.CB_sakinewchk.Checked = False
        ' Generated robocopy switches start with /E /DCOPY:T, and each ticked option appends its
        ' own: /PURGE /MIR, then /XO, or /MOVE, then /NP.
        Assert.Equal("robocopy " & q & " /E /DCOPY:T", f.L_rc_cmd.Text)
        Assert.Equal(dst & "\src", f.L_fnmake.Text)
        f.CB_motochk.Checked = True
        Assert.Equal("robocopy " & q & " /E /DCOPY:T /PURGE /MIR", f.L_rc_cmd.Text)
        f.CB_sakinewchk.Checked = True
        Assert.Equal("robocopy " & q & " /E /DCOPY:T /PURGE /MIR /XO", f.L_rc_cmd.Text)
        ' Ticking CB_move unticks mirror and skip-older, so /MOVE never appears together with
        ' /PURGE /MIR or /XO, and the button caption changes with it.
        f.CB_move.Checked = True
        Assert.False(f.CB_motochk.Checked Or f.CB_sakinewchk.Checked)
        f.CB_np.Checked = True
        Assert.Equal("robocopy " & q & " /E /DCOPY:T /MOVE /NP", f.L_rc_cmd.Text)
        Assert.Equal("移動 開始", f.B_rb.Text)
        f.CB_move.Checked = False
        f.CB_np.Checked = False
        ' With CB_fnmake unticked, the target in both label and command is dst itself, with no
        ' source folder name added.
        f.CB_fnmake.Checked = False
        Assert.Equal(dst, f.L_fnmake.Text)
        Assert.Equal("robocopy """ & src & """ """ & dst & """ /E /DCOPY:T", f.L_rc_cmd.Text)
        ' Own parameters replace every generated switch. While they are on, the mirror and
        ' folder-name boxes and xcopy's text box are disabled, and robocopy's text box is enabled.
        f.CB_allodr.Checked = True
        f.TB_allodr.Text = "/S /XO"
        Assert.Equal("robocopy """ & src & """ """ & dst & """ /S /XO", f.L_rc_cmd.Text)
        Assert.False(f.CB_motochk.Enabled Or f.CB_fnmake.Enabled Or f.TB_allodrx.Enabled)
        Assert.True(f.TB_allodr.Enabled)
        f.CB_allodr.Checked = False
        f.CB_fnmake.Checked = True
        ' xcopy has its own base switches /c /r /y /e /h /k, and skip-older maps to /d; mirror and
        ' move are disabled in this mode.
        f.RB_xcopy.Checked = True
        Assert.Equal("xcopy " & q & " /c /r /y /e /h /k", f.L_rc_cmd.Text)
        Assert.False(f.CB_motochk.Enabled Or f.CB_move.Enabled)
        f.CB_sakinewchk.Checked = True
        Assert.Equal("xcopy " & q & " /c /r /y /e /h /k /d", f.L_rc_cmd.Text)
        f.CB_allodr.Checked = True
        f.TB_allodrx.Text = "/s /y"
        Assert.Equal("xcopy """ & src & """ """ & dst & """ /s /y", f.L_rc_cmd.Text)
        Assert.True(f.TB_allodrx.Enabled)
        ' Unticking own parameters brings back the generated xcopy command, still ending in /d
        ' from the earlier tick.
        f.CB_allodr.Checked = False
        Assert.Equal("xcopy " & q & " /c /r /y /e /h /k /d", f.L_rc_cmd.Text)
    End Sub

    <Fact>
    Public Sub robocopy_copies_the_source_folder_into_the_target()
        Dim f = open_copy()
        ' Labels written with "/" still copy into dst\src, so the form accepts either separator.
        f.L_ori.Text = src.Replace("\", "/")
        f.L_new.Text = dst.Replace("\", "/")
        f.CB_sakinewchk.Checked = False
        run_copy(f, "ok")
        ' A waited copy shows exactly one confirmation dialog. /E brings over nested files and the
        ' empty folder, and the batch file is gone afterwards.
        Assert.Equal({"フォルダをコピーします。"}, seen)
        Assert.Equal("c", IO.File.ReadAllText(dst & "\src\sub\deep\c.log"))
        Assert.True(IO.Directory.Exists(dst & "\src\empty"))
        Assert.False(IO.File.Exists(f.batch_path))
    End Sub

    <Fact>
    Public Sub robocopy_mirror_skips_older_and_purges()
        Dim f = open_copy()
        ' The target already holds extra.txt, which the source lacks, and an a.txt dated a day
        ' ahead of the source's.
        IO.Directory.CreateDirectory(dst & "\src")
        IO.File.WriteAllText(dst & "\src\extra.txt", "x")
        IO.File.WriteAllText(dst & "\src\a.txt", "newer")
        IO.File.SetLastWriteTime(dst & "\src\a.txt", Now.AddDays(1))
        f.CB_motochk.Checked = True
        f.CB_sakinewchk.Checked = True
        ' /MIR purges extra.txt, /XO keeps the newer a.txt, and other files are still copied.
        run_copy(f, "ok")
        Assert.Equal("newer", IO.File.ReadAllText(dst & "\src\a.txt"))
        Assert.False(IO.File.Exists(dst & "\src\extra.txt"))
        Assert.True(IO.File.Exists(dst & "\src\sub\b.txt"))
    End Sub

    <Fact>
    Public Sub robocopy_move_leaves_nothing_at_the_source()
        Dim f = open_copy()
        f.CB_move.Checked = True
        run_copy(f, "ok")
        Assert.Equal({"フォルダを移動します。"}, seen)
        ' /MOVE removes the source folder itself, not only its files.
        Assert.False(IO.Directory.Exists(src))
        Assert.True(IO.File.Exists(dst & "\src\sub\deep\c.log"))
    End Sub

    <Fact>
    Public Sub own_parameters_go_to_robocopy_and_xcopy()
        Dim f = open_copy()
        ' Own parameters copy into dst directly, not into dst\src; /S without /E skips the empty
        ' folder.
        f.CB_allodr.Checked = True
        f.TB_allodr.Text = "/S"
        run_copy(f, "ok")
        Assert.True(IO.File.Exists(dst & "\sub\b.txt"))
        Assert.False(IO.Directory.Exists(dst & "\empty"))
        ' CB_allodr stays ticked, so in xcopy mode "/e " (with its trailing space) is the whole
        ' switch list, and /e brings the empty folder over.
        f.L_new.Text = root & "\dst2"
        f.RB_xcopy.Checked = True
        f.TB_allodrx.Text = "/e "
        run_copy(f, "ok")
        Assert.True(IO.File.Exists(root & "\dst2\sub\deep\c.log"))
        Assert.True(IO.Directory.Exists(root & "\dst2\empty"))
    End Sub

    <Fact>
    Public Sub xcopy_with_d_keeps_newer_target_files()
        Dim f = open_copy()
        ' xcopy /d leaves a target file alone when it is newer than the source file.
        IO.Directory.CreateDirectory(dst & "\src")
        IO.File.WriteAllText(dst & "\src\a.txt", "newer")
        IO.File.SetLastWriteTime(dst & "\src\a.txt", Now.AddDays(1))
        f.RB_xcopy.Checked = True
        f.CB_sakinewchk.Checked = True
        run_copy(f, "ok")
        Assert.Equal("newer", IO.File.ReadAllText(dst & "\src\a.txt"))
        Assert.True(IO.File.Exists(dst & "\src\sub\deep\c.log"))
    End Sub

    <Fact>
    Public Sub without_the_source_folder_the_batch_makes_it_where_it_starts()
        ' The source is root\in\data and the folder-name option is off, so a warning comes first.
        ' "ok+cb" ticks its box, which stores cpath_chk2 as "True", and the second "ok" confirms
        ' the copy; the folder data then appears under root, the current directory T_base sets.
        Dim f = open_copy("in\data")
        f.CB_fnmake.Checked = False
        run_copy(f, "ok+cb", "ok")
        Assert.StartsWith("コピー元のフォルダ" & Environment.NewLine & "【data】は、", seen(0))
        Assert.Equal("True", geti("cpath_chk2"))
        Assert.True(IO.Directory.Exists(root & "\data"))
        Assert.True(IO.File.Exists(dst & "\sub\b.txt"))
        ' Only one dialog comes this time, bringing seen to 3, because the stored cpath_chk2
        ' suppresses the warning.
        run_copy(f, "cancel")
        Assert.Equal(3, seen.Count)
    End Sub

    <Fact>
    Public Sub without_waiting_the_batch_runs_with_its_pause()
        Dim f = open_copy()
        ' Without waiting but with CB_waited_c ticked, the batch stays on disk as the command
        ' followed by pause, and the copy finishes in the background.
        f.CB_waite_c.Checked = False
        f.CB_waited_c.Checked = True
        run_copy(f, "ok")
        Assert.Equal({f.L_rc_cmd.Text, "pause"}, IO.File.ReadAllLines(f.batch_path))
        Assert.True(wait_for(Function() IO.File.Exists(dst & "\src\sub\deep\c.log")))
    End Sub

    <Fact>
    Public Sub checks_stop_the_run()
        ' cpath_chk2 is preset, so the folder-name warning never comes. Each run below adds its
        ' dialogs to seen in order, up to 7.
        puti("cpath_chk2", True)
        Dim f = open_copy("data")
        ' A target of root\back\data under a source named data is reported as a doubled data\data
        ' path; "ng" stops the run, so the folder is never made.
        f.L_new.Text = root & "\back\data"
        run_copy(f, "ng")
        Assert.Contains("【data\data】　とダブっています。", seen(0))
        f.L_new.Text = dst
        run_copy(f, "cancel")
        f.CB_allodr.Checked = True
        ' An own parameter that begins with the command name is rejected.
        f.TB_allodr.Text = "robocopy /E"
        run_copy(f, "ok")
        Assert.StartsWith("robocopyのパラメータが異常です。", seen(2))
        f.RB_xcopy.Checked = True
        ' xcopy with own parameters ticked but TB_allodrx empty asks for parameters.
        run_copy(f, "ok")
        Assert.Equal("xcopyのパラメータを指定して下さい。", seen(3))
        f.CB_allodr.Checked = False
        f.L_ori.Text = ""
        run_copy(f, "ok")
        Assert.Equal("元のフォルダ名を指定して下さい。", seen(4))
        f.RB_robocopy.Checked = True
        f.L_ori.Text = src
        Dim cs As String = Environment.GetEnvironmentVariable("ComSpec")
        ' With ComSpec at /bin/true, the robocopy check fails after the first "ok"; the variable
        ' is restored in Finally so later tests get the real interpreter.
        Environment.SetEnvironmentVariable("ComSpec", "/bin/true")
        Try
            run_copy(f, "ok", "ok")
        Finally
            Environment.SetEnvironmentVariable("ComSpec", cs)
        End Try
        Assert.Equal("robocopyは使用出来ません。", seen(6))
        Assert.Equal(7, seen.Count)
        ' After every refused or cancelled run, dst is still empty.
        Assert.Empty(IO.Directory.GetFileSystemEntries(dst))
        Assert.False(IO.Directory.Exists(root & "\back\data\data"))
    End Sub

    <Fact>
    Public Sub help_buttons_write_the_help_texts_for_notepad()
        Dim f = open_fop()
        ' The help texts are written under Application.StartupPath; h is deleted first, so an "ng"
        ' answer can be shown to write nothing.
        Dim h As String = Application.StartupPath & "\robocopy_h.txt", hx As String = Application.StartupPath & "\xcopy_h.txt"
        IO.File.Delete(h)
        answer("ng")
        raise(f.Button3, "OnClick", EventArgs.Empty)
        Assert.False(IO.File.Exists(h))
        ' Button3 writes the robocopy help and Button1 the xcopy help, each after an "ok".
        answer("ok", "ok")
        raise(f.Button3, "OnClick", EventArgs.Empty)
        raise(f.Button1, "OnClick", EventArgs.Empty)
        Assert.Contains("/MIR", IO.File.ReadAllText(h))
        Assert.Contains("/D", IO.File.ReadAllText(hx))
        IO.File.Delete(h)
        IO.File.Delete(hx)
    End Sub

    <Fact>
    Public Sub clicks_copy_paths_commands_and_the_list_to_the_clipboard()
        Dim f = open_copy()
        answer("ok", "ok", "ok")
        raise(f.L_ori, "OnClick", EventArgs.Empty)
        Assert.Equal(src, Clipboard.GetText())
        raise(f.L_rc_cmd, "OnClick", EventArgs.Empty)
        Assert.Equal(f.L_rc_cmd.Text, Clipboard.GetText())
        ' RB_dm4 lets the list take both the source and target folders; a left click copies them
        ' one per line, each followed by a newline.
        f.RB_dm4.Checked = True
        drop(f.ListBox1, src, dst)
        raise(f.ListBox1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal(src & Environment.NewLine & dst & Environment.NewLine, Clipboard.GetText())
        ' Each of the three clicks that copies text shows the same notice.
        Assert.Equal(3, seen.Where(Function(t) t = "クリップボードに内容をコピーしました。").Count)
        ' Clicking an empty label copies nothing and shows no dialog, so seen stays at 3.
        f.L_new.Text = ""
        raise(f.L_new, "OnClick", EventArgs.Empty)
        Assert.Equal(3, seen.Count)
    End Sub
End Class
