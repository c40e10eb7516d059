''' <summary>
''' F_fop、F_fop_dos が共通で使用する変数と関数。
''' </summary>
Module M_fop
    ''' <summary>
    ''' Scratch value shared by the forms; F_pdel overwrites it for each list item it deletes.
    ''' </summary>
    Public tmp_t As String
    '設定ファイル（起動フォルダに key=値 の行で保存）
    Public ini_path As String = Application.StartupPath & "\EvreRio.ini"

    'Exact_msgbox 用。Eb_num が 2 の時はNGボタンも表示、Eb_cb1 が True の時はチェックボックスを表示
    Public Emsg_t As String
    Public Eb_num As Integer
    Public Eb_cb1 As Boolean
    Public Exact_msg As Integer
    Public Eb_cb1_r As Boolean

    'dos_direct_multiline 用。実行するコマンド行と、その標準出力
    Public dos_dm_o As New ArrayList
    Public dos_dm_t As String

    ''' <summary>
    ''' Returns the text after the first line beginning with key and "=", so "CB_waited_c_w=True"
    ''' gives "True". The appended "=" keeps key "L_ori" from matching "L_ori_w=...". A missing
    ''' file, an absent key or a read error all give "".
    ''' </summary>
    Public Function geti(ByVal key As String) As String
        On Error GoTo ERR1
        geti = ""
        If IO.File.Exists(ini_path) = False Then Exit Function
        For Each t As String In IO.File.ReadAllLines(ini_path)
            If t.StartsWith(key & "=") Then
                geti = t.Substring(key.Length + 1)
                Exit Function
            End If
        Next
        Exit Function
ERR1:
        On Error Resume Next
        Debug.Print("Error! geti")
    End Function

    ''' <summary>
    ''' Reads the whole file, replaces the first line for key or appends one, then rewrites the
    ''' file, on every call. Boolean arguments arrive as "True" or "False" through implicit
    ''' conversion. A value holding a line break would become extra lines, and geti would return
    ''' only its first part.
    ''' </summary>
    Public Sub puti(ByVal key As String, ByVal value As String)
        On Error GoTo ERR1
        Dim al As New ArrayList
        If IO.File.Exists(ini_path) Then al.AddRange(IO.File.ReadAllLines(ini_path))
        For n As Integer = 0 To al.Count - 1
            If al(n).StartsWith(key & "=") Then
                al(n) = key & "=" & value
                GoTo ok1
            End If
        Next
        al.Add(key & "=" & value)
ok1:
        ' The typed overload of ToArray yields a String array for WriteAllLines.
        IO.File.WriteAllLines(ini_path, CType(al.ToArray(GetType(String)), String()))
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! puti")
    End Sub

    ''' <summary>
    ''' Emsg_t をモーダルで表示する。Exact_msg は OK で 1、NG で 2。Eb_cb1 はこの1回だけ有効。
    ''' </summary>
    Public Sub Exact_msgbox()
        On Error GoTo ERR1
        Dim f As New F_emsg
        f.L_msg.Text = Emsg_t
        f.B_ng.Visible = (Eb_num = 2)
        f.CB_1.Visible = Eb_cb1
        ' Eb_cb1 is reset before the dialog opens, so each later call hides the check box unless
        ' the caller sets it again.
        Eb_cb1 = False
        ' Any result other than OK, including closing the window, sets Exact_msg to 2.
        If f.ShowDialog() = DialogResult.OK Then
            Exact_msg = 1
        Else
            Exact_msg = 2
        End If
        ' The check box state is read after the dialog closes but before Dispose.
        Eb_cb1_r = f.CB_1.Checked
        f.Dispose()
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! Exact_msgbox")
    End Sub

    '読み取り専用などの属性を外して、フォルダを中身ごと削除する
    Public Sub DeleteDirectory(ByVal path As String)
        On Error GoTo ERR1
        ' Attributes are reset on every nested entry first, because a recursive Directory.Delete
        ' fails on read-only files. Any exception jumps to ERR1 and leaves the folder partly
        ' deleted, so F_pdel keeps it in its list.
        For Each t As String In IO.Directory.GetFileSystemEntries(path, "*", IO.SearchOption.AllDirectories)
            IO.File.SetAttributes(t, IO.FileAttributes.Normal)
        Next
        IO.Directory.Delete(path, True)
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! DeleteDirectory")
    End Sub

    ''' <summary>
    ''' dos_dm_o の各行を ComSpec /c で実行し、標準出力をまとめて dos_dm_t に入れる。
    ''' 標準入力は閉じるので、pause は待たずに進む。実行後 dos_dm_o は空にする。
    ''' </summary>
    Public Sub dos_direct_multiline(Optional ByVal tf As Boolean = True)
        ' On an error, dos_dm_o is not cleared, and dos_dm_t keeps the output of the commands that
        ' had finished.
        On Error GoTo ERR1
        dos_dm_t = ""
        For Each t As String In dos_dm_o
            '引用符で囲んで、書かれたままの行を渡す（末尾の \ が引用符を打ち消さないよう空白を置く）
            Dim psi As New ProcessStartInfo(Environment.GetEnvironmentVariable("ComSpec"), "/c """ & t & " """)
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.RedirectStandardInput = True
            ' tf True, the default, hides the console window.
            psi.CreateNoWindow = tf
            Dim p As Process = Process.Start(psi)
            ' With standard input closed, a command that reads input gets end of input and does
            ' not wait.
            p.StandardInput.Close()
            ' Output is read to the end before WaitForExit, so a full output pipe cannot block
            ' both processes. Standard error is not redirected and is not part of dos_dm_t.
            dos_dm_t = dos_dm_t & p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            p.Close()
        Next
        dos_dm_o.Clear()
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! dos_direct_multiline")
    End Sub
End Module
