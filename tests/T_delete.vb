Imports EvreRio

''' <summary>
''' Tests of the delete tab: list modes, the batch runs of del and rd, fast_rm, and search_nulld.
''' </summary>
Public Class T_delete
    Inherits T_base

    <Fact>
    Public Sub list_takes_what_the_mode_allows_once_and_mode_change_clears_it()
        Dim dir As String = tree("d"), file As String = dir & "\a.txt"
        Dim f = open_fop()
        ' RB_dm1 takes files only. The folder is refused with a dialog answered "ng", and the
        ' second copy of the file is reported as already listed, leaving one entry.
        f.RB_dm1.Checked = True
        answer("ng", "ok")
        drop(f.ListBox1, dir, file, file)
        Assert.Equal({file}, f.ListBox1.Items.Cast(Of String))
        Assert.StartsWith(dir & "　はファイルではありません", seen(0))
        Assert.Equal(file & " は既にリストボックスにあります。", seen(1))
        answer("ok")
        ' With the refusal answered "ok", neither path of this drop is added and the list stays at
        ' one item.
        drop(f.ListBox1, dir & "\sub", dir & "\sub\b.txt")
        Assert.Equal(1, f.ListBox1.Items.Count)
        ' Changing the mode clears the list; RB_dm3 then takes folders only and RB_dm4 takes both.
        f.RB_dm3.Checked = True
        Assert.Empty(f.ListBox1.Items)
        answer("ng")
        drop(f.ListBox1, file, dir)
        Assert.Equal({dir}, f.ListBox1.Items.Cast(Of String))
        f.RB_dm4.Checked = True
        drop(f.ListBox1, file, dir)
        Assert.Equal(2, f.ListBox1.Items.Count)
        raise(f.B_lbclear, "OnClick", EventArgs.Empty)
        Assert.Empty(f.ListBox1.Items)
    End Sub

    <Fact>
    Public Sub delete_runs_del_and_rd_through_a_batch_and_waits()
        Dim dir As String = tree("d"), keep As String = tree("keep")
        Dim f = open_fop()
        ' In RB_dm4 the folder is removed whole and only the listed file goes, so sub\b.txt beside
        ' it stays; the waited run also removes the batch.
        f.RB_dm4.Checked = True
        f.CB_waite.Checked = True
        drop(f.ListBox1, dir, keep & "\a.txt")
        answer("ok")
        raise(f.Button2, "OnClick", EventArgs.Empty)
        Assert.False(IO.Directory.Exists(dir))
        Assert.False(IO.File.Exists(keep & "\a.txt"))
        Assert.True(IO.File.Exists(keep & "\sub\b.txt"))
        Assert.False(IO.File.Exists(f.batch_path))
    End Sub

    <Fact>
    Public Sub delete_without_waiting_runs_the_batch_with_its_pause()
        Dim dir As String = tree("d")
        Dim f = open_fop()
        f.RB_dm3.Checked = True
        f.CB_waited.Checked = True
        drop(f.ListBox1, dir)
        answer("ok")
        raise(f.Button2, "OnClick", EventArgs.Empty)
        ' The unwaited RB_dm3 batch holds one rd /s /q line per folder (with two spaces after rd),
        ' then pause.
        Assert.Equal({"rd  /s /q """ & dir & """", "pause"}, IO.File.ReadAllLines(f.batch_path))
        Assert.True(wait_for(Function() Not IO.Directory.Exists(dir)))
    End Sub

    <Fact>
    Public Sub delete_of_a_path_outside_shift_jis_runs_nothing_and_says_so()
        Dim dir As String = tree("d")
        ' cafe.txt must survive too, which shows that no look-alike spelling of the name is
        ' deleted.
        IO.File.WriteAllText(dir & "\café.txt", "x")
        IO.File.WriteAllText(dir & "\cafe.txt", "x")
        Dim f = open_fop()
        f.RB_dm1.Checked = True
        f.CB_waite.Checked = True
        drop(f.ListBox1, dir & "\café.txt")
        answer("ok", "ok")
        raise(f.Button2, "OnClick", EventArgs.Empty)
        ' The second dialog reports the error; no file is deleted and no batch remains.
        Assert.Equal("エラーしました。", seen(1))
        Assert.True(IO.File.Exists(dir & "\café.txt") And IO.File.Exists(dir & "\cafe.txt"))
        Assert.False(IO.File.Exists(f.batch_path))
    End Sub

    <Fact>
    Public Sub delete_cancelled_leaves_the_files()
        Dim dir As String = tree("d")
        Dim f = open_fop()
        f.RB_dm3.Checked = True
        f.CB_waite.Checked = True
        drop(f.ListBox1, dir)
        ' Cancelling the confirmation deletes nothing.
        answer("cancel")
        raise(f.Button2, "OnClick", EventArgs.Empty)
        Assert.True(IO.Directory.Exists(dir))
    End Sub

    <Fact>
    Public Sub fast_rm_deletes_each_folder()
        Dim d1 As String = tree("d1"), d2 As String = tree("d2")
        ' A copy of the interpreter at fast_rm_path makes the program see fast_rm.exe as present,
        ' and msg1 set to False keeps its startup notice from showing.
        IO.File.Copy(Environment.GetEnvironmentVariable("ComSpec"), fast_rm_path)
        puti("msg1", False)
        Dim f = open_fop()
        f.RB_dm2.Checked = True
        f.CB_waite.Checked = True
        drop(f.ListBox1, d1, d2)
        answer("ok")
        raise(f.Button2, "OnClick", EventArgs.Empty)
        Assert.False(IO.Directory.Exists(d1))
        Assert.False(IO.Directory.Exists(d2))
        ' In RB_dm2 the pause option CB_waited is disabled.
        Assert.False(f.CB_waited.Enabled)
    End Sub

    <Fact>
    Public Sub search_nulld_removes_empty_folders()
        Dim d As String = tree("d")
        IO.Directory.CreateDirectory(d & "\sub\leaf")
        ' search_nulld removes empty folders, including leaf, which becomes empty only by itself,
        ' and keeps folders holding files; IsEmptyDirectory gives False for a missing path.
        F_fop.search_nulld(d)
        Assert.False(IO.Directory.Exists(d & "\empty"))
        Assert.False(IO.Directory.Exists(d & "\sub\leaf"))
        Assert.True(IO.File.Exists(d & "\sub\deep\c.log"))
        Assert.False(F_fop.IsEmptyDirectory(d & "\missing"))
    End Sub
End Class
