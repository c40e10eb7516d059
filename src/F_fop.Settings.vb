' Startup and settings code for this copy/delete form. Load recreates the working folder, checks
' for robocopy, detects fast_rm.exe beside the executable, deletes any leftover batch file and
' restores control states from stored values through geti. Shown reads the fast_rm flag that Load
' set, hides RB_dm2 when it is False, and reselects the stored tab. ini_ex rebuilds the robocopy
' or xcopy command text in L_rc_cmd from the current options and enables or disables the dependent
' controls. Each method uses On Error GoTo, so a failing step skips the rest of that method and at
' most prints a debug line.
Partial Public Class F_fop
    Inherits System.Windows.Forms.Form

    Private Sub F_fop_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error GoTo err1
        ' Load has already reset the stored RB_dm2 value to "False" in this case, so the hidden
        ' button is not restored as checked by ini_ex_ini.
        If fast_rm = False Then
            RB_dm2.Visible = False
        End If
        Dim idx_num As String
        idx_num = geti("Tab1")
        ' geti returns a string, so any value other than "0", "1" or "2", including an empty one
        ' for a missing key, falls through to TabPage1.
        Select Case idx_num
            Case "0"
                TabControl1.SelectedTab = TabPage1
            Case "1"
                TabControl1.SelectedTab = TabPage2
            Case "2"
                TabControl1.SelectedTab = TabPage3
            Case Else
                TabControl1.SelectedTab = TabPage1
        End Select
        Exit Sub
err1:
        On Error Resume Next
        Debug.Print("Error! F_fop_Shown")
    End Sub
    Private Sub F_fop_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo err1
        ' tf_make deletes and recreates t_fn, so anything left in the working folder from an
        ' earlier run is gone before the form is used.
        tf_make()
        ' With OwnerDrawFixed, the tab headers are left for a DrawItem handler to paint, and every
        ' tab gets the same size.
        TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed

        ' This may show dialogs before the form appears. It sets robocopy_f, which stays False for
        ' the whole session when robocopy is missing.
        robocopy_chk()
        f_path = Application.StartupPath & "\fast_rm.exe"

        If IO.File.Exists(f_path) = True Then
            fast_rm = True
            ' An empty msg1 means the notice has not been suppressed. Cancel stores "False", and
            ' any non-empty value hides the notice from then on. OK stores nothing, so the notice
            ' comes back at the next start.
            If geti("msg1") = "" Then
                tmp_t = "★★★フリーソフトfast_rm.exeが使用可能状態です。" & Environment.NewLine & "このメッセージを再度表示しなくするには、【キャンセル】をクリックして下さい。" & Environment.NewLine & "また、使用しない場合は、fast_rm.exeを起動フォルダから削除して下さい。"
                If MsgBox(tmp_t, MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "確認") = MsgBoxResult.Cancel Then
                    puti("msg1", "False")
                Else
                End If
            End If
        Else
            fast_rm = False
            ' Clearing msg1 makes the notice show again if fast_rm.exe is put back later.
            puti("msg1", "")
            If geti("RB_dm2") = "True" Then
                puti("RB_dm2", "False")
            End If
        End If

        ' A batch file left at batch_path from an earlier run is removed so it cannot be mistaken
        ' for the current one.
        If System.IO.File.Exists(batch_path) Then
            IO.File.Delete(batch_path)
        End If

        ' This runs after the fast_rm check so that the RB_dm2 value it reads has already been
        ' normalised.
        ini_ex_ini()

        Me.Text = "ファイルコピー削除　EvreRio Ver. " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString

        Exit Sub
err1:
        On Error Resume Next
        Debug.Print("Error! F_fop_Load")
    End Sub

    ''' <summary>
    ''' Any error, such as a locked file inside t_fn, is swallowed without a message. The folder may
    ''' then be missing or only partly emptied.
    ''' </summary>
    Public Sub tf_make()
        On Error GoTo err1
        If IO.Directory.Exists(t_fn) = True Then
            DeleteDirectory(t_fn)
            IO.Directory.CreateDirectory(t_fn)
        Else
            IO.Directory.CreateDirectory(t_fn)
        End If
        Exit Sub
