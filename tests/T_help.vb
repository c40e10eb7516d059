Imports System.Reflection
Imports EvreRio

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: each test opens the program's forms on its own thread, answers the dialogs they
''' show with a timer (no test waits for a person), and works on folders made for it.
''' </summary>
Public MustInherit Class T_base
    Implements IDisposable

    Private ReadOnly answers As New Queue(Of String)
    ''' <summary>The texts of the dialogs answered; unexpected ones start with "unexpected:".</summary>
    Protected ReadOnly seen As New List(Of String)
    Private ReadOnly tm As New Timer With {.Interval = 100}
    ''' <summary>A folder for this test, named with "\" as the program's own paths are.</summary>
    Protected ReadOnly root As String
    Private ReadOnly cwd As String = Environment.CurrentDirectory
    Protected ReadOnly fast_rm_path As String = Application.StartupPath & "\fast_rm.exe"

    Protected Sub New()
        IO.File.Delete(ini_path)
        IO.File.Delete(Application.StartupPath & "\batch.bat")
        IO.File.Delete(fast_rm_path)
        root = IO.Path.Combine(IO.Path.GetTempPath(), "evre_" & Guid.NewGuid().ToString("N")).Replace("/", "\")
        IO.Directory.CreateDirectory(root)
        Environment.CurrentDirectory = root
        AddHandler tm.Tick, AddressOf answer_open_dialog
        tm.Start()
    End Sub

    ''' <summary>Queues the answers for the next dialogs: "ok", "ng", "cancel", or "ok+cb" (F_emsg's check box ticked).</summary>
    Protected Sub answer(ParamArray a As String())
        For Each s In a
            answers.Enqueue(s)
        Next
    End Sub

    Private Sub answer_open_dialog(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse f.DialogResult <> DialogResult.None Then Continue For
            Dim em As F_emsg = TryCast(f, F_emsg)
            Dim txt As String = If(em IsNot Nothing, em.L_msg.Text, CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
            Dim a As String = If(answers.Count > 0, answers.Dequeue(), "unexpected")
            seen.Add(If(a = "unexpected", "unexpected:", "") & txt)
            If em IsNot Nothing And a = "ok+cb" Then em.CB_1.Checked = True
            f.DialogResult = If(a.StartsWith("ok"), DialogResult.OK, If(a = "ng", DialogResult.No, DialogResult.Cancel))
        Next
    End Sub

    ''' <summary>Opens the main window as the program does (Load, then Shown).</summary>
    Protected Function open_fop() As F_fop
        Dim f As New F_fop
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Waits, while the forms go on, until cond holds or the time is up.</summary>
    Protected Function wait_for(cond As Func(Of Boolean), Optional secs As Integer = 30) As Boolean
        Dim t As Date = Now.AddSeconds(secs)
        While Not cond() AndAlso Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return cond()
    End Function

    ''' <summary>Raises a control's event as Windows Forms does, e.g. raise(L_ori, "OnClick", EventArgs.Empty).</summary>
    Protected Sub raise(c As Control, on_name As String, e As EventArgs)
        GetType(Control).GetMethod(on_name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Drops files and folders on a control.</summary>
    Protected Sub drop(c As Control, ParamArray paths As String())
        raise(c, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Makes root\name with files a.txt, sub\b.txt, sub\deep\c.log and an empty folder.</summary>
    Protected Function tree(name As String) As String
        Dim p As String = root & "\" & name
        IO.Directory.CreateDirectory(p & "\sub\deep")
        IO.Directory.CreateDirectory(p & "\empty")
        IO.File.WriteAllText(p & "\a.txt", "a")
        IO.File.WriteAllText(p & "\sub\b.txt", "b")
        IO.File.WriteAllText(p & "\sub\deep\c.log", "c")
        Return p
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tm.Stop()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        Application.DoEvents()
        Environment.CurrentDirectory = cwd
        IO.File.Delete(fast_rm_path)
        IO.File.Delete(ini_path)
        IO.File.Delete(Application.StartupPath & "\batch.bat")
        DeleteDirectory(root)
    End Sub
End Class
