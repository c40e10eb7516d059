Imports EvreRio

''' <summary>F_fop_dos's buttons, on the paths its code names (C:\ stands for /).</summary>
Public Class T_dos
    Inherits T_base

    ''' <summary>
    ''' Pumping messages after Show lets the form's start-up handlers run before any button is
    ''' clicked.
    ''' </summary>
    Private Function open_dos() As F_fop_dos
        Dim f As New F_fop_dos
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub button1_runs_test_bat()
        ' The batch's md creates made, so the folder's existence proves the batch ran.
        Dim made As String = "/tmp/evre_made_by_test_bat"
        IO.File.WriteAllText("/tmp/test.bat", "md C:\tmp\evre_made_by_test_bat" & vbCrLf)
        Try
            Dim f = open_dos()
            f.Button1.PerformClick()
            Assert.True(wait_for(Function() IO.Directory.Exists(made)))
            ' A run that ends within the wait is no error; an unknown window style is one.
            IO.Directory.Delete(made)
            ' made is deleted just before, so its return proves that this direct call ran the
            ' batch.
            f.dos_bat_exe("C:\tmp\test.bat", 2, True, 30000)
            Assert.True(IO.Directory.Exists(made))
            Assert.Empty(seen)
            answer("ok")
            f.dos_bat_exe("C:\tmp\test.bat", 0, True, 10)
            Assert.Equal({"エラーしました。"}, seen)
        Finally
            IO.File.Delete("/tmp/test.bat")
            ' The Finally block cleans up even when an assert fails.
            IO.Directory.Delete(made)
        End Try
    End Sub

    <Fact>
    Public Sub button3_shows_dir_of_the_root()
        answer("ok")
        open_dos().Button3.PerformClick()
        ' Assert.Contains on the split array needs a whole line that equals "tmp".
        Assert.Contains("tmp", seen(0).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    <Fact>
    Public Sub button2_shows_what_xcopy_printed()
        answer("ok", "ok")
        open_dos().Button2.PerformClick()
        ' The second dialog holds the text that xcopy printed.
        Assert.Contains("0 個のファイルをコピーしました", seen(1))
    End Sub

    <Fact>
    Public Sub button4_shows_the_output_of_several_commands()
        answer("ok")
        open_dos().Button4.PerformClick()
        ' A single dialog carries the /tmp listing and the pause prompt; dos_dm_o is left empty
        ' afterwards.
        Assert.Contains(" /tmp のディレクトリ", seen(0))
        Assert.Contains("続行するには何かキーを押してください", seen(0))
        Assert.Empty(dos_dm_o)
    End Sub

    <Fact>
    Public Sub button5_runs_a_batch_copy_and_removes_the_batch()
        ' Button5's batch copies from /tmp/test into /tmp/test1 and needs no dialog answers.
        IO.Directory.CreateDirectory("/tmp/test")
        IO.Directory.CreateDirectory("/tmp/test1")
        IO.File.WriteAllText("/tmp/test/evre.txt", "x")
        Try
            Dim f = open_dos()
            f.Button5.PerformClick()
            Assert.Equal("x", IO.File.ReadAllText("/tmp/test1/evre.txt"))
            Assert.False(IO.File.Exists(f.batch_path))
        Finally
            IO.File.Delete("/tmp/test/evre.txt")
            IO.File.Delete("/tmp/test1/evre.txt")
        End Try
    End Sub
End Class
