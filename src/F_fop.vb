' Windows Forms window that holds its controls and a timer as event-bound fields, releases the
' designer's component container when disposed, and keeps public settings and state such as a
' batch file path, copy flags, two size values, counters and a temporary gathering folder.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class F_fop
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if releasing the
        ' components throws.
        Try
            ' Components are released only on explicit disposal, and the container may be Nothing,
            ' so it is checked before use.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents T_wild As System.Windows.Forms.TextBox
    Friend WithEvents B_saki_w As System.Windows.Forms.Button
    Friend WithEvents B_moto_w As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents B_lbclear_rb_w As System.Windows.Forms.Button
    Friend WithEvents L_ori_w As System.Windows.Forms.Label
    Friend WithEvents L_new_w As System.Windows.Forms.Label
    Friend WithEvents CB_waited_c_w As System.Windows.Forms.CheckBox
    Friend WithEvents RB_rootc As System.Windows.Forms.RadioButton
    Friend WithEvents B_stop_w As System.Windows.Forms.Button
    Friend WithEvents T_wc As System.Windows.Forms.Timer
    Friend WithEvents L_tg_w As System.Windows.Forms.Label
    Friend WithEvents L_ti_w As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button

    Public f_path As String
    ''' <summary>
    ''' Set once per instance from the executable's folder; for example, a startup path of C:\app
    ''' gives C:\app\batch.bat.
    ''' </summary>
    Public batch_path As String = Application.StartupPath & "\batch.bat"
    Public batch_t As New ArrayList
    Public fast_rm As Boolean
    Public robocopy_f As Boolean
    Public fs_x As Integer = 900, fs_y As Integer = 650
    Private thread1 As Threading.Thread
    Public get_wc_max, wc_now As Integer
    Public fn_get_end, fn_get_end_o As Boolean
    ''' <summary>
    ''' The gathering folder, under the system's temporary folder; fixed once for each form.
    ''' </summary>
    Public ReadOnly t_fn As String = IO.Path.GetTempPath() & "sp_tool\tmp\file_matome"
    Public samef_f As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it is assigned there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
