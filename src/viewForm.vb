''' <summary>
''' Shows an image that can be zoomed with the mouse wheel and dragged with the left button. Panel1
''' and the picture are recentred, and the label and top-right controls re-anchored, on load and on
''' every resize. scaleFactor carries the zoom between wheel events, and isDragging with
''' originalLocation links MouseDown, MouseMove and MouseUp. On closing, the image is disposed, and
''' cts is cancelled if isLoading is set. UiButton1 and UiButton2 swap which of the buttons and the
''' text box is shown at the shared top-right spot.
''' </summary>
Public Class viewForm
    Private scaleFactor As Single = 1.0F ' 初始缩放系数
    Private originalLocation As Point ' 原始位置
    Private isDragging As Boolean = False ' 是否正在拖动
    ' 添加取消令牌
    Friend cts As Threading.CancellationTokenSource
    Friend isLoading As Boolean = False
    Private Sub viewForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateCenter()
        Me.Icon = Form1.Icon
        Me.UiTextBox1.BackColor = Color.Transparent
        Me.UiTextBox1.ForeColor = Color.Black

    End Sub
    Sub New()
        InitializeComponent()
        AddHandler Me.FormClosing, AddressOf viewForm_FormClosing
    End Sub

    Private Sub UpdateCenter()
        ' Integer division centres the panel; client 800 wide with a 600 panel gives X 100, and a
        ' panel wider than the client gives a negative offset.
        Dim panelX = Me.ClientSize.Width - Me.Panel1.Width
        Dim panelY = Me.ClientSize.Height - Me.Panel1.Height
        Me.Panel1.Location = New System.Drawing.Point(panelX \ 2, panelY \ 2)

        Dim spareWidth = Me.ClientSize.Width - Me.PictureBox1.Width
        Dim spareHeight = Me.ClientSize.Height - Me.PictureBox1.Height
        Me.PictureBox1.Location = New System.Drawing.Point(spareWidth \ 2, spareHeight \ 2)
        Me.UiLabel1.Location = New System.Drawing.Point(0, Me.ClientSize.Height - Me.UiLabel1.Height)
        Me.UiLabel1.Width = Me.ClientSize.Width
        ' Both buttons and the text box share the top-right corner, so only visibility decides
        ' which one is seen.
        Me.UiButton2.Location = New System.Drawing.Point(Me.ClientSize.Width - Me.UiButton2.Width, 0)
        Me.UiButton1.Location = New System.Drawing.Point(Me.ClientSize.Width - Me.UiButton1.Width, 0)
        Me.UiTextBox1.Location = New System.Drawing.Point(Me.ClientSize.Width - Me.UiTextBox1.Width, 0)
    End Sub

    Private Sub viewForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
            PictureBox1.Image = Nothing
        End If
        GC.Collect()
        ' 如果正在加载，取消加载过程
        If isLoading Then
            cts?.Cancel()
        End If
    End Sub

    Private Sub PictureBox1_MouseWheel(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseWheel
        ' The zoom is kept between 0.3 and 20, each notch changing it by 5 percent, so one notch
        ' up from 1.0 gives 1.05.
        Dim newScaleFactor As Double = scaleFactor
        If e.Delta > 0 Then
            newScaleFactor = Math.Min(newScaleFactor * 1.05, 20)
        Else
            newScaleFactor = Math.Max(newScaleFactor * 0.95, 0.3)
        End If
        ' 计算新的宽高和中心点，确保缩放中心为鼠标位置
        Dim newWidth As Double = Me.PictureBox1.Width * newScaleFactor / scaleFactor
        Dim newHeight As Double = Me.PictureBox1.Height * newScaleFactor / scaleFactor
        Dim centerX As Integer = e.X
        Dim centerY As Integer = e.Y
        ' e.X is relative to the picture, so moving left by e.X times the ratio change keeps the
        ' point under the cursor fixed; e.X 200 from 1.0 to 1.05 moves left by 10.
        Dim newLeft As Double = Me.PictureBox1.Left - centerX * (newScaleFactor - scaleFactor) / scaleFactor
        Dim newTop As Double = Me.PictureBox1.Top - centerY * (newScaleFactor - scaleFactor) / scaleFactor
        ' 应用新的大小和位置
        Me.PictureBox1.Size = New Size(CInt(newWidth), CInt(newHeight))
        Me.PictureBox1.Location = New Point(CInt(newLeft), CInt(newTop))
        ' 更新缩放系数
        scaleFactor = newScaleFactor
    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = MouseButtons.Left Then
            isDragging = True
            ' The grab point is in picture coordinates; since the picture follows the cursor, each
            ' move adds only the drift from this point.
            originalLocation = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        If isDragging Then
            ' 计算新的位置
            Me.PictureBox1.Left = Me.PictureBox1.Left + (e.X - originalLocation.X)
            Me.PictureBox1.Top = Me.PictureBox1.Top + (e.Y - originalLocation.Y)
        End If
    End Sub


    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        If e.Button = MouseButtons.Left Then
            isDragging = False
        End If
    End Sub

    Private Sub viewForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Recentring resets any drag offset but keeps the zoomed size.
        UpdateCenter()
    End Sub

    Private Sub UiButton1_Click(sender As Object, e As EventArgs) Handles UiButton1.Click
        UiButton2.Visible = True
        UiTextBox1.Visible = False
        UiButton1.Visible = False

    End Sub

    Private Sub UiButton2_Click(sender As Object, e As EventArgs) Handles UiButton2.Click
        UiButton2.Visible = False
        UiButton1.Visible = True
        UiTextBox1.Visible = True
    End Sub
End Class
