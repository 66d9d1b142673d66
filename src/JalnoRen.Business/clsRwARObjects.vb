' Wraps report objects, report controls and text boxes so a property grid can show and edit them,
' with grid attributes on each exposed property. Extra settings that the wrapped object has no
' property for are kept as "Key=Value" pairs joined by "|" inside one string property, "Tag" by
' default or "UserData" for crosstab settings. Reads of these settings go through GetExtraProperty
' and writes through AssignExtraProperty, which rebuilds the whole string and stores it with
' UpdateProperty. Ordinary property writes also go through UpdateProperty by name, using
' TypeDescriptor for plain names and reflection for dotted paths. OutputFormatEditor opens a modal
' format dialog for one text box or for several selected at once.
Imports DataDynamics.ActiveReports
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing
Imports EVDEREL.EVDERELStrings
Imports NortaNix.SU

<CLSCompliant(False)> _
Public Class _clsRwARObject
	
	''' <summary>
	''' The wrapped object itself; every extra-property read and every UpdateProperty call works
	''' against this reference.
	''' </summary>
	Friend _obj As Object
	''' <summary>
	''' Binding flags for the reflection path in UpdatePropertySub: member names match in any case,
	''' and instance, shared, public and non-public members are all found.
	''' </summary>
	Private Const MemberAccess As System.Reflection.BindingFlags = (System.Reflection.BindingFlags.IgnoreCase Or _
	System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or _
	System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
	Public Const SHOW_ALL_ATTRIBUTES As Boolean = False
	
	Sub New(ByVal obj As Object)
		_obj = obj
	End Sub
	
	''' <summary>
	''' Any text that CBool cannot convert makes the conversion throw, and the Catch turns that into
	''' False, so callers never see an exception.
	''' </summary>
	Protected Function StringToBoolean(ByVal str As String) As Boolean
		Try
			If str Is Nothing Then
				StringToBoolean = False
				Exit Function
			End If
			StringToBoolean = CBool(str)
		Catch ex As Exception
			StringToBoolean = False
		End Try
	End Function
	
	''' <summary>
	''' Inverse of ColorToString: "" gives Transparent, a numeric string is read as a packed ARGB
	''' integer and any other text as a color name. For example "-65536" gives opaque red through
	''' FromArgb, and "Navy" goes through FromName.
	''' </summary>
	Protected Function StringToColor(ByVal strColor As String) As System.Drawing.Color
		Try
			If strColor = "" Then
				StringToColor = Color.FromName("Transparent")
			ElseIf IsNumeric(strColor) Then 
				StringToColor = Color.FromArgb(CInt(strColor))
			Else
				StringToColor = Color.FromName(strColor)
			End If
		Catch ex As Exception
			StringToColor = Color.FromName("Transparent")
		End Try
	End Function
	
	''' <summary>
	''' A color that is not a known color has KnownColor value 0, and since no KnownColor member has
	''' that value, ToString yields "0". Such colors are stored as their ARGB integer instead, e.g.
	''' FromArgb(255, 0, 0) becomes "-65536", which StringToColor reads back through its numeric
	''' branch.
	''' </summary>
	Protected Function ColorToString(ByVal oColor As System.Drawing.Color) As String
		Try
            Dim strColor As String = oColor.ToKnownColor().ToString()
			If strColor = "0" Then
				ColorToString = CStr(oColor.ToArgb())
			Else
				ColorToString = strColor
			End If
		Catch ex As Exception
			ColorToString = "Transparent"
		End Try
	End Function
	
	''' <summary>
	''' Looks up one key in the pipe-delimited string held by the named property and returns the
	''' text after "=", or Nothing if the string is blank or the key is absent. Keys match exactly
	''' and case-sensitively after trimming only the requested name. Keys and values are split on
	''' "|" and "=" with no escaping, so they are expected not to contain either character.
	''' </summary>
	Protected Function GetExtraProperty(ByVal strFieldName As String, Optional ByVal strTagFieldName As String = "Tag") As String
        Dim prb As System.ComponentModel.PropertyDescriptor = System.ComponentModel.TypeDescriptor.GetProperties(_obj)(strTagFieldName)
        Dim strTag As String = CStr(prb.GetValue(_obj))
        Dim strFields() As String
        Dim strAttrib() As String
        Dim lngIndex As Integer

        If Length(Trim(strTag)) = 0 Then Return Nothing
        strFieldName = Trim(strFieldName)

        strFields = Split(strTag, "|")
        For lngIndex = 0 To strFields.GetUpperBound(0)
            strAttrib = Split(strFields(lngIndex), "=")
            If strAttrib(0) = strFieldName Then
                Return strAttrib(1)
            End If
        Next lngIndex
        Return Nothing
	End Function
	
	''' <summary>
	''' Rewrites the whole pipe-delimited string with one key set to a new value, keeping the order
	''' of the other pairs and appending a new key at the end. For example, with Tag "A=1|B=2",
	''' setting B to "3" gives "A=1|B=3", setting C to "4" gives "A=1|B=2|C=4", and setting B to ""
	''' gives "A=1", because an empty value drops the pair.
	''' </summary>
	Protected Sub AssignExtraProperty(ByVal strFieldName As String, ByVal strValue As String, Optional ByVal strTagFieldName As String = "Tag")
		Dim strTagNew As String = ""
        Dim blnFound As Boolean = False 'in case field doesn't exist yet
        Dim prb As System.ComponentModel.PropertyDescriptor = System.ComponentModel.TypeDescriptor.GetProperties(_obj)(strTagFieldName)
        Dim strTag As String = CStr(prb.GetValue(_obj))
		Dim strFields() As String
		Dim strAttrib() As String
		Dim lngIndex As Integer
		
		strFieldName = Trim(strFieldName)
		strValue = Trim(strValue)
		
		' With no existing pairs there is nothing to merge, so the result is just the new pair, or
		' an empty string if the value is empty.
		If Length(Trim(strTag)) = 0 Then
			AssignExtraProperty_TackOn(strTagNew, strFieldName, strValue)
			UpdateProperty(strTagFieldName, strTagNew)
			Exit Sub
		End If
		
        strFields = Split(strTag, "|")
		strTagNew = ""
		For lngIndex = 0 To strFields.GetUpperBound(0)
			strAttrib = Split(strFields(lngIndex), "=")
			If strAttrib(0) = strFieldName Then
				AssignExtraProperty_TackOn(strTagNew, strFieldName, strValue)
				blnFound = True
			Else
				AssignExtraProperty_TackOn(strTagNew, strAttrib(0), strAttrib(1))
			End If
		Next lngIndex
		
		' The key was not among the existing pairs, so it is appended after all of them.
		If Not blnFound Then
			AssignExtraProperty_TackOn(strTagNew, strFieldName, strValue)
		End If
		UpdateProperty(strTagFieldName, strTagNew)
	End Sub
	
	''' <summary>
	''' Appends one "name=value" pair, adding the "|" separator only when text already exists. Pairs
	''' with an empty value are skipped, which is how clearing a setting removes its key.
	''' </summary>
	Private Sub AssignExtraProperty_TackOn(ByRef strTagNew As String, ByVal strFieldName As String, ByVal strValue As String)
		If Length(strValue) > 0 Then
			If Length(strTagNew) > 0 Then
                strTagNew = strTagNew & "|"
			End If
            strTagNew = strTagNew & strFieldName & "=" & strValue
		End If
	End Sub
	
	Protected Sub UpdateProperty(ByVal strProperty As String, ByVal oValue As Object)
		' Updates a specified property of the object
		' (think of this as poor man's late-binding)
		Dim prb As System.ComponentModel.PropertyDescriptor

        ' A dot after the first character marks a nested path such as "Border.BottomStyle", which
        ' TypeDescriptor cannot resolve, so it is resolved member by member through reflection. A
        ' plain name that the object does not have is skipped without error.
        If strProperty.IndexOf(".") > 0 Then
            UpdatePropertySub(strProperty, oValue, _obj)
        Else

            prb = System.ComponentModel.TypeDescriptor.GetProperties(_obj)(strProperty)
            If prb IsNot Nothing Then
                prb.SetValue(_obj, oValue)
            End If

        End If

	End Sub
	
	
	''' <summary>
	''' Resolves a dotted path one segment per call: it reads the first segment's value from oParent
	''' and recurses with the remainder, then sets the last segment on the object it ends at. Each
	''' segment uses the first member GetMember returns, and any member that is not a property is
	''' treated as a field.
	''' </summary>
	Private Sub UpdatePropertySub(ByVal strProperty As String, ByVal oValue As Object, Optional ByVal oParent As Object = Nothing)
        Dim objTypeParent As System.Type = oParent.GetType
		Dim mbrc As System.Reflection.MemberInfo = Nothing
		Dim lngIndex As Integer = strProperty.IndexOf(".")
        Dim strSubParent As String
        Dim strSubChildren As String
        Dim oParentNext As Object

        If lngIndex < 0 Then
            mbrc = objTypeParent.GetMember(strProperty, MemberAccess)(0)
            If mbrc.MemberType = System.Reflection.MemberTypes.Property Then
                CType(mbrc, System.Reflection.PropertyInfo).SetValue(oParent, oValue, Nothing)
            Else
                CType(mbrc, System.Reflection.FieldInfo).SetValue(oParent, oValue)
            End If
		Else
			strSubParent = strProperty.Substring(0, lngIndex)
			strSubChildren = strProperty.Substring(lngIndex + 1)
			
			mbrc = objTypeParent.GetMember(strSubParent, MemberAccess)(0)
			If mbrc.MemberType = System.Reflection.MemberTypes.Property Then
                oParentNext = CType(mbrc, System.Reflection.PropertyInfo).GetValue(oParent, Nothing)
            Else
                oParentNext = CType(mbrc, System.Reflection.FieldInfo).GetValue(oParent)
            End If
			
            UpdatePropertySub(strSubChildren, oValue, oParentNext)
		End If
		
	End Sub
	
	
End Class


<CLSCompliant(False)> _
Public Class clsRwARCrosstab
	Inherits clsRwARReport
	

	Public Sub New(ByVal rpt As ActiveReport)
		MyBase.New(rpt)
	End Sub
	
    <Browsable(True), CategoryAttribute("Behavior"), DefaultValue(True), Description("Determines if the row labels should be repeated on the left of each extended page, as well as GroupHeader and GroupFooter fields.")> Public Property RepeatRowLabels() As Boolean
        Get
            ' These crosstab settings live in the report's UserData string rather than Tag. A
            ' missing key reads as True to match DefaultValue(True), and the setter stores "True"
            ' or "False", so only the exact text "True" reads back as True.
            Dim strValue As String = GetExtraProperty("RepeatRowLabels", "UserData")
            If Length(strValue) = 0 Then RepeatRowLabels = True : Exit Property
            RepeatRowLabels = (strValue = "True")
        End Get
        Set(ByVal Value As Boolean)
            AssignExtraProperty("RepeatRowLabels", CStr(Value), "UserData")
        End Set
    End Property
    <Browsable(True)> <Category("Behavior")> <DefaultValue(True)> <Description("Determines if the PageHeader and PageFooter fields should be repeated on each extended page.")> Public Property RepeatPageHeader() As Boolean
        Get
            Dim strValue As String = GetExtraProperty("RepeatPageHeader", "UserData")
            If Length(strValue) = 0 Then RepeatPageHeader = True : Exit Property
            RepeatPageHeader = (strValue = "True")
        End Get
        Set(ByVal Value As Boolean)
            AssignExtraProperty("RepeatPageHeader", CStr(Value), "UserData")
        End Set
    End Property
    <Browsable(True), CategoryAttribute("Behavior"), DefaultValue(True), Description("Determines if a final total column should be printed to the far right.")> Public Property HorizontalTotal() As Boolean
        Get
            Dim strValue As String = GetExtraProperty("HorizontalTotal", "UserData")
            If Length(strValue) = 0 Then HorizontalTotal = True : Exit Property
            HorizontalTotal = (strValue = "True")
        End Get
        Set(ByVal Value As Boolean)
            AssignExtraProperty("HorizontalTotal", CStr(Value), "UserData")
        End Set
    End Property
    <Browsable(True), CategoryAttribute("Behavior"), DefaultValue(True), Description("Determines if total fields should be printed in footer sections.")> Public Property VerticalTotals() As Boolean
        Get
            Dim strValue As String = GetExtraProperty("VerticalTotals", "UserData")
            If Length(strValue) = 0 Then VerticalTotals = True : Exit Property
            VerticalTotals = (strValue = "True")
        End Get
        Set(ByVal Value As Boolean)
            AssignExtraProperty("VerticalTotals", CStr(Value), "UserData")
        End Set
    End Property
	
End Class


<CLSCompliant(False)> _
Public Class clsRwARReport
	Inherits _clsRwARObject
	
	''' <summary>
	''' Same object as _obj, held with its report type so report members can be used without a cast.
	''' </summary>
	Friend _report As ActiveReport
	
	Public Sub New(ByVal rpt As ActiveReport)
		MyBase.New(rpt)
		_report = rpt
	End Sub
	
End Class


<CLSCompliant(False)> _
Public Class _clsRwARControl
	Inherits _clsRwARObject
	
	Friend _ctlGeneral As ARControl
	
	Sub New(ByVal ctl As ARControl)
		MyBase.New(ctl)
		_ctlGeneral = ctl
	End Sub
	
    ''' <summary>
    ''' The position and size getters round to three decimals by formatting and parsing back, e.g.
    ''' 1.23456 becomes "1.235" and then 1.235. The setters write the untyped value by name through
    ''' UpdateProperty.
    ''' </summary>
    <Category("Layout"), Browsable(True), Description("Left position of control in inches.")> Public Property X() As Single
        Get
            X = CSng(Format(_ctlGeneral.Left, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("Left", Value)
        End Set
    End Property
    <Category("Layout"), Browsable(True), Description("Top position of control in inches.")> Public Property Y() As Single
        Get
            Y = CSng(Format(_ctlGeneral.Top, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("Top", Value)
        End Set
    End Property
    <Category("Layout"), Browsable(True), Description("Width of control in inches.")> Public Property Width() As Single
        Get
            Width = CSng(Format(_ctlGeneral.Width, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("Width", Value)
        End Set
    End Property
    <Category("Layout"), Browsable(True), Description("Height of control in inches.")> Public Property Height() As Single
        Get
            Height = CSng(Format(_ctlGeneral.Height, "#0.000"))
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("Height", Value)
        End Set
    End Property
    ''' <summary>
    ''' Stored in Tag. Unlike the crosstab settings, a missing key reads as False, matching
    ''' DefaultValue(False).
    ''' </summary>
    <Browsable(True), CategoryAttribute("Behavior"), DefaultValue(False), Description("When running report, will be prompted to include it or not.")> Public Property [Optional]() As Boolean
        Get
            Dim value As String = GetExtraProperty("Optional")
            [Optional] = (value = "True")
        End Get
        Set(ByVal Value As Boolean)
            AssignExtraProperty("Optional", CStr(Value))
        End Set
    End Property
	
    <Category("Z_TESTING"), Browsable(False)> Public Property Name() As String
        Get
            Name = _ctlGeneral.Name
        End Get
        Set(ByVal Value As String)
            _ctlGeneral.Name = Value
        End Set
    End Property
    ''' <summary>
    ''' Tag holds the whole extra-property string, so assigning it here replaces every stored pair
    ''' at once. It is hidden from the grid and marked read-only.
    ''' </summary>
    <Browsable(False), [ReadOnly](True), Category("Z_TESTING")> Public Property Tag() As String
        Get
            Tag = CStr(_ctlGeneral.Tag)
        End Get
        Set(ByVal Value As String)
            _ctlGeneral.Tag = Value
        End Set
    End Property
	
End Class



Friend Class OutputFormatEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' A modal dialog is offered only when the grid supplies an instance to edit; otherwise the
    ''' base style applies.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        If Not context Is Nothing AndAlso Not context.Instance Is Nothing Then
            Return UITypeEditorEditStyle.Modal
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    ''' <summary>
    ''' With several boxes selected, the grid passes an Object() array as the instance. The dialog
    ''' is seeded from the first box only if all boxes share a data type category, and its format
    ''' only if all formats match; otherwise it starts blank. A cancelled dialog returns the base
    ''' result, leaving the value as it was, while any other outcome returns the format the dialog
    ''' ends with.
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        Using frm As New frmRwFormats()
        Dim txt As _clsRwARTextBox

        If context.Instance.GetType Is GetType(Object()) Then
            If SameDataTypeCategories(CType(context.Instance, Object())) Then
                txt = CType(CType(context.Instance, Object())(0), _clsRwARTextBox)
                frm.DataType = txt.DataType.ToString()
                If SameOutputFormat(CType(context.Instance, Object())) Then
                    frm.UserFormat = txt.OutputFormat
                Else
                    frm.UserFormat = ""
                End If
            Else

                frm.DataType = Nothing
                frm.UserFormat = ""
            End If
        Else
            txt = CType(context.Instance, _clsRwARTextBox)
            frm.DataType = txt.DataType.ToString()
            frm.UserFormat = txt.OutputFormat
        End If

        frm.ShowDialog()

        If Not frm.Canceled Then
            Return frm.UserFormat
        Else
            Return MyBase.EditValue(context, provider, value)
        End If
        End Using
    End Function

    ''' <summary>
    ''' Looks up each box's DataType in a clsRwDefaultDataTypes instance and compares its
    ''' DataTypeCategory with the first box's. A single-element array returns True without entering
    ''' the loop.
    ''' </summary>
    Private Function SameDataTypeCategories(ByVal aTextBoxes() As Object) As Boolean
        Dim txt As _clsRwARTextBox
        Dim dt As New clsRwDefaultDataTypes
        Dim cat As RWDataTypeCategories
        Dim i As Integer

        txt = CType(aTextBoxes(0), _clsRwARTextBox)
        cat = dt(txt.DataType).DataTypeCategory

        For i = 1 To aTextBoxes.GetUpperBound(0)
            txt = CType(aTextBoxes(i), _clsRwARTextBox)
            If dt(txt.DataType).DataTypeCategory <> cat Then Return False
        Next i
        Return True
    End Function

    ''' <summary>
    ''' Exact, case-sensitive string comparison against the first box's format; one box alone counts
    ''' as matching.
    ''' </summary>
    Private Function SameOutputFormat(ByVal aTextBoxes() As Object) As Boolean
        Dim txt As _clsRwARTextBox
        Dim str As String
        Dim i As Integer

        txt = CType(aTextBoxes(0), _clsRwARTextBox)
        str = txt.OutputFormat

        For i = 1 To aTextBoxes.GetUpperBound(0)
            txt = CType(aTextBoxes(i), _clsRwARTextBox)
            If txt.OutputFormat <> str Then Return False
        Next i
        Return True
    End Function
End Class


<CLSCompliant(False)> _
Public Class _clsRwARTextBox
	Inherits _clsRwARControl
	Friend _ctl As DataDynamics.ActiveReports.TextBox
	
    Sub New(ByVal txt As DataDynamics.ActiveReports.TextBox)
		MyBase.New(txt)
		_ctl = txt
	End Sub
	
	
	''' <summary>
	''' True as soon as any one side has a non-zero border style, checking bottom, top, right and
	''' left in that order.
	''' </summary>
	Function BordersExist() As Boolean

        If _ctl.Border.BottomStyle <> 0 Then Return True
        If _ctl.Border.TopStyle <> 0 Then Return True
        If _ctl.Border.RightStyle <> 0 Then Return True
        If _ctl.Border.LeftStyle <> 0 Then Return True

        Return False
    End Function
	
	
	Function [Parent]() As Object

        Return _ctl.Parent
    End Function

    ''' <summary>
    ''' Kept as the enum member's name in Tag. The getter passes that stored text, which is Nothing
    ''' when the key is absent, to RWDataType to turn it back into an RWDataTypes value.
    ''' </summary>
    <CategoryAttribute("Z_TESTING"), Browsable(False), [ReadOnly](True)> Public Property DataType() As RWDataTypes
        Get

            Dim strDataType As String
            
            strDataType = GetExtraProperty("DataType")
            Return RWDataType(strDataType)

        End Get
        Set(ByVal Value As RWDataTypes)

            AssignExtraProperty("DataType", Value.ToString)

        End Set
    End Property
    <CategoryAttribute("Z_TESTING"), Browsable(False)> Public Property Text() As String
        Get
            Text = _ctl.Text
        End Get
        Set(ByVal Value As String)
            UpdateProperty("Text", Value)
        End Set
    End Property
    ''' <summary>
    ''' The Editor attribute makes the grid open OutputFormatEditor for this property. The getter
    ''' reads the control directly, while the setter goes through UpdateProperty by name.
    ''' </summary>
    <Browsable(True), CategoryAttribute("Data"), Editor(GetType(OutputFormatEditor), GetType(UITypeEditor)), Description("Mask used to format numbers and dates.")> Public Property OutputFormat() As String
        Get
            OutputFormat = _ctl.OutputFormat
        End Get
        Set(ByVal Value As String)
            UpdateProperty("OutputFormat", Value)
        End Set
    End Property
    <Browsable(True), CategoryAttribute("Appearance"), Description("The text's horizontal alignment."), DefaultValue(GetType(TextAlignment), "Left")> Public Property Alignment() As TextAlignment
        Get
            Alignment = _ctl.Alignment
        End Get
        Set(ByVal Value As TextAlignment)
            UpdateProperty("Alignment", Value)
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue names a color as text, which the grid converts to compare against the current
    ''' value. The getter reads the control directly, and the setter writes through UpdateProperty.
    ''' </summary>
    <Browsable(True), CategoryAttribute("Appearance"), Description("Background color of the control area."), DefaultValue(GetType(System.Drawing.Color), "Transparent")> Public Property BackColor() As System.Drawing.Color
        Get
            BackColor = _ctl.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("BackColor", Value)
        End Set
    End Property
    <Browsable(True), CategoryAttribute("Appearance"), Description("The text's font settings.")> Public Property Font() As System.Drawing.Font
        Get
            Font = _ctl.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            UpdateProperty("Font", Value)
        End Set
    End Property
    <Browsable(True), CategoryAttribute("Appearance"), Description("The text's color."), DefaultValue(GetType(System.Drawing.Color), "Black")> Public Property ForeColor() As System.Drawing.Color
        Get
            ForeColor = _ctl.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            UpdateProperty("ForeColor", Value)
        End Set
    End Property
    <Browsable(True), CategoryAttribute("Appearance"), Description("The text's vertical alignment."), DefaultValue(GetType(VerticalTextAlignment), "Top")> Public Property VerticalAlignment() As VerticalTextAlignment
        Get
            VerticalAlignment = _ctl.VerticalAlignment
        End Get
        Set(ByVal Value As VerticalTextAlignment)
            UpdateProperty("VerticalAlignment", Value)
        End Set
    End Property
    <Browsable(True), CategoryAttribute("Behavior"), DefaultValue(True), Description("Determines if control should increase height based on content.")> Public Property CanGrow() As Boolean
        Get
            CanGrow = _ctl.CanGrow
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("CanGrow", Value)
        End Set
    End Property
    <Browsable(True), CategoryAttribute("Behavior"), DefaultValue(False), Description("Determines if control should decrease height based on content.")> Public Property CanShrink() As Boolean
        Get
            CanShrink = _ctl.CanShrink
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("CanShrink", Value)
        End Set
    End Property
	
End Class
