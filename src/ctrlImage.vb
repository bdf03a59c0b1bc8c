Public Class ctrlImage
    ''' <summary>
    ''' Replaces the designer's default fetching picture with the given image.
    ''' </summary>
    Sub New(img As Image)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.BackgroundImage = img
    End Sub

End Class
