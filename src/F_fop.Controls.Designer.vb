Partial Class F_fop
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CB_allodr As System.Windows.Forms.CheckBox
    Friend WithEvents CB_sakinewchk As System.Windows.Forms.CheckBox
    Friend WithEvents CB_motochk As System.Windows.Forms.CheckBox
    Friend WithEvents TB_allodr As System.Windows.Forms.TextBox
    Friend WithEvents B_rb As System.Windows.Forms.Button
    Friend WithEvents B_lbclear_rb As System.Windows.Forms.Button
    Friend WithEvents CB_move As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents L_rc_cmd As System.Windows.Forms.Label
    Friend WithEvents L_new As System.Windows.Forms.Label
    Friend WithEvents L_ori As System.Windows.Forms.Label
    Friend WithEvents RB_xcopy As System.Windows.Forms.RadioButton
    Friend WithEvents RB_robocopy As System.Windows.Forms.RadioButton
    Friend WithEvents TB_allodrx As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CB_fnmake As System.Windows.Forms.CheckBox
    Friend WithEvents CB_waited_c As System.Windows.Forms.CheckBox
    Friend WithEvents CB_waite_c As System.Windows.Forms.CheckBox
    Friend WithEvents L_fnmake As System.Windows.Forms.Label
    Friend WithEvents B_pdel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents B_lbclear As System.Windows.Forms.Button
    Friend WithEvents RB_dm4 As System.Windows.Forms.RadioButton
    Friend WithEvents CB_waited As System.Windows.Forms.CheckBox
    Friend WithEvents RB_dm1 As System.Windows.Forms.RadioButton
    Friend WithEvents CB_waite As System.Windows.Forms.CheckBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents RB_dm3 As System.Windows.Forms.RadioButton
    Friend WithEvents RB_dm2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents B_moto As System.Windows.Forms.Button
    Friend WithEvents B_saki As System.Windows.Forms.Button
    Friend WithEvents CB_np As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents B_rb_w As System.Windows.Forms.Button
    Friend WithEvents RB_robocopy_w As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RB_xcopy_w As System.Windows.Forms.RadioButton
    Friend WithEvents L_rc_cmd_w As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
