' Stand-in for the MetroSet_UI library (not served here): only the members MarketInvestorPro calls.

Imports System.Text.RegularExpressions

Namespace MetroSet_UI.Forms

    ''' <summary>
    ''' A borderless form that paints its own title bar: its Text at the top and, with ShowBorder, a
    ''' thin frame. Dragging the title bar moves it; a MetroSetControlBox closes, minimizes and
    ''' maximizes it.
    ''' </summary>
    Public Class MetroSetForm
        Inherits Form

        Private Const HeaderHeight As Integer = 70
        Private grip As Point?

        ' The callers' designers record AutoScaleDimensions of 10 x 20 for the form's font; this
        ' font measures 10 x 20 here, so their forms keep their designed sizes.
        Public Sub New()
            Font = New Font("Microsoft Sans Serif", 12.25F)
            FormBorderStyle = FormBorderStyle.None
            Padding = New Padding(12, HeaderHeight, 12, 12)
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>Kept only: the form has no resize grips.</summary>
        Public Property AllowResize As Boolean = True
        Public Property ShowBorder As Boolean
        ''' <summary>Kept only: the size of the resize grips the form does not have.</summary>
        Public Property SmallRectThickness As Integer = 10

        ' A borderless form maximizes itself to the screen's working area, so a form designed to
        ' open maximized fills the screen with or without a window manager.
        Protected Overrides Sub OnLoad(e As EventArgs)
            If WindowState = FormWindowState.Maximized Then
                WindowState = FormWindowState.Normal
                Bounds = Screen.FromControl(Me).WorkingArea
            End If
            MyBase.OnLoad(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using titleFont As New Font(Font.FontFamily, 14.0F)
                TextRenderer.DrawText(e.Graphics, Text, titleFont, New Point(12, 22), ForeColor)
            End Using
            If ShowBorder Then e.Graphics.DrawRectangle(Pens.Gray, 0, 0, Width - 1, Height - 1)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left AndAlso e.Y < HeaderHeight AndAlso WindowState = FormWindowState.Normal Then grip = e.Location
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If grip.HasValue Then Location = New Point(Location.X + e.X - grip.Value.X, Location.Y + e.Y - grip.Value.Y)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            grip = Nothing
        End Sub

    End Class

    ''' <summary>A modal message box in the look of a MetroSetForm.</summary>
    Public NotInheritable Class MetroSetMessageBox

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Shows text, caption, icon and the buttons asked for (plain Buttons with their
        ''' DialogResult set) and returns the DialogResult of the button pressed.
        ''' </summary>
        Public Shared Function Show(owner As Form, text As String, caption As String, buttons As MessageBoxButtons, Optional icon As MessageBoxIcon = MessageBoxIcon.None) As DialogResult
            Using box As New MetroSetForm With {.Text = caption, .BackColor = Color.White, .ShowBorder = True, .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterScreen}
                Dim left = 16
                If icon <> MessageBoxIcon.None Then
                    box.Controls.Add(New PictureBox With {.Image = IconOf(icon).ToBitmap(), .Location = New Point(16, 74), .Size = New Size(32, 32)})
                    left = 60
                End If
                Dim message As New Label With {.Text = text, .Location = New Point(left, 80), .Font = New Font(box.Font.FontFamily, 10.0F)}
                ' Long texts wrap at 480 pixels.
                message.Size = TextRenderer.MeasureText(text, message.Font, New Size(480, 0), TextFormatFlags.WordBreak)
                box.Controls.Add(message)
                ' One button per word of the MessageBoxButtons name: YesNo gives Yes and No, OKCancel OK and Cancel.
                Dim results = Regex.Matches(buttons.ToString(), "OK|[A-Z][a-z]+").Cast(Of Match)().Select(Function(m) CType([Enum].Parse(GetType(DialogResult), m.Value), DialogResult)).ToList()
                Dim width = Math.Max(left + message.Width + 16, results.Count * 88 + 24)
                Dim top = 80 + Math.Max(message.Height, 28) + 20
                For i = 0 To results.Count - 1
                    Dim button As New Button With {.Text = results(i).ToString(), .DialogResult = results(i), .Size = New Size(80, 28), .Location = New Point(width - 16 - (results.Count - i) * 88 + 8, top)}
                    box.Controls.Add(button)
                    If i = 0 Then box.AcceptButton = button
                    box.CancelButton = button
                Next
                box.ClientSize = New Size(width, top + 44)
                If owner Is Nothing OrElse Not owner.Visible Then Return box.ShowDialog()
                box.StartPosition = FormStartPosition.CenterParent
                Return box.ShowDialog(owner)
            End Using
        End Function

        Private Shared Function IconOf(icon As MessageBoxIcon) As Icon
            Select Case icon
                Case MessageBoxIcon.Hand : Return SystemIcons.Hand
                Case MessageBoxIcon.Question : Return SystemIcons.Question
                Case MessageBoxIcon.Exclamation : Return SystemIcons.Exclamation
                Case Else : Return SystemIcons.Asterisk
            End Select
        End Function

    End Class

End Namespace
