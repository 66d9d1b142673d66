' Wraps ActiveReports TextBox controls for the report writer's property grid, offering drop-down
' lists of bindable fields and of summary functions. A DataField entry of the form "Source.Field"
' is split: the source goes under "Tag" as DataSource, and only the field reaches the control.
' ColumnType later classifies the control from that DataSource. The field list is a shared
' collection rebuilt by every constructor, so the drop-down shows the fields given to the most
' recently built wrapper. Two subclasses redeclare properties to lock them; the second also locks
' DataField and exposes Text and Value.
#Region "History"
#End Region
Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports SU = NortaNix.SU
<System.ComponentModel.DefaultPropertyAttribute("DataField")> _
<CLSCompliant(False)> Public Class clsRwARTextBox
  Inherits _clsRwARTextBox

#Region "Declarations"
  ''' <summary>
  ''' Shared by all instances and replaced on each construction. The DataFieldList converter reads
  ''' whichever collection is current.
  ''' </summary>
  Private Shared _DataFieldList As Collections.Specialized.StringCollection
  ''' <summary>
  ''' Display names offered by SummaryFuncList. They match the strings returned by the SummaryFunc
  ''' getter, with "(None)" meaning no summary.
  ''' </summary>
  Private Shared _SummaryFuncList As String() = New String() {"Sum", "Avg", "Count", "Min", "Max", "DCount", "(None)"}
