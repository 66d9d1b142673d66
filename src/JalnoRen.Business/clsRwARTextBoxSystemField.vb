' Wraps ActiveReports text boxes and report sections in classes whose attributed properties drive
' a property grid. Category, Browsable, Description, DefaultValue and TypeConverter decide what
' the grid shows and which drop-down values it offers. Getters read the wrapped control or section
' directly, while most setters go through the inherited UpdateProperty. Settings kept outside the
' engine's own members, such as HideIfZero, SuppressByField, BackColorAlternate, DataSource and
' Sort, are stored as named entries in the Tag through GetExtraProperty and AssignExtraProperty.
' Section constructors fill Shared string lists that nested StringConverter classes hand to the
' grid, and the group header packs its group set, selection, data field and nickname into fixed
' positions of its Name.
#Region " Imports "

Imports DataDynamics.ActiveReports
Imports NortaNix.SU                   ' for RWDatasourceTypes
Imports EVDEREL
Imports EVDEREL.EVDERELStrings                ' for Length
Imports EVDEREL.EVDERELUtilities
Imports ardtp = DataDynamics.ActiveReports.DataTypeEnum

Imports System.Collections.Specialized
Imports System.Drawing.Design
Imports System.ComponentModel
#If Not CLR20 Then
Imports System.ComponentModel.Design    ' for Design.UITypeEditor
#End If

#End Region

#Region " clsRwARTextBoxSystemFieldBooleanDate "

''' <summary>
''' Text-box wrapper that adds only a read-only HideIfZero flag to the system-field base. The flag
''' lives in the control's Tag, not on the ActiveReports control itself.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARTextBoxSystemFieldBooleanDate
    Inherits clsRwARTextBoxSystemField

    Public Sub New(ByVal txt As TextBox)
        MyBase.New(txt)
    End Sub

    <Category("Z_TESTING"), Browsable(False)> _
    Public ReadOnly Property HideIfZero() As Boolean
        Get
            ' The flag is stored as text under the "HideIfZero" key in the Tag, so it has to be
            ' converted back to a Boolean here.
            Dim s As String = Me.GetExtraProperty("HideIfZero", "Tag")
            Return Me.StringToBoolean(s)
        End Get
    End Property


End Class

#End Region

#Region " clsRwARTextBoxSystemFieldText "

''' <summary>
''' System-field wrapper that also exposes the control's OutputFormat. Browsable(False) keeps both
''' properties out of the grid while leaving them usable from code.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARTextBoxSystemFieldText
    Inherits clsRwARTextBoxSystemField

#Region " OutputFormat "

    <Category("Z_TESTING"), Browsable(False)> _
    Public Property OutputFormat() As String
        Get
            Return _ctl.OutputFormat
        End Get
        Set(ByVal Value As String)
            ' Writes straight to the control, unlike clsRwARSpecialPage, which routes its
            ' OutputFormat through UpdateProperty.
            _ctl.OutputFormat = Value
        End Set
    End Property

#End Region

    Public Sub New(ByVal txt As TextBox)
        MyBase.New(txt)
    End Sub

    <Category("Z_TESTING"), Browsable(False)> _
    Public ReadOnly Property HideIfZero() As Boolean
        Get
            ' Same Tag-backed flag as in clsRwARTextBoxSystemFieldBooleanDate.
            Dim s As String = Me.GetExtraProperty("HideIfZero", "Tag")
            Return Me.StringToBoolean(s)
        End Get
    End Property


End Class

#End Region

#Region " clsRwARTextBoxText "

''' <summary>
''' Bound text-box wrapper. The optional field list is passed on to clsRwARTextBox, and
''' DefaultProperty makes the grid select DataField first.
''' </summary>
<CLSCompliant(False), DefaultProperty("DataField")> Public Class clsRwARTextBoxText
    Inherits clsRwARTextBox

    Public Sub New(ByVal txt As TextBox, Optional ByVal oFieldList As clsRwViewFields = Nothing)
        MyBase.New(txt, oFieldList)
    End Sub

#Region " OutputFormat "

    <Category("Z_TESTING"), Browsable(False)> _
    Public Property OutputFormat() As String
        Get
            Return _ctl.OutputFormat
        End Get
        Set(ByVal Value As String)
            _ctl.OutputFormat = Value
        End Set
    End Property

#End Region

    <Category("Z_TESTING"), Browsable(False)> _
    Public ReadOnly Property HideIfZero() As Boolean
        Get
            Dim s As String = Me.GetExtraProperty("HideIfZero", "Tag")
            Return Me.StringToBoolean(s)
        End Get
    End Property

