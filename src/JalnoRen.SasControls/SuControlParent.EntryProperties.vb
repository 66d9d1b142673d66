' Holds the backing state and designer-facing properties of an entry control made of an entry box,
' an optional second entry box, a label and a search button. Most properties are plain get/set
' pairs over a private field. AllowComma, Decimals, Increment, Maximum and Minimum instead read
' and write the NumericUpDown whenever the entry box is one, so the value lives in whichever place
' matches the current entry box. Editable is the hub for editability: Enabled routes to it, and it
' drives read-only state, the search button, tab stops, drop-down buttons and colors through
' EditableColors. The two validation-message builders fall back to each other once when their
' field list yields only blanks, then push the result to the tooltip.
Imports System.ComponentModel
Imports JalnoRen.Interfaces

Partial Public Class SuControlParent
    Inherits System.Windows.Forms.UserControl
    Implements ISasControls
    Implements ICloneable


    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Applied after InitializeComponent so that, within the constructor, MiddleLeft is the
        ' last alignment assigned to the label.
        lblEntry.TextAlign = Drawing.ContentAlignment.MiddleLeft
    End Sub

#Region "VARIABLES"

    ''' <summary>
    ''' Initial values here match the DefaultValue attributes on the matching properties, for
    ''' example AllowComma, AllowNegatives and AllowZeros True, and Decimals 2. The designer does
    ''' not write a property whose value equals its DefaultValue, so an initializer and its
    ''' attribute must change together, or a form set to the attribute's value would load with the
    ''' initializer's value instead.
    ''' </summary>
    Dim bolAllowComma As Boolean = True
    Dim bolAllowDecimals As Boolean = True
    Dim bolAllowDuplidateIDs As Boolean = False
    Dim bolAllowLkupNotFound As Boolean = False
    Dim bolAllowNegatives As Boolean = True
    Dim bolAllowNulls As Boolean = True
    Dim bolAllowZeros As Boolean = True
    Dim bolAssumeDecimal As Boolean = False
    Dim bolCalendarInitialized As Boolean = False
    Dim bolCalendarVisible As Boolean = False
    Dim bolCompositeKey As Boolean = False
    Dim bolDecimalTime As Boolean = False
    Dim bolDoDefault As Boolean = True
    Dim bolEditable As Boolean = True
    ''' <summary>
    ''' Protected so derived controls can set and test the modified state directly.
    ''' </summary>
    Protected bolModified As Boolean = False
    Dim bolModifiedAlready As Boolean = False
    Dim bolHidden As Boolean = False
    Dim bolIDColumn As Boolean = False
    Dim bolIgnoreAddNew As Boolean = False
    Dim bolIgnoreEdit As Boolean = False
    Dim bolIgnoreDataChanged As Boolean = False
    Dim bolIgnoreDataRowChanged As Boolean = True
    Dim bolIgnoreSave As Boolean = False
    Dim bolIgnoreValidate As Boolean = False
    Dim bolIncrementable As Boolean = False
    Dim bolInitialized As Boolean = False '<added 10/3/06 to speed load 
    Dim bolQuickTab As Boolean = False
    Dim bolRepeat As Boolean = False
    Dim bolRequired As Boolean = False
    Dim bolSearchAddIfEmpty As Boolean = False
    Dim bolSearchAddButton As Boolean = True
    Dim bolSearchBarControl As Boolean = False
    Dim bolSearchByRecord As Boolean = False
    Dim bolSearchEditButton As Boolean = True
    Dim bolSearchPerform As Boolean = True
    Dim bolSearchSettingsSaved As Boolean = False
    Dim bolTextTrim As Boolean = True
    Dim bolTextBoxValidatedEventRaised As Boolean = False
    Dim bolUpdateReferences As Boolean = True
    Dim bolValidationRequiresAdditional As Boolean = False
    Dim bolTextChangedRunning As Boolean = False

    'added so don't need be empty to fill defaults
    Dim bytDecimals As Byte = 2
    Dim bytDisplayDecimals As Byte = 2

    ''' <summary>
    ''' Protected, like bytLabelPosition, so derived controls can read the edit type without going
    ''' through EditType, whose setter also changes MaxLength.
    ''' </summary>
    Protected bytEditType As EditTypes = EditTypes.AnyType
    Dim bytValidCode As ValidationCodes = ValidationCodes.Unknown
    Protected bytLabelPosition As LabelPositions = LabelPositions.Left
    Dim bytSearchImage As SearchImages = SearchImages.MagnifyingGlass
    Dim bytTimeCardTimeDisplay As TimeCardTimeDisplays = TimeCardTimeDisplays.Regular

    Dim decIncrement As Decimal = 1

    ''' <summary>
    ''' Zero in these NortaNix.SU enum fields is the unset state that the &lt;&gt; 0 checks in the
    ''' message builders below test for.
    ''' </summary>
    Dim intDataTableName As NortaNix.SU.Tables = 0
    Dim intDataFieldName As NortaNix.SU.Fields = 0
    Dim intKeyFieldName As NortaNix.SU.Fields = 0
    Dim intMinimumTextLength As Integer = 0
    Dim intProcedureSearch As NortaNix.SU.Procedures.Search = 0
    Dim intProcedureComboSearch As NortaNix.SU.Procedures.Search = 0
    Dim intProcedureSelect As NortaNix.SU.Procedures.Select = 0
    Dim intProcedureLookup As NortaNix.SU.Procedures.LookUp = 0
    ''' <summary>
    ''' One-element array (upper bound 0) whose only entry starts at 0, so the intRefFieldName(0)
    ''' &lt;&gt; 0 test in GetValidationMessageSearch skips the reference fields until names are
    ''' assigned.
    ''' </summary>
    Dim intRefFieldName(0) As NortaNix.SU.Fields
    Dim intSearchKeyFieldName As NortaNix.SU.Fields = 0
    Dim intSearchTextFieldName As NortaNix.SU.Fields = 0
    ''' <summary>
    ''' Same one-element shape as intRefFieldName; GetValidationMessageSearch uses the search fields
    ''' only when element 0 is non-zero.
    ''' </summary>
    Dim intSearchRefFieldName(0) As NortaNix.SU.Fields
    Dim intTextFieldName As NortaNix.SU.Fields = 0
    ' added 8.11.2006 to support composite keys
    Dim intFieldSequence As Short = 0
    Dim intAdditionalSelectInfo As NortaNix.SU.AdditionalSelectInfo = 0

    Dim dvSearch As New DataView

    ''' <summary>
    ''' Five entries each (indexes 0 to 4) in locLabel, locText and sizMe; locLabel is Protected so
    ''' derived controls can read the saved label positions.
    ''' </summary>
    Protected locLabel(4) As Point   'for Control Bar Initialization
    Dim locText(4) As Point    'for Control Bar Initialization
    Dim sizMe(4) As Size       'for Control Bar Initialization

    ''' <summary>
    ''' Start as DBNull.Value rather than Nothing, so an unset key or default is already a database
    ''' null value.
    ''' </summary>
    Dim objPrimaryKey As Object = DBNull.Value
    Protected objDefaultValue As Object = DBNull.Value
    Dim strBeforeEdit As String = ""
    Dim strBeforeEdit2 As String = ""
    Dim strDataGroup As String = "" '<added 10/06 to select specific sets of tables
    Dim strDefaultText As String = ""
    Dim strHelpTopic As String = ""
    Dim strMask As String = ""
    Dim strOwnerName As String = ""
    Dim strOriginalText As String = ""
    Dim strPreviousText As String = ""
    ''' <summary>
    ''' Unlike the other strings this one has no initializer and starts as Nothing.
    ''' </summary>
    Dim strSearchMessage As String
    Dim strSearchTitle As String = ""
    Dim strToolTipOverride As String = ""
    Dim strValidationMessageError As String = ""
    Dim strValidationMessageWarning As String = ""
    Protected strValidationMessageReference As String = ""

    ''' <summary>
    ''' Read through AmTo and AmFrom; the initial text matches those properties' DefaultValue
    ''' attributes, so the two must change together.
    ''' </summary>
    Dim strAmTo As String = "11:59"
    Dim strAmFrom As String = "07:00"

    ' *****************
    ' Added 5/05 to protect controls that work with business layers

    Private WithEvents cEntryBox2 As New Control
    ''' <summary>
    ''' cEntryBox2, cmdSearch and lblEntry are created with New, so they are not Nothing at start:
    ''' EditableColors recolors the placeholder Control and EnableSearchButton acts on this button
    ''' until the properties replace them. Because they are WithEvents, assigning a new control
    ''' through a property moves any Handles handlers to the new instance.
    ''' </summary>
    Private WithEvents cmdSearch As New Button
    ''' <summary>
    ''' Declared without New, so it stays Nothing until a calendar is assigned.
    ''' </summary>
    Private WithEvents calSuEntry As MonthCalendar 'control used to select a date to put in cEntryBox
    Private WithEvents lblEntry As New Label


#End Region

#Region "EXTERNAL PROPERTIES"

    <Category("Data"), _
     Browsable(True), _
     Description("The data control used to populate the text boxes."), _
     DefaultValue(GetType(SuDataControl), Nothing)> _
    Public Property SuDataControl() As SuDataControl
        Get
            Return dcSuDataControl
        End Get
        Set(ByVal Value As SuDataControl)
            dcSuDataControl = Value
        End Set
    End Property

    ReadOnly Property ISuDataControl() As ISuDataControl Implements ISasControls.ISuDataControl
        Get
            ' Returns the same object as SuDataControl, typed as the interface; there is no
            ' setter, so it changes only through SuDataControl.
            Return dcSuDataControl
        End Get
    End Property

    ' *** Added 12.23.2006 to provide a Business Layer for data entry

    <Browsable(False)> _
Property BusLayer() As IBusiness Implements ISasControls.BusLayer
        Get
            Return mBusLayer
        End Get
        Set(ByVal Value As IBusiness)
            ' In design mode the value is dropped, so the designer never stores a business layer
            ' or runs its setup. At run time a non-Nothing layer receives this control through
            ' SetControlProperties so it can configure it, while assigning Nothing only clears the
            ' reference.
            If Me.DesignMode Then Exit Property
            mBusLayer = Value
            If Not (mBusLayer Is Nothing) Then mBusLayer.SetControlProperties(Me)
        End Set
    End Property
    'End of added 12.23.2006


#Region "Controls"

    ''' <summary>
    ''' Protected so only this class and derived controls swap the entry box. Properties such as
    ''' Decimals, Increment and Maximum test its runtime type on every access, so values set while
    ''' it is not a NumericUpDown stay in their backing fields.
    ''' </summary>
    <Browsable(False), _
    Description("TextBox or UpDown or Dropdown control"), _
    Category("Shared Objects")> _
    Protected Property EntryBox() As Control
        Get
            Return cEntryBox
        End Get
        Set(ByVal Value As Control)
            'moved cEntryBox from external to external to shared 1/30/05
            cEntryBox = Value
        End Set
    End Property

    <Browsable(False), _
    Category("Shared Objects"), _
    Description("TextBox or UpDown or Dropdown control")> _
    Protected Property EntryBox2() As Control
        Get
            Return cEntryBox2
        End Get
        Set(ByVal Value As Control)
            cEntryBox2 = Value
        End Set
    End Property
    <Browsable(False), _
    Category("Shared Objects"), _
    Description("Entry Label")> _
    Friend Property EntryLabel() As Label
        Get
            Return lblEntry
        End Get
        Set(ByVal Value As Label)
            lblEntry = Value
        End Set
    End Property

    <Browsable(False), _
     Category("Shared Objects"), _
    DefaultValue(GetType(SuRepeatBar), Nothing), _
     Description("Sets repeat information when textbox gets focus.")> _
    Property RepeatBar() As SuRepeatBar
        Get
            Return barRepeat
        End Get
        Set(ByVal Value As SuRepeatBar)
            barRepeat = Value
        End Set
    End Property

    <Browsable(False), _
    Category("Shared Objects"), _
    Description("Search Button")> _
    Friend Property SearchButton() As Button
        Get
            Return cmdSearch
        End Get
        Set(ByVal Value As Button)
            cmdSearch = Value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing when SearchButton has been set to Nothing. Only the button changes and
    ''' bolEditable is left alone, so a later Editable assignment sets the button's Enabled again
    ''' from bolEditable.
    ''' </summary>
    Public Sub EnableSearchButton(ByVal SearchButtonEnabled As Boolean)
        If cmdSearch Is Nothing Then Exit Sub
        cmdSearch.Enabled = SearchButtonEnabled
    End Sub


#End Region

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' Holds any object without inspecting it here; Browsable(False) keeps it out of the property
    ''' grid.
    ''' </summary>
    <Category("Data"), _
    Browsable(False), _
        Description("Additional information needed to validate."), _
         DefaultValue(GetType(Object), Nothing)> _
    Public Overridable Property ValidationInformation() As Object
        Get
            Return objValidationInformation
        End Get
        Set(ByVal Value As Object)
            objValidationInformation = Value
        End Set
    End Property

    ' ++++++++++++++++++++++++++++++++++++++++++
    ' EditTtpe properties and types to define default behaviour.
    ' not changeable in design mode
    ' designer changes do not link to variables
    ' EnumByte types
    '    Width               Maximum
    ' InDesign    Text       ControlBox
    '

    ' Comma  Negatives  Decimals DisplayDecimals
    ' DecimalTime    length     SpacesOK 

    ' ValidationMask      Check on KeyPress


    <Category("Data"), _
    Description("For numeric entries: Display with comma/allow user to key comma"), _
    DefaultValue(True)> _
    Public Overridable Property AllowComma() As Boolean
        Get
            ' While the entry box is a NumericUpDown the setting is its ThousandsSeparator, and
            ' bolAllowComma is neither read nor written. For any other entry box the field is
            ' used, so changing the entry box type changes which value this property reports.
            If TypeOf cEntryBox Is NumericUpDown Then
                Return DirectCast(cEntryBox, NumericUpDown).ThousandsSeparator
            Else
                Return bolAllowComma
            End If
        End Get
        Set(ByVal Value As Boolean)
            If TypeOf cEntryBox Is NumericUpDown Then
                DirectCast(cEntryBox, NumericUpDown).ThousandsSeparator = Value
            Else
                bolAllowComma = Value
            End If
        End Set
    End Property

    <Category("Data"), _
    Description("For numeric entries: Allows decimal entries"), _
    DefaultValue(True)> _
    Public Overridable Property AllowDecimals() As Boolean
        Get
            Return bolAllowDecimals
        End Get
        Set(ByVal Value As Boolean)
            bolAllowDecimals = Value
        End Set
    End Property


    <Category("Data"), _
   Browsable(False), _
      DefaultValue(False), _
       Description("For Room ID duplicated in multiple buildings.")> _
Public Property AllowDuplidateIDs() As Boolean
        Get
            Return bolAllowDuplidateIDs
        End Get
        Set(ByVal Value As Boolean)
            bolAllowDuplidateIDs = Value
        End Set
    End Property

    <Category("Data"), _
   DefaultValue(True), _
    Description("For numeric entries: Allow negative entries.")> _
    Public Overridable Property AllowNegatives() As Boolean
        Get
            Return bolAllowNegatives
        End Get
        Set(ByVal Value As Boolean)
            bolAllowNegatives = Value
        End Set
    End Property


    <Category("Data"), _
    DefaultValue(True), _
    Browsable(True), _
    Description("Will allow zero in a required field.")> _
    Public Overridable Property AllowZeros() As Boolean
        Get
            Return bolAllowZeros
        End Get
        Set(ByVal Value As Boolean)
            bolAllowZeros = Value
        End Set
    End Property

    <Category("Data"), _
       Browsable(True), _
    DefaultValue(False), _
    Description("Will not automatically display an error if Lookup fails.")> _
    Public Overridable Property AllowLookUpNotFound() As Boolean
        Get
            Return bolAllowLkupNotFound
        End Get
        Set(ByVal Value As Boolean)
            bolAllowLkupNotFound = Value
        End Set
    End Property

    <Category("Data"), _
     DefaultValue(CByte(2)), _
     Description("For numeric entries: Maximum number of digits allowed after the decimal. Leave 0 for unlimited.")> _
    Public Overridable Property Decimals() As Byte
        Get
            ' Same split as AllowComma, using DecimalPlaces. For a NumericUpDown the value is
            ' applied directly, so 0 shows no decimal places there.
            If TypeOf cEntryBox Is NumericUpDown Then
                Return DirectCast(cEntryBox, NumericUpDown).DecimalPlaces
            Else
                Return bytDecimals
            End If
        End Get
        Set(ByVal Value As Byte)
            If TypeOf cEntryBox Is NumericUpDown Then
                DirectCast(cEntryBox, NumericUpDown).DecimalPlaces = Value
            Else
                bytDecimals = Value
            End If
        End Set
    End Property

    <Category("Data"), _
        Browsable(False), _
        Description("Use Decimal time (1.75 for 1:45)"), _
         DefaultValue(False)> _
    Public Overridable Property DecimalTime() As Boolean
        Get
            Return bolDecimalTime
        End Get
        Set(ByVal Value As Boolean)
            bolDecimalTime = Value
        End Set
    End Property


    <Category("Data"), _
       Browsable(True), _
      DefaultValue(True), _
      Description("Will fill default value if blank.")> _
    Public Overridable Property DoDefault() As Boolean
        Get
            Return bolDoDefault
        End Get
        Set(ByVal Value As Boolean)
            bolDoDefault = Value
        End Set
    End Property

    ''' <summary>
    ''' Overloads hides the inherited Enabled, so reading or setting it through this class goes to
    ''' Editable. Setting False leaves the base Enabled untouched but makes the entry read-only,
    ''' disables the search button and greys the colors. Code that holds the control as a plain
    ''' Control still reaches the base Enabled.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return Me.Editable
        End Get
        Set(ByVal Value As Boolean)
            Me.Editable = Value
        End Set
    End Property

    ''' <summary>
    ''' The order matters: bolEditable is stored first because EditableColors reads Enabled, which
    ''' reads it back. For example, Editable = False sets TextBoxReadOnly True, disables the search
    ''' button, removes the tab stop, hides the drop-down button on the date-time or combo editor
    ''' and paints ControlLight.
    ''' </summary>
    Public Overridable Property Editable() As Boolean Implements ISasControls.Editable
        Get
            Return bolEditable
        End Get
        Set(ByVal Value As Boolean)
            bolEditable = Value
            TextBoxReadOnly = Not bolEditable
            If Not cmdSearch Is Nothing Then
                cmdSearch.Enabled = bolEditable
            End If
            ' A read-only control is skipped when tabbing; QuickTab may set TabStop again while
            ' the control is not editable.
            Me.TabStop = bolEditable
            ' Other entry box types get no drop-down change here, only the read-only state and
            ' colors.
            If TypeOf EntryBox Is Infragistics.Win.UltraWinEditors.UltraDateTimeEditor Then
                If bolEditable Then
                    DirectCast(EntryBox, Infragistics.Win.UltraWinEditors.UltraDateTimeEditor).DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
                Else
                    DirectCast(EntryBox, Infragistics.Win.UltraWinEditors.UltraDateTimeEditor).DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
                End If
            ElseIf TypeOf EntryBox Is Infragistics.Win.UltraWinGrid.UltraCombo Then
                If bolEditable Then
                    DirectCast(EntryBox, Infragistics.Win.UltraWinGrid.UltraCombo).DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
                Else
                    DirectCast(EntryBox, Infragistics.Win.UltraWinGrid.UltraCombo).DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Never
                End If
            End If
            EditableColors(Value)
        End Set
    End Property

    ''' <summary>
    ''' The Window colors need both EditableValue and Enabled, which is bolEditable. Called from
    ''' Editable the two agree. Called directly with True while bolEditable is False, the box still
    ''' gets ControlLight. ForeColor is WindowText in every branch, so only the background differs
    ''' between editable and read-only.
    ''' </summary>
    Public Overridable Sub EditableColors(ByVal EditableValue As Boolean)
        'set back color for EntryBox
        If Not cEntryBox Is Nothing Then
            If EditableValue And Enabled = True Then
                cEntryBox.BackColor = SystemColors.Window
                cEntryBox.ForeColor = SystemColors.WindowText
            Else
                cEntryBox.BackColor = SystemColors.ControlLight
                cEntryBox.ForeColor = SystemColors.WindowText
            End If
        End If
        'Added 3/3/06 for EntryBox2 if it exists
        If Not cEntryBox2 Is Nothing Then
            If EditableValue And Enabled = True Then
                cEntryBox2.BackColor = SystemColors.Window
                cEntryBox2.ForeColor = SystemColors.WindowText
            Else
                cEntryBox2.BackColor = SystemColors.ControlLight
                cEntryBox2.ForeColor = SystemColors.WindowText
            End If
        End If

    End Sub

    <Category("Data"), _
    Description("This is the type of data that can be keyed into the textbox"), _
    DefaultValue(GetType(EditTypes), "AnyType")> _
    Public Overridable Property EditType() As EditTypes
        Get
            Return bytEditType
        End Get
        Set(ByVal Value As EditTypes)
            bytEditType = Value
            'change properties for each type here
            Select Case bytEditType
                Case EditTypes.SocSecType
                    Me.MaxLength = 11
                Case EditTypes.DateType
                    Me.MaxLength = 10
                Case EditTypes.FiscalType
                    MaxLength = 7
            End Select
        End Set
    End Property
    '+++++++++++++++++++++++++++++++++++++++++++

    <Category("Data"), _
         Browsable(False), _
         DefaultValue(0), _
         Description("Field Sequence for Composite Key processing. Zero is first.")> _
    Public Overridable Property FieldSequence() As Short Implements ISasControls.FieldSequence
        Get
            Return intFieldSequence
        End Get
        Set(ByVal Value As Short)
            intFieldSequence = Value
        End Set
    End Property

    <Category("Data"), _
           Browsable(False), _
          DefaultValue(GetType(String), "07:00"), _
        Description("to force AM/PM in time string, paired with strAMTo")> _
        Public Overridable Property AmFrom() As String
        Get
            Return strAmFrom
        End Get
        Set(ByVal Value As String)
            strAmFrom = Value
        End Set
    End Property

    <Category("Data"), _
   Browsable(False), _
  DefaultValue(GetType(String), "11:59"), _
   Description("to force AM/PM in time string, paired with strAMFrom")> _
    Public Overridable Property AmTo() As String
        Get
            Return strAmTo
        End Get
        Set(ByVal Value As String)
            strAmTo = Value
        End Set
    End Property


    ' ++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Move focus"

    <Category("Data"), _
    DefaultValue(False), _
    Description("If true, a +/- in the first character will cause the numeric portion of the text to increment or decrement the previous value.")> _
    Public Overridable Property Incrementable() As Boolean
        Get
            Return bolIncrementable
        End Get
        Set(ByVal Value As Boolean)
            bolIncrementable = Value
        End Set
    End Property

    <Category("Data"), _
    Browsable(True), _
     DefaultValue(GetType(Decimal), "1"), _
     Description("Gets or sets the increment when the up/down buttons are clicked, or +/-")> _
     Property Increment() As Decimal
        Get
            ' Same NumericUpDown split as Decimals. For other entry boxes decIncrement holds the
            ' step, starting at 1.
            If TypeOf EntryBox Is NumericUpDown Then
                Return DirectCast(EntryBox, NumericUpDown).Increment
            Else
                Return decIncrement
            End If
        End Get
        Set(ByVal Value As Decimal)
            If TypeOf EntryBox Is NumericUpDown Then
                DirectCast(EntryBox, NumericUpDown).Increment = Value
            Else
                decIncrement = Value
            End If
        End Set
    End Property

    <Category("Data"), _
    Browsable(True), _
    DefaultValue(GetType(Decimal), "0"), _
    Description("Gets & sets the Maximum value for the up-Down control. Can be used in code for the other controls")> _
    Public Overridable Property Maximum() As Decimal
        Get
            ' A NumericUpDown keeps Minimum no greater than Maximum by moving the other bound when
            ' one is set past it. decMaximum and decMinimum get no such adjustment here.
            If TypeOf EntryBox Is NumericUpDown Then
                Return CType(EntryBox, NumericUpDown).Maximum
            Else
                Return decMaximum
            End If
        End Get
        Set(ByVal Value As Decimal)
            If TypeOf EntryBox Is NumericUpDown Then
                DirectCast(EntryBox, NumericUpDown).Maximum = Value
            Else
                decMaximum = Value
            End If
        End Set
    End Property

    <Category("Data"), _
    Browsable(True), _
    DefaultValue(GetType(Decimal), "0"), _
    Description("Gets & sets the Minimum value for the up-Down control. Can be used in code for the other controls")> _
    Public Overridable Property Minimum() As Decimal
        Get
            If TypeOf EntryBox Is NumericUpDown Then
                Return CType(EntryBox, NumericUpDown).Minimum
            Else
                Return decMinimum
            End If
        End Get
        Set(ByVal Value As Decimal)
            If TypeOf EntryBox Is NumericUpDown Then
                DirectCast(EntryBox, NumericUpDown).Minimum = Value
            Else
                decMinimum = Value
            End If
        End Set
    End Property

    ' ++++++++++++++++++++++++++++++++++++++++++++
    ' one time (but repeated as necessary) processing on unvalidated controls

    Property QuickTab() As Boolean Implements ISasControls.QuickTab
        Get
            Return bolQuickTab
        End Get
        Set(ByVal Value As Boolean)
            bolQuickTab = Value
            ' A tabstop needs focus before it taken out: placement in tab order not fixed
            Me.SearchTabStop = Not bolQuickTab
            ' TabStop is touched only when the control is not editable; an editable control keeps
            ' the tab stop Editable gave it. For example, Editable False and then QuickTab False
            ' puts the tab stop back on a read-only control, and QuickTab True takes it off again.
            If Not bolEditable Then Me.TabStop = Not bolQuickTab
        End Set
    End Property

    Property Repeat() As Boolean Implements ISasControls.Repeat
        Get
            Return bolRepeat
        End Get
        Set(ByVal Value As Boolean)
            bolRepeat = Value
        End Set
    End Property

    Property Required() As Boolean Implements ISasControls.Required
        Get
            Return bolRequired
        End Get
        Set(ByVal Value As Boolean)
            bolRequired = Value
        End Set
    End Property

    ' Set by the business layer's SetControlProperties for the lookups it describes.
    <Browsable(False)> Public Property SystemTable As Boolean
    <Browsable(False)> Public Property IncludeGroup As Boolean
    <Browsable(False)> Public Property IsSate As Boolean
