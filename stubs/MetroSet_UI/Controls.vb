' Stand-in for the MetroSet_UI library (not served here): only the members MarketInvestorPro calls.
' The Metro controls that are ordinary WinForms controls plus the style settings the designers set.

Namespace MetroSet_UI.Controls

    Public Class MetroSetLabel
        Inherits Label

        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String
    End Class

    Public Class MetroSetLink
        Inherits LinkLabel

        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String
    End Class

    ''' <summary>A panel with a border of BorderThickness pixels in BorderColor.</summary>
    Public Class MetroSetPanel
        Inherits Panel

        Public Sub New()
            ResizeRedraw = True
        End Sub

        Public Property BackgroundColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property BorderColor As Color = Color.Gray
        Public Property BorderThickness As Integer = 1
        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If BorderThickness <= 0 Then Return
            Using pen As New Pen(BorderColor, BorderThickness)
                e.Graphics.DrawRectangle(pen, BorderThickness \ 2, BorderThickness \ 2, Width - BorderThickness, Height - BorderThickness)
            End Using
        End Sub
    End Class

    ''' <summary>A TabControl; the animation and colour settings are kept only.</summary>
    Public Class MetroSetTabControl
        Inherits TabControl

        Public Property AnimateEasingType As Enums.EasingType
        Public Property AnimateTime As Integer
        Public Property BackgroundColor As Color
        Public Property SelectedTextColor As Color
        Public Property UnselectedTextColor As Color
        Public Property Speed As Integer
        Public Property UseAnimation As Boolean
        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String
    End Class

End Namespace

Namespace MetroSet_UI.Child

    Public Class MetroSetSetTabPage
        Inherits TabPage

        Public Property BaseColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        ''' <summary>
        ''' Mono's TabPage throws when ImageKey is set while its TabControl has no ImageList, as the
        ''' designers do (with Nothing); without an ImageList a key shows nothing, so it is skipped.
        ''' </summary>
        Public Shadows Property ImageKey As String
            Get
                Return MyBase.ImageKey
            End Get
            Set(value As String)
                Dim tabs = TryCast(Parent, TabControl)
                If tabs Is Nothing OrElse tabs.ImageList IsNot Nothing Then MyBase.ImageKey = value
            End Set
        End Property

        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String
    End Class

End Namespace