#Region " SummaryFunc "

    <Category("Z_TESTING"), Browsable(False)> _
    Public ReadOnly Property SummaryFunc() As String
        Get
            ' Returns the name of the enum member as a string rather than the ActiveReports enum.
            ' The property is read-only, so the summary function cannot be changed through this
            ' wrapper.
            Return _ctl.SummaryFunc.ToString
        End Get
    End Property

#End Region

End Class

#End Region

#Region " clsRwARSpecialField "

''' <summary>
''' Wrapper for a special-field text box whose only added property is OutputFormat, which is hidden
''' from the grid.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARSpecialField
    Inherits _clsRwARTextBox

    Public Sub New(ByVal txt As TextBox)
        MyBase.New(txt)
    End Sub

#Region " OutputFormat "

    ''' <summary>
    ''' The Editor attribute names the empty SpecialEditor below. Because that class overrides
    ''' nothing, UITypeEditor's default behaviour applies.
    ''' </summary>
    <Category("Z_TESTING"), Editor(GetType(SpecialEditor), GetType(UITypeEditor)), Browsable(False)> _
    Public Property OutputFormat() As String
        Get
            Return _ctl.OutputFormat
        End Get
        Set(ByVal Value As String)
            _ctl.OutputFormat = Value
        End Set
    End Property

#Region " SpecialEditor "

    Private Class SpecialEditor
        Inherits System.Drawing.Design.UITypeEditor
    End Class

#End Region

#End Region

End Class

#End Region

#Region " clsRwARSpecialPage "

''' <summary>
''' Works like clsRwARSpecialField, but OutputFormat is visible in the grid and its setter goes
''' through UpdateProperty.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARSpecialPage
    Inherits _clsRwARTextBox

    Public Sub New(ByVal txt As TextBox)
        MyBase.New(txt)
    End Sub

#Region " OutputFormat "

    <Editor(GetType(SpecialEditor), GetType(UITypeEditor))> _
    Public Property OutputFormat() As String
        Get
            Return _ctl.OutputFormat
        End Get
        Set(ByVal Value As String)
            UpdateProperty("OutputFormat", Value)
        End Set
    End Property

#Region " SpecialEditor "

    Private Class SpecialEditor
        Inherits System.Drawing.Design.UITypeEditor
    End Class

#End Region

#End Region

End Class

#End Region

#Region " clsRwARSpecialPrintDate "

''' <summary>
''' Wraps a print-date text box with nothing beyond what _clsRwARTextBox provides.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARSpecialPrintDate
    Inherits _clsRwARTextBox

    Public Sub New(ByVal txt As TextBox)
        MyBase.New(txt)
    End Sub

End Class

#End Region

#Region " _clsRwARSection "

''' <summary>
''' Common base for section wrappers. It keeps a typed reference to the section, builds the
''' SuppressByField choice list, and exposes the properties every section kind shares.
''' </summary>
<CLSCompliant(False)> Public Class _clsRwARSection
    Inherits _clsRwARObject

#Region " Constructors "

    ''' <summary>
    ''' Refers to the same object that was passed to _clsRwARObject. It is kept here typed as
    ''' Section so the getters below can read section members without casting.
    ''' </summary>
    Friend _sectionGeneral As DataDynamics.ActiveReports.Section        ' handy local!

    Public Sub New(ByVal oSection As DataDynamics.ActiveReports.Section, Optional ByVal oFieldList As clsRwViewFields = Nothing)
        MyBase.New(oSection)
        _sectionGeneral = oSection

        ' The list is Shared, so each new section replaces the choices that every SuppressByField
        ' drop-down shows. "(none)" is always first so the user can clear the setting.
        ' NONE_DISPLAY already holds its text at this point because instance field initialisers
        ' run right after MyBase.New.
        _SuppressByFieldList = New StringCollection
        _SuppressByFieldList.Add(NONE_DISPLAY)
        If Not oFieldList Is Nothing Then
            For i As Integer = 0 To oFieldList.Count - 1
                ' Only DateTime fields are offered, each as "View.Field". For example, a DateTime
                ' field Created in view Snapshot becomes "Snapshot.Created". A Nothing field list
                ' leaves just "(none)".
                If oFieldList(i).DataType = RWDataTypes.DateTime Then
                    _SuppressByFieldList.Add(oFieldList(i).View & "." & oFieldList(i).Field)
                End If
            Next i
        End If
    End Sub

#End Region

#Region " Section Properties "

#Region " SuppressByField "

#Region " SuppressByFieldList "

    ''' <summary>
    ''' Converter that gives the grid a fixed drop-down built from _SuppressByFieldList. Because the
    ''' list is exclusive, the grid offers only the listed values.
    ''' </summary>
    Private Class SuppressByFieldList
        Inherits System.ComponentModel.StringConverter
        Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
            Return New StandardValuesCollection(_SuppressByFieldList)
        End Function
        Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Shared backing list for SuppressByFieldList. It is reassigned by every _clsRwARSection
    ''' constructor.
    ''' </summary>
    Friend Shared _SuppressByFieldList As StringCollection

