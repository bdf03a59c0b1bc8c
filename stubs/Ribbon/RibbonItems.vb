' Stand-in for the WinForms Ribbon library (not served here): only the members MarketInvestorPro calls.
' The tabs, panels and items a Ribbon shows. Changing what is drawn repaints the ribbon.

Namespace System.Windows.Forms

    Public Enum RibbonOrbStyle
        Office_2013
    End Enum

    Public Enum RibbonTheme
        Black
    End Enum

    Public Enum RibbonButtonStyle
        Normal
        DropDown
    End Enum

    Public Enum RibbonArrowDirection
        Right
    End Enum

    ''' <summary>The orb menu's settings; the stand-in draws no orb, so they are kept only.</summary>
    Public Class RibbonOrbDropDown
        Public Property BorderRoundness As Integer
        Public Property Location As Point
        Public Property Name As String
        Public Property Size As Size
        Public Property TabIndex As Integer
    End Class

    Public Class RibbonTab
        Public ReadOnly Property Panels As New List(Of RibbonPanel)
        Public Property Text As String
    End Class

    ''' <summary>A captioned group of items; a disabled panel disables its buttons.</summary>
    Public Class RibbonPanel
        Private caption As String
        Private isEnabled As Boolean = True

        Public ReadOnly Property Items As New List(Of RibbonItem)
        Public Property ButtonMoreVisible As Boolean = True

        Public Property Text As String
            Get
                Return caption
            End Get
            Set(value As String)
                caption = value : Ribbon.Repaint()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return isEnabled
            End Get
            Set(value As Boolean)
                isEnabled = value : Ribbon.Repaint()
            End Set
        End Property
    End Class

    Public MustInherit Class RibbonItem
    End Class

    Public NotInheritable Class RibbonSeparator
        Inherits RibbonItem
    End Class

    ''' <summary>
    ''' A large button: Image above its Text. With Style DropDown, or with DropDownItems, a click
    ''' opens a menu of the DropDownItems (shown with their SmallImage) instead of raising Click.
    ''' </summary>
    Public Class RibbonButton
        Inherits RibbonItem

        Private caption As String
        Private largeImage, smallImg As Image
        Private isChecked As Boolean
        Private isEnabled As Boolean = True

        Public Event Click As EventHandler

        Public ReadOnly Property DropDownItems As New List(Of RibbonItem)
        Public Property Style As RibbonButtonStyle
        Public Property DropDownArrowDirection As RibbonArrowDirection
        Public Property CheckOnClick As Boolean

        Public Property Text As String
            Get
                Return caption
            End Get
            Set(value As String)
                caption = value : Ribbon.Repaint()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return largeImage
            End Get
            Set(value As Image)
                largeImage = value : Ribbon.Repaint()
            End Set
        End Property

        Public Property SmallImage As Image
            Get
                Return smallImg
            End Get
            Set(value As Image)
                smallImg = value : Ribbon.Repaint()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return isChecked
            End Get
            Set(value As Boolean)
                isChecked = value : Ribbon.Repaint()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return isEnabled
            End Get
            Set(value As Boolean)
                isEnabled = value : Ribbon.Repaint()
            End Set
        End Property

        ''' <summary>
        ''' Does what a user's click does: nothing when the button, its panel or its ribbon is
        ''' disabled; otherwise toggles Checked if CheckOnClick, then raises Click.
        ''' </summary>
        Public Sub PerformClick()
            If Not Ribbon.CanClick(Me) Then Return
            If CheckOnClick Then Checked = Not Checked
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
