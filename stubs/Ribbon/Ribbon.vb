' Stand-in for the WinForms Ribbon library (not served here): only the members MarketInvestorPro calls.

Namespace System.Windows.Forms

    ''' <summary>
    ''' A dark strip with the tab captions on top and, below, the panels of the first tab side by
    ''' side: each panel's buttons (image above text) with its caption underneath. The ribbon draws
    ''' everything itself and finds the button under a mouse click.
    ''' </summary>
    Public Class Ribbon
        Inherits Control

        Private Shared ReadOnly live As New List(Of Ribbon)
        Private ReadOnly hits As New Dictionary(Of RibbonButton, Rectangle)
        Private ReadOnly menu As New ContextMenuStrip
        Private hot As RibbonButton

        Private Shared ReadOnly Strip As Color = Color.FromArgb(43, 43, 43)
        Private Shared ReadOnly Face As Color = Color.FromArgb(62, 62, 62)
        Private Shared ReadOnly Line As Color = Color.FromArgb(95, 95, 95)
        Private Shared ReadOnly Grey As Color = Color.FromArgb(130, 130, 130)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            SyncLock live
                live.Add(Me)
            End SyncLock
        End Sub

        Public ReadOnly Property Tabs As New List(Of RibbonTab)
        Public ReadOnly Property OrbDropDown As New RibbonOrbDropDown
        ' Kept only: the stand-in has no caption bar, orb or minimized state, and draws the one
        ' theme the program picks (Black).
        Public Property CaptionBarVisible As Boolean = True
        Public Property Minimized As Boolean
        Public Property OrbImage As Image
        Public Property OrbStyle As RibbonOrbStyle
        Public Property OrbVisible As Boolean = True
        Public Property ThemeColor As RibbonTheme
        Public Property PanelCaptionHeight As Integer = 20
        Public Property RibbonTabFont As Font = New Font("Trebuchet MS", 9.0F)
        Public Property TabsMargin As Padding = New Padding(12, 2, 20, 0)

        ''' <summary>Redraws every ribbon; called when a tab, panel or button changes.</summary>
        Friend Shared Sub Repaint()
            SyncLock live
                For Each r In live
                    r.Invalidate()
                Next
            End SyncLock
        End Sub

        ''' <summary>A button reacts when it, the panel holding it and that panel's ribbon are enabled.</summary>
        Friend Shared Function CanClick(button As RibbonButton) As Boolean
            If Not button.Enabled Then Return False
            SyncLock live
                For Each r In live
                    For Each t In r.Tabs
                        For Each p In t.Panels
                            If p.Items.Contains(button) AndAlso Not (r.Enabled AndAlso p.Enabled) Then Return False
                        Next
                    Next
                Next
            End SyncLock
            Return True
        End Function

        ' The text under a button's image: two lines when long, split at the space nearest the
        ' middle, and an arrow when the button opens a menu.
        Private Shared Function Caption(b As RibbonButton) As String
            Dim s = If(b.Text, "").Trim()
            Dim cut = -1
            For i = 0 To s.Length - 1
                If s(i) = " "c AndAlso (cut < 0 OrElse Math.Abs(s.Length - 2 * i) < Math.Abs(s.Length - 2 * cut)) Then cut = i
            Next
            If s.Length > 8 AndAlso cut > 0 Then s = s.Substring(0, cut).Trim() & Environment.NewLine & s.Substring(cut + 1).Trim()
            If IsDropDown(b) Then s &= " ▾"
            Return s
        End Function

        Private Shared Function IsDropDown(b As RibbonButton) As Boolean
            Return b.Style = RibbonButtonStyle.DropDown OrElse b.DropDownItems.Count > 0
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(Strip)
            hits.Clear()
            If Tabs.Count = 0 Then Return
            Dim top = TabsMargin.Top + RibbonTabFont.Height + 4
            Dim captionHeight = Math.Min(PanelCaptionHeight, Font.Height + 4)
            Dim bottom = Height - captionHeight
            ' The images shrink on a low ribbon, so two lines of text always fit under them.
            Dim imageSize = Math.Max(16, Math.Min(32, bottom - top - 10 - 2 * Font.Height))
            Using faceBrush As New SolidBrush(Face), linePen As New Pen(Line)
                Dim x = TabsMargin.Left
                For Each t In Tabs
                    Dim r As New Rectangle(x, TabsMargin.Top, TextRenderer.MeasureText(If(t.Text, ""), RibbonTabFont).Width + 20, top - TabsMargin.Top)
                    If t Is Tabs(0) Then g.FillRectangle(faceBrush, r)
                    TextRenderer.DrawText(g, t.Text, RibbonTabFont, r, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                    x = r.Right
                Next
                g.FillRectangle(faceBrush, 0, top, Width, Height - top)
                x = 4
                ' This stub lays out and draws only the panels of Tabs(0), and a click on a tab
                ' caption selects nothing. In the Ribbon library, clicking a tab makes it the
                ' active tab and shows that tab's panels.
                For Each p In Tabs(0).Panels
                    Dim left = x
                    x += 4
                    For Each item In p.Items
                        Dim b = TryCast(item, RibbonButton)
                        If b Is Nothing Then
                            g.DrawLine(linePen, x + 3, top + 6, x + 3, bottom - 6)
                            x += 8
                            Continue For
                        End If
                        Dim text = Caption(b)
                        Dim r As New Rectangle(x, top + 3, Math.Max(38, TextRenderer.MeasureText(text, Font).Width + 4), bottom - top - 6)
                        hits(b) = r
                        DrawButton(g, b, r, text, imageSize, Enabled AndAlso p.Enabled AndAlso b.Enabled)
                        x = r.Right + 1
                    Next
                    x = Math.Max(x + 2, left + TextRenderer.MeasureText(If(p.Text, ""), Font).Width + 16)
                    TextRenderer.DrawText(g, p.Text, Font, New Rectangle(left, bottom, x - left, captionHeight), If(Enabled AndAlso p.Enabled, Color.Gainsboro, Grey), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                    g.DrawLine(linePen, x, top + 4, x, Height - 4)
                    x += 2
                Next
            End Using
        End Sub

        ' Checked buttons are framed, the one under the mouse is lit, disabled ones are dimmed.
        Private Sub DrawButton(g As Graphics, b As RibbonButton, r As Rectangle, text As String, imageSize As Integer, active As Boolean)
            If b.Checked Then
                Using fill As New SolidBrush(Color.FromArgb(70, 90, 120)), frame As New Pen(Color.FromArgb(110, 150, 210))
                    g.FillRectangle(fill, r)
                    g.DrawRectangle(frame, r)
                End Using
            ElseIf active AndAlso b Is hot Then
                Using fill As New SolidBrush(Color.FromArgb(85, 85, 85))
                    g.FillRectangle(fill, r)
                End Using
            End If
            If b.Image IsNot Nothing Then
                Dim imageRect As New Rectangle(r.X + (r.Width - imageSize) \ 2, r.Y + 2, imageSize, imageSize)
                g.DrawImage(b.Image, imageRect)
                If Not active Then
                    Using veil As New SolidBrush(Color.FromArgb(160, Face))
                        g.FillRectangle(veil, imageRect)
                    End Using
                End If
            End If
            TextRenderer.DrawText(g, text, Font, New Rectangle(r.X, r.Y + imageSize + 4, r.Width, r.Height - imageSize - 4), If(active, Color.White, Grey), TextFormatFlags.HorizontalCenter)
        End Sub

        Private Function ButtonAt(p As Point) As RibbonButton
            Return hits.FirstOrDefault(Function(h) h.Value.Contains(p)).Key
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim b = ButtonAt(e.Location)
            If b IsNot hot Then hot = b : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hot = Nothing : Invalidate()
        End Sub

        ''' <summary>A left click on a button clicks it, or opens its menu of DropDownItems.</summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim b = ButtonAt(e.Location)
            If b Is Nothing OrElse e.Button <> MouseButtons.Left OrElse Not CanClick(b) Then Return
            If Not IsDropDown(b) Then b.PerformClick() : Return
            menu.Items.Clear()
            For Each item In b.DropDownItems
                Dim child = TryCast(item, RibbonButton)
                If child Is Nothing Then
                    menu.Items.Add(New ToolStripSeparator())
                    Continue For
                End If
                Dim entry As New ToolStripMenuItem(child.Text, child.SmallImage) With {.Enabled = child.Enabled, .Checked = child.Checked}
                AddHandler entry.Click, Sub() child.PerformClick()
                menu.Items.Add(entry)
            Next
            menu.Show(Me, New Point(hits(b).Left, hits(b).Bottom))
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            SyncLock live
                live.Remove(Me)
            End SyncLock
            If disposing Then menu.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