#End Region

    ''' <summary>
    ''' Text of the drop-down entry meaning no suppression field. It is never stored; see the setter
    ''' below.
    ''' </summary>
    Private NONE_DISPLAY As String = "(none)"
    <Category("Data"), Browsable(True), _
    Description("The boolean field name by which to determine suppression."), _
    TypeConverter(GetType(SuppressByFieldList))> _
    Public Property SuppressByField() As String
        Get
            Dim s As String = Me.GetExtraProperty("SuppressByField", "Tag")
            Return s
        End Get
        Set(ByVal Value As String)
            ' Choosing "(none)" stores an empty string, so the getter afterwards returns "" rather
            ' than the display text.
            If Value = NONE_DISPLAY Then Value = ""
            Me.AssignExtraProperty("SuppressByField", Value, "Tag")
        End Set
    End Property

#End Region

#Region " BackColor "

    <Category("Appearance"), Browsable(True), _
    Description("Background color of the section."), _
    DefaultValue(GetType(Color), "Transparent")> _
    Public Property BackColor() As Color
        Get
            Return _sectionGeneral.BackColor
        End Get
        Set(ByVal Value As Color)
            UpdateProperty("BackColor", Value)
        End Set
    End Property

#End Region

#Region " CanGrow "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section height should grow when its controls extend beyond its original height."), _
    DefaultValue(True)> _
    Public Property CanGrow() As Boolean
        Get
            Return _sectionGeneral.CanGrow
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("CanGrow", Value)
        End Set
    End Property

#End Region

#Region " CanShrink "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section height should be adjusted to the exact total height of its controls."), _
    DefaultValue(False)> _
    Public Property CanShrink() As Boolean
        Get
            Return _sectionGeneral.CanShrink
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("CanShrink", Value)
        End Set
    End Property

#End Region

#Region " Visible "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section will be printed or not."), _
    DefaultValue(True)> _
    Public Property Visible() As Boolean
        Get
            Return _sectionGeneral.Visible
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("Visible", Value)
        End Set
    End Property

#End Region

#Region " Height "

    <Category("Layout"), Browsable(True), _
    Description("Height of section in inches.")> _
    Public Property Height() As Single
        Get
            ' The height passes through EVDERELStrings.Format with the pattern "#0.000" before it
            ' is returned as a Single.
            Return EVDERELStrings.Format(_sectionGeneral.Height, "#0.000")
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("Height", Value)
        End Set
    End Property

#End Region

#Region " Name "

    <Category("Z_TESTING"), Browsable(False)> _
    Public Property Name() As String
        Get
            Return _sectionGeneral.Name
        End Get
        Set(ByVal Value As String)
            ' Renaming goes through UpdateProperty. The group-header code below reads and rewrites
            ' its packed Name through this property.
            UpdateProperty("Name", Value)
        End Set
    End Property

#End Region

#Region " Tag "

    ''' <summary>
    ''' The Tag holds the extra-property entries such as SuppressByField. ReadOnly(True) stops grid
    ''' edits, while code can still set the Tag; that assignment goes directly to the section rather
    ''' than through UpdateProperty.
    ''' </summary>
    <Category("Z_TESTING"), Browsable(False), [ReadOnly](True)> _
    Public Property Tag() As String
        Get
            Return _sectionGeneral.Tag
        End Get
        Set(ByVal Value As String)
            _sectionGeneral.Tag = Value
        End Set
    End Property

#End Region

#End Region

End Class

#End Region

#Region " clsRwARDetail "

''' <summary>
''' Detail-section wrapper that adds alternate background colour, page-break and newspaper-column
''' settings.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARDetail
    Inherits _clsRwARSection

#Region " Constructor "

    ''' <summary>
    ''' Detail-typed reference to the same section as _sectionGeneral. It lets the getters read
    ''' Detail-only members such as ColumnCount.
    ''' </summary>
    Private _section As DataDynamics.ActiveReports.Detail

    Public Sub New(ByVal oDetail As DataDynamics.ActiveReports.Detail, Optional ByVal oFieldList As clsRwViewFields = Nothing)
        MyBase.New(oDetail, oFieldList)
        _section = oDetail
    End Sub

#End Region

#Region " Detail Properties "

