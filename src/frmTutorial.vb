''' <summary>
''' A short how-to for the main jobs; the text sits in the form's resources.
''' </summary>
Public Class frmTutorial
End Class
