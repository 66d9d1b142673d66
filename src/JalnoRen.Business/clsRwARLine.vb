' Wraps an ActiveReports Line for property-grid editing. Getters read from the wrapped control,
' and setters pass names and values to UpdateProperty in the base class. The layout getters pass
' each value through EVDERELStrings.Format with "#0.000" and convert the result back to Single.
' Setting X or Y moves both endpoints and the position together so the line keeps its extent,
' while the hidden Z_TESTING properties expose each endpoint coordinate on its own.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports EVDEREL

<CLSCompliant(False)> _
Public Class clsRwARLine : Inherits _clsRwARControl

    ''' <summary>
    ''' Typed reference to the Line that is also given to the base constructor; the getters read
    ''' from it.
    ''' </summary>
    Private _ctl As DataDynamics.ActiveReports.Line

    Public Sub New(ByVal oline As DataDynamics.ActiveReports.Line)
        MyBase.New(oline)

        _ctl = oline
    End Sub

    <Category("Appearance"), _
    Description("The line color."), _
    DefaultValue(GetType(System.Drawing.Color), "Black"), _
    Browsable(True)> _
    Public Property LineColor() As System.Drawing.Color
        Get
            Return _ctl.LineColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("LineColor", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("Pen style used to draw the line."), _
    DefaultValue(GetType(DataDynamics.ActiveReports.LineStyle), "Solid"), _
    Browsable(True)> _
    Public Property LineStyle() As LineStyle
        Get
            Return _ctl.LineStyle
        End Get
        Set(ByVal Value As LineStyle)
            UpdateProperty("LineStyle", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("Pen width of the line in pixels."), _
    DefaultValue(1.0F), _
    Browsable(True)> _
    Public Property LineWeight() As Single
        Get
            Return _ctl.LineWeight
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("LineWeight", Value)
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid under Z_TESTING; reads the control's AnchorBottom and sends changes
    ''' through UpdateProperty like the other settings.
    ''' </summary>
    <Category("Z_TESTING"), _
    Description("Anchors the line to the bottom of the section."), _
    DefaultValue(False), _
    Browsable(False)> _
    Public Property AnchorBottom() As Boolean
        Get
            Return _ctl.AnchorBottom
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("AnchorBottom", Value)
        End Set
    End Property

    <Category("Layout"), _
    Description("Left position of control in inches."), _
    Browsable(True)> _
    Public Property X() As Single
        Get
            Return CSng(EVDERELStrings.Format(_ctl.Left, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            ' Width is read before any update. Then X1 becomes Value, X2 becomes Value plus that
            ' width, and Left becomes Value: with a width of 2, setting X to 1 gives X1 1, X2 3
            ' and Left 1.
            Dim len As Single = _ctl.Width

            UpdateProperty("X1", Value)
            UpdateProperty("X2", Value + len)
            UpdateProperty("Left", Value)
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
            ' Same steps on the vertical axis, but _ctl.Height is used as it is, without the
            ' Math.Abs that the Height getter applies. So with a height of -0.5, setting Y to 2
            ' gives Y1 2, Y2 1.5 and Top 2.
            Dim len As Single = _ctl.Height

            UpdateProperty("Y1", Value)
            UpdateProperty("Y2", Value + len)
            UpdateProperty("Top", Value)
        End Set
    End Property

    <Category("Layout"), _
    Description("Width of control in inches."), _
    Browsable(True)> _
    Public Property Width() As Single
        Get
            Return CSng(EVDERELStrings.Format(_ctl.Width, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            ' Only Width is passed; X1 and X2 are not adjusted here, unlike in the X setter.
            UpdateProperty("Width", Value)
        End Set
    End Property

    <Category("Layout"), _
    Description("Height of control in inches."), _
    Browsable(True)> _
    Public Property Height() As Single
        Get
            ' Math.Abs makes the reported height non-negative even when the control's Height is
            ' negative.
            Return CSng(EVDERELStrings.Format(Math.Abs(_ctl.Height), "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("Height", Value)
        End Set
    End Property

    ''' <summary>
    ''' Hidden endpoint accessors; unlike X and Y, each one sets a single coordinate.
    ''' </summary>
    <Browsable(False)> _
    <Category("Z_TESTING")> _
    Public Property X1() As Single
        Get
            Return CSng(EVDERELStrings.Format(_ctl.X1, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("X1", Value)
        End Set
    End Property

    <Browsable(False)> _
    <Category("Z_TESTING")> _
    Public Property X2() As Single
        Get
            Return CSng(EVDERELStrings.Format(_ctl.X2, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("X2", Value)
        End Set
    End Property

    <Browsable(False)> _
    <Category("Z_TESTING")> _
    Public Property Y1() As Single
        Get
            Return CSng(EVDERELStrings.Format(_ctl.Y1, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("Y1", Value)
        End Set
    End Property

    <Browsable(False)> _
    <Category("Z_TESTING")> _
    Public Property Y2() As Single
        Get
            Return CSng(EVDERELStrings.Format(_ctl.Y2, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("Y2", Value)
        End Set
    End Property

End Class
