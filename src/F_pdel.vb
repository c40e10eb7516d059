''' <summary>
''' 削除Try：ドラッグしたファイル、フォルダの属性(読み取り専用、隠し、システム)を外して削除する。
''' </summary>
Public Class F_pdel

    Private Sub LB_pdel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LB_pdel.DragEnter
        On Error GoTo ERR1
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! LB_pdel_DragEnter")
    End Sub

    ''' <summary>
    ''' Each dropped path is added only if the list doesn't already hold the same string (an exact
    ''' match), so dropping an item twice leaves one entry.
    ''' </summary>
    Private Sub LB_pdel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LB_pdel.DragDrop
        On Error GoTo ERR1
        Dim fileName As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        For Each f_name As String In fileName
            If LB_pdel.Items.Contains(f_name) = False Then LB_pdel.Items.Add(f_name)
        Next
        Exit Sub
ERR1:
        On Error Resume Next
        Debug.Print("Error! LB_pdel_DragDrop")
    End Sub

    Private Sub B_pdel_exe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_pdel_exe.Click
        If LB_pdel.Items.Count = 0 Then
            MsgBox("ファイルまたはフォルダをドラッグ指定して下さい。")
            Exit Sub
        End If
        '削除出来ないものは、リストに残して次へ進む
        On Error Resume Next
        ' The loop runs from the last index down to 0, so RemoveAt(n) only shifts items that have
        ' already been visited.
        For n As Integer = LB_pdel.Items.Count - 1 To 0 Step -1
            ' tmp_t is the shared module variable from M_fop and is overwritten on each pass.
            tmp_t = LB_pdel.Items(n)
            ' A folder goes to DeleteDirectory, which clears the attributes of its contents first.
            ' A file has its own attribute reset here, because deleting a read-only file fails.
            If IO.Directory.Exists(tmp_t) Then
                DeleteDirectory(tmp_t)
            Else
                IO.File.SetAttributes(tmp_t, IO.FileAttributes.Normal)
                IO.File.Delete(tmp_t)
            End If
            '削除出来たものはリストから外す
            If IO.Directory.Exists(tmp_t) = False And IO.File.Exists(tmp_t) = False Then LB_pdel.Items.RemoveAt(n)
        Next
        ' Success is judged only by whether the path still exists afterwards. A path that was
        ' already missing before the click is dropped from the list and counts as deleted.
        If LB_pdel.Items.Count = 0 Then
            MsgBox("削除しました。")
        Else
            MsgBox("リストに残ったものは削除出来ませんでした。")
        End If
    End Sub
End Class
