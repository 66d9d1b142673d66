' Wraps an ActiveReports Label for property-grid editing. Getters read from the wrapped control,
' and setters pass the property name and value to UpdateProperty from the base class. CanGrow is
' exposed under that name but maps to the control's MultiLine. CanShrink is kept as a string
' through the base class extra-property helpers rather than read from the control. Text is edited
' through LabelTextEditor, which opens a modal text form and, when several labels are selected,
' starts from their shared text.
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports System.ComponentModel.Design
Imports EVDEREL

<CLSCompliant(False)> _
<DefaultProperty("Text")> _
Public Class clsRwARLabel : Inherits _clsRwARControl

    ''' <summary>
    ''' Typed reference to the Label that is also given to the base constructor; the getters read
    ''' from it.
    ''' </summary>
    Private _ctl As DataDynamics.ActiveReports.Label

    Public Sub New(ByVal lbl As DataDynamics.ActiveReports.Label)
        MyBase.New(lbl)

        _ctl = lbl
    End Sub

    <Category("Appearance"), _
    Description("The text's horizontal alignment."), _
    DefaultValue(GetType(DataDynamics.ActiveReports.TextAlignment), "Left"), _
    Browsable(True)> _
    Public Property Alignment() As DataDynamics.ActiveReports.TextAlignment
        Get
            Return _ctl.Alignment
        End Get
        Set(ByVal Value As DataDynamics.ActiveReports.TextAlignment)
            UpdateProperty("Alignment", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("Background color of the control area."), _
    DefaultValue(GetType(System.Drawing.Color), "Transparent"), _
    Browsable(True)> _
    Public Property BackColor() As System.Drawing.Color
        Get
            Return _ctl.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("BackColor", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("The text's font settings."), _
    Browsable(True)> _
    Public Property Font() As System.Drawing.Font
        Get
            Return _ctl.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            UpdateProperty("Font", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("The text's color."), _
    DefaultValue(GetType(System.Drawing.Color), "Black"), _
    Browsable(True)> _
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return _ctl.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("ForeColor", Value)
        End Set
    End Property

    <Category("Appearance"), _
    Description("The text's vertical alignment."), _
    DefaultValue(GetType(DataDynamics.ActiveReports.VerticalTextAlignment), "Top"), _
    Browsable(True)> _
    Public Property VerticalAlignment() As VerticalTextAlignment
        Get
            Return _ctl.VerticalAlignment
        End Get
        Set(ByVal Value As VerticalTextAlignment)
            UpdateProperty("VerticalAlignment", Value)
        End Set
    End Property

    <Category("Behavior"), _
    Description("Determines if control should increase height based on content."), _
    DefaultValue(True), _
    Browsable(True)> _
    Public Property CanGrow() As Boolean
        Get
            ' Reads and writes MultiLine, so the grid's CanGrow is the control's MultiLine flag
            ' under another name.
            Return _ctl.MultiLine
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("MultiLine", Value)
        End Set
    End Property

    <Category("Behavior"), _
    Description("Determines if control should decrease height based on content."), _
    DefaultValue(False), _
    Browsable(True)> _
    Public Property CanShrink() As Boolean
        Get
            Dim s As String
            s = GetExtraProperty("CanShrink", "Tag")

            ' Stored as text: the setter writes CStr(Value), which is "True" or "False", and the
            ' getter turns it back into a Boolean with StringToBoolean.
            Return StringToBoolean(s)
        End Get
        Set(ByVal Value As Boolean)
            AssignExtraProperty("CanShrink", CStr(Value), "Tag")
        End Set
    End Property

    <Category("Data"), _
    Description("The label's text."), _
    Editor(GetType(LabelTextEditor), GetType(Drawing.Design.UITypeEditor)), _
    Browsable(True)> _
    Public Property Text() As String
        Get
            Return _ctl.Text
        End Get
        Set(ByVal Value As String)
            UpdateProperty("Text", Value)
        End Set
    End Property

End Class

''' <summary>
''' Modal editor for the Label text, attached through the Editor attribute on clsRwARLabel.Text.
''' </summary>
Friend Class LabelTextEditor
    Inherits System.Drawing.Design.UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        ' Offers the modal button only when the grid supplies a context with an instance;
        ' otherwise the base class edit style is used.
        If Not context Is Nothing AndAlso Not context.Instance Is Nothing Then
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End If

        Return MyBase.GetEditStyle(context)
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        Dim textEditor As New frmRwTextEditor()

        ' When a single label is selected, the form starts with that label's own text. When
        ' several are selected, the grid passes an Object array of them.
        If context.Instance.GetType Is GetType(clsRwARLabel) Then
            textEditor.TextEdit = CType(context.Instance, clsRwARLabel).Text
        Else
            Dim t As String
            Dim bSame As Boolean = True

            t = CType(CType(context.Instance, Object())(0), clsRwARLabel).Text
            ' Compares every other label with the first. For texts "A", "A", "B" the loop stops at
            ' the third and the form starts empty, while for "A", "A" the form starts with "A".
            For k As Integer = 1 To CType(context.Instance, Object()).GetUpperBound(0)
                If CType(CType(context.Instance, Object())(k), clsRwARLabel).Text <> t Then
                    bSame = False
                    Exit For
                End If
            Next
            If bSame Then
                textEditor.TextEdit = t
            Else
                textEditor.TextEdit = ""
            End If
        End If
        ' When ShowForm reports true, the edited text becomes the new value. Otherwise the base
        ' EditValue is returned, which leaves the value unchanged.
        If textEditor.ShowForm("Text") Then
            Return textEditor.TextEdit
        End If

        Return MyBase.EditValue(context, provider, value)
    End Function
End Class
