Partial Class Form1
    Inherits MetroSet_UI.Forms.MetroSetForm

End Class
