' Stand-in for the MetroSet_UI library (not served here): only the members MarketInvestorPro calls.

Namespace MetroSet_UI.Controls

    ''' <summary>
    ''' Minimize, maximize and close boxes side by side that act on the form holding the control
    ''' (a MetroSetForm has no window frame of its own). A box whose MinimizeBox or MaximizeBox is
    ''' False is drawn in DisabledForeColor and does nothing.
    ''' </summary>
    Public Class MetroSetControlBox
        Inherits Control

        Private hot As Integer = -1

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property MinimizeBox As Boolean = True
        Public Property MaximizeBox As Boolean = True
        Public Property MinimizeNormalForeColor As Color = Color.Gray
        Public Property MinimizeHoverForeColor As Color = Color.Gray
        Public Property MinimizeHoverBackColor As Color = Color.FromArgb(238, 238, 238)
        Public Property MaximizeNormalForeColor As Color = Color.Gray
        Public Property MaximizeHoverForeColor As Color = Color.Gray
        Public Property MaximizeHoverBackColor As Color = Color.FromArgb(238, 238, 238)
        Public Property CloseNormalForeColor As Color = Color.Gray
        Public Property CloseHoverForeColor As Color = Color.White
        Public Property CloseHoverBackColor As Color = Color.FromArgb(183, 40, 40)
        Public Property DisabledForeColor As Color = Color.DimGray
        ''' <summary>
        ''' In this stub, Style and StyleManager are only stored, and the boxes keep the fore and
        ''' back colours set above. In MetroSet_UI, setting Style applies that theme's colours to
        ''' the minimize, maximize and close boxes.
        ''' </summary>
        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String

        ' 0 minimize, 1 maximize, 2 close.
        Private Function BoxAt(x As Integer) As Integer
            Return Math.Max(0, Math.Min(2, x * 3 \ Math.Max(1, Width)))
        End Function

        Private Function Allowed(box As Integer) As Boolean
            Return box = 2 OrElse (box = 0 AndAlso MinimizeBox) OrElse (box = 1 AndAlso MaximizeBox)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim w = Width \ 3, cy = Height \ 2
            For box = 0 To 2
                Dim fore = {MinimizeNormalForeColor, MaximizeNormalForeColor, CloseNormalForeColor}(box)
                If Not Allowed(box) Then
                    fore = DisabledForeColor
                ElseIf box = hot Then
                    Using brush As New SolidBrush({MinimizeHoverBackColor, MaximizeHoverBackColor, CloseHoverBackColor}(box))
                        e.Graphics.FillRectangle(brush, box * w, 0, w, Height)
                    End Using
                    fore = {MinimizeHoverForeColor, MaximizeHoverForeColor, CloseHoverForeColor}(box)
                End If
                Dim cx = box * w + w \ 2
                Using pen As New Pen(fore)
                    Select Case box
                        Case 0 : e.Graphics.DrawLine(pen, cx - 5, cy + 4, cx + 5, cy + 4)
                        Case 1 : e.Graphics.DrawRectangle(pen, cx - 5, cy - 5, 10, 10)
                        Case 2
                            e.Graphics.DrawLine(pen, cx - 5, cy - 5, cx + 5, cy + 5)
                            e.Graphics.DrawLine(pen, cx - 5, cy + 5, cx + 5, cy - 5)
                    End Select
                End Using
            Next
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If BoxAt(e.X) <> hot Then hot = BoxAt(e.X) : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hot = -1 : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim form = FindForm()
            Dim box = BoxAt(e.X)
            If form Is Nothing OrElse e.Button <> MouseButtons.Left OrElse Not Allowed(box) Then Return
            Select Case box
                Case 0 : form.WindowState = FormWindowState.Minimized
                Case 1 : form.WindowState = If(form.WindowState = FormWindowState.Maximized, FormWindowState.Normal, FormWindowState.Maximized)
                Case 2 : form.Close()
            End Select
        End Sub

    End Class

End Namespace
