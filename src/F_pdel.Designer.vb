<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_pdel
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LB_pdel = New System.Windows.Forms.ListBox()
        Me.B_pdel_exe = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(292, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "下のリストに、ファイルまたは、フォルダをドラッグして下さい"
        '
        'LB_pdel
        '
        Me.LB_pdel.AllowDrop = True
        Me.LB_pdel.FormattingEnabled = True
        Me.LB_pdel.HorizontalScrollbar = True
        Me.LB_pdel.ItemHeight = 12
        Me.LB_pdel.Location = New System.Drawing.Point(12, 30)
        Me.LB_pdel.Name = "LB_pdel"
        Me.LB_pdel.Size = New System.Drawing.Size(560, 244)
        Me.LB_pdel.TabIndex = 1
        '
        'B_pdel_exe
        '
        Me.B_pdel_exe.Location = New System.Drawing.Point(438, 284)
        Me.B_pdel_exe.Name = "B_pdel_exe"
        Me.B_pdel_exe.Size = New System.Drawing.Size(134, 32)
        Me.B_pdel_exe.TabIndex = 2
        Me.B_pdel_exe.Text = "強制削除開始"
        Me.B_pdel_exe.UseVisualStyleBackColor = True
        '
        'F_pdel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 328)
        Me.Controls.Add(Me.B_pdel_exe)
        Me.Controls.Add(Me.LB_pdel)
        Me.Controls.Add(Me.Label1)
        Me.Name = "F_pdel"
        Me.Text = "削除Try"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LB_pdel As System.Windows.Forms.ListBox
    Friend WithEvents B_pdel_exe As System.Windows.Forms.Button
End Class
