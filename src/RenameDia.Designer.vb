<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RenameDia
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RenameDia))
        Me.UiTextBox1 = New Sunny.UI.UITextBox()
        Me.SuspendLayout()
        '
        'UiTextBox1
        '
        Me.UiTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UiTextBox1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UiTextBox1.Location = New System.Drawing.Point(13, 14)
        Me.UiTextBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UiTextBox1.MinimumSize = New System.Drawing.Size(1, 16)
        Me.UiTextBox1.Multiline = True
        Me.UiTextBox1.Name = "UiTextBox1"
        Me.UiTextBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.UiTextBox1.ReadOnly = True
        Me.UiTextBox1.ShowScrollBar = True
        Me.UiTextBox1.ShowText = False
        Me.UiTextBox1.Size = New System.Drawing.Size(665, 280)
        Me.UiTextBox1.TabIndex = 0
        Me.UiTextBox1.Text = resources.GetString("UiTextBox1.Text")
        Me.UiTextBox1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.UiTextBox1.Watermark = ""
        '
        'RenameDia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 308)
        Me.Controls.Add(Me.UiTextBox1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RenameDia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "自定义编辑文件名规则说明"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiTextBox1 As Sunny.UI.UITextBox
End Class
