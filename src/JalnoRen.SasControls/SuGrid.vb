' Extends the Infragistics UltraGrid into a grid control that also implements ISasControls and
' ICloneable, and keeps its many behavior switches in private fields that designer-visible
' properties read and write. Option Compare Text makes string comparisons done with Visual Basic
' operators and functions in this file case-insensitive. The constructor calls InitializeComponent
' to create the components container, which Dispose later releases. ColumnValue and ColumnText let
' callers read or write a cell by column key, and quietly fall back when ColumnExists reports that
' the key is absent. Each property setter shown only stores its value in a backing field, so
' setting one changes no grid state by itself.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Printing

Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolTip

Imports JalnoRen.Interfaces
Imports JalnoRen.SasForms
Imports NortaNix.SU
Imports NortaNix.SU.DataAccess
Imports NortaNix.SU.GlobalDeclares
Imports NortaNix

<CLSCompliant(False)>
Partial Public Class SuGrid
  Inherits UltraGrid
  Implements ISasControls
  Implements ICloneable

  ''' <summary>
  ''' These events use named delegate types, so each delegate fixes its handler's signature. Raising
  ''' an event that has no subscribers does nothing.
  ''' </summary>
  Public Event SearchSelected As SearchSelectedEventHandler
  Public Event SearchReturned As SearchReturnedEventHandler
  Public Event CellValidated As CellValidatedEventHandler
  Public Event ButtonClicked As ButtonClickedEventHandler
  Public Event SetGridRow As SetGridRowEventHandler
  Public Event RowFilterActuallyChanged As RowFilterActuallyChangedEventHandler

  ''' <summary>
  ''' The value is fifty. It is also the initial value of AutoResizeMaxCharacters, whose
  ''' DefaultValue attribute repeats it as the string "50", so the two must change together.
  ''' </summary>
  Private Const RowsToResize As Integer = 50

  ''' <summary>
  ''' Each flag's initializer is the value the designer treats as unchanged. Where a property
  ''' carries a DefaultValue attribute, the two must stay equal, as with DoValidate's True and
  ''' bolDoValidate = True. If they differ, the designer writes out or drops settings wrongly.
  ''' </summary>
  Private aUIElementHover As UIElement
  Private bolAddBlankLine As Boolean = False
  Private bolAddButton As Boolean = False
  Private bolAllowFiltering As Boolean = False
  Private bolAllowUserSort As Boolean = True
  Private bolAlwaysSelectOnDoubleClick As Boolean = False
  Private bolAutoResizeHeaders As Boolean = True
  Private bolAllowUserPinning As Boolean = False
  Private bolAssumeDecimal As Boolean = False
  Private bolBalanceFunds As Boolean = False
  Private bolBalancePercents As Boolean = False
  Private bolCalendarInitialized As Boolean = False
  Private bolCalendarVisible As Boolean = False
  Private bolCellToolTip As Boolean = True
  Private bolColumnFormatExecuted As Boolean = False
  Private bolDataIsChanged As Boolean = False
  Private bolDoValidate As Boolean = True
  Private bolDecimalEntered As Boolean = False
  Private bolDeleteButton As Boolean = False
  Private bolDeleteExecute As Boolean = True
  Private bolDidAfterExitEditModeValidation As Boolean = False
  Private bolDontResizeColumn As Boolean = False
  Private bolDontInitialize As Boolean = False
  Private bolDontEnterEditMode As Boolean = False
  Private bolFocused As Boolean = False
  Private bolHeadersVisible As Boolean = True
  Private bolHidden As Boolean = False
  Private bolIgnoreDataChanged As Boolean = False
  Private bolInitialized As Boolean = False
  Private bolInInitializeEvents As Boolean = False
  Private bolInValidationEvents As Boolean = False
  Private bolQuickTab As Boolean = False
  Private bolRepeat As Boolean = False
  Private bolSearchPerform As Boolean = True
  Private bolSelectedCheckBox As Boolean = False
  Private bolSortSelected As Boolean = False
  Private bolSettingDataView As Boolean = False
  Private bolSetToTop As Boolean = True
  Private bolSuppressToolTip As Boolean = False
  Private bolPreferencesSet As Boolean = False
  Private bolSearching As Boolean = False
  ''' <summary>
  ''' Const rather than a field, so its value is fixed at compile time and cannot be set at run
  ''' time.
  ''' </summary>
  Private Const bolUseRowLayout = False
  Private bolValidateColumnType As Boolean = True
  Private bolValidationRequiresAdditional As Boolean = False
  ''' <summary>
  ''' Dictionary uses its own case-sensitive string comparer, so Option Compare Text does not apply
  ''' to these keys. "Amount" and "amount" would be two separate entries.
  ''' </summary>
  Private colColumns As Dictionary(Of String, Columns) = New Dictionary(Of String, Columns)
  Private colDropDown As Dictionary(Of String, suGridDropDown) = New Dictionary(Of String, suGridDropDown)
  Private cellBeforeCellUpdate As UltraGridCell
  Private objNewValue As Object
  Private cellBeforeEnterExitMode As UltraGridCell
  Private objBeforeEnterEditModeValue As Object
  ''' <summary>
  ''' Because this field is WithEvents, assigning a new object detaches Handles-clause handlers from
  ''' the old object and attaches them to the new one. Assigning Nothing leaves no handlers
  ''' attached. The same holds for the other WithEvents fields below.
  ''' </summary>
  Private WithEvents barRepeat As SuRepeatBar
  Private WithEvents dcSuDataControl As SuDataControl
  Private dvGrid As System.Data.DataView
  Private dvSorted As System.Data.DataView
  Private dsExtraDataSet As System.Data.DataSet
  Private frmParent As System.Windows.Forms.Form
  Private iAllowColMoving As AllowColMoving = 0
  Private intBatchKey As Integer = 0
  Private intBatchKeyFieldName As Global.NortaNix.SU.Fields = 0
  Private intDataTableName As Global.NortaNix.SU.Tables = 0
  Private intEditable As GridEditOptions = GridEditOptions.FullEdit
  Private intFieldSequence As Short = 0
  Private intPrimaryKeyFieldName As Global.NortaNix.SU.Fields = 0
  Private intIDColumnKeyFieldName As Global.NortaNix.SU.Fields = 0
  Private intNonDuplicableFieldName As Global.NortaNix.SU.Fields = 0
  Private intSortColumns As Integer = 3
  Private intTotalAmountColumnKeyFieldName As Global.NortaNix.SU.Fields = 0
  Private intTotalByColumnKeyFieldName As Global.NortaNix.SU.Fields = 0
  Private intAdditionalSelectInfo As Global.NortaNix.SU.AdditionalSelectInfo = 0
  Private intScrollbars As UltraWinGrid.Scrollbars = UltraWinGrid.Scrollbars.Both
  Private intNewRowKey As Integer = 0
  ''' <summary>
  ''' These fields hold positions of icons in an image list, starting from the defaults here.
  ''' Positions 5 and 7 are not assigned to any of these fields.
  ''' </summary>
  Private intImageDeleteIndex As Integer = 0
  Private intImageSearchIndex As Integer = 1
  Private intImageErrorIndex As Integer = 2
  Private intImageWarningIndex As Integer = 3
  Private intImageAddIndex As Integer = 4
  Private intImageCalendarIndex As Integer = 6
  Private intImageEditIndex As Integer = 8
  Private intImageBinocIndex As Integer = 9
  Private intImageGoIndex As Integer = 10
  Private intGridStyle As GridStyles = GridStyles.DefaultStyle
  Private bytHeaderClickAction As Infragistics.Win.UltraWinGrid.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
  Private bytTabNavigation As Infragistics.Win.UltraWinGrid.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
  Private bytTimeCardTimeDisplay As TimeCardTimeDisplays = TimeCardTimeDisplays.Regular
  Private ttManager As UltraToolTipManager

  Private iSasForm As ISasForms = Nothing
  Private mBusLayer As IBusiness
  Private objValidationInformation As Object
  Private strDataGroup As String = ""
  Private strOwnerName As String = ""
  Private strSortFields As String = ""
  Private strHelpTopic As String = ""
  Private strAmFrom As String = ""
  Private strAmTo As String = ""
  Private WithEvents calSuGrid As MonthCalendar
  Private WithEvents btnSelectAll As ToolStripButton = Nothing
  Private WithEvents btnUnSelectAll As ToolStripButton = Nothing
  Private components As IContainer

  Public Sub New()
    ' The base UltraGrid is built first, and then InitializeComponent creates the components
    ' container. As a result, the container is never Nothing after construction and Dispose can
    ' release it.
    MyBase.New()
    InitializeComponent()
  End Sub

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Managed children are released only on an explicit Dispose. When disposing is False, the
    ' container is left alone, and the base class is called in both cases.
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    'Required by the Windows Form Designer
    components = New System.ComponentModel.Container()

  End Sub

  ''' <summary>
  ''' Like every property here, the setter only stores the value, so changing it after the grid is
  ''' set up has no visible effect until something reads the field again.
  ''' </summary>
  <Description("Allows user to move the column.")>
  <Category("BehaviorExtended"), DefaultValue(GetType(AllowColMoving), "Default"), Browsable(True)>
  Public Property AllowColMoving() As AllowColMoving
    Get
      Return iAllowColMoving
    End Get
    Set(ByVal Value As AllowColMoving)
      iAllowColMoving = Value
    End Set
  End Property
  <Description("The filter will be enabled in the column headings.")>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(True)>
  Public Property AllowFiltering() As Boolean
    Get
      Return bolAllowFiltering
    End Get
    Set(ByVal Value As Boolean)
      bolAllowFiltering = Value
    End Set
  End Property

  <Description("Set to False to disable column sorting when the user clicks.")>
  <Category("BehaviorExtended"), DefaultValue(True), Browsable(True)>
  Public Property AllowUserSort() As Boolean
    Get
      Return bolAllowUserSort
    End Get
    Set(ByVal Value As Boolean)
      bolAllowUserSort = Value
    End Set
  End Property

  <Description("User can fixed columns (UseFixedHeaders).")>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(True)>
  Public Property AllowUserPinning() As Boolean
    Get
      Return bolAllowUserPinning
    End Get
    Set(ByVal Value As Boolean)
      bolAllowUserPinning = Value
    End Set
  End Property

  <Description("For batch lists, will select instead of entering edit mode.")>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(True)>
  Public Property AlwaysSelectOnDoubleClick() As Boolean
    Get
      Return bolAlwaysSelectOnDoubleClick
    End Get
    Set(ByVal Value As Boolean)
      bolAlwaysSelectOnDoubleClick = Value
    End Set
  End Property

  ''' <summary>
  ''' The setter only records the flag. Nothing in this property adds a row.
  ''' </summary>
  <Description("The grid will automaticaly add a blank line at the end.")>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(True)>
  Public Property AddBlankLine() As Boolean
    Get
      Return bolAddBlankLine
    End Get
    Set(ByVal Value As Boolean)
      bolAddBlankLine = Value
    End Set
  End Property

  <Description("The fund percentages must add up to 100.")>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(False)>
  Public Property BalancePercents() As Boolean
    Get
      Return bolBalancePercents
    End Get
    Set(ByVal Value As Boolean)
      bolBalancePercents = Value
    End Set
  End Property

  <Description("The fund percentages must be the same as those on another grid.")>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(False)>
  Public Property BalanceFunds() As Boolean
    Get
      Return bolBalanceFunds
    End Get
    Set(ByVal Value As Boolean)
      bolBalanceFunds = Value
    End Set
  End Property

  <Description("The grid will put a Add icon on the beginning of each line and trigger an Add Event clicked.")>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(True)>
  Public Property AddButton() As Boolean
    Get
      Return bolAddButton
    End Get
    Set(ByVal Value As Boolean)
      bolAddButton = Value
    End Set
  End Property

  <Description("Assumes the decimal point."), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(True)>
  Public Property AssumeDecimal() As Boolean Implements ISasControls.AssumeDecimal
    Get
      Return bolAssumeDecimal
    End Get
    Set(ByVal value As Boolean)
      bolAssumeDecimal = value
    End Set
  End Property

  ''' <summary>
  ''' This is an auto-implemented property, and its initializer uses the same constant that the
  ''' DefaultValue string "50" mirrors.
  ''' </summary>
  <Description("limits autoresize column width.")>
  <Category("DataExtended"), DefaultValue(GetType(Integer), "50"), Browsable(False)>
  Public Property AutoResizeMaxCharacters As Integer = RowsToResize

  ''' <summary>
  ''' As the Default property, it is reached as grid(row, "Key"). For an absent key, the getter
  ''' returns DBNull.Value instead of throwing, and the setter does nothing. For example, grid(row,
  ''' "NoSuchColumn") = 5 leaves the row unchanged. Row itself must not be Nothing when the column
  ''' exists, since its Cells collection is read.
  ''' </summary>
  <Category("BehaviorExtended"), Browsable(False),
     Description("To update a column value without generating an error if that column doesn't exist.")>
  Default Public Property ColumnValue(ByVal Row As UltraGridRow, ByVal ColumnKey As String) As Object
    Get
      If ColumnExists(ColumnKey) Then
        Return Row.Cells(ColumnKey).Value
      Else
        Return System.DBNull.Value
      End If
    End Get
    Set(ByVal Value As Object)
      If ColumnExists(ColumnKey) Then
        Row.Cells(ColumnKey).Value = Value
      End If
    End Set
  End Property

  ''' <summary>
  ''' This uses the same guard as ColumnValue but returns the cell's displayed Text, or an empty
  ''' string for an absent key. The result is therefore never DBNull, which suits direct string use.
  ''' </summary>
  Public ReadOnly Property ColumnText(ByVal Row As UltraGridRow, ByVal ColumnKey As String) As String
    Get
      If ColumnExists(ColumnKey) Then
        Return Row.Cells(ColumnKey).Text
      Else
        Return ""
      End If
    End Get
  End Property

  ''' <summary>
  ''' Browsable(False) only hides the property from the Properties window, so code can still set it.
  ''' </summary>
  <DefaultValue(False), Browsable(False), Description("Overrides PerformAction to Enter Edit Mode")>
  <Category("BehaviorExtended")>
  Public Property DontEnterEditMode() As Boolean
    Get
      Return bolDontEnterEditMode
    End Get
    Set(ByVal Value As Boolean)
      bolDontEnterEditMode = Value
    End Set
  End Property

  <Description("Skips the automatic column resizing"), Browsable(False)>
  <Category("BehaviorExtended"), DefaultValue(False)>
  Public Property DontResizeColumn() As Boolean
    Get
      Return bolDontResizeColumn
    End Get
    Set(ByVal Value As Boolean)
      bolDontResizeColumn = Value
    End Set
  End Property

  ''' <summary>
  ''' The property only records the flag, and the setter raises nothing when it changes.
  ''' </summary>
  <Description("So columns and rows can be added to the grid without triggering the initialize events"), Browsable(False)>
  <Category("BehaviorExtended"), DefaultValue(False)>
  Public Property DontInitialize() As Boolean
    Get
      Return bolDontInitialize
    End Get
    Set(ByVal Value As Boolean)
      bolDontInitialize = Value
    End Set
  End Property

  ''' <summary>
  ''' This is an auto-implemented property, so it has no explicit backing field among the fields
  ''' above.
  ''' </summary>
  <DefaultValue(False), Browsable(False)>
  Public Property DontInitializeOnSave As Boolean = False

  ''' <summary>
  ''' The default True matches both this attribute and bolDoValidate's initializer.
  ''' </summary>
  <DefaultValue(True), Browsable(True)>
  <Category("BehaviorExtended"), Description("If false the grid will not try to validate any cells")>
  Public Property DoValidate() As Boolean
    Get
      Return bolDoValidate
    End Get
    Set(ByVal Value As Boolean)
      bolDoValidate = Value
    End Set
  End Property

  <Description("The grid will put a delete icon on the beginning of each line and delete the line when clicked.")>
  <Category("BehaviorExtended"), DefaultValue(False), Browsable(True)>
  Public Property DeleteButton() As Boolean
    Get
      Return bolDeleteButton
    End Get
    Set(ByVal Value As Boolean)
      bolDeleteButton = Value
    End Set
  End Property

  ''' <summary>
  ''' This starts as Nothing, so no dialog object exists until something assigns one.
  ''' </summary>
  Private CustomRowFiltersDialog As Infragistics.Win.UltraWinGrid.CustomRowFiltersDialog = Nothing
  Private _MouseClick As Boolean = False
  Private _LastKeyChar As String = ""

  ''' <summary>
  ''' Dim at class level declares Private fields. The defaults are one page wide and landscape
  ''' orientation.
  ''' </summary>
  Dim intFitWidthToPages As Integer = 1
  Dim bolDefaultPageSettingsLandscape As Boolean = True
  ''' <summary>
  ''' This starts as Nothing, so a print dialog exists only after something assigns one.
  ''' </summary>
  Private _PrintDlg As System.Windows.Forms.PrintDialog = Nothing
End Class
