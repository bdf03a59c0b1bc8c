''' <summary>
''' Empty control class with no members of its own here.
''' </summary>
Public Class ctrlSMA

End Class
