' Stand-in for the MetroSet_UI library (not served here): only the members MarketInvestorPro calls.
' The style settings the designers give every Metro control. The stand-in draws one light look,
' so these are kept as they are set.

Namespace MetroSet_UI.Enums

    Public Enum Style
        Light
        Dark
    End Enum

    Public Enum EasingType
        EaseOutCubic
        CubeOut
    End Enum

    ''' <summary>The state of a MetroSetSwitch.</summary>
    Public Enum CheckState
        Unchecked
        Checked
    End Enum

End Namespace

Namespace MetroSet_UI.Components

    ''' <summary>The designers only ever assign Nothing to a control's StyleManager.</summary>
    Public Class StyleManager
    End Class

End Namespace
