Imports EvreRio

Public Class T_start
    Inherits T_base

    <Fact>
    Public Sub start_opens_five_tabs_with_the_version_and_the_fast_rm_notice()
        ' A leftover batch.bat must be removed at startup. The fast_rm copy raises the notice,
        ' which "cancel" answers.
        IO.File.WriteAllText(Application.StartupPath & "\batch.bat", "rem left over")
        IO.File.Copy(Environment.GetEnvironmentVariable("ComSpec"), fast_rm_path)
        answer("cancel")
        Dim f = open_fop()
        ' Five tabs in this order.
        Assert.Equal({"Copy", "Wildcard", "Delete", "Help", "Error"}, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text))
        Assert.StartsWith("ファイルコピー削除　EvreRio Ver. ", f.Text)
        ' With the real ComSpec, the robocopy check succeeds.
        Assert.True(f.robocopy_f)
        f.TabControl1.SelectedTab = f.TabPage3
        Assert.True(f.RB_dm2.Visible)
        Assert.False(IO.File.Exists(f.batch_path))
        ' The only dialog is the fast_rm notice, and msg1 becomes "False", so reopening the form
        ' shows nothing more.
        Assert.Contains("fast_rm.exeが使用可能状態です", Assert.Single(seen))
        Assert.Equal("False", geti("msg1"))
        f.Close()
        open_fop()
        Assert.Single(seen)
    End Sub

    <Fact>
    Public Sub start_without_fast_rm_hides_its_mode_and_forgets_it()
        ' RB_dm2 is stored as chosen, but without fast_rm its mode is hidden and RB_dm1 is checked
        ' instead, both keys are rewritten, and no dialog is shown.
        puti("RB_dm2", True)
        puti("msg1", False)
        Dim f = open_fop()
        f.TabControl1.SelectedTab = f.TabPage3
        Assert.False(f.RB_dm2.Visible)
        Assert.True(f.RB_dm1.Checked)
        Assert.Equal("False", geti("RB_dm2"))
        Assert.Equal("", geti("msg1"))
        Assert.Empty(seen)
    End Sub

    <Fact>
    Public Sub start_reports_a_missing_robocopy()
        Dim cs As String = Environment.GetEnvironmentVariable("ComSpec")
        ' With ComSpec at /bin/true, robocopy_f is False and one dialog says so; Finally restores
        ' the variable.
        Environment.SetEnvironmentVariable("ComSpec", "/bin/true")
        Try
            answer("ok")
            Dim f = open_fop()
            Assert.False(f.robocopy_f)
            Assert.StartsWith("robocopyコマンドは、このOSでは使用出来ません。", Assert.Single(seen))
        Finally
            Environment.SetEnvironmentVariable("ComSpec", cs)
        End Try
    End Sub

    <Fact>
    Public Sub settings_are_written_as_text_and_read_back()
        ' puti stores text: True becomes "True", the later write of n replaces the earlier one, a
        ' value containing "=" comes back whole, and an unknown key gives "".
        puti("b", True)
        puti("n", 2)
        puti("t", "x=y")
        puti("n", 3)
        Assert.Equal("True", geti("b"))
        Assert.Equal("3", geti("n"))
        Assert.Equal("x=y", geti("t"))
        Assert.Equal("", geti("never"))
    End Sub

    <Fact>
    Public Sub settings_of_the_last_run_are_restored_into_the_controls()
        ' Settings are saved when the form closes and restored when it next opens.
        Dim src As String = tree("src"), dst As String = tree("dst")
        Dim f = open_fop()
        f.RB_xcopy.Checked = True
        f.CB_sakinewchk.Checked = False
        f.CB_fnmake.Checked = False
        f.CB_allodr.Checked = True
        f.TB_allodrx.Text = "/s "
        f.CB_waite_c.Checked = True
        f.CB_waited.Checked = True
        f.CB_np.Checked = True
        f.L_ori.Text = src
        f.L_new.Text = dst
        f.RB_dm3.Checked = True
        f.RB_rootc.Checked = True
        f.CB_waited_c_w.Checked = True
        f.L_ori_w.Text = src
        ' A target that does not exist comes back empty, while an existing one is kept.
        f.L_new_w.Text = dst & "\gone"
        ' Index 2 is TabPage3, the delete tab.
        f.TabControl1.SelectedIndex = 2
        f.Close()
        Dim g = open_fop()
        Assert.True(g.RB_xcopy.Checked)
        Assert.False(g.RB_robocopy.Checked)
        Assert.False(g.CB_sakinewchk.Checked)
        Assert.False(g.CB_fnmake.Checked)
        Assert.True(g.CB_allodr.Checked)
        Assert.Equal("/s ", g.TB_allodrx.Text)
        Assert.True(g.CB_waite_c.Checked)
        Assert.True(g.CB_waited.Checked)
        Assert.True(g.CB_np.Checked)
        Assert.Equal(src, g.L_ori.Text)
        Assert.Equal(dst, g.L_new.Text)
        Assert.True(g.RB_dm3.Checked)
        Assert.True(g.RB_rootc.Checked)
        Assert.True(g.CB_waited_c_w.Checked)
        Assert.Equal(src, g.L_ori_w.Text)
        Assert.Equal("", g.L_new_w.Text)
        Assert.Same(g.TabPage3, g.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub help_and_error_tabs_show_their_texts()
        Dim f = open_fop()
        ' Label3 holds the help text and Label5 the error text.
        Assert.Contains("【Delete】", f.Label3.Text)
        Assert.Contains("robocopyコマンドは、このOSでは使用出来ません。", f.Label5.Text)
    End Sub

    <Fact>
    Public Sub pdel_force_deletes_a_dropped_read_only_file_and_folder()
        ' The file is read-only, and inside the folder b.txt is read-only and hidden.
        Dim file As String = root & "\ro.txt", dir As String = tree("ro_dir")
        IO.File.WriteAllText(file, "x")
        IO.File.SetAttributes(file, IO.FileAttributes.ReadOnly)
        IO.File.SetAttributes(dir & "\sub\b.txt", IO.FileAttributes.ReadOnly Or IO.FileAttributes.Hidden)
        Dim f = open_fop()
        raise(f.B_pdel, "OnClick", EventArgs.Empty)
        Dim p As F_pdel = Application.OpenForms.OfType(Of F_pdel).Single()
        drop(p.LB_pdel, file, dir)
        Assert.Equal(2, p.LB_pdel.Items.Count)
        answer("ok")
        ' One "ok" deletes both, empties the list, and ends with a single message.
        raise(p.B_pdel_exe, "OnClick", EventArgs.Empty)
        Assert.False(IO.File.Exists(file))
        Assert.False(IO.Directory.Exists(dir))
        Assert.Empty(p.LB_pdel.Items)
        Assert.Equal({"削除しました。"}, seen)
    End Sub
End Class
