' Stand-in for the MakarovDev.ExpandCollapsePanel library (not served here): only the members MarketInvestorPro calls.
Namespace MakarovDev.ExpandCollapsePanel

    ''' <summary>A panel with a header button that collapses it to the header and expands it again.</summary>
    Public Class ExpandCollapsePanel
        Inherits Panel

        Public Event ExpandCollapse As EventHandler(Of ExpandCollapseEventArgs)

        Private ReadOnly header As New ExpandCollapseButton()
        Private expanded As Boolean = True
        Private heightBeforeCollapse As Integer

        Public Sub New()
            AddHandler header.Click, Sub() IsExpanded = Not IsExpanded
            header.ShowState(Text, expanded)
            Controls.Add(header)
        End Sub

        ''' <summary>Setting it collapses or expands the panel; ExpandCollapse is raised only on a change.</summary>
        Public Property IsExpanded As Boolean
            Get
                Return expanded
            End Get
            Set(value As Boolean)
                If value = expanded Then Return
                expanded = value
                header.ShowState(Text, value)
                If value Then
                    Height = If(ExpandedHeight > 0, ExpandedHeight, heightBeforeCollapse)
                Else
                    heightBeforeCollapse = Height
                    Height = header.Height + Height - ClientSize.Height
                End If
                RaiseEvent ExpandCollapse(Me, New ExpandCollapseEventArgs(value))
            End Set
        End Property

        ''' <summary>The height to expand to; 0 means the height the panel had before it collapsed.</summary>
        Public Property ExpandedHeight As Integer

        Public Property UseAnimation As Boolean

        Public Property ButtonSize As ExpandCollapseButton.ExpandButtonSize
            Get
                Return header.SizeKind
            End Get
            Set(value As ExpandCollapseButton.ExpandButtonSize)
                header.SizeKind = value
                header.Height = If(value = ExpandCollapseButton.ExpandButtonSize.Small, 24, 32)
            End Set
        End Property

        Public Property ButtonStyle As ExpandCollapseButton.ExpandButtonStyle
            Get
                Return header.Style
            End Get
            Set(value As ExpandCollapseButton.ExpandButtonStyle)
                header.Style = value
                header.ShowState(Text, expanded)
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            header.ShowState(Text, expanded)
        End Sub
    End Class

    ''' <summary>The header button of an ExpandCollapsePanel: shows the caption, a click toggles the panel.</summary>
    Public Class ExpandCollapseButton
        Inherits Button

        Public Enum ExpandButtonSize
            Small
            Medium
        End Enum

        Public Enum ExpandButtonStyle
            Square
            TextOnly
        End Enum

        Friend SizeKind As ExpandButtonSize = ExpandButtonSize.Small
        Friend Style As ExpandButtonStyle = ExpandButtonStyle.Square

        Friend Sub New()
            Dock = DockStyle.Top
            Height = 24
            FlatStyle = FlatStyle.Flat
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        ''' <summary>Square puts a [-] or [+] box before the caption; TextOnly shows the caption alone.</summary>
        Friend Sub ShowState(caption As String, expanded As Boolean)
            Text = If(Style = ExpandButtonStyle.TextOnly, "", If(expanded, "[-] ", "[+] ")) & caption
        End Sub
    End Class

    Public Class ExpandCollapseEventArgs
        Inherits EventArgs

        Public ReadOnly Property IsExpanded As Boolean

        Friend Sub New(isExpanded As Boolean)
            Me.IsExpanded = isExpanded
        End Sub
    End Class

End Namespace