#End Region
#Region "Classes"
  ''' <summary>
  ''' Exclusive standard values make the grid offer a drop-down limited to the shared field list.
  ''' </summary>
  Private Class DataFieldList
    Inherits System.ComponentModel.StringConverter
    Public Overloads Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
      Return New System.ComponentModel.TypeConverter.StandardValuesCollection(_DataFieldList)
    End Function

    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function
  End Class
  Private Class SummaryFuncList
    Inherits System.ComponentModel.StringConverter
    Public Overloads Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
      Return New System.ComponentModel.TypeConverter.StandardValuesCollection(_SummaryFuncList)
    End Function

    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
    End Function
  End Class
#End Region
#Region "Methods"
  ''' <summary>
  ''' Each entry is built as View &amp; "." &amp; Field, the same "Source.Field" form that the
  ''' DataField setter later splits. Passing Nothing leaves the shared list empty.
  ''' </summary>
  Public Sub New(ByVal txt As DataDynamics.ActiveReports.TextBox, Optional ByVal oFieldList As clsRwViewFields = Nothing)
    MyBase.New(txt)
    _DataFieldList = New Collections.Specialized.StringCollection
    If oFieldList Is Nothing = False Then
      For i = 0 To oFieldList.Count - 1
        _DataFieldList.Add(oFieldList(i).View & "." & oFieldList(i).Field)
      Next
    End If
  End Sub
#End Region
#Region "Properties"
  <Description("The field name to bind to the control."), _
Category("Data"), Browsable(True), _
TypeConverterAttribute(GetType(DataFieldList))> _
  Public Overloads Property DataField() As String
    Get
      Return CType(_ctl, DataDynamics.ActiveReports.ARControl).DataField
    End Get
    Set(ByVal value As String)
      ' Text starting with "=" is kept whole as an expression. Otherwise it is split at the
      ' position IndexOf returns for "." — for example, "AB.Amount" sets DataSource to "AB" and
      ' the control's DataField to "Amount". Text with no "." is stored as given, and DataSource
      ' is left unchanged.
      If EVDEREL.EVDERELStrings.Left(value, 1) = "=" Then
        UpdateProperty("DataField", value)
      Else
        Dim li_Pos As Int32 = EVDEREL.EVDERELStrings.IndexOf(value, ".", True)
        If li_Pos > -1 Then
          Me.DataSource = value.Substring(0, li_Pos)
          UpdateProperty("DataField", value.Substring(li_Pos + 1))
        Else
          UpdateProperty("DataField", value)
        End If
      End If
    End Set
  End Property
  ''' <summary>
  ''' Writes the value to the control unchanged, skipping the "=" check and the source split that
  ''' DataField performs.
  ''' </summary>
  <Category("Z_TESTING"), Browsable(False)> _
  Public WriteOnly Property DataFieldOverride() As String
    Set(ByVal value As String)
      UpdateProperty("DataField", value)
    End Set
  End Property

  <Browsable(True), Category("Data"), Description("The DataField's source."), [ReadOnly](True)> _
  Public Overloads Property DataSource() As String
    Get
      Return GetExtraProperty("DataSource", "Tag")
    End Get
    Set(ByVal Value As String)
      AssignExtraProperty("DataSource", Value, "Tag")
    End Set
  End Property
  <Browsable(True), Category("Data"), _
      DefaultValue(False), _
Description("Determines if field will be printed when value is zero.")> _
  Public Overloads Property HideIfZero() As Boolean
    Get
      ' Stored under "Tag" as CStr of the Boolean ("True" or "False") and parsed back through
      ' StringToBoolean.
      Dim ls_HideIfZero As String
      ls_HideIfZero = GetExtraProperty("HideIfZero", "Tag")
      Return StringToBoolean(ls_HideIfZero)
    End Get
    Set(ByVal Value As Boolean)
      AssignExtraProperty("HideIfZero", CStr(Value), "Tag")
    End Set
  End Property
  <Browsable(True), Category("Data"), _
Description("Summary function type used to process the data field values."), _
TypeConverterAttribute(GetType(SummaryFuncList)), _
DefaultValue("(None)")> _
  Public Overloads Property SummaryFunc() As String
    Get
      ' Maps the control's enum to the display strings of _SummaryFuncList; any other value
      ' returns Nothing.
      Select Case CType(_ctl.SummaryFunc, Integer)
        Case DataDynamics.ActiveReports.SummaryFunc.None
          Return "(None)"
        Case DataDynamics.ActiveReports.SummaryFunc.Sum
          Return "Sum"
        Case DataDynamics.ActiveReports.SummaryFunc.Avg
          Return "Avg"
        Case DataDynamics.ActiveReports.SummaryFunc.Count
          Return "Count"
        Case DataDynamics.ActiveReports.SummaryFunc.Min
          Return "Min"
        Case DataDynamics.ActiveReports.SummaryFunc.Max
          Return "Max"
        Case DataDynamics.ActiveReports.SummaryFunc.DCount
          Return "DCount"
        Case Else
          Return Nothing
      End Select
    End Get
    Set(ByVal Value As String)
      ' Matching is case-insensitive through ToUpper and also accepts "NONE" without brackets.
      ' Text that matches no case changes nothing.
      Select Case EVDEREL.EVDERELStrings.ToUpper(Value)
        Case "(NONE)", "NONE"
          UpdateProperty("SummaryFunc", DataDynamics.ActiveReports.SummaryFunc.None)
        Case "SUM"
          UpdateProperty("SummaryFunc", DataDynamics.ActiveReports.SummaryFunc.Sum)
        Case "AVG"
          UpdateProperty("SummaryFunc", DataDynamics.ActiveReports.SummaryFunc.Avg)
        Case "COUNT"
          UpdateProperty("SummaryFunc", DataDynamics.ActiveReports.SummaryFunc.Count)
        Case "MIN"
          UpdateProperty("SummaryFunc", DataDynamics.ActiveReports.SummaryFunc.Min)
        Case "MAX"
          UpdateProperty("SummaryFunc", DataDynamics.ActiveReports.SummaryFunc.Max)
        Case "DCOUNT"
          UpdateProperty("SummaryFunc", DataDynamics.ActiveReports.SummaryFunc.DCount)
      End Select
    End Set
  End Property
  <[ReadOnly](True), Browsable(False), Category("Z_TESTING")> _
  Public ReadOnly Property ColumnType() As SU.RWColumnTypes
    Get
      ' Checked in order: first the two named source types, then a two-character DataSource (such
      ' as "AB" from "AB.Amount") counts as View. Any other non-empty source counts as Formula,
      ' and an empty one as Unknown.
      If Me.DataSource = SU.RWDatasourceTypes.CodeLookups.ToString Then
        Return SU.RWColumnTypes.CodeLookup
      ElseIf Me.DataSource = SU.RWDatasourceTypes.SystemFields.ToString Then
        Return SU.RWColumnTypes.SystemField
      ElseIf EVDEREL.EVDERELStrings.Length(Me.DataSource) = 2 Then
        Return SU.RWColumnTypes.View
      ElseIf EVDEREL.EVDERELStrings.Length(Me.DataSource) > 0 Then
        Return SU.RWColumnTypes.Formula
      Else
        Return SU.RWColumnTypes.Unknown
      End If
    End Get
  End Property
#End Region
End Class
''' <summary>
''' Redeclares HideIfZero and SummaryFunc as read-only and hidden, so the grid cannot change them.
''' SummaryFunc here returns the enum's own name rather than the "(None)"-style display text.
''' </summary>
<System.ComponentModel.DefaultPropertyAttribute("DataField")> _
<CLSCompliant(False)> Public Class clsRwARTextBoxBooleanDate
  Inherits clsRwARTextBox

#Region "Methods"
  Public Sub New(ByVal txt As DataDynamics.ActiveReports.TextBox, Optional ByVal oFieldList As clsRwViewFields = Nothing)
    MyBase.New(txt, oFieldList)
  End Sub
#End Region
#Region "Properties"
  <Category("Z_TESTING"), Browsable(False)> _
Public Overloads ReadOnly Property HideIfZero() As Boolean
    Get
      Dim ls_HideIfZero As String
      ls_HideIfZero = GetExtraProperty("HideIfZero", "Tag")
      Return StringToBoolean(ls_HideIfZero)
    End Get
  End Property
  <Category("Z_TESTING"), Browsable(False)> _
  Public Overloads ReadOnly Property SummaryFunc() As String
    Get
      Return _ctl.SummaryFunc.ToString
    End Get
  End Property
#End Region
End Class
''' <summary>
''' Constructs with no field list, which also empties the shared field list used by every text box's
''' drop-down.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARTextBoxSystemField
  Inherits clsRwARTextBox