#Region " BackColorAlternate "

    <Category("Appearance"), Browsable(True), _
    Description("Alternating background color that changes per record."), _
    DefaultValue(GetType(Color), "Transparent")> _
    Public Property BackColorAlternate() As Color
        Get
            ' The colour is kept as text under "BackColorAlternate" in the Tag. StringToColor and
            ' ColorToString convert in each direction, so the two must stay matched.
            Dim s As String = Me.GetExtraProperty("BackColorAlternate", "Tag")
            Return StringToColor(s)
        End Get
        Set(ByVal Value As Color)
            Dim s As String = Me.ColorToString(Value)
            Me.AssignExtraProperty("BackColorAlternate", s, "Tag")
        End Set
    End Property

#End Region

#Region " KeepTogether "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section should be printed on a single page."), _
    DefaultValue(False)> _
    Public Property KeepTogether() As Boolean
        Get
            Return _section.KeepTogether
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("KeepTogether", Value)
        End Set
    End Property

#End Region

#Region " NewPage "

    <Category("Data"), Browsable(True), _
    Description("Determines whether a new page should be inserted before and/or after printing the section."), _
    DefaultValue(GetType(NewPage), "None")> _
    Public Property NewPage() As NewPage
        Get
            Return _section.NewPage
        End Get
        Set(ByVal Value As NewPage)
            UpdateProperty("NewPage", Value)
        End Set
    End Property

#End Region

#Region " ColumnCount "

    <Category("Columns"), Browsable(True), _
    Description("Determines the number of newspaper columns in the report."), _
    DefaultValue(1)> _
    Public Property ColumnCount() As Integer
        Get
            Return _section.ColumnCount
        End Get
        Set(ByVal Value As Integer)
            UpdateProperty("ColumnCount", Value)
        End Set
    End Property

#End Region

#Region " ColumnSpacing "

    <Category("Columns"), Browsable(True), _
    Description("The space between columns in a multi-column report."), _
    DefaultValue(0.0F)> _
    Public Property ColumnSpacing() As Single
        Get
            ' Passes through the same "#0.000" formatting as Height.
            Return EVDERELStrings.Format(_section.ColumnSpacing, "#0.000")
        End Get
        Set(ByVal Value As Single)
            UpdateProperty("ColumnSpacing", Value)
        End Set
    End Property

#End Region

#End Region

End Class

#End Region

#Region " clsRwARGroupFooter "

''' <summary>
''' Group-footer wrapper that exposes footer-only layout and paging settings through a
''' GroupFooter-typed reference.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARGroupFooter
    Inherits _clsRwARSection

#Region " Constructor "

    Private _section As DataDynamics.ActiveReports.GroupFooter

    Public Sub New(ByVal oGroupFooter As DataDynamics.ActiveReports.GroupFooter, Optional ByVal oFieldList As clsRwViewFields = Nothing)
        MyBase.New(oGroupFooter, oFieldList)
        _section = oGroupFooter
    End Sub

#End Region

#Region " GroupFooter Properties "

#Region " ColumnLayout "

    <Category("Columns"), Browsable(True), _
    Description("Determines if section should use the same column layout of the detail section. (Only matters if detail's ColumnCount > 1.)"), _
    DefaultValue(True)> _
    Public Property ColumnLayout() As Boolean
        Get
            Return _section.ColumnLayout
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("ColumnLayout", Value)
        End Set
    End Property

#End Region

#Region " KeepTogether "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section should be printed on a single page."), _
    DefaultValue(False)> _
    Public Property KeepTogether() As Boolean
        Get
            Return _section.KeepTogether
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("KeepTogether", Value)
        End Set
    End Property

#End Region

#Region " PrintAtBottom "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section should be printed at the bottom of the page immediately before any page footer section."), _
    DefaultValue(False)> _
    Public Property PrintAtBottom() As Boolean
        Get
            Return _section.PrintAtBottom
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("PrintAtBottom", Value)
        End Set
    End Property

#End Region

#Region " NewPage "

    <Category("Data"), Browsable(True), _
    Description("Determines whether a new page should be inserted before and/or after printing the section."), _
    DefaultValue(GetType(NewPage), "None")> _
    Public Property NewPage() As NewPage
        Get
            Return _section.NewPage
        End Get
        Set(ByVal Value As NewPage)
            UpdateProperty("NewPage", Value)
        End Set
    End Property

#End Region

#End Region

End Class

#End Region

#Region " clsRwARGroupHeader "

''' <summary>
''' Group-header wrapper. Besides the engine's own settings, it manages the grouping field, the sort
''' order and several values packed into the section Name.
''' </summary>
<CLSCompliant(False), DefaultProperty("DataField")> Public Class clsRwARGroupHeader
    Inherits _clsRwARSection

#Region " Constructor "

    Private _section As DataDynamics.ActiveReports.GroupHeader

    ''' <summary>
    ''' Builds the Shared DataField drop-down from the field list as "View.Field" entries. Fields
    ''' whose view equals the User datasource type name are skipped, and a Nothing list yields an
    ''' empty drop-down.
    ''' </summary>
    Public Sub New(ByVal oGroupHeader As DataDynamics.ActiveReports.GroupHeader, ByVal oFieldList As clsRwViewFields)
        MyBase.New(oGroupHeader, oFieldList)
        _section = oGroupHeader

        ' set the DataFieldList
        _DataFieldList = New StringCollection
        If oFieldList Is Nothing Then
            ' ignore!
        Else
            For i As Integer = 0 To oFieldList.Count - 1
                If oFieldList(i).View = RWDatasourceTypes.User.ToString Then
                    ' ignore
                Else
                    _DataFieldList.Add(oFieldList(i).View & "." & oFieldList(i).Field)
                End If
            Next i
        End If
    End Sub

    ''' <summary>
    ''' This overload does not touch _DataFieldList. The drop-down therefore keeps whatever the last
    ''' list-taking constructor built, or Nothing if none has run.
    ''' </summary>
    Public Sub New(ByVal oGroupHeader As DataDynamics.ActiveReports.GroupHeader)
        MyBase.New(oGroupHeader, Nothing)
        _section = oGroupHeader
    End Sub