err1:
        On Error Resume Next
    End Sub
    Public Sub robocopy_chk()
        On Error GoTo err1
        tmp_t = ""
        ' The help output of "robocopy /?" is used as a probe. Empty output is taken to mean
        ' robocopy is not available.
        tmp_t = F_fop_dos.dos_bat_real("robocopy /?", True)

        If tmp_t = "" Then
            robocopy_f = False
            tmp_t = "robocopyコマンドは、このOSでは使用出来ません。" & Environment.NewLine & "使用するには、robocopy windowsxpとでも検索してしてインターネットよりインストールして下さい。UtilitySpotlight2006_11.exe" & Environment.NewLine & "このプログラムと同一フォルダに【UtilitySpotlight2006_11.exe】が存在するならば、NGを選択するとインストール出来ます。"
            Emsg_t = tmp_t
            Eb_num = 2
            Exact_msgbox()
            ' The installer is offered only when Exact_msg comes back as 2. Any other result
            ' leaves robocopy_f False and returns.
            If Exact_msg = 2 Then
                ' If the installer file is not next to the executable, nothing more is offered and
                ' robocopy_f stays False.
                If IO.File.Exists(Application.StartupPath & "\UtilitySpotlight2006_11.exe") = True Then
                    If MsgBox("robocopyをインストールしますか。", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "確認") = MsgBoxResult.Cancel Then
                        Exit Sub
                    Else
                        ' The extractor is started without waiting for it, and robocopy_f is not
                        ' rechecked afterwards.
                        Process.Start(Application.StartupPath & "\UtilitySpotlight2006_11.exe")
                        MsgBox("解凍しました。解凍フォルダのセットアップを起動してインストールして下さい。")
                        Exit Sub
                    End If
                End If
            Else
                Exit Sub
            End If
        Else
            robocopy_f = True
        End If
        Exit Sub
