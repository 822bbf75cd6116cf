<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ShareForm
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.UiTextBox1 = New Sunny.UI.UITextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CustomUIButton1 = New ImageTools.CustomUIButton()
        Me.CustomUIButton2 = New ImageTools.CustomUIButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'UiTextBox1
        '
        Me.UiTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox1.FillReadOnlyColor = System.Drawing.Color.White
        Me.UiTextBox1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox1.Location = New System.Drawing.Point(13, 106)
        Me.UiTextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox1.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox1.Name = "UiTextBox1"
        Me.UiTextBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox1.ReadOnly = True
        Me.UiTextBox1.RectReadOnlyColor = System.Drawing.Color.OrangeRed
        Me.UiTextBox1.ShowText = False
        Me.UiTextBox1.Size = New System.Drawing.Size(719, 30)
        Me.UiTextBox1.TabIndex = 0
        Me.UiTextBox1.Text = "我正在使用星图图片批量处理工具，很好用，免费的，你也可以下载试试：http://tools.example"
        Me.UiTextBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.UiTextBox1.Watermark = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(273, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 38)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "感谢您的分享"
        '
        'CustomUIButton1
        '
        Me.CustomUIButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CustomUIButton1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomUIButton1.Location = New System.Drawing.Point(280, 161)
        Me.CustomUIButton1.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CustomUIButton1.Name = "CustomUIButton1"
        Me.CustomUIButton1.Radius = 10
        Me.CustomUIButton1.Size = New System.Drawing.Size(195, 39)
        Me.CustomUIButton1.TabIndex = 2
        Me.CustomUIButton1.Text = "复制内容去分享"
        Me.CustomUIButton1.TipsFont = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'CustomUIButton2
        '
        Me.CustomUIButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CustomUIButton2.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.CustomUIButton2.Location = New System.Drawing.Point(280, 217)
        Me.CustomUIButton2.MinimumSize = New System.Drawing.Size(1, 1)
        Me.CustomUIButton2.Name = "CustomUIButton2"
        Me.CustomUIButton2.Radius = 10
        Me.CustomUIButton2.Size = New System.Drawing.Size(195, 39)
        Me.CustomUIButton2.TabIndex = 3
        Me.CustomUIButton2.Text = "只复制下载链接"
        Me.CustomUIButton2.TipsFont = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(191, 263)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(378, 21)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "复制成功，快去粘贴分享给您朋友吧！感谢您的支持"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(12, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "分享内容："
        '
        'ShareForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(745, 305)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CustomUIButton2)
        Me.Controls.Add(Me.CustomUIButton1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UiTextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShareForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "分享给朋友"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UiTextBox1 As Sunny.UI.UITextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CustomUIButton1 As CustomUIButton
    Friend WithEvents CustomUIButton2 As CustomUIButton
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
End Class