#End Region

#Region " GroupHeader Properties "

#Region " GroupKeepTogether "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section and its footer will print as a single block on the same page."), _
    DefaultValue(GetType(GroupKeepTogether), "None")> _
    Public Property GroupKeepTogether() As GroupKeepTogether
        Get
            Return _section.GroupKeepTogether
        End Get
        Set(ByVal Value As GroupKeepTogether)
            UpdateProperty("GroupKeepTogether", Value)
        End Set
    End Property

#End Region

#Region " KeepTogether "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section should be printed on a single page."), _
    DefaultValue(False)> _
    Public Property KeepTogether() As Boolean
        Get
            Return _section.KeepTogether
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("KeepTogether", Value)
        End Set
    End Property

#End Region

#Region " RepeatStyle "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section should print with every column or page that the Detail section or associated footer is printed on."), _
    DefaultValue(GetType(RepeatStyle), "None")> _
    Public Property RepeatStyle() As RepeatStyle
        Get
            Return _section.RepeatStyle
        End Get
        Set(ByVal Value As RepeatStyle)
            UpdateProperty("RepeatStyle", Value)
        End Set
    End Property

#End Region

#Region " UnderlayNext "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section should print underneath the following section."), _
    DefaultValue(False)> _
    Public Property UnderlayNext() As Boolean
        Get
            Return _section.UnderlayNext
        End Get
        Set(ByVal value As Boolean)
            ' Unlike the neighbouring setters, this one writes the section directly rather than
            ' through UpdateProperty.
            _section.UnderlayNext = value
        End Set
    End Property

#End Region

#End Region

#Region " Special GroupHeader Properties "

#Region " DataField "

    <Category("Data"), Browsable(True), _
    Description("The field name to bind to the control."), _
    TypeConverter(GetType(DataFieldList))> _
    Public Property DataField() As String
        Get
            Return _section.DataField
        End Get
        Set(ByVal Value As String)

            ' Strips brackets and spaces first, so "[Snapshot].[Accn]" arrives as "Snapshot.Accn".
            Value = Replace(Value, "[", "")
            Value = Replace(Value, "]", "")
            Value = Replace(Value, " ", "")

            ' make certain the view is extracted from the item name
            ' eg: Snapshot.Accn --> Accn
            Dim pos As Integer
            Dim sDatafield As String = ""
            ' The part before the dot becomes DataSource and the part after it becomes the engine
            ' DataField, so "Snapshot.Accn" gives DataSource "Snapshot" and DataField "Accn". A
            ' value without a dot clears both, so a bare field name is not kept.
            pos = IndexOf(Value, ".", True)
            If pos > -1 Then
                sDatafield = Substring(Value, pos + 1)
                Me.DataSource = Substring(Value, 0, pos)
            Else
                sDatafield = ""
                Me.DataSource = ""
            End If

            ' The section's DataField gets only the field part; the view is kept in the Tag
            ' through DataSource.
            UpdateProperty("DataField", sDatafield)

            ' Rebuilds the Name by keeping the first 18 characters, appending the new field and
            ' re-appending the nickname. Nickname is read here from the old Name before it is
            ' overwritten, which is what lets the nickname survive. For example,
            ' "GroupHeader_01_02_Accn__________Total" set to "Snapshot.Date" becomes
            ' "GroupHeader_01_02_Date__________Total".
            Dim n As String = Substring(Me.Name, 0, _DATAFIELD_START) & sDatafield
            If Length(Me.Nickname) > 0 Then
                n = n & NICKNAME_PREFIX & Me.Nickname
            End If
            Me.Name = n

        End Set
    End Property

#End Region

