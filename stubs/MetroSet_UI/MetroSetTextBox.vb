' Stand-in for the MetroSet_UI library (not served here): only the members MarketInvestorPro calls.

Namespace MetroSet_UI.Controls

    ''' <summary>
    ''' A Control holding a borderless TextBox inside a border drawn in BorderColor. Text is the
    ''' inner box's text: setting it in code or typing raises TextChanged.
    ''' </summary>
    Public Class MetroSetTextBox
        Inherits Control

        Private ReadOnly box As New TextBox With {.BorderStyle = BorderStyle.None}

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
            AddHandler box.TextChanged, Sub(sender, e) OnTextChanged(e)
            Controls.Add(box)
        End Sub

        Public Property BorderColor As Color = Color.FromArgb(155, 155, 155)
        Public Property DisabledBorderColor As Color = Color.FromArgb(155, 155, 155)
        ' Kept only: the inner TextBox draws itself.
        Public Property HoverColor As Color = Color.FromArgb(102, 102, 102)
        Public Property DisabledBackColor As Color = Color.FromArgb(204, 204, 204)
        Public Property DisabledForeColor As Color = Color.FromArgb(136, 136, 136)
        Public Property Image As Image
        ''' <summary>
        ''' WatermarkText is stored but never drawn in this stub, unlike MetroSet_UI's text box,
        ''' which shows the watermark while the box is empty.
        ''' </summary>
        Public Property WatermarkText As String = ""
        Public Property Style As Enums.Style
        Public Property StyleManager As Components.StyleManager
        Public Property IsDerivedStyle As Boolean
        Public Property ThemeAuthor As String
        Public Property ThemeName As String

        Public Overrides Property Text As String
            Get
                Return box.Text
            End Get
            Set(value As String)
                box.Text = value
            End Set
        End Property

        Public Property AutoCompleteCustomSource As AutoCompleteStringCollection
            Get
                Return box.AutoCompleteCustomSource
            End Get
            Set(value As AutoCompleteStringCollection)
                box.AutoCompleteCustomSource = value
            End Set
        End Property

        Public Property AutoCompleteMode As AutoCompleteMode
            Get
                Return box.AutoCompleteMode
            End Get
            Set(value As AutoCompleteMode)
                box.AutoCompleteMode = value
            End Set
        End Property

        Public Property AutoCompleteSource As AutoCompleteSource
            Get
                Return box.AutoCompleteSource
            End Get
            Set(value As AutoCompleteSource)
                box.AutoCompleteSource = value
            End Set
        End Property

        Public Property Lines As String()
            Get
                Return box.Lines
            End Get
            Set(value As String())
                box.Lines = If(value, New String() {}) ' Mono's TextBox does not take Nothing
            End Set
        End Property

        Public Property MaxLength As Integer
            Get
                Return box.MaxLength
            End Get
            Set(value As Integer)
                box.MaxLength = value
            End Set
        End Property

        Public Property Multiline As Boolean
            Get
                Return box.Multiline
            End Get
            Set(value As Boolean)
                box.Multiline = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return box.ReadOnly
            End Get
            Set(value As Boolean)
                box.ReadOnly = value
            End Set
        End Property

        Public Property TextAlign As HorizontalAlignment
            Get
                Return box.TextAlign
            End Get
            Set(value As HorizontalAlignment)
                box.TextAlign = value
            End Set
        End Property

        Public Property UseSystemPasswordChar As Boolean
            Get
                Return box.UseSystemPasswordChar
            End Get
            Set(value As Boolean)
                box.UseSystemPasswordChar = value
            End Set
        End Property

        ' The box sits inside the border, centred vertically.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            box.SetBounds(6, Math.Max(2, (Height - box.Height) \ 2), Width - 12, box.Height)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using pen As New Pen(If(Enabled, BorderColor, DisabledBorderColor))
                e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

    End Class

End Namespace