err1:
        On Error Resume Next
        Debug.Print("Error! robocopy_chk")
    End Sub
    ''' <summary>
    ''' Stored values must equal "True" exactly to check a control. Other values leave the designer
    ''' state unchanged. chk_m1 records whether any RB_dm button was restored, so that RB_dm1 can
    ''' become the fallback.
    ''' </summary>
    Public Sub ini_ex_ini()
        Dim chk_m1 As Boolean

        On Error GoTo err1

        If geti("RB_dm1") = "True" Then
            RB_dm1.Checked = True
            chk_m1 = True
        Else
        End If

        If geti("RB_dm2") = "True" Then
            RB_dm2.Checked = True
            chk_m1 = True
        Else
        End If

        If geti("RB_dm3") = "True" Then
            RB_dm3.Checked = True
            chk_m1 = True
        Else
        End If

        If geti("RB_dm4") = "True" Then
            RB_dm4.Checked = True
            chk_m1 = True
        Else
        End If

        If chk_m1 = False Then
            RB_dm1.Checked = True
        End If

        If geti("CB_motochk") = "True" Then
            CB_motochk.Checked = True
        Else
        End If
        ' A missing key (empty string) also checks CB_sakinewchk. It is left unchecked only when
        ' some other value, such as "False", was stored. CB_fnmake follows the same rule.
        If geti("CB_sakinewchk") = "True" Then
            CB_sakinewchk.Checked = True
        Else
            If geti("CB_sakinewchk") = "" Then
                CB_sakinewchk.Checked = True
            End If
        End If

        If geti("CB_allodr") = "True" Then
            CB_allodr.Checked = True
        Else
        End If
        If geti("CB_move") = "True" Then
            CB_move.Checked = True
        Else
        End If
        If geti("CB_fnmake") = "True" Then
            CB_fnmake.Checked = True
        Else
            If geti("CB_fnmake") = "" Then
                CB_fnmake.Checked = True
            End If
        End If
        L_ori.Text = geti("L_ori")
        L_new.Text = geti("L_new")
        TB_allodr.Text = geti("TB_allodr")
        TB_allodrx.Text = geti("TB_allodrx")
        If geti("CB_waite") = "True" Then
            CB_waite.Checked = True
        End If
        If geti("CB_waited") = "True" Then
            CB_waited.Checked = True
        End If
        If geti("CB_waite_c") = "True" Then
            CB_waite_c.Checked = True
        End If
        If geti("CB_waited_c") = "True" Then
            CB_waited_c.Checked = True
        End If

        If geti("RB_robocopy") = "True" Then
            RB_robocopy.Checked = True
        End If
        If geti("RB_xcopy") = "True" Then
            RB_xcopy.Checked = True
        End If
        ' If neither tool was stored as selected, robocopy is the default. RB_robocopy_w gets the
        ' same treatment below.
        If RB_robocopy.Checked = False And RB_xcopy.Checked = False Then
            RB_robocopy.Checked = True
        End If
        If geti("CB_np") = "True" Then
            CB_np.Checked = True
        End If
        Me.Size = New Size(fs_x, fs_y)
        L_fnmake.BackColor = Color.LightBlue

        If geti("RB_robocopy_w") = "True" Then
            RB_robocopy_w.Checked = True
        End If
        If geti("RB_xcopy_w") = "True" Then
            RB_xcopy_w.Checked = True
        End If
        If geti("RB_rootc") = "True" Then
            RB_rootc.Checked = True
        End If
        If RB_robocopy_w.Checked = False And RB_xcopy_w.Checked = False And RB_rootc.Checked = False Then
            RB_robocopy_w.Checked = True
        End If

        T_wild.Text = geti("T_wild")
        ' Saved wildcard-tab folders are restored only if they still exist. Otherwise the labels
        ' keep their designer text.
        If IO.Directory.Exists(geti("L_ori_w")) = True Then
            L_ori_w.Text = geti("L_ori_w")
        End If
        If IO.Directory.Exists(geti("L_new_w")) = True Then
            L_new_w.Text = geti("L_new_w")
        End If


        If geti("CB_waited_c_w") = "True" Then
            CB_waited_c_w.Checked = True
        End If

        ' T_WILD_EX runs after T_wild has been filled from the stored value.
        T_WILD_EX()


        Exit Sub
err1:
        On Error Resume Next
        Debug.Print("Error! ini_ex_ini")
    End Sub


    ''' <summary>
    ''' Both paths are wrapped in double quotes so that paths containing spaces survive as single
    ''' command arguments.
    ''' </summary>
    Public Sub ini_ex()
        On Error GoTo err1

        Dim tmp_moto As String
        Dim tmp_saki As String

        tmp_moto = """" & L_ori.Text & """"
        tmp_saki = """" & L_new.Text & """"

        ' With CB_allodr checked, the destination stays L_new as entered and L_fnmake is not
        ' updated.
        If CB_allodr.Checked = False Then
            If CB_fnmake.Checked = True Then
                If L_ori.Text <> "" Then
                    ' Appending "\tmp.txt" and taking its directory returns L_ori itself, and
                    ' DirectoryInfo.Name gives its last segment. For L_ori "D:\data\photos" and
                    ' L_new "E:\bk", both the destination and L_fnmake become "E:\bk\photos".
                    tmp_t = New System.IO.DirectoryInfo(IO.Path.GetDirectoryName(L_ori.Text & "\tmp.txt")).Name
                    tmp_saki = """" & L_new.Text & "\" & tmp_t & """"
                    L_fnmake.Text = L_new.Text & "\" & tmp_t
                End If
            Else
                L_fnmake.Text = L_new.Text
            End If
        Else
        End If

        Dim tmp_moto_saki As String
        tmp_moto_saki = tmp_moto & " " & tmp_saki

        If RB_robocopy.Checked = True Then
            If CB_allodr.Checked = True Then
                ' In custom mode, the switches come verbatim from TB_allodr, and /MOVE and /NP are
                ' not appended.
                L_rc_cmd.Text = "robocopy " & tmp_moto_saki & " " & TB_allodr.Text
            Else
                ' The four cases cover every motochk/sakinewchk combination. motochk adds /PURGE
                ' /MIR and sakinewchk adds /XO. For example, motochk on and sakinewchk off gives
                ' "robocopy "A" "B" /E /DCOPY:T /PURGE /MIR".
                If CB_allodr.Checked = False And CB_motochk.Checked = True And CB_sakinewchk.Checked = False Then
                    L_rc_cmd.Text = "robocopy " & tmp_moto_saki & " /E /DCOPY:T /PURGE /MIR"
                End If
                If CB_allodr.Checked = False And CB_motochk.Checked = True And CB_sakinewchk.Checked = True Then
                    L_rc_cmd.Text = "robocopy " & tmp_moto_saki & " /E /DCOPY:T /PURGE /MIR /XO"
                End If
                If CB_allodr.Checked = False And CB_motochk.Checked = False And CB_sakinewchk.Checked = False Then
                    L_rc_cmd.Text = "robocopy " & tmp_moto_saki & " /E /DCOPY:T"
                End If
                If CB_allodr.Checked = False And CB_motochk.Checked = False And CB_sakinewchk.Checked = True Then
                    L_rc_cmd.Text = "robocopy " & tmp_moto_saki & " /E /DCOPY:T /XO"
                End If
                If CB_move.Checked = True Then
                    L_rc_cmd.Text = L_rc_cmd.Text & " " & "/MOVE"
                End If
                If CB_np.Checked = True Then
                    L_rc_cmd.Text = L_rc_cmd.Text & " " & "/NP"
                End If

            End If
            ' The caption depends only on CB_move, so it still reads as a move while CB_allodr is
            ' checked even though /MOVE was not added.
            If CB_move.Checked = True Then
                B_rb.Text = "移動 開始"
                B_rb.ForeColor = Color.Red
            Else
                B_rb.Text = "コピー開始"
                B_rb.ForeColor = Color.Black
            End If
        Else
            If CB_sakinewchk.Checked = True Then
                ' For xcopy, sakinewchk maps to /d, which copies only files newer than the
                ' destination copy.
                L_rc_cmd.Text = "xcopy " & tmp_moto_saki & " /c /r /y /e /h /k /d"
            Else
                L_rc_cmd.Text = "xcopy " & tmp_moto_saki & " /c /r /y /e /h /k"
            End If
            ' This replaces the whole line, so custom xcopy switches replace the defaults rather
            ' than adding to them.
            If CB_allodr.Checked = True Then
                L_rc_cmd.Text = "xcopy " & tmp_moto_saki & " " & TB_allodrx.Text
            End If
            B_rb.Text = "コピー開始"
            B_rb.ForeColor = Color.Black
        End If

        ' CB_waited cannot be used while the RB_dm2 delete mode is selected.
        If RB_dm2.Checked = True Then
            CB_waited.Enabled = False
        Else
            CB_waited.Enabled = True
        End If

        ' Custom-switch mode disables the option checkboxes, because they no longer affect the
        ' command. Only the textbox of the selected tool stays editable.
        If CB_allodr.Checked = True Then
            CB_motochk.Enabled = False
            CB_sakinewchk.Enabled = False
            CB_move.Enabled = False
            CB_fnmake.Enabled = False
            CB_np.Enabled = False

            If RB_robocopy.Checked = True Then
                TB_allodr.Enabled = True
            Else
                TB_allodr.Enabled = False
            End If
            If RB_xcopy.Checked = True Then
                TB_allodrx.Enabled = True
            Else
                TB_allodrx.Enabled = False
            End If

        Else
            CB_motochk.Enabled = True
            CB_sakinewchk.Enabled = True
            CB_move.Enabled = True
            CB_fnmake.Enabled = True
            CB_np.Enabled = True
            TB_allodr.Enabled = False
            TB_allodrx.Enabled = False
        End If
        ' This runs after the CB_allodr block, so for xcopy it overrides the enabling done there.
        If RB_xcopy.Checked = True Then
            CB_motochk.Enabled = False
            CB_move.Enabled = False
        Else
        End If
        ' The two command-based wildcard modes hide the progress and stop controls.
        If RB_robocopy_w.Checked = True Then
            L_rc_cmd_w.Enabled = True
            L_ti_w.Visible = False
            L_tg_w.Visible = False
            ProgressBar1.Visible = False
            B_stop_w.Visible = False

        End If
        If RB_xcopy_w.Checked = True Then
            L_rc_cmd_w.Enabled = True
            L_ti_w.Visible = False
            L_tg_w.Visible = False
            ProgressBar1.Visible = False
            B_stop_w.Visible = False
        End If
        ' The RB_rootc mode builds no command: it clears the command text and shows the progress
        ' bar and stop button instead.
        If RB_rootc.Checked = True Then
            L_rc_cmd_w.Text = ""
            L_rc_cmd_w.Enabled = False
            L_ti_w.Visible = True
            L_tg_w.Visible = True
            ProgressBar1.Visible = True
            B_stop_w.Visible = True
        End If

        ' The wildcard-tab command is refreshed last, after all control states above are settled.
        wild_exput()
        Exit Sub
err1:
        On Error Resume Next
        Debug.Print("Error! ini_ex")
    End Sub

End Class
