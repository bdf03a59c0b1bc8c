' Stand-in for the MetroSet_UI library (not served here): only the members MarketInvestorPro calls.

Namespace MetroSet_UI.Controls

    ''' <summary>
    ''' An on/off switch: a track in CheckColor (on) or UnCheckColor (off) with a knob at the right
    ''' or left end. A click toggles Switched; every change of Switched raises SwitchedChanged.
    ''' </summary>
    Public Class MetroSetSwitch
        Inherits Control

        Private isOn As Boolean

        Public Event SwitchedChanged(sender As Object)

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property BackgroundColor As Color
        Public Property BorderColor As Color = Color.FromArgb(165, 159, 147)
        Public Property CheckColor As Color = Color.FromArgb(65, 177, 225)
        Public Property UnCheckColor As Color = Color.FromArgb(155, 155, 155)
        Public Property SymbolColor As Color = Color.FromArgb(92, 92, 92)
        Public Property DisabledBorderColor As Color = Color.FromArgb(205, 205, 205)
        Public Property DisabledCheckColor As Color = Color.FromArgb(100, 65, 177, 225)
        Public Property DisabledUnCheckColor As Color = Color.FromArgb(200, 205, 205, 205)
        ''' <summary>
        ''' In this stub, Style and StyleManager are only stored, and the switch keeps the Check,
        ''' UnCheck and border colours set here. In MetroSet_UI, setting Style applies that theme's
        ''' colours to the switch.
        ''' </summary>
        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String

        Public Property Switched As Boolean
            Get
                Return isOn
            End Get
            Set(value As Boolean)
                If value = isOn Then Return
                isOn = value
                Invalidate()
                RaiseEvent SwitchedChanged(Me)
            End Set
        End Property

        Public Property CheckState As Enums.CheckState
            Get
                Return If(isOn, Enums.CheckState.Checked, Enums.CheckState.Unchecked)
            End Get
            Set(value As Enums.CheckState)
                Switched = (value = Enums.CheckState.Checked)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Switched = Not isOn
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim track As New Rectangle(0, 0, Width - 1, Height - 1)
            Dim fill = If(Enabled, If(isOn, CheckColor, UnCheckColor), If(isOn, DisabledCheckColor, DisabledUnCheckColor))
            Using brush As New SolidBrush(fill), pen As New Pen(If(Enabled, BorderColor, DisabledBorderColor))
                e.Graphics.FillRectangle(brush, track)
                e.Graphics.DrawRectangle(pen, track)
            End Using
            Dim knob = Height - 6
            Dim knobRect As New Rectangle(If(isOn, Width - knob - 3, 3), 3, knob - 1, knob - 1)
            e.Graphics.FillRectangle(Brushes.White, knobRect)
            Using pen As New Pen(SymbolColor)
                e.Graphics.DrawRectangle(pen, knobRect)
            End Using
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

    End Class

End Namespace
