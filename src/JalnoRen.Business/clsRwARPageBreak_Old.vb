' Wraps an ActiveReports PageBreak for property-grid editing; Enabled and the vertical position Y
' are the only settings editable here, both sent through UpdateProperty from the base class.
' Height, Width and X are hidden read-only values taken straight from the control, without the
' "#0.000" formatting that the Y getter applies.
Imports System.ComponentModel
Imports EVDEREL

<CLSCompliant(False)> _
Public Class clsRwARPageBreak_Old : Inherits _clsRwARControl

    ''' <summary>
    ''' Typed reference to the PageBreak that is also given to the base constructor.
    ''' </summary>
    Private _ctl As DataDynamics.ActiveReports.PageBreak

    Public Sub New(ByVal oPageBreak As DataDynamics.ActiveReports.PageBreak)
        MyBase.New(oPageBreak)

        _ctl = oPageBreak
    End Sub

    <Category("Behavior"), _
    Description("Determines whether the PageBreak is enabled."), _
    DefaultValue(True), _
    Browsable(True)> _
    Public Property Enabled() As Boolean
        Get
            Return _ctl.Enabled
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("Enabled", Value)
        End Set
    End Property

    <Category("Layout"), _
    Description("Top position of control in inches."), _
    Browsable(True)> _
    Public Property Y() As Single
        Get
            Return CSng(EVDERELStrings.Format(_ctl.Top, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            ' Only Top is passed, unlike clsRwARLine.Y, which also moves the line's endpoints.
            UpdateProperty("Top", Value)
        End Set
    End Property

    <Category("Z_TESTING"), _
    Browsable(False)> _
    Public ReadOnly Property Height() As Single
        Get
            Return _ctl.Height
        End Get
    End Property

    <Category("Z_TESTING"), _
    Browsable(False)> _
    Public ReadOnly Property Width() As Single
        Get
            Return _ctl.Width
        End Get
    End Property

    <Category("Z_TESTING"), _
    Browsable(False)> _
    Public ReadOnly Property X() As Single
        Get
            Return _ctl.Left
        End Get
    End Property

End Class
