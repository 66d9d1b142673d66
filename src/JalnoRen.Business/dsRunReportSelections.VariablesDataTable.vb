' Extends the dsRunReportSelections DataSet with helpers that fill its Variables and Formulas
' tables. Each helper adds a row only when no row with the same name and report selection number
' exists. A separate pass then removes per-selection variable rows for every name that also has a
' selection-0 row. The file also holds the typed Variables table, which builds its eight columns
' in a fixed order, keeps them in fields, and offers row access, row creation and row events typed
' as VariablesRow. It also holds the start of the typed OptionalFields table, which follows the
' same construction pattern. The column fields must be re-bound through InitVars whenever the
' table is rebuilt by deserialization or Clone rather than by the public constructor.
Option Strict Off
Option Explicit On

Imports NortaNix 
Imports JalnoRen.Data 

Partial Public Class dsRunReportSelections
    Inherits DataSet

    ''' <summary>
    ''' Adds one Variables row per distinct pair of variable name and report selection number;
    ''' calling it again with the same pair leaves the table as it is. FriendlyName is computed from
    ''' the name, DataType holds the enum member's name as text, and VariableValue starts as an
    ''' empty string. Any exception is logged under this method's name and not rethrown, so the
    ''' caller cannot tell a skipped duplicate from a failed add.
    ''' </summary>
    <CLSCompliant(False)>
    Public Sub VariableAddRow(ByVal iKey As Integer, ByVal strVariableName As String, _
                          ByVal vDataType As SU.RWDataTypes, ByVal iParameterTypeKey As Integer, _
                          ByVal iSelection As Integer, _
                          ByVal ParameterTypeID As String)
        Dim NewRow As VariablesRow
        Dim View As DataView
        Dim FilterString As String
        Try
            View = New DataView
            View.Table = Me.Variables
            ' Single quotes in the name are doubled so the RowFilter string literal stays valid: a
            ' name O'Brien with selection 2 gives a filter of the form <name column> = 'O''Brien'
            ' AND <selection column> = 2, with the column names taken from Fields.
            FilterString = Fields.VariableName.ToString & " = '" & Replace(strVariableName, "'", "''") & "' AND " & _
                    Fields.ReportSelectionNumber.ToString & " = " & iSelection
            View.RowFilter = FilterString
            ' A DataView shows current rows by default, so a match may be a row added earlier and
            ' not yet accepted, but never a row already marked Deleted.
            If View.Count > 0 Then
                Exit Sub
            End If
            ' The new row stays detached until Rows.Add below, so an exception while filling its
            ' fields leaves the table unchanged.
            NewRow = Me.Variables.NewRow
            NewRow.VariableKey = iKey
            NewRow.VariableName = strVariableName
            NewRow.FriendlyName = EVDEREL.EVDERELStrings.FriendlyName(strVariableName)
            NewRow.DataType = vDataType.ToString
            NewRow.ParameterTypeKey = iParameterTypeKey
            NewRow.ParameterTypeID = ParameterTypeID
            NewRow.ReportSelectionNumber = iSelection
            NewRow.VariableValue = ""
            Me.Variables.Rows.Add(NewRow)
        Catch ex As System.Exception
            Call ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' For every variable name that has a row with ReportSelectionNumber 0, deletes all rows of
    ''' that name whose number is above 0. For example, with rows (Region,0), (Region,1), (Region,2)
    ''' and (Date,1), both later Region rows go and (Date,1) stays. Rows with negative numbers are
    ''' never touched.
    ''' </summary>
    Public Sub VariableRemoveNonZeroRowsIfZeroExists()
        Dim ZeroRows As DataView
        Dim NonZeroRows As DataView
        Dim RowView As DataRowView
        ZeroRows = New DataView
        ZeroRows.Table = Me.Variables
        ZeroRows.RowFilter = Fields.ReportSelectionNumber.ToString & " = 0"
        ' Returning early here or at the next check also skips AcceptChanges, so pending row
        ' states in the table survive when there is nothing to prune.
        If ZeroRows.Count = 0 Then Exit Sub
        ZeroRows.Sort = Fields.VariableName.ToString
        NonZeroRows = New DataView
        NonZeroRows.Table = Me.Variables
        NonZeroRows.RowFilter = Fields.ReportSelectionNumber.ToString & " > 0"
        If NonZeroRows.Count = 0 Then Exit Sub
        For Each RowView In ZeroRows
            ' The same view's filter is rebuilt for each zero-selection name, doubling quotes as
            ' VariableAddRow does; a name that appears in several zero rows is simply processed
            ' again and finds nothing left.
            NonZeroRows.RowFilter = Fields.ReportSelectionNumber.ToString & " > 0 and " & _
                        Fields.VariableName.ToString & "='" & _
            Replace(RowView(Fields.VariableName.ToString).ToString, "'", "''") & "'"
            ' A deleted row leaves the view, which shows only current rows, so index 0 is always
            ' the next remaining match and the loop ends when the count reaches zero.
            Do While NonZeroRows.Count > 0
                NonZeroRows.Item(0).Delete()
            Loop
        Next
        ' Makes the deletions final by dropping the deleted rows, and also marks every other
        ' Variables row as Unchanged, so added or modified states set before this call are no
        ' longer visible afterwards.
        Me.Variables.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Adds one Formulas row per distinct pair of formula name and report selection number,
    ''' skipping the add when the pair is already present. Exceptions are logged and not rethrown,
    ''' as in VariableAddRow.
    ''' </summary>
    Public Sub FormulaAddRow(ByVal strName As String, ByVal strCode As String, ByVal iSelection As Integer)
        Dim NewRow As FormulasRow
        Dim rowIndex As Integer
        Try
            Dim SearchArray(1) As Object
            Dim View As New DataView
            View.Table = Me.Formulas
            ' The key array below must list values in the same order as these sort columns,
            ' because Find compares them by position. Find returns the index of a matching row or
            ' -1. It compares values directly rather than parsing an expression, so names with
            ' quotes need no escaping here.
            View.Sort = Me.Formulas.FormulaNameColumn.ColumnName & ", " & Me.Formulas.ReportSelectionNumberColumn.ColumnName
            SearchArray(0) = strName
            SearchArray(1) = iSelection
            rowIndex = View.Find(SearchArray)
            If rowIndex > -1 Then
                Exit Sub
            End If
            NewRow = Me.Formulas.NewRow
            NewRow.FormulaName = strName
            NewRow.FormulaCode = strCode
            NewRow.ReportSelectionNumber = iSelection
            Me.Formulas.Rows.Add(NewRow)
        Catch ex As System.Exception
            Call ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Serializable(), _
     Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Public Class VariablesDataTable
        Inherits TypedTableBase(Of VariablesRow)

        ''' <summary>
        ''' Each column field is set by InitClass when the table is built, and set again by name in
        ''' InitVars after deserialization or Clone; the matching Column properties return these
        ''' fields.
        ''' </summary>
        Private columnVariableKey As DataColumn

        Private columnFriendlyName As DataColumn

        Private columnVariableName As DataColumn

        Private columnDataType As DataColumn

        Private columnReportSelectionNumber As DataColumn

        Private columnVariableValue As DataColumn

        Private columnParameterTypeKey As DataColumn

        Private columnParameterTypeID As DataColumn

        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New()
            ' InitClass runs between BeginInit and EndInit, so the table treats the column setup
            ' as one initialization.
            MyBase.New()
            Me.TableName = "Variables"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when they differ from the source
            ' DataSet's values, so a setting that is inherited from the DataSet stays inherited
            ' here.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            ' The base constructor restores columns and data from the serialized form without
            ' running InitClass, so InitVars is needed to point the column fields at the restored
            ' columns.
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property VariableKeyColumn() As DataColumn
            Get
                Return Me.columnVariableKey
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property FriendlyNameColumn() As DataColumn
            Get
                Return Me.columnFriendlyName
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property VariableNameColumn() As DataColumn
            Get
                Return Me.columnVariableName
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property DataTypeColumn() As DataColumn
            Get
                Return Me.columnDataType
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ReportSelectionNumberColumn() As DataColumn
            Get
                Return Me.columnReportSelectionNumber
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property VariableValueColumn() As DataColumn
            Get
                Return Me.columnVariableValue
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ParameterTypeKeyColumn() As DataColumn
            Get
                Return Me.columnParameterTypeKey
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ParameterTypeIDColumn() As DataColumn
            Get
                Return Me.columnParameterTypeID
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute(), _
         ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                ' Rows.Count includes rows marked Deleted until AcceptChanges removes them.
                Return Me.Rows.Count
            End Get
        End Property

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As VariablesRow
            Get
                ' An index outside the rows throws; the cast succeeds because NewRowFromBuilder
                ' makes every row in this table a VariablesRow.
                Return CType(Me.Rows(index), VariablesRow)
            End Get
        End Property

        ''' <summary>
        ''' These four events are raised by the OnRow overrides below, each carrying the row already
        ''' typed as VariablesRow together with the DataRowAction.
        ''' </summary>
        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event VariablesRowChanging As VariablesRowChangeEventHandler

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event VariablesRowChanged As VariablesRowChangeEventHandler

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event VariablesRowDeleting As VariablesRowChangeEventHandler

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event VariablesRowDeleted As VariablesRowChangeEventHandler

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddVariablesRow(ByVal row As VariablesRow)
            ' Adds a row from NewVariablesRow as it is, with none of the duplicate checks that
            ' VariableAddRow makes.
            Me.Rows.Add(row)
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddVariablesRow(ByVal VariableKey As Integer, ByVal FriendlyName As String, _
                        ByVal VariableName As String, ByVal DataType As String, _
                        ByVal ReportSelectionNumber As Integer, _
                        ByVal VariableValue As String, _
                        ByVal ParameterTypeKey As Integer, ByVal ParameterTypeID As String) As VariablesRow
            Dim rowVariablesRow As VariablesRow = CType(Me.NewRow, VariablesRow)
            ' Array positions must follow the column order set in InitClass; a value in the wrong
            ' slot lands in the wrong column or fails conversion, such as text placed in
            ' ReportSelectionNumber.
            Dim columnValuesArray() As Object = New Object() {VariableKey, FriendlyName, _
                        VariableName, DataType, ReportSelectionNumber, _
                        VariableValue, _
                        ParameterTypeKey, ParameterTypeID}
            rowVariablesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowVariablesRow)
            Return rowVariablesRow
        End Function

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As DataTable
            ' The base Clone builds the copy through CreateInstance and copies the schema;
            ' InitVars then points the copy's column fields at its own columns, found by name.
            Dim cln As VariablesDataTable = CType(MyBase.Clone, VariablesDataTable)
            cln.InitVars()
            Return cln
        End Function

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As DataTable
            ' Lets the base class create empty instances of this typed table instead of a plain
            ' DataTable.
            Return New VariablesDataTable()
        End Function

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            ' Columns are looked up by name, so a column missing from a deserialized or cloned
            ' schema leaves its field as Nothing.
            Me.columnVariableKey = MyBase.Columns("VariableKey")
            Me.columnFriendlyName = MyBase.Columns("FriendlyName")
            Me.columnVariableName = MyBase.Columns("VariableName")
            Me.columnDataType = MyBase.Columns("DataType")
            Me.columnReportSelectionNumber = MyBase.Columns("ReportSelectionNumber")
            Me.columnVariableValue = MyBase.Columns("VariableValue")
            Me.columnParameterTypeKey = MyBase.Columns("ParameterTypeKey")
            Me.columnParameterTypeID = MyBase.Columns("ParameterTypeID")
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            ' The order in which the columns are added fixes their ordinals, which the ItemArray
            ' in AddVariablesRow relies on.
            Me.columnVariableKey = New DataColumn("VariableKey", GetType(Integer), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableKey)
            Me.columnFriendlyName = New DataColumn("FriendlyName", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFriendlyName)
            Me.columnVariableName = New DataColumn("VariableName", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableName)
            Me.columnDataType = New DataColumn("DataType", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataType)
            Me.columnReportSelectionNumber = New DataColumn("ReportSelectionNumber", GetType(Integer), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportSelectionNumber)
            Me.columnVariableValue = New DataColumn("VariableValue", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableValue)
            Me.columnParameterTypeKey = New DataColumn("ParameterTypeKey", GetType(Integer), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParameterTypeKey)
            Me.columnParameterTypeID = New DataColumn("ParameterTypeID", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParameterTypeID)
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewVariablesRow() As VariablesRow
            ' The row is detached until it is passed to AddVariablesRow or Rows.Add.
            Return CType(Me.NewRow, VariablesRow)
        End Function

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' NewRow ends here, which is why every row created through this table can be cast to
            ' VariablesRow.
            Return New VariablesRow(builder)
        End Function

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As Type
            Return GetType(VariablesRow)
        End Function

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base handlers run first; the typed event is raised only when a handler is
            ' attached to it. The three overrides below follow the same pattern.
            MyBase.OnRowChanged(e)
            If (Not (Me.VariablesRowChangedEvent) Is Nothing) Then
                RaiseEvent VariablesRowChanged(Me, New VariablesRowChangeEvent(CType(e.Row, VariablesRow), e.Action))
            End If
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.VariablesRowChangingEvent) Is Nothing) Then
                RaiseEvent VariablesRowChanging(Me, New VariablesRowChangeEvent(CType(e.Row, VariablesRow), e.Action))
            End If
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.VariablesRowDeletedEvent) Is Nothing) Then
                RaiseEvent VariablesRowDeleted(Me, New VariablesRowChangeEvent(CType(e.Row, VariablesRow), e.Action))
            End If
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.VariablesRowDeletingEvent) Is Nothing) Then
                RaiseEvent VariablesRowDeleting(Me, New VariablesRowChangeEvent(CType(e.Row, VariablesRow), e.Action))
            End If
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveVariablesRow(ByVal row As VariablesRow)
            ' Rows.Remove takes the row out at once without marking it Deleted, so no pending
            ' deletion is left for AcceptChanges or change tracking.
            Me.Rows.Remove(row)
        End Sub

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As Xml.Schema.XmlSchemaSet) As Xml.Schema.XmlSchemaComplexType
            ' Describes this table to XML serialization as a complex type and makes sure the
            ' DataSet's own schema is present in the set once.
            Dim type As Xml.Schema.XmlSchemaComplexType = New Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Xml.Schema.XmlSchemaSequence = New Xml.Schema.XmlSchemaSequence()
            Dim ds As dsRunReportSelections = New dsRunReportSelections()
            Dim any1 As Xml.Schema.XmlSchemaAny = New Xml.Schema.XmlSchemaAny()
            ' The first wildcard allows any number of elements from the XML Schema namespace, and
            ' the second requires at least one element from the diffgram namespace; both use lax
            ' validation.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Xml.Schema.XmlSchemaAny = New Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Two fixed attributes tie the type to the DataSet's namespace and to this table
            ' class's name.
            Dim attribute1 As Xml.Schema.XmlSchemaAttribute = New Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Xml.Schema.XmlSchemaAttribute = New Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "VariablesDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' A schema with the same target namespace may already be in the set, so each such
            ' schema is written out and compared byte for byte with the DataSet's schema before
            ' anything is added.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As IO.MemoryStream = New IO.MemoryStream()
                Dim s2 As IO.MemoryStream = New IO.MemoryStream()
                Try
                    Dim schema As Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext()
                        schema = CType(schemas.Current, Xml.Schema.XmlSchema)
                        ' Clearing s2 lets one stream hold each candidate schema in turn.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Schemas whose serialized lengths differ cannot match and are skipped
                        ' without reading any bytes.
                        If s1.Length = s2.Length Then
                            s1.Position = 0
                            s2.Position = 0

                            ' Stops at the end of s1 or just after the first differing byte. For
                            ' example, with 500 bytes each and a difference at byte 120, s1 stops
                            ' at position 121, which is short of 500, so the next candidate is
                            ' tried.
                            Do While s1.Position <> s1.Length _
                                        AndAlso s1.ReadByte = s2.ReadByte


                            Loop
                            ' The position reaches the length only when every byte matched,
                            ' meaning an identical schema is already in the set, so the type is
                            ' returned without adding a copy.
                            If s1.Position = s1.Length Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            ' Reached when the namespace is absent or no candidate matched byte for byte.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Serializable(), _
     Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class OptionalFieldsDataTable
        Inherits TypedTableBase(Of OptionalFieldsRow)

        ''' <summary>
        ''' Names the table OptionalFields and builds its columns inside BeginInit and EndInit, as
        ''' the Variables table does.
        ''' </summary>
        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "OptionalFields"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            ' After the base restores the serialized table, InitVars sets the column fields that
            ' the Column properties return.
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property OptionalFieldNameColumn() As DataColumn
            Get
                Return Me.columnOptionalFieldName
            End Get
        End Property

        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property CaptionColumn() As DataColumn
            Get
                Return Me.columnCaption
            End Get
        End Property

        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property DisplayedColumn() As DataColumn
            Get
                Return Me.columnDisplayed
            End Get
        End Property


        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property ReportSelectionNumberColumn() As DataColumn
            Get
                Return Me.columnReportSelectionNumber
            End Get
        End Property

        <ComponentModel.Browsable(False), _
         Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property Count() As Integer
            Get
                ' Counts rows marked Deleted until AcceptChanges removes them.
                Return Me.Rows.Count
            End Get
        End Property

        <Diagnostics.DebuggerNonUserCodeAttribute(), _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As OptionalFieldsRow
            Get
                ' The cast depends on this table creating OptionalFieldsRow objects for its rows.
                Return CType(Me.Rows(index), OptionalFieldsRow)
            End Get
        End Property

        ''' <summary>
        ''' Typed row events for this table, each declared with an
        ''' OptionalFieldsRowChangeEventHandler.
        ''' </summary>
        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event OptionalFieldsRowChanging As OptionalFieldsRowChangeEventHandler

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event OptionalFieldsRowChanged As OptionalFieldsRowChangeEventHandler

        <CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event OptionalFieldsRowDeleting As OptionalFieldsRowChangeEventHandler

    End Class

End Class