#Region "Declarations"
#End Region
#Region "Methods"
  Public Sub New(ByVal txt As DataDynamics.ActiveReports.TextBox)
    MyBase.New(txt, Nothing)
  End Sub
#End Region
#Region "Properties"
  ''' <summary>
  ''' A plain String converter replaces the field drop-down, and ReadOnly stops edits in the grid.
  ''' Code can still set the value through the base setter, including its source split.
  ''' </summary>
  <TypeConverterAttribute(GetType(String)), _
  [ReadOnly](True)> _
  Public Overloads Property DataField() As String
    Get
      Return MyBase.DataField
    End Get
    Set(ByVal value As String)
      MyBase.DataField = value
    End Set
  End Property
  ''' <summary>
  ''' Text and Value write to the control directly rather than through UpdateProperty.
  ''' </summary>
  <[ReadOnly](True), Browsable(False), Category("Z_TESTING")> _
  Public Overloads Property Text() As String
    Get
      Return _ctl.Text
    End Get
    Set(ByVal value As String)
      _ctl.Text = value
    End Set
  End Property
  <[ReadOnly](True), Browsable(False), Category("Z_TESTING")> _
  Public Overloads Property Value() As Object
    Get
      Return _ctl.Value
    End Get
    Set(ByVal NewValue As Object)
      _ctl.Value = NewValue
    End Set
  End Property
  <Browsable(False), Category("Z_TESTING")> _
Public Overloads ReadOnly Property SummaryFunc() As String
    Get
      Return _ctl.SummaryFunc.ToString
    End Get
  End Property
#End Region
End Class