#Region " DataSource "

    ''' <summary>
    ''' Shown read-only in the grid. It is filled as a side effect of setting DataField.
    ''' </summary>
    <Category("Data"), Browsable(True), [ReadOnly](True), _
    Description("The datasource of the selected datafield.")> _
    Public Property DataSource() As String
        Get
            Return Me.GetExtraProperty("DataSource", "Tag")
        End Get
        Set(ByVal Value As String)
            Me.AssignExtraProperty("DataSource", Value, "Tag")
        End Set
    End Property

#End Region

#Region " DataFieldOverride "

    <Category("Z_TESTING"), Browsable(False)> _
    Public WriteOnly Property DataFieldOverride() As String
        Set(ByVal value As String)
            ' Sets the engine DataField exactly as given, without DataField's bracket stripping,
            ' DataSource update or Name rebuild.
            UpdateProperty("DataField", value)
        End Set
    End Property

#End Region

#Region " Nickname "

    ''' <summary>
    ''' The getter returns everything after the first ten-underscore marker found at or beyond
    ''' position 18, or at the end of a shorter name, so the underscores in the fixed prefix are
    ''' never taken for the marker. With no marker, the nickname is empty.
    ''' </summary>
    <Category("Data"), Browsable(True), _
    Description("The nickname by which the section can be referred to when running the report.")> _
    Public Property Nickname() As String
        Get
            ' let me first try to find the nickname
            Dim pos As Integer = Me.Name.IndexOf(NICKNAME_PREFIX, Math.Min(_DATAFIELD_START, Me.Name.Length), StringComparison.Ordinal)
            If pos > -1 Then
                Dim s As String = Substring(Me.Name, pos + NICKNAME_PREFIX.Length)
                Return s
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            ' Spaces become underscores. An existing nickname is replaced by cutting the Name at
            ' its marker; otherwise the marker and the nickname are appended, so "Grand Total" on
            ' "GroupHeader_01_02_Accn" gives "GroupHeader_01_02_Accn__________Grand_Total". An
            ' empty value with no marker still appends the marker, and the getter then returns "".
            Dim sValue As String = Replace(Value, " ", "_")
            Dim pos As Integer = Me.Name.IndexOf(NICKNAME_PREFIX, Math.Min(_DATAFIELD_START, Me.Name.Length), StringComparison.Ordinal)
            If pos > -1 Then
                Dim s As String = Substring(Me.Name, 0, pos)
                Me.Name = s & NICKNAME_PREFIX & sValue
            Else
                Me.Name = Me.Name & NICKNAME_PREFIX & sValue
            End If
        End Set
    End Property

#End Region

