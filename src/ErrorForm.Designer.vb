<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ErrorForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.RoundedButton1 = New ImageTools.CustomUIButton()
        Me.RoundedButton2 = New ImageTools.CustomUIButton()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(20, 20)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(380, 70)
        Me.lblMessage.TabIndex = 0
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(22, 100)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(75, 21)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "不再显示"
        '
        'RoundedButton1
        '
        Me.RoundedButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RoundedButton1.Location = New System.Drawing.Point(200, 130)
        Me.RoundedButton1.Name = "RoundedButton1"
        Me.RoundedButton1.Size = New System.Drawing.Size(95, 32)
        Me.RoundedButton1.TabIndex = 2
        Me.RoundedButton1.Text = "继续处理"
        '
        'RoundedButton2
        '
        Me.RoundedButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.RoundedButton2.Location = New System.Drawing.Point(305, 130)
        Me.RoundedButton2.Name = "RoundedButton2"
        Me.RoundedButton2.Size = New System.Drawing.Size(95, 32)
        Me.RoundedButton2.TabIndex = 3
        Me.RoundedButton2.Text = "取消处理"
        '
        'ErrorForm
        '
        Me.AcceptButton = Me.RoundedButton1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.RoundedButton2
        Me.ClientSize = New System.Drawing.Size(420, 176)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.RoundedButton1)
        Me.Controls.Add(Me.RoundedButton2)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ErrorForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "处理图片时出错"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblMessage As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents RoundedButton1 As CustomUIButton
    Friend WithEvents RoundedButton2 As CustomUIButton
End Class
