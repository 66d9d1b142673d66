''' <summary>
''' Values are stored as Byte, so members must stay within 0 to 255.
''' </summary>
Public Enum DataOptions As Byte
    None
    Batch
    BatchList
    MultiBandGrid
    MultipleGrids
    MultipleRows
    MultipleTables
    SingleRow
    ValidateOnly
End Enum

Public Enum GridEditOptions As Byte
    PartialEdit
    FullEdit
    NoEdit
    SelectOnly
    Import
End Enum

Public Enum LabelPositions As Byte
    Bottom
    Hidden
    Left
    Right
    Top
End Enum

Public Enum Navigation As Byte
    MoveFirst
    MoveNext
    MoveLast
    MovePrev
End Enum

Public Enum SearchImages As Byte
    MagnifyingGlass
    Binoculars
    Calendar
    Calculator
    List
    Tree
    FilterRecords
    Go
    ''' <summary>
    ''' Hidden is pinned to 10, so 8 and 9 are unused and HideAndResize is 11; code that stores
    ''' these numbers depends on the explicit value.
    ''' </summary>
    Hidden = 10
    HideAndResize
End Enum

Public Enum TimeCardTimeDisplays As Byte
    Regular
    Military
End Enum

''' <summary>
''' NoType is 0 and is the control's default; SuTreeView.TreeLoad picks node layout and text from
''' the other members.
''' </summary>
Public Enum TreeDataType As Byte
    NoType
    ReportFields
    ReportFormulas
    VariableFields
    SystemFields
End Enum

Public Enum UpdateOptions As Byte
    Unknown
    AddNew
    Cancel
    Copy
    Delete
    Failed
    Update
End Enum

Public Enum ValidationCodes As Byte
    Unknown
    Changed
    Duplicate
    NewData
    FromTable
    FromSearch
    LookupRecord
    ImportError
    InvalidData
    InvalidFormat
    Imported
    Reverted
    Validated
    WarningError
End Enum

Public Enum EditTypes As Byte
    AnyType
    DateTimeType
    DateType
    DisplayOnly
    EmailType
    EmployerIDType
    FiscalType
    FontType
    IDType
    NumericType
    PhoneType
    SocSecType
    TimeType
    ZipType
End Enum

Public Enum ButtonPressed As Byte
    AddButton
    CalendarSearch
    DoubleClickCell
    DoubleClickRow
    GoButton
    GridButton
    KeyPressEnter
    RowDelete
    SearchButton
    SearchSelected
    SelectAll
    UnselectAll
    Validated
    EditButton
End Enum