#Region " Sort "

    ''' <summary>
    ''' Drop-down limited to the two sort words held in _SortList.
    ''' </summary>
    Private Class SortList
        Inherits System.ComponentModel.StringConverter
        Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
            Return New StandardValuesCollection(_SortList)
        End Function
        Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Shared and fixed. It is built from the two constants below, so the drop-down lists Ascending
    ''' first and then Descending.
    ''' </summary>
    Private Shared _SortList As String() = New String() {_ASCENDING, _DESCENDING}
    <Category("Data"), Browsable(True), _
    Description("The sort order of the section's datafield."), _
    TypeConverter(GetType(SortList)), _
    DefaultValue(_ASCENDING)> _
    Public Property Sort() As String
        Get
            ' Only the first letter, "A" or "D", is stored in the Tag. Anything else, including a
            ' missing entry, reads back as Ascending, which also matches the DefaultValue.
            Dim s As String = Me.GetExtraProperty("Sort", "Tag")
            If s = _ASCENDING.Substring(0, 1) Then
                Return _ASCENDING
            ElseIf s = _DESCENDING.Substring(0, 1) Then
                Return _DESCENDING
            Else
                Return _ASCENDING
            End If
        End Get
        Set(ByVal Value As String)
            ' Value must be non-empty, because Substring(0, 1) needs at least one character. The
            ' exclusive drop-down supplies only the two listed words.
            Me.AssignExtraProperty("Sort", Value.Substring(0, 1), "Tag")
        End Set
    End Property

    Public Const _ASCENDING As String = "Ascending"
    Public Const _DESCENDING As String = "Descending"

#End Region

#End Region

#Region " Special GroupHeader Fields "

#Region " Received "

    ''' <summary>
    ''' Marker of ten underscores that separates the data field from the nickname inside Name.
    ''' </summary>
    Public Const NICKNAME_PREFIX As String = "__________"
    ''' <summary>
    ''' Eighteen characters long, so its positions line up with the constants below. "GroupHeader"
    ''' fills 0–10, underscores sit at 11, 14 and 17, the group set takes 12–13, the selection takes
    ''' 15–16, and the data field starts at 18.
    ''' </summary>
    Public Const GROUPHEADER_NAME_DEFAULT As String = "GroupHeader_______"

#Region " GroupSet "

    <Category("Z_TESTING"), Browsable(False)> _
    Public Property GroupSet() As Integer
        Get
            ' Reads the characters at 12–13 and converts them implicitly to Integer, so "03" gives
            ' 3. It relies on those characters being digits, unlike Selection, which checks with
            ' IsNumeric.
            Return Substring(Me.Name, _GROUPSET_START, _GROUPSET_LENGTH)
        End Get
        Set(ByVal Value As Integer)
            ' Splices Format(Value, "00") into positions 12–13 and keeps the rest of Name. The
            ' formatted text must be exactly two characters, or every later position shifts.
            Me.Name = Substring(Me.Name, 0, _GROUPSET_START) & _
                Format(Value, "00") & _
                Substring(Me.Name, 0 + _GROUPSET_START + _GROUPSET_LENGTH)
        End Set
    End Property

#End Region

#Region " Selection "

    <Category("Z_TESTING"), Browsable(False)> _
    Public Property Selection() As Integer
        Get
            ' Reads positions 15–16. "__" means no selection and reads back as 0 because it is not
            ' numeric.
            Dim s As String = Substring(Me.Name, _SELECTION_START, _SELECTION_LENGTH)
            If IsNumeric(s) Then
                Return s
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Integer)
            Dim s As String
            ' Zero is written as "__" so that the getter's IsNumeric check yields 0 again. Other
            ' values must format to exactly two characters, such as 7 to "07", to keep the data
            ' field at position 18.
            If Value = 0 Then
                s = "__"
            Else
                s = Format(Value, "00")
            End If
            Me.Name = Substring(Me.Name, 0, _SELECTION_START) & _
                s & _
                Substring(Me.Name, 0 + _SELECTION_START + _SELECTION_LENGTH)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' These fixed positions inside Name must match the layout of GROUPHEADER_NAME_DEFAULT. They
    ''' are shared by DataField, Nickname, GroupSet and Selection.
    ''' </summary>
    Const _GROUPSET_START As Integer = 12
    Const _GROUPSET_LENGTH As Integer = 2
    Const _SELECTION_START As Integer = 15
    Const _SELECTION_LENGTH As Integer = 2
    Const _DATAFIELD_START As Integer = 18

#End Region

#End Region

#Region " GroupHeader Add-On Properties "

#Region " NewPage "

    <Category("Data"), Browsable(True), _
    Description("Determines whether a new page should be inserted before and/or after printing the section."), _
    DefaultValue(GetType(NewPage), "None")> _
    Public Property NewPage() As NewPage
        Get
            Return _section.NewPage
        End Get
        Set(ByVal Value As NewPage)
            UpdateProperty("NewPage", Value)
        End Set
    End Property

#End Region

#Region " ColumnLayout "

    <Category("Columns"), Browsable(True), _
    Description("Determines if section should use the same column layout of the detail section. (Only matters if detail's ColumnCount > 1.)"), _
    DefaultValue(True)> _
    Public Property ColumnLayout() As Boolean
        Get
            Return _section.ColumnLayout
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("ColumnLayout", Value)
        End Set
    End Property

#End Region

#End Region

#Region " Class-Specific Objects "

#Region " SortOrderList "

    ''' <summary>
    ''' Converter behind the DataField drop-down. It reads the Shared _DataFieldList set by the
    ''' constructor.
    ''' </summary>
    Private Class DataFieldList
        Inherits System.ComponentModel.StringConverter
        Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
            Return New StandardValuesCollection(_DataFieldList)
        End Function
        Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Shared across all group headers, so it holds the field list of the last constructor that
    ''' took one.
    ''' </summary>
    Private Shared _DataFieldList As StringCollection

#End Region

#End Region

End Class

#End Region

#Region " clsRwARPageFooter "

''' <summary>
''' Page-footer wrapper that takes a plain Section and passes no field list.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARPageFooter
    Inherits _clsRwARSection

#Region " Constructor "

    Private _section As DataDynamics.ActiveReports.Section

    Public Sub New(ByVal pagefooter As DataDynamics.ActiveReports.Section)
        ' Passing Nothing still rebuilds the Shared suppression list, leaving only "(none)" for
        ' every section until another constructor refills it.
        MyBase.New(pagefooter, Nothing)
        _section = pagefooter
    End Sub

#End Region

#Region " PageFooter Properties "

#Region " SuppressByField "

    ''' <summary>
    ''' Hides the inherited SuppressByField from the grid with Browsable(False). It always returns
    ''' "" and ignores any value assigned.
    ''' </summary>
    <TypeConverter(GetType(String)), Browsable(False), Category("Z_TESTING")> _
    Public Property SuppressByField() As String
        ' not yet assigned
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
            ' because no SuppressByField functionality
        End Set
    End Property

#End Region

#End Region

End Class

#End Region

#Region " clsRwARPageHeader "

''' <summary>
''' Page-header wrapper built the same way as clsRwARPageFooter, with the same effect on the Shared
''' suppression list.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARPageHeader
    Inherits _clsRwARSection

