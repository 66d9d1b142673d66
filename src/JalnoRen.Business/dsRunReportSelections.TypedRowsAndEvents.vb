Option Strict Off
Option Explicit On

''' <summary>
''' The rest of dsRunReportSelections: the column and table names, the typed rows, their change
''' events, and the parts of the SubReports and GroupSections tables that the other pieces lack.
''' </summary>
Partial Public Class dsRunReportSelections
    Inherits Global.System.Data.DataSet

    Public Enum TableNames
        Variables
        OptionalFields
        Formulas
        GroupSections
        SubReports
        SortFields
    End Enum

    ''' <summary>Column names of the tables here and of the report writer's selection grids.</summary>
    Public Enum Fields
        VariableKey
        FriendlyName
        VariableName
        DataType
        DataTypeID
        ReportSelectionNumber
        VariableValue
        Value
        ParameterTypeKey
        ParameterTypeID
        OptionalFieldName
        Caption
        Displayed
        FormulaName
        FormulaCode
        Group
        GroupHeaderName
        Nickname
        GroupSearch
        HeaderVisible
        FooterVisible
        NewPageAfter
        DataField
        GroupSet
        HasZeroSection
        ColumnSort
        ViewGroupKey
        ReportKey
        ReportName
        WhereClause
        OldDataField
        NewDataField
    End Enum

    Partial Public Class SubReportsDataTable
        ''' <summary>
        ''' The four SubReports events share the SubReportsRowChangeEventHandler delegate declared
        ''' near the end of this file, so handlers receive a SubReportsRowChangeEvent rather than
        ''' the base DataRowChangeEventArgs.
        ''' </summary>
        Public Event SubReportsRowChanging As SubReportsRowChangeEventHandler
        Public Event SubReportsRowChanged As SubReportsRowChangeEventHandler
        Public Event SubReportsRowDeleting As SubReportsRowChangeEventHandler
        Public Event SubReportsRowDeleted As SubReportsRowChangeEventHandler

        ''' <summary>
        ''' TableName is set before InitClass, so the four columns are added to a table already
        ''' named SubReports, matching the SubReports member of TableNames.
        ''' </summary>
        Public Sub New()
            TableName = "SubReports"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' Only the name is taken from the given table. CaseSensitive, Locale, Namespace, Prefix
        ''' and MinimumCapacity are not copied, and no columns are added here.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            TableName = table.TableName
        End Sub

        ''' <summary>
        ''' SubReports keeps no typed column fields, so there is nothing to bind. SubReportsRow
        ''' reaches its values by column name instead.
        ''' </summary>
        Friend Sub InitVars()
        End Sub

        ''' <summary>
        ''' The order of these Add calls fixes the column positions that AddSubReportsRow fills
        ''' through ItemArray. Columns.Add(name, type) creates and appends the column in one call.
        ''' </summary>
        Private Sub InitClass()
            Columns.Add("ViewGroupKey", GetType(Integer))
            Columns.Add("ReportKey", GetType(Integer))
            Columns.Add("ReportName", GetType(String))
            Columns.Add("WhereClause", GetType(String))
        End Sub

        ''' <summary>
        ''' Values are placed by position: ViewGroupKey, ReportKey, ReportName, WhereClause. There
        ''' is no duplicate check, and any error from Rows.Add reaches the caller.
        ''' </summary>
        Public Function AddSubReportsRow(ByVal ViewGroupKey As Integer, ByVal ReportKey As Integer, ByVal ReportName As String, ByVal WhereClause As String) As SubReportsRow
            Dim row As SubReportsRow = CType(NewRow(), SubReportsRow)
            row.ItemArray = New Object() {ViewGroupKey, ReportKey, ReportName, WhereClause}
            Rows.Add(row)
            Return row
        End Function

        ''' <summary>
        ''' This override makes NewRow produce a SubReportsRow, which is why the CType in
        ''' AddSubReportsRow succeeds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SubReportsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SubReportsRow)
        End Function
    End Class

    Partial Public Class GroupSectionsDataTable
        ''' <summary>
        ''' Returns the column bound by InitClass or InitVars; before either has run it is Nothing.
        ''' </summary>
        Public ReadOnly Property GroupHeaderNameColumn() As DataColumn
            Get
                Return columnGroupHeaderName
            End Get
        End Property

        ''' <summary>
        ''' Rebinds every typed field by name to a column already in the table, without creating
        ''' columns. Each name must match one used in InitClass; a name with no column leaves its
        ''' field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            columnGroup = Columns("Group")
            columnGroupHeaderName = Columns("GroupHeaderName")
            columnNickname = Columns("Nickname")
            columnGroupSearch = Columns("GroupSearch")
            columnHeaderVisible = Columns("HeaderVisible")
            columnFooterVisible = Columns("FooterVisible")
            columnNewPageAfter = Columns("NewPageAfter")
            columnDataField = Columns("DataField")
            columnGroupSet = Columns("GroupSet")
            columnReportSelectionNumber = Columns("ReportSelectionNumber")
            columnHasZeroSection = Columns("HasZeroSection")
        End Sub

        ''' <summary>
        ''' Adds eleven columns and keeps each returned DataColumn in its field. No defaults are
        ''' set, so a new row holds DBNull in every column until a value is assigned.
        ''' </summary>
        Private Sub InitClass()
            columnGroup = Columns.Add("Group", GetType(String))
            columnGroupHeaderName = Columns.Add("GroupHeaderName", GetType(String))
            columnNickname = Columns.Add("Nickname", GetType(String))
            columnGroupSearch = Columns.Add("GroupSearch", GetType(Boolean))
            columnHeaderVisible = Columns.Add("HeaderVisible", GetType(Boolean))
            columnFooterVisible = Columns.Add("FooterVisible", GetType(Boolean))
            columnNewPageAfter = Columns.Add("NewPageAfter", GetType(Boolean))
            columnDataField = Columns.Add("DataField", GetType(String))
            columnGroupSet = Columns.Add("GroupSet", GetType(Integer))
            columnReportSelectionNumber = Columns.Add("ReportSelectionNumber", GetType(Integer))
            columnHasZeroSection = Columns.Add("HasZeroSection", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' Lets NewRow return a GroupSectionsRow, so callers can cast the result to the typed row.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New GroupSectionsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(GroupSectionsRow)
        End Function
    End Class

    Partial Public Class VariablesRow
        ''' <summary>
        ''' True when the column holds DBNull. Rows added through VariableAddRow start with an empty
        ''' string, so this returns False for them until the value is set to DBNull.
        ''' </summary>
        Public Function IsVariableValueNull() As Boolean
            Return IsNull("VariableValue")
        End Function
    End Class

    ''' <summary>
    ''' Each property reads and writes its column through the TypedRow helpers, naming the column as
    ''' a string. Those strings must match the column names the table creates, or the lookup fails
    ''' when the property is used.
    ''' </summary>
    Public Class OptionalFieldsRow
        Inherits TypedRow

        ''' <summary>
        ''' Friend, so rows are built by the table through its row builder rather than by outside
        ''' callers.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property OptionalFieldName() As String
            Get
                Return GetValue(Of String)("OptionalFieldName")
            End Get
            Set(ByVal Value As String)
                SetValue("OptionalFieldName", Value)
            End Set
        End Property

        Public Property Caption() As String
            Get
                Return GetValue(Of String)("Caption")
            End Get
            Set(ByVal Value As String)
                SetValue("Caption", Value)
            End Set
        End Property

        ''' <summary>
        ''' Typed as Boolean, so the column holds a flag rather than text.
        ''' </summary>
        Public Property Displayed() As Boolean
            Get
                Return GetValue(Of Boolean)("Displayed")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("Displayed", Value)
            End Set
        End Property

        ''' <summary>
        ''' Holds the selection the field belongs to, the same number the Variables and Formulas
        ''' rows carry.
        ''' </summary>
        Public Property ReportSelectionNumber() As Integer
            Get
                Return GetValue(Of Integer)("ReportSelectionNumber")
            End Get
            Set(ByVal Value As Integer)
                SetValue("ReportSelectionNumber", Value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' FormulaAddRow treats FormulaName together with ReportSelectionNumber as the key. It adds a
    ''' row only when that pair is not already present, so one name may appear once in each
    ''' selection.
    ''' </summary>
    Public Class FormulasRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Part of the two-column key that FormulaAddRow searches on with DataView.Find.
        ''' </summary>
        Public Property FormulaName() As String
            Get
                Return GetValue(Of String)("FormulaName")
            End Get
            Set(ByVal Value As String)
                SetValue("FormulaName", Value)
            End Set
        End Property

        Public Property FormulaCode() As String
            Get
                Return GetValue(Of String)("FormulaCode")
            End Get
            Set(ByVal Value As String)
                SetValue("FormulaCode", Value)
            End Set
        End Property

        ''' <summary>
        ''' The second key column, searched after FormulaName because of the view's sort order.
        ''' </summary>
        Public Property ReportSelectionNumber() As Integer
            Get
                Return GetValue(Of Integer)("ReportSelectionNumber")
            End Get
            Set(ByVal Value As Integer)
                SetValue("ReportSelectionNumber", Value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Three string columns reached by name. The row holds no ReportSelectionNumber, so nothing
    ''' here ties a sort field to one selection.
    ''' </summary>
    Public Class SortFieldsRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Uses the same column name that GroupSectionsRow uses for its header name.
        ''' </summary>
        Public Property GroupHeaderName() As String
            Get
                Return GetValue(Of String)("GroupHeaderName")
            End Get
            Set(ByVal Value As String)
                SetValue("GroupHeaderName", Value)
            End Set
        End Property

        Public Property OldDataField() As String
            Get
                Return GetValue(Of String)("OldDataField")
            End Get
            Set(ByVal Value As String)
                SetValue("OldDataField", Value)
            End Set
        End Property

        Public Property NewDataField() As String
            Get
                Return GetValue(Of String)("NewDataField")
            End Get
            Set(ByVal Value As String)
                SetValue("NewDataField", Value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Covers ten of the eleven columns GroupSectionsDataTable creates. GroupSearch has no property
    ''' here, so it can only be reached through the untyped indexer.
    ''' </summary>
    Public Class GroupSectionsRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property Group() As String
            Get
                Return GetValue(Of String)("Group")
            End Get
            Set(ByVal Value As String)
                SetValue("Group", Value)
            End Set
        End Property

        Public Property GroupHeaderName() As String
            Get
                Return GetValue(Of String)("GroupHeaderName")
            End Get
            Set(ByVal Value As String)
                SetValue("GroupHeaderName", Value)
            End Set
        End Property

        Public Property Nickname() As String
            Get
                Return GetValue(Of String)("Nickname")
            End Get
            Set(ByVal Value As String)
                SetValue("Nickname", Value)
            End Set
        End Property

        ''' <summary>
        ''' HeaderVisible, FooterVisible and NewPageAfter are Boolean columns, each set
        ''' independently.
        ''' </summary>
        Public Property HeaderVisible() As Boolean
            Get
                Return GetValue(Of Boolean)("HeaderVisible")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("HeaderVisible", Value)
            End Set
        End Property

        Public Property FooterVisible() As Boolean
            Get
                Return GetValue(Of Boolean)("FooterVisible")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("FooterVisible", Value)
            End Set
        End Property

        Public Property NewPageAfter() As Boolean
            Get
                Return GetValue(Of Boolean)("NewPageAfter")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("NewPageAfter", Value)
            End Set
        End Property

        ''' <summary>
        ''' Stored as a string holding a field name.
        ''' </summary>
        Public Property DataField() As String
            Get
                Return GetValue(Of String)("DataField")
            End Get
            Set(ByVal Value As String)
                SetValue("DataField", Value)
            End Set
        End Property

        ''' <summary>
        ''' An Integer column. Rows with equal GroupSet values share that number.
        ''' </summary>
        Public Property GroupSet() As Integer
            Get
                Return GetValue(Of Integer)("GroupSet")
            End Get
            Set(ByVal Value As Integer)
                SetValue("GroupSet", Value)
            End Set
        End Property

        ''' <summary>
        ''' Ties the group section to a selection number, as the rows of the other tables do.
        ''' </summary>
        Public Property ReportSelectionNumber() As Integer
            Get
                Return GetValue(Of Integer)("ReportSelectionNumber")
            End Get
            Set(ByVal Value As Integer)
                SetValue("ReportSelectionNumber", Value)
            End Set
        End Property

        ''' <summary>
        ''' A Boolean flag kept beside GroupSet; nothing in this class sets it from other columns.
        ''' </summary>
        Public Property HasZeroSection() As Boolean
            Get
                Return GetValue(Of Boolean)("HasZeroSection")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("HasZeroSection", Value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Four columns: two integer keys, a name, and a WhereClause stored as a plain string.
    ''' </summary>
    Public Class SubReportsRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ViewGroupKey() As Integer
            Get
                Return GetValue(Of Integer)("ViewGroupKey")
            End Get
            Set(ByVal Value As Integer)
                SetValue("ViewGroupKey", Value)
            End Set
        End Property

        Public Property ReportKey() As Integer
            Get
                Return GetValue(Of Integer)("ReportKey")
            End Get
            Set(ByVal Value As Integer)
                SetValue("ReportKey", Value)
            End Set
        End Property

        Public Property ReportName() As String
            Get
                Return GetValue(Of String)("ReportName")
            End Get
            Set(ByVal Value As String)
                SetValue("ReportName", Value)
            End Set
        End Property

        ''' <summary>
        ''' The text is stored as given and is not checked or changed here.
        ''' </summary>
        Public Property WhereClause() As String
            Get
                Return GetValue(Of String)("WhereClause")
            End Get
            Set(ByVal Value As String)
                SetValue("WhereClause", Value)
            End Set
        End Property
    End Class

#Region "Row change events"

    ''' <summary>
    ''' Each delegate takes the typed args class of its table. There is none for GroupSections among
    ''' these.
    ''' </summary>
    Public Delegate Sub VariablesRowChangeEventHandler(ByVal sender As Object, ByVal e As VariablesRowChangeEvent)
    Public Delegate Sub OptionalFieldsRowChangeEventHandler(ByVal sender As Object, ByVal e As OptionalFieldsRowChangeEvent)
    Public Delegate Sub FormulasRowChangeEventHandler(ByVal sender As Object, ByVal e As FormulasRowChangeEvent)
    Public Delegate Sub SortFieldsRowChangeEventHandler(ByVal sender As Object, ByVal e As SortFieldsRowChangeEvent)
    Public Delegate Sub SubReportsRowChangeEventHandler(ByVal sender As Object, ByVal e As SubReportsRowChangeEvent)

    ''' <summary>
    ''' Adds only a typed constructor. The inherited Row property is still typed DataRow, so
    ''' handlers must cast it to VariablesRow, and Action reports the change as Add, Change or
    ''' Delete.
    ''' </summary>
    Public Class VariablesRowChangeEvent
        Inherits DataRowChangeEventArgs
        Public Sub New(ByVal row As VariablesRow, ByVal action As DataRowAction)
            MyBase.New(row, action)
        End Sub
    End Class

    ''' <summary>
    ''' Like the other args classes, it forwards the row and action unchanged to
    ''' DataRowChangeEventArgs.
    ''' </summary>
    Public Class OptionalFieldsRowChangeEvent
        Inherits DataRowChangeEventArgs
        Public Sub New(ByVal row As OptionalFieldsRow, ByVal action As DataRowAction)
            MyBase.New(row, action)
        End Sub
    End Class

    Public Class FormulasRowChangeEvent
        Inherits DataRowChangeEventArgs
        Public Sub New(ByVal row As FormulasRow, ByVal action As DataRowAction)
            MyBase.New(row, action)
        End Sub
    End Class

    Public Class SortFieldsRowChangeEvent
        Inherits DataRowChangeEventArgs
        Public Sub New(ByVal row As SortFieldsRow, ByVal action As DataRowAction)
            MyBase.New(row, action)
        End Sub
    End Class

    ''' <summary>
    ''' This is the args type that the events declared on SubReportsDataTable carry.
    ''' </summary>
    Public Class SubReportsRowChangeEvent
        Inherits DataRowChangeEventArgs
        Public Sub New(ByVal row As SubReportsRow, ByVal action As DataRowAction)
            MyBase.New(row, action)
        End Sub
    End Class

#End Region

End Class