#End Region

    <Category("Data"), _
    Browsable(False), _
      DefaultValue(False), _
        Description("Set to know it is in Validation Events.")> _
    Public Overridable Property TextBoxValidatedEventRaised() As Boolean
        Get
            Return bolTextBoxValidatedEventRaised
        End Get
        Set(ByVal Value As Boolean)
            bolTextBoxValidatedEventRaised = Value
        End Set
    End Property

    <Category("Data"), _
     DefaultValue(True), _
      Description("Trim leading and trailing blanks from keyed data.")> _
    Public Overridable Property TextTrim() As Boolean
        Get
            Return bolTextTrim
        End Get
        Set(ByVal Value As Boolean)
            bolTextTrim = Value
        End Set
    End Property

    <Category("Data"), _
       DefaultValue(""), _
    Description("If not blank, only these characters are permitted.")> _
    Public Overridable Property ValidationMask() As String
        Get
            Return strMask
        End Get
        Set(ByVal Value As String)
            strMask = Value
        End Set
    End Property

    <Category("Data"), _
    Browsable(False), _
    DefaultValue(""), _
    Description("The message created by the textbox if the format of the data entry is invalid.")> _
    Public Overridable Property ValidationMessageError() As String
        Get
            Return strValidationMessageError
        End Get
        Set(ByVal Value As String)
            strValidationMessageError = Value
            ' Unlike the warning, the error message is always shown when set, through
            ' SetValidationMessage.
            SetValidationMessage()
        End Set
    End Property

    <Category("Data"), _
    Browsable(False), _
    DefaultValue(""), _
    Description("More information such as the item description.")> _
    Public Overridable Property ValidationMessageReference() As String
        Get
            Return strValidationMessageReference
        End Get
        Set(ByVal Value As String)
            strValidationMessageReference = Value
            ' Setting the reference text also pushes it into the tooltip through ToolTipInfoText,
            ' as the two builders below do.
            ToolTipInfoText(Value)
        End Set
    End Property

    ''' <summary>
    ''' Joins the value of each reference field of dr, each followed by a space, so values A and B
    ''' give "A B " with the trailing space kept. If the join is only blanks and Retry is False, it
    ''' returns GetValidationMessageSearch(dr, True) instead. Passing True stops the two functions
    ''' from calling each other more than once. When dr is Nothing or RefFieldName is 0 there is no
    ''' fallback and the result is empty. Any exception returns "" and leaves the stored reference
    ''' unchanged.
    ''' </summary>
    Protected Overridable Function GetValidationMessageReference(ByVal dr As DataRow, ByVal Retry As Boolean) As String
        Try
            Dim bldMessage As New System.Text.StringBuilder
            If Not dr Is Nothing AndAlso Me.RefFieldName <> 0 Then
                For intCounter As Integer = 0 To Me.intRefFieldName.GetUpperBound(0)
                    bldMessage.Append(EVDEREL.EVDERELStrings.StringValue(dr, Me.RefFieldName(intCounter).ToString) & " ")
                Next
                If "" = bldMessage.ToString.Trim And Retry = False Then
                    Return GetValidationMessageSearch(dr, True)
                End If
            End If
            ' Stored and sent to the tooltip even when empty, so a row without reference values
            ' clears any earlier text.
            strValidationMessageReference = bldMessage.ToString
            ToolTipInfoText(strValidationMessageReference)
            Return strValidationMessageReference
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Uses the search reference fields when the first of them is set, and otherwise the plain
    ''' reference fields. Whichever list is used, an all-blank result with Retry False hands off
    ''' once to GetValidationMessageReference(dr, True). For example, with the search fields unset
    ''' and blank reference values in dr, this builds only spaces, then
    ''' GetValidationMessageReference, called with Retry True, returns what it builds without
    ''' calling back.
    ''' </summary>
    Protected Overridable Function GetValidationMessageSearch(ByVal dr As DataRow, ByVal Retry As Boolean) As String
        Try
            Dim bldMessage As New System.Text.StringBuilder
            If Not dr Is Nothing AndAlso Me.intSearchRefFieldName(0) <> 0 Then
                For intCounter As Integer = 0 To Me.intSearchRefFieldName.GetUpperBound(0)
                    bldMessage.Append(EVDEREL.EVDERELStrings.StringValue(dr, Me.SearchRefFieldName(intCounter).ToString) & " ")
                Next
                If "" = bldMessage.ToString.Trim And Retry = False Then
                    Return GetValidationMessageReference(dr, True)
                End If
            ElseIf Not dr Is Nothing AndAlso Me.intRefFieldName(0) <> 0 Then
                For intCounter As Integer = 0 To Me.intRefFieldName.GetUpperBound(0)
                    bldMessage.Append(EVDEREL.EVDERELStrings.StringValue(dr, Me.RefFieldName(intCounter).ToString) & " ")
                Next
                If "" = bldMessage.ToString.Trim And Retry = False Then
                    Return GetValidationMessageReference(dr, True)
                End If
            End If
            strValidationMessageReference = bldMessage.ToString
            ToolTipInfoText(strValidationMessageReference)
            Return strValidationMessageReference
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The parameter matters only when setting: True also refreshes the shown message through
    ''' SetValidationMessage, and False just stores the text. The getter ignores it.
    ''' </summary>
    <Category("Data"), _
    Browsable(False), _
    DefaultValue(""), _
    Description("The message created by the business logic if the data entered is invalid.")> _
    Public Overridable Property ValidationMessageWarning(ByVal ShowValidationMessage As Boolean) As String
        Get
            Return strValidationMessageWarning
        End Get
        Set(ByVal Value As String)
            strValidationMessageWarning = Value
            If ShowValidationMessage Then SetValidationMessage()
        End Set
    End Property

    ''' <summary>
    ''' Parameterless form: reading returns the stored warning, and setting always shows it by
    ''' passing True.
    ''' </summary>
    <Category("Data"), _
    DefaultValue(""), _
    Description("The message created by the business logic if the data entered is invalid."), _
    Browsable(False)> _
    Public Overridable Property ValidationMessageWarning() As String
        Get
            Return ValidationMessageWarning(False)
        End Get
        Set(ByVal Value As String)
            ValidationMessageWarning(True) = Value
        End Set
    End Property


    ''' <summary>
    ''' With DefaultValue Control, the designer leaves BackColor out of generated code while it
    ''' equals SystemColors.Control; get and set go straight to the base.
    ''' </summary>
    <Category("Appearance"), _
    DefaultValue(GetType(System.Drawing.Color), "Control"), _
   Description("The BackColor for the control.")> _
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value

        End Set
    End Property
#End Region

End Class
