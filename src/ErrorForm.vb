''' <summary>
''' Shown for an image that fails in a one-at-a-time batch: OK goes on with the next image, Cancel
''' stops the batch, and DoNotShowAgain tells whether later failures skip this dialog.
''' </summary>
Public Class ErrorForm
    Public ReadOnly Property DoNotShowAgain As Boolean
        Get
            Return CheckBox1.Checked
        End Get
    End Property
End Class
