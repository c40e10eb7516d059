<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_emsg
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
        Me.CB_1 = New System.Windows.Forms.CheckBox()
        Me.L_msg = New System.Windows.Forms.Label()
        Me.B_ok = New System.Windows.Forms.Button()
        Me.B_ng = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CB_1
        '
        Me.CB_1.AutoSize = True
        Me.CB_1.Location = New System.Drawing.Point(12, 9)
        Me.CB_1.Name = "CB_1"
        Me.CB_1.Size = New System.Drawing.Size(250, 16)
        Me.CB_1.TabIndex = 0
        Me.CB_1.Text = "このメッセージを再び表示しない"
        Me.CB_1.UseVisualStyleBackColor = True
        '
        'L_msg
        '
        Me.L_msg.Location = New System.Drawing.Point(12, 34)
        Me.L_msg.Name = "L_msg"
        Me.L_msg.Size = New System.Drawing.Size(430, 220)
        Me.L_msg.TabIndex = 1
        '
        'B_ok
        '
        Me.B_ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.B_ok.Location = New System.Drawing.Point(250, 262)
        Me.B_ok.Name = "B_ok"
        Me.B_ok.Size = New System.Drawing.Size(90, 28)
        Me.B_ok.TabIndex = 2
        Me.B_ok.Text = "OK"
        Me.B_ok.UseVisualStyleBackColor = True
        '
        'B_ng
        '
        Me.B_ng.DialogResult = System.Windows.Forms.DialogResult.No
        Me.B_ng.Location = New System.Drawing.Point(352, 262)
        Me.B_ng.Name = "B_ng"
        Me.B_ng.Size = New System.Drawing.Size(90, 28)
        Me.B_ng.TabIndex = 3
        Me.B_ng.Text = "NG"
        Me.B_ng.UseVisualStyleBackColor = True
        '
        'F_emsg
        '
        Me.AcceptButton = Me.B_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 302)
        Me.ControlBox = False
        Me.Controls.Add(Me.B_ng)
        Me.Controls.Add(Me.B_ok)
        Me.Controls.Add(Me.L_msg)
        Me.Controls.Add(Me.CB_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "F_emsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "確認"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CB_1 As System.Windows.Forms.CheckBox
    Friend WithEvents L_msg As System.Windows.Forms.Label
    Friend WithEvents B_ok As System.Windows.Forms.Button
    Friend WithEvents B_ng As System.Windows.Forms.Button
End Class
