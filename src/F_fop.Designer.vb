Partial Class F_fop
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_fop))
        Me.L_fnmake = New System.Windows.Forms.Label()
        Me.CB_waited_c = New System.Windows.Forms.CheckBox()
        Me.CB_waite_c = New System.Windows.Forms.CheckBox()
        Me.CB_fnmake = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.RB_xcopy = New System.Windows.Forms.RadioButton()
        Me.RB_robocopy = New System.Windows.Forms.RadioButton()
        Me.TB_allodrx = New System.Windows.Forms.TextBox()
        Me.L_new = New System.Windows.Forms.Label()
        Me.L_ori = New System.Windows.Forms.Label()
        Me.L_rc_cmd = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.CB_move = New System.Windows.Forms.CheckBox()
        Me.B_rb = New System.Windows.Forms.Button()
        Me.B_lbclear_rb = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CB_allodr = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CB_sakinewchk = New System.Windows.Forms.CheckBox()
        Me.CB_motochk = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_allodr = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.CB_waite = New System.Windows.Forms.CheckBox()
        Me.CB_waited = New System.Windows.Forms.CheckBox()
        Me.B_pdel = New System.Windows.Forms.Button()
        Me.B_lbclear = New System.Windows.Forms.Button()
        Me.RB_dm1 = New System.Windows.Forms.RadioButton()
        Me.RB_dm3 = New System.Windows.Forms.RadioButton()
        Me.RB_robocopy_w = New System.Windows.Forms.RadioButton()
        Me.RB_xcopy_w = New System.Windows.Forms.RadioButton()
        Me.L_rc_cmd_w = New System.Windows.Forms.Label()
        Me.B_lbclear_rb_w = New System.Windows.Forms.Button()
        Me.L_ori_w = New System.Windows.Forms.Label()
        Me.L_new_w = New System.Windows.Forms.Label()
        Me.CB_waited_c_w = New System.Windows.Forms.CheckBox()
        Me.RB_rootc = New System.Windows.Forms.RadioButton()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CB_np = New System.Windows.Forms.CheckBox()
        Me.B_saki = New System.Windows.Forms.Button()
        Me.B_moto = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.L_tg_w = New System.Windows.Forms.Label()
        Me.L_ti_w = New System.Windows.Forms.Label()
        Me.B_stop_w = New System.Windows.Forms.Button()
        Me.B_saki_w = New System.Windows.Forms.Button()
        Me.B_moto_w = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.T_wild = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.B_rb_w = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RB_dm4 = New System.Windows.Forms.RadioButton()
        Me.RB_dm2 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.T_wc = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'L_fnmake
        '
        Me.L_fnmake.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L_fnmake.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_fnmake.ForeColor = System.Drawing.SystemColors.Desktop
        Me.L_fnmake.Location = New System.Drawing.Point(60, 252)
        Me.L_fnmake.Name = "L_fnmake"
        Me.L_fnmake.Size = New System.Drawing.Size(757, 39)
        Me.L_fnmake.TabIndex = 30
        Me.L_fnmake.Text = "***"
        '
        'CB_waited_c
        '
        Me.CB_waited_c.AutoSize = True
        Me.CB_waited_c.Location = New System.Drawing.Point(366, 181)
        Me.CB_waited_c.Name = "CB_waited_c"
        Me.CB_waited_c.Size = New System.Drawing.Size(154, 16)
        Me.CB_waited_c.TabIndex = 29
        Me.CB_waited_c.Text = "dos窓が処理終了を待つ"
        Me.ToolTip1.SetToolTip(Me.CB_waited_c, "処理終了時にdos窓は閉じません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "処理の確認が出来ます。")
        Me.CB_waited_c.UseVisualStyleBackColor = True
        '
        'CB_waite_c
        '
        Me.CB_waite_c.AutoSize = True
        Me.CB_waite_c.Location = New System.Drawing.Point(366, 159)
        Me.CB_waite_c.Name = "CB_waite_c"
        Me.CB_waite_c.Size = New System.Drawing.Size(183, 16)
        Me.CB_waite_c.TabIndex = 28
        Me.CB_waite_c.Text = "本プログラムが処理終了を待つ"
        Me.ToolTip1.SetToolTip(Me.CB_waite_c, "dos窓が閉じるまで本プログラムは操作出来ません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "このチェックを外すと、マルチ処理が可能です。")
        Me.CB_waite_c.UseVisualStyleBackColor = True
        '
        'CB_fnmake
        '
        Me.CB_fnmake.AutoSize = True
        Me.CB_fnmake.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CB_fnmake.ForeColor = System.Drawing.SystemColors.Desktop
        Me.CB_fnmake.Location = New System.Drawing.Point(31, 233)
        Me.CB_fnmake.Name = "CB_fnmake"
        Me.CB_fnmake.Size = New System.Drawing.Size(227, 16)
        Me.CB_fnmake.TabIndex = 27
        Me.CB_fnmake.Text = "コピー元のフォルダをコピー先に作成する"
        Me.ToolTip1.SetToolTip(Me.CB_fnmake, "コピー元のパスがc:\tmpであると、これをチェックすると、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "コピー先にtmpのフォルダを作成します。")
        Me.CB_fnmake.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(136, 337)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 22)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "xcopy Help"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'RB_xcopy
        '
        Me.RB_xcopy.AutoSize = True
        Me.RB_xcopy.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RB_xcopy.Location = New System.Drawing.Point(127, 19)
        Me.RB_xcopy.Name = "RB_xcopy"
        Me.RB_xcopy.Size = New System.Drawing.Size(59, 16)
        Me.RB_xcopy.TabIndex = 25
        Me.RB_xcopy.TabStop = True
        Me.RB_xcopy.Text = "Xcopy"
        Me.ToolTip1.SetToolTip(Me.RB_xcopy, "出来ればrobocopyをご利用下さい。")
        Me.RB_xcopy.UseVisualStyleBackColor = True
        '
        'RB_robocopy
        '
        Me.RB_robocopy.AutoSize = True
        Me.RB_robocopy.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RB_robocopy.Location = New System.Drawing.Point(23, 19)
        Me.RB_robocopy.Name = "RB_robocopy"
        Me.RB_robocopy.Size = New System.Drawing.Size(81, 16)
        Me.RB_robocopy.TabIndex = 24
        Me.RB_robocopy.TabStop = True
        Me.RB_robocopy.Text = "Robocopy"
        Me.ToolTip1.SetToolTip(Me.RB_robocopy, "Xcopy よりも堅牢です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Windows XPには、ro" & _
                "bocopyのインストールが必要です。")
        Me.RB_robocopy.UseVisualStyleBackColor = True
        '
        'TB_allodrx
        '
        Me.TB_allodrx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_allodrx.Location = New System.Drawing.Point(248, 340)
        Me.TB_allodrx.Name = "TB_allodrx"
        Me.TB_allodrx.Size = New System.Drawing.Size(570, 19)
        Me.TB_allodrx.TabIndex = 21
        '
        'L_new
        '
        Me.L_new.AllowDrop = True
        Me.L_new.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L_new.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.L_new.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_new.ForeColor = System.Drawing.SystemColors.Desktop
        Me.L_new.Location = New System.Drawing.Point(28, 114)
        Me.L_new.Name = "L_new"
        Me.L_new.Size = New System.Drawing.Size(761, 20)
        Me.L_new.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.L_new, "クリック　　　　　：　クリップボードに内容をコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL+クリック　：　メモ帳で開く" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'L_ori
        '
        Me.L_ori.AllowDrop = True
        Me.L_ori.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L_ori.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.L_ori.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_ori.ForeColor = System.Drawing.SystemColors.Desktop
        Me.L_ori.Location = New System.Drawing.Point(28, 69)
        Me.L_ori.Name = "L_ori"
        Me.L_ori.Size = New System.Drawing.Size(761, 21)
        Me.L_ori.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.L_ori, "クリック　　　　　：　クリップボードに内容をコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL+クリック　：　メモ帳" & _
                "で開く")
        '
        'L_rc_cmd
        '
        Me.L_rc_cmd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L_rc_cmd.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.L_rc_cmd.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_rc_cmd.ForeColor = System.Drawing.SystemColors.Desktop
        Me.L_rc_cmd.Location = New System.Drawing.Point(134, 381)
        Me.L_rc_cmd.Name = "L_rc_cmd"
        Me.L_rc_cmd.Size = New System.Drawing.Size(684, 36)
        Me.L_rc_cmd.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.L_rc_cmd, "クリック　　　　　：　クリップボードに内容をコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL+クリック　：　メモ帳" & _
                "で開く" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(137, 304)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(101, 22)
        Me.Button3.TabIndex = 17
        Me.Button3.Text = "robocopy Help"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'CB_move
        '
        Me.CB_move.Location = New System.Drawing.Point(31, 203)
        Me.CB_move.Name = "CB_move"
        Me.CB_move.Size = New System.Drawing.Size(254, 24)
        Me.CB_move.TabIndex = 16
        Me.CB_move.Text = "フォルダを移動する   (robocopyのみ)"
        Me.ToolTip1.SetToolTip(Me.CB_move, "dosコマンドではmoveで可能です")
        Me.CB_move.UseVisualStyleBackColor = True
        '
        'B_rb
        '
        Me.B_rb.Location = New System.Drawing.Point(136, 431)
        Me.B_rb.Name = "B_rb"
        Me.B_rb.Size = New System.Drawing.Size(134, 32)
        Me.B_rb.TabIndex = 15
        Me.B_rb.Text = "コピー、移動開始"
        Me.B_rb.UseVisualStyleBackColor = True
        '
        'B_lbclear_rb
        '
        Me.B_lbclear_rb.Location = New System.Drawing.Point(223, 40)
        Me.B_lbclear_rb.Name = "B_lbclear_rb"
        Me.B_lbclear_rb.Size = New System.Drawing.Size(62, 22)
        Me.B_lbclear_rb.TabIndex = 14
        Me.B_lbclear_rb.Text = "クリア"
        Me.ToolTip1.SetToolTip(Me.B_lbclear_rb, "指定したパス情報をクリアします。")
        Me.B_lbclear_rb.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(43, 381)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "実行内容"
        '
        'CB_allodr
        '
        Me.CB_allodr.AutoSize = True
        Me.CB_allodr.Location = New System.Drawing.Point(31, 306)
        Me.CB_allodr.Name = "CB_allodr"
        Me.CB_allodr.Size = New System.Drawing.Size(94, 16)
        Me.CB_allodr.TabIndex = 8
        Me.CB_allodr.Text = "全て指定する"
        Me.ToolTip1.SetToolTip(Me.CB_allodr, "robocopyのパラメータを指定出来ます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "robocopyのパラメータのみをスペースで区" & _
                "切って指定して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(robocopyの文字と、フォルダに関する内容は不要です。)")
        Me.CB_allodr.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label2.Location = New System.Drawing.Point(21, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 12)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "先　(フォルダをドラッグして下さい)"
        '
        'CB_sakinewchk
        '
        Me.CB_sakinewchk.AutoSize = True
        Me.CB_sakinewchk.Location = New System.Drawing.Point(31, 181)
        Me.CB_sakinewchk.Name = "CB_sakinewchk"
        Me.CB_sakinewchk.Size = New System.Drawing.Size(218, 16)
        Me.CB_sakinewchk.TabIndex = 7
        Me.CB_sakinewchk.Text = "先の日付が新しい場合はコピーしない"
        Me.CB_sakinewchk.UseVisualStyleBackColor = True
        '
        'CB_motochk
        '
        Me.CB_motochk.AutoSize = True
        Me.CB_motochk.Location = New System.Drawing.Point(31, 159)
        Me.CB_motochk.Name = "CB_motochk"
        Me.CB_motochk.Size = New System.Drawing.Size(292, 16)
        Me.CB_motochk.TabIndex = 6
        Me.CB_motochk.Text = "元に無いファイルは先を削除する   (robocopyのみ)"
        Me.CB_motochk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label1.Location = New System.Drawing.Point(21, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "元　(フォルダをドラッグして下さい)"
        '
        'TB_allodr
        '
        Me.TB_allodr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_allodr.Location = New System.Drawing.Point(248, 306)
        Me.TB_allodr.Name = "TB_allodr"
        Me.TB_allodr.Size = New System.Drawing.Size(569, 19)
        Me.TB_allodr.TabIndex = 4
        '
        'ToolTip1
        '
        '
        'ListBox1
        '
        Me.ListBox1.AllowDrop = True
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(18, 156)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListBox1.Size = New System.Drawing.Size(684, 256)
        Me.ListBox1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ListBox1, "クリック　　　　　：　クリップボードに内容をコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL+クリック　：　メモ帳" & _
                "で開く" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'CB_waite
        '
        Me.CB_waite.AutoSize = True
        Me.CB_waite.Location = New System.Drawing.Point(400, 18)
        Me.CB_waite.Name = "CB_waite"
        Me.CB_waite.Size = New System.Drawing.Size(206, 16)
        Me.CB_waite.TabIndex = 12
        Me.CB_waite.Text = "本プログラムが処理終了を待つ"
        Me.ToolTip1.SetToolTip(Me.CB_waite, "dos窓が閉じるまで本プログラムは操作出来ません。")
        Me.CB_waite.UseVisualStyleBackColor = True
        '
        'CB_waited
        '
        Me.CB_waited.AutoSize = True
        Me.CB_waited.Location = New System.Drawing.Point(400, 41)
        Me.CB_waited.Name = "CB_waited"
        Me.CB_waited.Size = New System.Drawing.Size(162, 16)
        Me.CB_waited.TabIndex = 13
        Me.CB_waited.Text = "dos窓が処理終了を待つ"
        Me.ToolTip1.SetToolTip(Me.CB_waited, "処理終了時にdos窓は閉じません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "処理の確認が出来ます。")
        Me.CB_waited.UseVisualStyleBackColor = True
        '
        'B_pdel
        '
        Me.B_pdel.Location = New System.Drawing.Point(18, 436)
        Me.B_pdel.Name = "B_pdel"
        Me.B_pdel.Size = New System.Drawing.Size(62, 25)
        Me.B_pdel.TabIndex = 16
        Me.B_pdel.Text = "削除Try"
        Me.ToolTip1.SetToolTip(Me.B_pdel, "削除出来ないファイル、フォルダに対して強制削除を試みます。")
        Me.B_pdel.UseVisualStyleBackColor = True
        '
        'B_lbclear
        '
        Me.B_lbclear.Location = New System.Drawing.Point(400, 125)
        Me.B_lbclear.Name = "B_lbclear"
        Me.B_lbclear.Size = New System.Drawing.Size(62, 22)
        Me.B_lbclear.TabIndex = 4
        Me.B_lbclear.Text = "クリア"
        Me.ToolTip1.SetToolTip(Me.B_lbclear, "リストボックスをクリアします。")
        Me.B_lbclear.UseVisualStyleBackColor = True
        '
        'RB_dm1
        '
        Me.RB_dm1.AutoSize = True
        Me.RB_dm1.Location = New System.Drawing.Point(18, 41)
        Me.RB_dm1.Name = "RB_dm1"
        Me.RB_dm1.Size = New System.Drawing.Size(242, 16)
        Me.RB_dm1.TabIndex = 8
        Me.RB_dm1.Text = "ファイル削除【dosコマンド(del )】"
        Me.ToolTip1.SetToolTip(Me.RB_dm1, "dosコマンドのdelを実行します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "サイズの大きいファイル、その他Windows" & _
                "標準操作よりも" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "処理スピードが早い場合があります。")
        Me.RB_dm1.UseVisualStyleBackColor = True
        '
        'RB_dm3
        '
        Me.RB_dm3.AutoSize = True
        Me.RB_dm3.Location = New System.Drawing.Point(18, 63)
        Me.RB_dm3.Name = "RB_dm3"
        Me.RB_dm3.Size = New System.Drawing.Size(270, 16)
        Me.RB_dm3.TabIndex = 10
        Me.RB_dm3.Text = "フォルダ削除【dosコマンド(rd /s /q)】"
        Me.ToolTip1.SetToolTip(Me.RB_dm3, "dosコマンドのrdを実行します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "サイズの大きいファイル、その他Windows標準操作よりも" & _
                Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "処理スピードが早い場合があります。")
        Me.RB_dm3.UseVisualStyleBackColor = True
        '
        'RB_robocopy_w
        '
        Me.RB_robocopy_w.AutoSize = True
        Me.RB_robocopy_w.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RB_robocopy_w.Location = New System.Drawing.Point(22, 18)
        Me.RB_robocopy_w.Name = "RB_robocopy_w"
        Me.RB_robocopy_w.Size = New System.Drawing.Size(81, 16)
        Me.RB_robocopy_w.TabIndex = 30
        Me.RB_robocopy_w.TabStop = True
        Me.RB_robocopy_w.Text = "Robocopy"
        Me.ToolTip1.SetToolTip(Me.RB_robocopy_w, "Xcopy よりも堅牢です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Windows XPには、ro" & _
                "bocopyのインストールが必要です。")
        Me.RB_robocopy_w.UseVisualStyleBackColor = True
        '
        'RB_xcopy_w
        '
        Me.RB_xcopy_w.AutoSize = True
        Me.RB_xcopy_w.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RB_xcopy_w.Location = New System.Drawing.Point(126, 18)
        Me.RB_xcopy_w.Name = "RB_xcopy_w"
        Me.RB_xcopy_w.Size = New System.Drawing.Size(59, 16)
        Me.RB_xcopy_w.TabIndex = 31
        Me.RB_xcopy_w.TabStop = True
        Me.RB_xcopy_w.Text = "Xcopy"
        Me.ToolTip1.SetToolTip(Me.RB_xcopy_w, "出来ればrobocopyをご利用下さい。")
        Me.RB_xcopy_w.UseVisualStyleBackColor = True
        '
        'L_rc_cmd_w
        '
        Me.L_rc_cmd_w.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L_rc_cmd_w.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.L_rc_cmd_w.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_rc_cmd_w.ForeColor = System.Drawing.SystemColors.Desktop
        Me.L_rc_cmd_w.Location = New System.Drawing.Point(141, 266)
        Me.L_rc_cmd_w.Name = "L_rc_cmd_w"
        Me.L_rc_cmd_w.Size = New System.Drawing.Size(701, 36)
        Me.L_rc_cmd_w.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.L_rc_cmd_w, "クリック　　　　　：　クリップボードに内容をコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL+クリック　：　メモ帳" & _
                "で開く" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'B_lbclear_rb_w
        '
        Me.B_lbclear_rb_w.Location = New System.Drawing.Point(222, 91)
        Me.B_lbclear_rb_w.Name = "B_lbclear_rb_w"
        Me.B_lbclear_rb_w.Size = New System.Drawing.Size(62, 22)
        Me.B_lbclear_rb_w.TabIndex = 37
        Me.B_lbclear_rb_w.Text = "クリア"
        Me.ToolTip1.SetToolTip(Me.B_lbclear_rb_w, "指定したパス情報をクリアします。")
        Me.B_lbclear_rb_w.UseVisualStyleBackColor = True
        '
        'L_ori_w
        '
        Me.L_ori_w.AllowDrop = True
        Me.L_ori_w.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L_ori_w.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.L_ori_w.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_ori_w.ForeColor = System.Drawing.SystemColors.Desktop
        Me.L_ori_w.Location = New System.Drawing.Point(28, 118)
        Me.L_ori_w.Name = "L_ori_w"
        Me.L_ori_w.Size = New System.Drawing.Size(744, 21)
        Me.L_ori_w.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.L_ori_w, "クリック　　　　　：　クリップボードに内容をコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL+クリック　：　メモ帳" & _
                "で開く")
        '
        'L_new_w
        '
        Me.L_new_w.AllowDrop = True
        Me.L_new_w.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.L_new_w.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.L_new_w.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.L_new_w.ForeColor = System.Drawing.SystemColors.Desktop
        Me.L_new_w.Location = New System.Drawing.Point(27, 165)
        Me.L_new_w.Name = "L_new_w"
        Me.L_new_w.Size = New System.Drawing.Size(745, 20)
        Me.L_new_w.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.L_new_w, "クリック　　　　　：　クリップボードに内容をコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CTRL+クリック　：　メモ帳" & _
                "で開く" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'CB_waited_c_w
        '
        Me.CB_waited_c_w.AutoSize = True
        Me.CB_waited_c_w.Location = New System.Drawing.Point(222, 49)
        Me.CB_waited_c_w.Name = "CB_waited_c_w"
        Me.CB_waited_c_w.Size = New System.Drawing.Size(142, 16)
        Me.CB_waited_c_w.TabIndex = 42
        Me.CB_waited_c_w.Text = "dos窓が処理終了を待つ"
        Me.ToolTip1.SetToolTip(Me.CB_waited_c_w, "処理終了時にdos窓は閉じません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "処理の確認が出来ます。")
        Me.CB_waited_c_w.UseVisualStyleBackColor = True
        '
        'RB_rootc
        '
        Me.RB_rootc.AutoSize = True
        Me.RB_rootc.Location = New System.Drawing.Point(222, 18)
        Me.RB_rootc.Name = "RB_rootc"
        Me.RB_rootc.Size = New System.Drawing.Size(84, 16)
        Me.RB_rootc.TabIndex = 43
        Me.RB_rootc.TabStop = True
        Me.RB_rootc.Text = "ファイルまとめ"
        Me.ToolTip1.SetToolTip(Me.RB_rootc, "コピー先フォルダにサブフォルダを作成しません")
        Me.RB_rootc.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(820, 120)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(22, 21)
        Me.Button4.TabIndex = 47
        Me.Button4.Text = "F"
        Me.ToolTip1.SetToolTip(Me.Button4, "フォルダを開く")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(820, 162)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(22, 21)
        Me.Button5.TabIndex = 48
        Me.Button5.Text = "F"
        Me.ToolTip1.SetToolTip(Me.Button5, "フォルダを開く")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(15, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(859, 504)
        Me.TabControl1.TabIndex = 17
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabPage1.Controls.Add(Me.CB_np)
        Me.TabPage1.Controls.Add(Me.B_saki)
        Me.TabPage1.Controls.Add(Me.B_moto)
        Me.TabPage1.Controls.Add(Me.B_rb)
        Me.TabPage1.Controls.Add(Me.L_rc_cmd)
        Me.TabPage1.Controls.Add(Me.L_fnmake)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.CB_waited_c)
        Me.TabPage1.Controls.Add(Me.TB_allodrx)
        Me.TabPage1.Controls.Add(Me.RB_robocopy)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.CB_waite_c)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.CB_fnmake)
        Me.TabPage1.Controls.Add(Me.CB_allodr)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.TB_allodr)
        Me.TabPage1.Controls.Add(Me.B_lbclear_rb)
        Me.TabPage1.Controls.Add(Me.RB_xcopy)
        Me.TabPage1.Controls.Add(Me.L_ori)
        Me.TabPage1.Controls.Add(Me.L_new)
        Me.TabPage1.Controls.Add(Me.CB_move)
        Me.TabPage1.Controls.Add(Me.CB_motochk)
        Me.TabPage1.Controls.Add(Me.CB_sakinewchk)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(851, 478)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Copy"
        '
        'CB_np
        '
        Me.CB_np.AutoSize = True
        Me.CB_np.Location = New System.Drawing.Point(366, 233)
        Me.CB_np.Name = "CB_np"
        Me.CB_np.Size = New System.Drawing.Size(172, 16)
        Me.CB_np.TabIndex = 33
        Me.CB_np.Text = "コピーの完了率を表示しない"
        Me.CB_np.UseVisualStyleBackColor = True
        '
        'B_saki
        '
        Me.B_saki.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_saki.Location = New System.Drawing.Point(795, 111)
        Me.B_saki.Name = "B_saki"
        Me.B_saki.Size = New System.Drawing.Size(36, 21)
        Me.B_saki.TabIndex = 32
        Me.B_saki.Text = "・・・"
        Me.B_saki.UseVisualStyleBackColor = True
        '
        'B_moto
        '
        Me.B_moto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_moto.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.B_moto.Location = New System.Drawing.Point(795, 69)
        Me.B_moto.Name = "B_moto"
        Me.B_moto.Size = New System.Drawing.Size(36, 21)
        Me.B_moto.TabIndex = 31
        Me.B_moto.Text = "･･･"
        Me.B_moto.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.ProgressBar1)
        Me.TabPage2.Controls.Add(Me.L_tg_w)
        Me.TabPage2.Controls.Add(Me.L_ti_w)
        Me.TabPage2.Controls.Add(Me.B_stop_w)
        Me.TabPage2.Controls.Add(Me.RB_rootc)
        Me.TabPage2.Controls.Add(Me.CB_waited_c_w)
        Me.TabPage2.Controls.Add(Me.B_saki_w)
        Me.TabPage2.Controls.Add(Me.B_moto_w)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.B_lbclear_rb_w)
        Me.TabPage2.Controls.Add(Me.L_ori_w)
        Me.TabPage2.Controls.Add(Me.L_new_w)
        Me.TabPage2.Controls.Add(Me.T_wild)
        Me.TabPage2.Controls.Add(Me.L_rc_cmd_w)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.B_rb_w)
        Me.TabPage2.Controls.Add(Me.RB_robocopy_w)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.RB_xcopy_w)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(851, 478)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Wildcard"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(222, 325)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(123, 23)
        Me.ProgressBar1.TabIndex = 46
        '
        'L_tg_w
        '
        Me.L_tg_w.AutoSize = True
        Me.L_tg_w.Location = New System.Drawing.Point(124, 336)
        Me.L_tg_w.Name = "L_tg_w"
        Me.L_tg_w.Size = New System.Drawing.Size(23, 12)
        Me.L_tg_w.TabIndex = 45
        Me.L_tg_w.Text = "***"
        '
        'L_ti_w
        '
        Me.L_ti_w.AutoSize = True
        Me.L_ti_w.Location = New System.Drawing.Point(59, 336)
        Me.L_ti_w.Name = "L_ti_w"
        Me.L_ti_w.Size = New System.Drawing.Size(55, 12)
        Me.L_ti_w.TabIndex = 45
        Me.L_ti_w.Text = "取得数　："
        '
        'B_stop_w
        '
        Me.B_stop_w.Location = New System.Drawing.Point(222, 364)
        Me.B_stop_w.Name = "B_stop_w"
        Me.B_stop_w.Size = New System.Drawing.Size(123, 32)
        Me.B_stop_w.TabIndex = 44
        Me.B_stop_w.Text = "コピー中断"
        Me.B_stop_w.UseVisualStyleBackColor = True
        '
        'B_saki_w
        '
        Me.B_saki_w.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_saki_w.Location = New System.Drawing.Point(778, 162)
        Me.B_saki_w.Name = "B_saki_w"
        Me.B_saki_w.Size = New System.Drawing.Size(36, 21)
        Me.B_saki_w.TabIndex = 41
        Me.B_saki_w.Text = "・・・"
        Me.B_saki_w.UseVisualStyleBackColor = True
        '
        'B_moto_w
        '
        Me.B_moto_w.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.B_moto_w.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.B_moto_w.Location = New System.Drawing.Point(778, 120)
        Me.B_moto_w.Name = "B_moto_w"
        Me.B_moto_w.Size = New System.Drawing.Size(36, 21)
        Me.B_moto_w.TabIndex = 40
        Me.B_moto_w.Text = "･･･"
        Me.B_moto_w.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label9.Location = New System.Drawing.Point(20, 101)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(176, 12)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "元　(フォルダをドラッグして下さい)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label11.Location = New System.Drawing.Point(20, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(176, 12)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "先　(フォルダをドラッグして下さい)"
        '
        'T_wild
        '
        Me.T_wild.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.T_wild.Location = New System.Drawing.Point(52, 64)
        Me.T_wild.Name = "T_wild"
        Me.T_wild.Size = New System.Drawing.Size(72, 23)
        Me.T_wild.TabIndex = 34
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(143, 254)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(364, 12)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "※　ファイルまとめを選択時は、コピー先は、テンポラリフォルダを表示しています"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(50, 266)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "実行内容"
        '
        'B_rb_w
        '
        Me.B_rb_w.Location = New System.Drawing.Point(52, 364)
        Me.B_rb_w.Name = "B_rb_w"
        Me.B_rb_w.Size = New System.Drawing.Size(134, 32)
        Me.B_rb_w.TabIndex = 28
        Me.B_rb_w.Text = "コピー開始"
        Me.B_rb_w.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label8.Location = New System.Drawing.Point(20, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(161, 12)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "ワイルドカード指定(例: *.txt)"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.B_pdel)
        Me.TabPage3.Controls.Add(Me.B_lbclear)
        Me.TabPage3.Controls.Add(Me.RB_dm4)
        Me.TabPage3.Controls.Add(Me.CB_waited)
        Me.TabPage3.Controls.Add(Me.RB_dm1)
        Me.TabPage3.Controls.Add(Me.CB_waite)
        Me.TabPage3.Controls.Add(Me.ListBox1)
        Me.TabPage3.Controls.Add(Me.RB_dm3)
        Me.TabPage3.Controls.Add(Me.RB_dm2)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(851, 478)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "Delete"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(568, 115)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(134, 32)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "削除開始"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'RB_dm4
        '
        Me.RB_dm4.AutoSize = True
        Me.RB_dm4.Location = New System.Drawing.Point(18, 18)
        Me.RB_dm4.Name = "RB_dm4"
        Me.RB_dm4.Size = New System.Drawing.Size(363, 16)
        Me.RB_dm4.TabIndex = 14
        Me.RB_dm4.TabStop = True
        Me.RB_dm4.Text = "ファイル、フォルダ削除【dosコマンド(del,rd /s /q)】"
        Me.RB_dm4.UseVisualStyleBackColor = True
        '
        'RB_dm2
        '
        Me.RB_dm2.Location = New System.Drawing.Point(18, 95)
        Me.RB_dm2.Name = "RB_dm2"
        Me.RB_dm2.Size = New System.Drawing.Size(271, 21)
        Me.RB_dm2.TabIndex = 7
        Me.RB_dm2.Text = "フォルダ削除(fast_rm.exe利用)"
        Me.RB_dm2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label7.Location = New System.Drawing.Point(16, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(292, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "下のリストに、ファイルまたは、フォルダをドラッグして下さい"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(851, 478)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.Text = "Help"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(27, 430)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(326, 35)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "(c)1989-2014 RALRATIX All Rights Reserved.Produced by TalneVio"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(27, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(578, 228)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(851, 478)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "Error"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Label5.Location = New System.Drawing.Point(26, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(580, 437)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'T_wc
        '
        Me.T_wc.Interval = 1000
        '
        'F_fop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(886, 528)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_fop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "EvreRio"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
