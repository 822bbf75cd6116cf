<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FilterForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.RoundedButton1 = New ImageTools.CustomUIButton()
        Me.RoundedButton2 = New ImageTools.CustomUIButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "勾选要保留的格式，未勾选的将移出列表："
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(20, 40)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(280, 184)
        Me.CheckedListBox1.TabIndex = 1
        '
        'RoundedButton1
        '
        Me.RoundedButton1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RoundedButton1.Location = New System.Drawing.Point(70, 240)
        Me.RoundedButton1.Name = "RoundedButton1"
        Me.RoundedButton1.Size = New System.Drawing.Size(90, 32)
        Me.RoundedButton1.TabIndex = 2
        Me.RoundedButton1.Text = "确定"
        '
        'RoundedButton2
        '
        Me.RoundedButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.RoundedButton2.Location = New System.Drawing.Point(170, 240)
        Me.RoundedButton2.Name = "RoundedButton2"
        Me.RoundedButton2.Size = New System.Drawing.Size(90, 32)
        Me.RoundedButton2.TabIndex = 3
        Me.RoundedButton2.Text = "取消"
        '
        'FilterForm
        '
        Me.AcceptButton = Me.RoundedButton1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.RoundedButton2
        Me.ClientSize = New System.Drawing.Size(320, 288)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.RoundedButton1)
        Me.Controls.Add(Me.RoundedButton2)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "过滤列表文件"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents CheckedListBox1 As CheckedListBox
    Friend WithEvents RoundedButton1 As CustomUIButton
    Friend WithEvents RoundedButton2 As CustomUIButton
End Class