#Region " Constructor "

    Private _section As DataDynamics.ActiveReports.Section

    Public Sub New(ByVal pageheader As DataDynamics.ActiveReports.Section)
        MyBase.New(pageheader, Nothing)
        _section = pageheader
    End Sub

#End Region

#Region " PageHeader Properties "

#Region " SuppressByField "

    ''' <summary>
    ''' Same inert SuppressByField as the page footer: it reads "" and discards writes.
    ''' </summary>
    <TypeConverter(GetType(String)), Browsable(False), Category("Z_TESTING")> _
    Public Property SuppressByField() As String
        ' not yet assigned
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
            ' because no SuppressByField functionality
        End Set
    End Property

#End Region

#End Region

End Class

#End Region

#Region " clsRwARReportFooter "

''' <summary>
''' Report-footer wrapper that exposes KeepTogether, PrintAtBottom and NewPage, plus an inert
''' SuppressByField.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARReportFooter
    Inherits _clsRwARSection

#Region " Constructor "

    Private _section As DataDynamics.ActiveReports.ReportFooter

    Public Sub New(ByVal reportfooter As DataDynamics.ActiveReports.ReportFooter)
        ' The omitted optional field list defaults to Nothing, so this constructor also resets the
        ' Shared suppression list to just "(none)".
        MyBase.New(reportfooter)
        _section = reportfooter
    End Sub

#End Region

#Region " ReportFooter Properties "

#Region " KeepTogether "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section should be printed on a single page."), _
    DefaultValue(False)> _
    Public Property KeepTogether() As Boolean
        Get
            Return _section.KeepTogether
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("KeepTogether", Value)
        End Set
    End Property

#End Region

#Region " PrintAtBottom "

    <Category("Behavior"), Browsable(True), _
    Description("Determines if section should be printed at the bottom of the page immediately before any page footer section."), _
    DefaultValue(False)> _
    Public Property PrintAtBottom() As Boolean
        Get
            Return _section.PrintAtBottom
        End Get
        Set(ByVal Value As Boolean)
            UpdateProperty("PrintAtBottom", Value)
        End Set
    End Property

#End Region

#Region " NewPage "

    <Category("Data"), Browsable(True), _
    Description("Determines whether a new page should be inserted before and/or after printing the section."), _
    DefaultValue(GetType(NewPage), "None")> _
    Public Property NewPage() As NewPage
        Get
            Return _section.NewPage
        End Get
        Set(ByVal Value As NewPage)
            UpdateProperty("NewPage", Value)
        End Set
    End Property

#End Region

#Region " SuppressByField "

    ''' <summary>
    ''' Hidden and inert, like the page sections' SuppressByField.
    ''' </summary>
    <Category("Z_TESTING"), Browsable(False), TypeConverter(GetType(String))> _
    Public Property SuppressByField() As String
        ' not yet assigned
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
            ' because no SuppressByField functionality
        End Set
    End Property

#End Region

#End Region

End Class

#End Region

#Region " clsRwARReportHeader "

''' <summary>
''' Report-header wrapper that exposes only NewPage and an inert SuppressByField.
''' </summary>
<CLSCompliant(False)> Public Class clsRwARReportHeader
    Inherits _clsRwARSection

#Region " Constructor "

    Private _section As DataDynamics.ActiveReports.ReportHeader

    Public Sub New(ByVal reportheader As DataDynamics.ActiveReports.ReportHeader)
        MyBase.New(reportheader, Nothing)
        _section = reportheader
    End Sub

#End Region

#Region " ReportHeader Properties "

#Region " NewPage "

    <Category("Data"), Browsable(True), _
    Description("Determines whether a new page should be inserted before and/or after printing the section."), _
    DefaultValue(GetType(NewPage), "None")> _
    Public Property NewPage() As NewPage
        Get
            Return _section.NewPage
        End Get
        Set(ByVal Value As NewPage)
            UpdateProperty("NewPage", Value)
        End Set
    End Property

#End Region

#Region " SuppressByField "

    ''' <summary>
    ''' Reads "" and discards writes, keeping the base property out of the grid.
    ''' </summary>
    <Browsable(False), Category("Z_TESTING"), _
    TypeConverter(GetType(String))> _
    Public Property SuppressByField() As String
        ' not yet assigned
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
            ' because no SuppressByField functionality
        End Set
    End Property

#End Region

#End Region

End Class

#End Region
