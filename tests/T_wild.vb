Imports EvreRio

Public Class T_wild
    Inherits T_base

    ''' <summary>
    ''' Set by open_wild or by the first test. The tests expect the tree under src to hold a.txt,
    ''' sub\b.txt, sub\deep\c.log and an empty folder named empty.
    ''' </summary>
    Private src, dst As String

    ''' <summary>
    ''' Gives every copy test the same start: a fresh source tree, an existing target folder, the
    ''' pattern *.txt, and the copy mode. The caller picks the mode by passing a function that
    ''' selects a radio button from the form.
    ''' </summary>
    Private Function open_wild(mode As Func(Of F_fop, RadioButton)) As F_fop
        src = tree("src")
        dst = root & "\dst"
        IO.Directory.CreateDirectory(dst)
        Dim f = open_fop()
        f.L_ori_w.Text = src
        f.L_new_w.Text = dst
        f.T_wild.Text = "*.txt"
        mode(f).Checked = True
        Return f
    End Function

    <Fact>
    Public Sub folders_wildcard_and_commands()
        Dim f = open_fop()
        ' An empty pattern is expected to fall back to *.*.
        f.T_wild.Text = ""
        Assert.Equal("*.*", f.T_wild.Text)
        src = tree("src")
        dst = root & "\dst"
        IO.Directory.CreateDirectory(dst)
        ' Two replies are queued for the two rejections that the drops below are expected to show.
        answer("ok", "ok")
        ' Dropping a file as the source is rejected. Dropping src itself as the source is
        ' accepted, so dropping it again as the target then fails as source equals target.
        drop(f.L_ori_w, src & "\a.txt")
        drop(f.L_ori_w, src)
        drop(f.L_new_w, src)
        Assert.Equal({src & "\a.txt　はフォルダではありません。", "元と先が同じです。"}, seen)
        ' The rejected target drop must leave the target label empty.
        Assert.Equal("", f.L_new_w.Text)
        drop(f.L_new_w, dst)
        f.T_wild.Text = "*.txt"
        f.RB_robocopy_w.Checked = True
        ' robocopy takes the folders and the pattern as separate quoted arguments.
        Assert.Equal("robocopy """ & src & """ """ & dst & """ *.txt /xo /s /e /np", f.L_rc_cmd_w.Text)
        f.RB_xcopy_w.Checked = True
        ' xcopy instead appends the pattern to the source path and a backslash to the target path.
        Assert.Equal("xcopy """ & src & "\*.txt"" """ & dst & "\"" /d /s /e /y", f.L_rc_cmd_w.Text)
        f.TabControl1.SelectedTab = f.TabPage2
        f.RB_rootc.Checked = True
        ' Gathering mode swaps the target for the form's t_fn folder.
        Assert.Equal("xcopy """ & src & "\*.txt"" """ & f.t_fn & "\"" /d /s /e /y", f.L_rc_cmd_w.Text)
        Assert.True(f.ProgressBar1.Visible And f.B_stop_w.Visible)
        ' The source points at a folder that does not exist. B_moto_w is then expected to fall
        ' back to src, and slashes are normalised before comparing.
        f.L_ori_w.Text = src & "\gone"
        answer("ok")
        raise(f.B_moto_w, "OnClick", EventArgs.Empty)
        Assert.Equal(src.Replace("\", "/"), f.L_ori_w.Text.Replace("\", "/"))
        raise(f.B_lbclear_rb_w, "OnClick", EventArgs.Empty)
        Assert.Equal("", f.L_ori_w.Text & f.L_new_w.Text)
    End Sub

    <Fact>
    Public Sub robocopy_copies_matching_files_and_removes_empty_target_folders()
        Dim f = open_wild(Function(x) x.RB_robocopy_w)
        ' The third message recorded is the completion notice.
        answer("ok", "ok", "ok")
        raise(f.B_rb_w, "OnClick", EventArgs.Empty)
        Assert.Equal("コピー完了", seen(2))
        Assert.True(IO.File.Exists(dst & "\sub\b.txt"))
        ' c.log does not match *.txt, so sub\deep ends up with no files and is expected to be
        ' removed along with empty.
        Assert.False(IO.File.Exists(dst & "\sub\deep\c.log"))
        Assert.False(IO.Directory.Exists(dst & "\sub\deep"))
        Assert.False(IO.Directory.Exists(dst & "\empty"))
        ' The pattern is expected to be saved as a setting under the key T_wild.
        Assert.Equal("*.txt", geti("T_wild"))
    End Sub

    <Fact>
    Public Sub xcopy_copies_matching_files_and_keeps_empty_folders_when_asked()
        Dim f = open_wild(Function(x) x.RB_xcopy_w)
        ' Answering cancel at the second prompt keeps empty folders, unlike the robocopy test.
        answer("ok", "cancel", "ok")
        raise(f.B_rb_w, "OnClick", EventArgs.Empty)
        Assert.True(IO.File.Exists(dst & "\a.txt"))
        Assert.True(IO.File.Exists(dst & "\sub\b.txt"))
        Assert.True(IO.Directory.Exists(dst & "\sub\deep"))
        Assert.True(IO.Directory.Exists(dst & "\empty"))
        ' The batch file written for xcopy must be deleted afterwards.
        Assert.False(IO.File.Exists(f.batch_path))
    End Sub

    <Fact>
    Public Sub gathering_copies_all_matches_flat_and_overwrites()
        Dim f = open_wild(Function(x) x.RB_rootc)
        ' A second a.txt deeper in the tree and an old a.txt in the target create name clashes.
        IO.File.WriteAllText(src & "\sub\deep\a.txt", "a2")
        IO.File.WriteAllText(dst & "\a.txt", "old")
        answer("ok", "ok", "ok")
        raise(f.B_rb_w, "OnClick", EventArgs.Empty)
        ' Gathering runs in the background, so the test polls until all three messages and the
        ' final counter appear.
        Assert.True(wait_for(Function() seen.Count = 3 And f.L_tg_w.Text = "3 / 3"))
        Assert.Equal("コピー完了", seen(2))
        ' All copies land flat in dst, so the three matches leave only two names.
        Assert.Equal({"a.txt", "b.txt"}, IO.Directory.GetFileSystemEntries(dst).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n))
        Assert.NotEqual("old", IO.File.ReadAllText(dst & "\a.txt"))
        ' The bar's maximum is the match count minus one: three files give 2.
        Assert.Equal(2, f.ProgressBar1.Maximum)
        Assert.False(IO.Directory.Exists(f.t_fn))
        ' A second gather in the same window, of more files, sets the bar and counter anew.
        IO.Directory.CreateDirectory(root & "\src2")
        f.L_ori_w.Text = root & "\src2"
        For i = 1 To 5
            IO.File.WriteAllText(f.L_ori_w.Text & "\c" & i & ".txt", "c")
        Next
        ' Clearing seen lets the count of three start again from zero.
        seen.Clear()
        answer("ok", "ok", "ok")
        raise(f.B_rb_w, "OnClick", EventArgs.Empty)
        Assert.True(wait_for(Function() seen.Count = 3 And f.L_tg_w.Text = "5 / 5"))
        ' Five files give a maximum of 4, and the bar ends full.
        Assert.Equal(4, f.ProgressBar1.Maximum)
        Assert.Equal(4, f.ProgressBar1.Value)
    End Sub

    <Fact>
    Public Sub gathering_saves_same_names_under_a_time_stamp()
        Dim f = open_wild(Function(x) x.RB_rootc)
        IO.File.WriteAllText(dst & "\a.txt", "old")
        For n As Integer = 1 To 9
            IO.Directory.CreateDirectory(src & "\s" & n)
            IO.File.WriteAllText(src & "\s" & n & "\a.txt", "a" & n)
        Next
        ' Cancel keeps the old a.txt and saves each clashing file under a stamped name: the tree's
        ' own a.txt plus the nine new ones make ten.
        answer("ok", "cancel", "ok")
        raise(f.B_rb_w, "OnClick", EventArgs.Empty)
        Assert.True(wait_for(Function() seen.Count = 3))
        Assert.Equal("old", IO.File.ReadAllText(dst & "\a.txt"))
        ' Ten a.txt copied within a few milliseconds keep ten stamped names of their own.
        Dim stamped As String() = IO.Directory.GetFiles(dst, "a_*")
        Assert.Equal(10, stamped.Length)
        Assert.All(stamped, Sub(p) Assert.Matches("^a_\d{15,17}\.txt$", IO.Path.GetFileName(p)))
        Assert.True(IO.File.Exists(dst & "\b.txt"))
    End Sub

    <Fact>
    Public Sub gathering_stops_on_the_stop_button()
        Dim f = open_wild(Function(x) x.RB_rootc)
        IO.Directory.CreateDirectory(src & "\many")
        ' Four thousand files keep the copy running long enough for the stop click to land.
        For n As Integer = 1 To 4000
            IO.File.WriteAllText(src & "\many\" & n & ".txt", "")
        Next
        answer("ok", "ok")
        raise(f.B_rb_w, "OnClick", EventArgs.Empty)
        answer("ok", "ok")
        raise(f.B_stop_w, "OnClick", EventArgs.Empty)
        Assert.True(wait_for(Function() seen.Count = 4))
        Assert.Equal({"処理を中断します。", "コピー異常"}, seen.Skip(2))
        ' The number copied before stopping varies, so any count is accepted.
        Assert.InRange(IO.Directory.GetFiles(dst).Length, 0, 4001)
    End Sub

    <Fact>
    Public Sub folder_buttons_open_existing_folders_only()
        Dim f = open_wild(Function(x) x.RB_robocopy_w)
        ' The target folder exists, so no message is expected.
        raise(f.Button5, "OnClick", EventArgs.Empty)
        Assert.Empty(seen)
        f.L_ori_w.Text = src & "\gone"
        answer("ok")
        raise(f.Button4, "OnClick", EventArgs.Empty)
        Assert.Equal({"フォルダがありません。"}, seen)
    End Sub
End Class
