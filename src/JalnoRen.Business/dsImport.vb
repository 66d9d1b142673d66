''' <summary>
''' What a file import takes: the form and table it fills (ImportSpecifications), the fields it may fill (ImportSpecificationFields) and the values that the batch adds to every row (AdditionalValues).
''' </summary>
Partial Public Class dsImport
    Inherits DataSet

    ''' <summary>
    ''' The three tables are added here, and the properties below look each one up by the name set
    ''' in its constructor.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsImport"
        Tables.Add(New ImportSpecificationsDataTable)
        Tables.Add(New ImportSpecificationFieldsDataTable)
        Tables.Add(New AdditionalValuesDataTable)
    End Sub

    Public ReadOnly Property ImportSpecifications() As ImportSpecificationsDataTable
        Get
            Return CType(Tables("ImportSpecifications"), ImportSpecificationsDataTable)
        End Get
    End Property

    Public ReadOnly Property ImportSpecificationFields() As ImportSpecificationFieldsDataTable
        Get
            Return CType(Tables("ImportSpecificationFields"), ImportSpecificationFieldsDataTable)
        End Get
    End Property

    Public ReadOnly Property AdditionalValues() As AdditionalValuesDataTable
        Get
            Return CType(Tables("AdditionalValues"), AdditionalValuesDataTable)
        End Get
    End Property

    Public Enum TableNames
        ImportSpecifications
        ImportSpecificationFields
        AdditionalValues
    End Enum

    ''' <summary>
    ''' One list holds the column names of all three tables, including the computed Length column.
    ''' It also holds further names, such as Sequence and DefaultValue, that are columns of none of
    ''' the three tables. LookupKey1 is spelled here with a lower-case u, while the AdditionalValues
    ''' column is LookUpKey1.
    ''' </summary>
    Public Enum Fields
        ImportSpecificationFieldId
        Required
        TableName
        FieldName
        TextFieldName
        DisplayName
        ControlName
        EditType
        TabIndex
        MaxLength
        Length
        OverrideValue
        DisplayOnly
        FormKey
        Import
        FormText
        BatchKey
        EntryDate
        LookupKey1
        Sequence
        DefaultValue
        DoNotImport
        DisplayFieldLabel
        DataFieldName
        Key
        LookupKey
    End Enum

    ''' <summary>
    ''' The values follow the column order FormKey, Import, FormText, TableName, and the row is
    ''' added to this instance's table.
    ''' </summary>
    Public Function ImportSpecificationsAddRow(ByVal FormKey As Integer, ByVal Import As Boolean, ByVal FormText As String, ByVal TableName As String) As ImportSpecificationsRow
        Return ImportSpecifications.AddRow(FormKey, Import, FormText, TableName)
    End Function

    ' The field of an entry control, placed after VisiblePositionOffset.
    Public Function ImportSpecificationFieldsAddRow(ByVal Required As Boolean, ByVal ctl As Object, ByVal VisiblePositionOffset As Integer) As ImportSpecificationFieldsRow
        ' ctl is typed as Object, so DataTableName, DataFieldName, TextFieldName, LabelText, Name,
        ' EditType, TabIndex and MaxLength are found by late binding at run time. A control that
        ' lacks one of them fails only when this line runs. The position is TabIndex plus the
        ' offset: TabIndex 4 with offset 100 stores 104.
        Return ImportSpecificationFieldsAddRow(Required, ctl.DataTableName.ToString, ctl.DataFieldName.ToString, ctl.TextFieldName.ToString, ctl.LabelText, ctl.Name, ctl.EditType, ctl.TabIndex + VisiblePositionOffset, ctl.MaxLength, "", False)
    End Function

    ' The field of a grid column: the grid's table, the column's key, caption and edit type, placed
    ' by the column's position after VisiblePositionOffset.
    Public Function ImportSpecificationFieldsAddRow(ByVal Required As Boolean, ByVal grd As SasControls.SuGrid, ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn, ByVal VisiblePositionOffset As Integer) As ImportSpecificationFieldsRow
        ' TextFieldName is left empty, and ControlName is the grid's name, so every column of one
        ' grid shares a ControlName and differs by FieldName. The position is VisiblePosition plus
        ' the offset: column 2 with offset 50 stores 52. The edit type is asked of the grid by
        ' column key.
        Return ImportSpecificationFieldsAddRow(Required, grd.DataTableName.ToString, col.Key, "", col.Header.Caption, grd.Name, grd.ColumnEditTypeGet(col.Key), col.Header.VisiblePosition + VisiblePositionOffset, col.MaxLength)
    End Function

    Public Function ImportSpecificationFieldsAddRow(ByVal Required As Boolean, ByVal TableName As String, ByVal FieldName As String, ByVal TextFieldName As String, ByVal DisplayName As String, ByVal ControlName As String, ByVal EditType As Integer, ByVal TabIndex As Integer, ByVal MaxLength As Integer, Optional ByVal OverrideValue As String = "", Optional ByVal DisplayOnly As Boolean = False) As ImportSpecificationFieldsRow
        ' Nothing fills the ImportSpecificationFieldId slot, leaving the number to the
        ' auto-increment column. The eleven values that follow match the remaining columns in
        ' order. Length is computed, so it is not passed.
        Return ImportSpecificationFields.AddRow(Nothing, Required, TableName, FieldName, TextFieldName, DisplayName, ControlName, EditType, TabIndex, MaxLength, OverrideValue, DisplayOnly)
    End Function

    ''' <summary>A new batch-values row of this data set, not yet added.</summary>
    Public Function AdditionalValuesNewRow(ByVal BatchKey As Integer, ByVal EntryDate As Date, ByVal LookUpKey1 As Integer) As AdditionalValuesRow
        ' NewRow gives a detached row with this table's columns. It is kept only once the caller
        ' adds it to AdditionalValues.Rows.
        Dim row As AdditionalValuesRow = CType(AdditionalValues.NewRow, AdditionalValuesRow)
        row.BatchKey = BatchKey
        row.EntryDate = EntryDate
        ' The property and the column are both spelled LookUpKey1.
        row.LookUpKey1 = LookUpKey1
        Return row
    End Function

    ''' <summary>A new batch-values row of this data set holding the values of one from another.</summary>
    Public Function AdditionalValuesNewRow(ByVal Source As AdditionalValuesRow) As AdditionalValuesRow
        ' The copy is made on a row of this data set's own table, so the source row may come from
        ' another dsImport.
        Dim row As AdditionalValuesRow = CType(AdditionalValues.NewRow, AdditionalValuesRow)
        ' ItemArray copies the values by position, so the source table must have the same three
        ' columns in the same order: BatchKey, EntryDate, LookUpKey1. The new row stays detached,
        ' like the one from the other overload.
        row.ItemArray = Source.ItemArray
        Return row
    End Function

    Public Class ImportSpecificationsDataTable
        Inherits TypedTable(Of ImportSpecificationsRow)

        Public Sub New()
            ' No primary key is set, so two specification rows may share a FormKey. Nothing here
            ' looks them up by key.
            MyBase.New("ImportSpecifications", "FormKey", GetType(Integer), "Import", GetType(Boolean), "FormText", GetType(String), "TableName", GetType(String))
        End Sub
    End Class

    Public Class ImportSpecificationsRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property FormKey() As Integer
            Get
                Return GetValue(Of Integer)("FormKey")
            End Get
            Set(ByVal Value As Integer)
                SetValue("FormKey", Value)
            End Set
        End Property

        Public Property Import() As Boolean
            Get
                Return GetValue(Of Boolean)("Import")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("Import", Value)
            End Set
        End Property

        Public Property FormText() As String
            Get
                Return GetValue(Of String)("FormText")
            End Get
            Set(ByVal Value As String)
                SetValue("FormText", Value)
            End Set
        End Property

        Public Property TableName() As String
            Get
                Return GetValue(Of String)("TableName")
            End Get
            Set(ByVal Value As String)
                SetValue("TableName", Value)
            End Set
        End Property

    End Class

    Public Class ImportSpecificationFieldsDataTable
        Inherits TypedTable(Of ImportSpecificationFieldsRow)

        Public Sub New()
            ' There are twelve stored columns, in the order the third
            ' ImportSpecificationFieldsAddRow overload passes its values.
            MyBase.New("ImportSpecificationFields", "ImportSpecificationFieldId", GetType(Integer), "Required", GetType(Boolean), "TableName", GetType(String), "FieldName", GetType(String), "TextFieldName", GetType(String), "DisplayName", GetType(String), "ControlName", GetType(String), "EditType", GetType(Integer), "TabIndex", GetType(Integer), "MaxLength", GetType(Integer), "OverrideValue", GetType(String), "DisplayOnly", GetType(Boolean))
            ' Ids are given as rows are added. With the DataColumn defaults of seed 0 and step 1,
            ' the first row gets 0 and the next gets 1.
            Columns("ImportSpecificationFieldId").AutoIncrement = True
            ' The import screen reads the maximum length under this name.
            Columns.Add("Length", GetType(Integer), "MaxLength")
        End Sub
    End Class

    Public Class ImportSpecificationFieldsRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' The value normally comes from the auto-increment column rather than from a caller.
        ''' </summary>
        Public Property ImportSpecificationFieldId() As Integer
            Get
                Return GetValue(Of Integer)("ImportSpecificationFieldId")
            End Get
            Set(ByVal Value As Integer)
                SetValue("ImportSpecificationFieldId", Value)
            End Set
        End Property

        Public Property Required() As Boolean
            Get
                Return GetValue(Of Boolean)("Required")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("Required", Value)
            End Set
        End Property

        Public Property TableName() As String
            Get
                Return GetValue(Of String)("TableName")
            End Get
            Set(ByVal Value As String)
                SetValue("TableName", Value)
            End Set
        End Property

        Public Property FieldName() As String
            Get
                Return GetValue(Of String)("FieldName")
            End Get
            Set(ByVal Value As String)
                SetValue("FieldName", Value)
            End Set
        End Property

        Public Property TextFieldName() As String
            Get
                Return GetValue(Of String)("TextFieldName")
            End Get
            Set(ByVal Value As String)
                SetValue("TextFieldName", Value)
            End Set
        End Property

        Public Property DisplayName() As String
            Get
                Return GetValue(Of String)("DisplayName")
            End Get
            Set(ByVal Value As String)
                SetValue("DisplayName", Value)
            End Set
        End Property

        Public Property ControlName() As String
            Get
                Return GetValue(Of String)("ControlName")
            End Get
            Set(ByVal Value As String)
                SetValue("ControlName", Value)
            End Set
        End Property

        Public Property EditType() As Integer
            Get
                Return GetValue(Of Integer)("EditType")
            End Get
            Set(ByVal Value As Integer)
                SetValue("EditType", Value)
            End Set
        End Property

        ''' <summary>
        ''' This holds either a control's TabIndex or a grid column's VisiblePosition, plus the
        ''' offset given when the row was added.
        ''' </summary>
        Public Property TabIndex() As Integer
            Get
                Return GetValue(Of Integer)("TabIndex")
            End Get
            Set(ByVal Value As Integer)
                SetValue("TabIndex", Value)
            End Set
        End Property

        Public Property MaxLength() As Integer
            Get
                Return GetValue(Of Integer)("MaxLength")
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaxLength", Value)
            End Set
        End Property

        ''' <summary>
        ''' Both the control overload and the grid overload store an empty string here, and only the
        ''' full overload lets a caller set another value.
        ''' </summary>
        Public Property OverrideValue() As String
            Get
                Return GetValue(Of String)("OverrideValue")
            End Get
            Set(ByVal Value As String)
                SetValue("OverrideValue", Value)
            End Set
        End Property

        Public Property DisplayOnly() As Boolean
            Get
                Return GetValue(Of Boolean)("DisplayOnly")
            End Get
            Set(ByVal Value As Boolean)
                SetValue("DisplayOnly", Value)
            End Set
        End Property

    End Class

    Public Class AdditionalValuesDataTable
        Inherits TypedTable(Of AdditionalValuesRow)

        Public Sub New()
            ' BatchKey, EntryDate and LookUpKey1 are the only columns, and their order is the one
            ' that the copying AdditionalValuesNewRow relies on.
            MyBase.New("AdditionalValues", "BatchKey", GetType(Integer), "EntryDate", GetType(Date), "LookUpKey1", GetType(Integer))
        End Sub
    End Class

    Public Class AdditionalValuesRow
        Inherits TypedRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property BatchKey() As Integer
            Get
                Return GetValue(Of Integer)("BatchKey")
            End Get
            Set(ByVal Value As Integer)
                SetValue("BatchKey", Value)
            End Set
        End Property

        ''' <summary>
        ''' EntryDate is a Date column, set once for the whole batch in the first
        ''' AdditionalValuesNewRow overload.
        ''' </summary>
        Public Property EntryDate() As Date
            Get
                Return GetValue(Of Date)("EntryDate")
            End Get
            Set(ByVal Value As Date)
                SetValue("EntryDate", Value)
            End Set
        End Property

        Public Property LookUpKey1() As Integer
            Get
                Return GetValue(Of Integer)("LookUpKey1")
            End Get
            Set(ByVal Value As Integer)
                SetValue("LookUpKey1", Value)
            End Set
        End Property

    End Class
End Class
