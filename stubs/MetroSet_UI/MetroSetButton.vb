' Stand-in for the MetroSet_UI library (not served here): only the members MarketInvestorPro calls.

Namespace MetroSet_UI.Controls

    ''' <summary>
    ''' A flat button drawn in its Normal, Hover, Press or Disabled colours. It is a Control, not a
    ''' Button (ctrlCandles tells the two apart); a mouse click raises Click unless it is disabled.
    ''' </summary>
    Public Class MetroSetButton
        Inherits Control

        Private hover, pressed As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property NormalColor As Color = Color.FromArgb(65, 177, 225)
        Public Property NormalBorderColor As Color = Color.FromArgb(65, 177, 225)
        Public Property NormalTextColor As Color = Color.White
        Public Property HoverColor As Color = Color.FromArgb(95, 207, 255)
        Public Property HoverBorderColor As Color = Color.FromArgb(95, 207, 255)
        Public Property HoverTextColor As Color = Color.White
        Public Property PressColor As Color = Color.FromArgb(35, 147, 195)
        Public Property PressBorderColor As Color = Color.FromArgb(35, 147, 195)
        Public Property PressTextColor As Color = Color.White
        Public Property DisabledBackColor As Color = Color.FromArgb(204, 204, 204)
        Public Property DisabledBorderColor As Color = Color.FromArgb(155, 155, 155)
        Public Property DisabledForeColor As Color = Color.Gray
        ''' <summary>
        ''' In this stub, setting Style, StyleManager or IsDerivedStyle only stores the value, and
        ''' the button keeps its own colour properties. In MetroSet_UI, setting Style applies that
        ''' theme's Normal, Hover, Press and Disabled colours to the button.
        ''' </summary>
        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim back = NormalColor, border = NormalBorderColor, fore = NormalTextColor
            If Not Enabled Then
                back = DisabledBackColor : border = DisabledBorderColor : fore = DisabledForeColor
            ElseIf pressed Then
                back = PressColor : border = PressBorderColor : fore = PressTextColor
            ElseIf hover Then
                back = HoverColor : border = HoverBorderColor : fore = HoverTextColor
            End If
            Using brush As New SolidBrush(back), pen As New Pen(border)
                e.Graphics.FillRectangle(brush, ClientRectangle)
                e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, fore, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            hover = True : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hover = False : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            pressed = True : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            pressed = False : Invalidate()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

    End Class

End Namespace
