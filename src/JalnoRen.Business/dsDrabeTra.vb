' Extends a typed DataSet with helper methods that build a nested batch of employee, allocation
' and contribution records, and with XML schema support for the dataset and its Batch table. Each
' helper takes a new typed row from its table, fills the columns from arguments or from a source
' DataRow, adds the row to the table and returns it. A caller therefore adds a parent row first
' and passes that row's key to the child helper: Batch feeds Allocations, Contributions and
' Employees through BatchKey, and those feed Allocation, Contribution and Employee rows, which in
' turn feed mode, money and carrier rows. The two schema methods share one rule: the dataset
' schema is added to the caller's schema set only when no byte-identical copy is already there.
Imports EVDEREL
Imports NortaNix

Partial Public Class dsDrabeTra
    Inherits DataSet

    ''' <summary>
    ''' Each of these ShouldSerialize methods returns False, which tells property-based
    ''' serialization in System.ComponentModel to skip the table property with the matching name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeEmployee() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeAllocations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeAllocation() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeAllocationMode() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeMoney() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeCarrier() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeContributions() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeContribution() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeContributionMode() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dsDrabeTra = New dsDrabeTra()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Serialized bytes are compared rather than object references, because a schema set can
        ' hold separately built copies of the same schema.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Streams of unequal length can never match, so the byte loop runs only for
                    ' candidates of the same size.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        ' Advances both streams in step while their bytes agree, and stops at the
                        ' first byte that differs.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        ' Reaching the end of s1 means every byte matched, so the schema is
                        ' already present and adding it again is skipped.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                Loop
            Finally
                ' Closing both streams in Finally also covers the early Return from inside the
                ' loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when the namespace is absent from the set or when no schema under it matched
        ' byte for byte.
        xs.Add(dsSchema)
        Return type
    End Function

#Region "method(s)"
#Region "HEADER"

    ''' <summary>
    ''' Creates the root row of a batch. The group number is cut to GROUP_NUM's MaxLength of 6, so
    ''' "ABC1234" is stored as "ABC123". PlanType is assigned as given, so a value longer than
    ''' PLANTYPE's MaxLength of 10 is rejected by the column.
    ''' </summary>
    Public Function BatchRowAdd(ByVal GroupNum As String, ByVal PlanType As String, _
        ByVal RunDate As Date, ByVal EffectiveDate As Date) As BatchRow

        Dim drBatch As BatchRow = Me.Batch.NewBatchRow
        With drBatch
            .Group_Num = SetFieldLength(GroupNum, Me.tableBatch.Group_NumColumn.MaxLength)
            .RUNDT = RunDate
            .EFFECTIVEDT = EffectiveDate
            .PLANTYPE = PlanType
        End With

        Me.Batch.Rows.Add(drBatch)
        ' The caller reads BatchKey from the returned row to key child rows; the column
        ' auto-increments from 1, so the first batch gets 1 and the next gets 2.
        Return drBatch

    End Function

    ''' <summary>
    ''' Adds the header row of an allocation section under the batch whose key is given. RecordCount
    ''' is stored as passed and is not checked against the rows later added beneath it.
    ''' </summary>
    Public Function AllocationsRowAdd(ByVal BatchKey As Integer, ByVal RecordCount As Integer) As AllocationsRow

        Dim drAllocations As AllocationsRow = Me.Allocations.NewAllocationsRow
        With drAllocations
            .BatchKey = BatchKey
            .Record_CNT = RecordCount
        End With

        Me.Allocations.Rows.Add(drAllocations)
        Return drAllocations

    End Function

    ''' <summary>
    ''' Adds one employee's allocation under an Allocations row, copying only EMPID from the source
    ''' row. A DBNull EMPID becomes an empty string through ToString.
    ''' </summary>
    Public Function AllocationRowAdd(ByVal AllocationsKey As Integer, ByVal RowToAdd As DataRow) As AllocationRow

        Dim drAllocation As AllocationRow = Me.Allocation.NewAllocationRow
        With drAllocation
            .AllocationsKey = AllocationsKey
            .EMPID = RowToAdd("EMPID").ToString
        End With

        Me.Allocation.Rows.Add(drAllocation)
        Return drAllocation

    End Function

    ''' <summary>
    ''' Adds a mode row under an Allocation row, taking its TYPE from the source row; SKIPFLAG
    ''' always starts False.
    ''' </summary>
    Public Function AllocationModeRowAdd(ByVal AllocationKey As Integer, ByVal RowToAdd As DataRow) As AllocationModeRow

        Dim drAllocationMode As AllocationModeRow = Me.AllocationMode.NewAllocationModeRow
        With drAllocationMode
            .AllocationKey = AllocationKey
            .TYPE = RowToAdd("TYPE").ToString
            .SKIPFLAG = False
        End With

        Me.AllocationMode.Rows.Add(drAllocationMode)
        Return drAllocationMode

    End Function

    ''' <summary>
    ''' Adds a money row under an Allocation row. TYPE is always set to the literal FIXED here,
    ''' while the amount and element type are stored as given.
    ''' </summary>
    Public Function MoneyRowAdd(ByVal AllocationKey As Integer, ByVal TotalAmt As Decimal, ByVal ElementType As String) As MoneyRow

        Dim drMoney As MoneyRow = Me.Money.NewMoneyRow
        With drMoney
            .AllocationKey = AllocationKey
            .TYPE = "FIXED"
            .Total_Amt = TotalAmt
            .ElementType = ElementType
        End With

        Me.Money.Rows.Add(drMoney)
        Return drMoney

    End Function

    ''' <summary>
    ''' Adds a carrier row under a Money row. The amount comes from the argument rather than from
    ''' the source row, while ID and ACCT are read from the source row.
    ''' </summary>
    Public Function CarrierRowAdd(ByVal MoneyKey As Integer, ByVal Amount As Decimal, ByVal RowToAdd As DataRow) As CarrierRow

        Dim drCarrier As CarrierRow = Me.Carrier.NewCarrierRow
        With drCarrier
            .MoneyKey = MoneyKey
            .AMT = Amount
            .ID = RowToAdd("ID").ToString
            .ACCT = RowToAdd("ACCT").ToString
        End With

        Me.Carrier.Rows.Add(drCarrier)
        Return drCarrier

    End Function

    ''' <summary>
    ''' Adds the header row of a contribution section under a batch, holding the record count and
    ''' total amount exactly as the caller passes them.
    ''' </summary>
    Public Function ContributionsRowAdd(ByVal BatchKey As Integer, ByVal RecordCount As Integer, _
        ByVal TotalAmount As Decimal) As ContributionsRow

        Dim drContributions As ContributionsRow = Me.Contributions.NewContributionsRow
        With drContributions
            .BatchKey = BatchKey
            .Record_CNT = RecordCount
            .TOTAL_AMT = TotalAmount
        End With

        Me.Contributions.Rows.Add(drContributions)
        Return drContributions

    End Function

    ''' <summary>
    ''' Adds one employee's contribution row under a Contributions row. Each of the seven amount
    ''' columns is read by name from the source row through EVDERELNumbers.DecimalValue.
    ''' </summary>
    Public Function ContributionRowAdd(ByVal ContributionsKey As Integer, ByVal RowToAdd As DataRow) As ContributionRow

        Dim drContribution As ContributionRow = Me.Contribution.NewContributionRow
        With drContribution
            .ContributionsKey = ContributionsKey
            .EMPID = RowToAdd("EMPID").ToString
            .EE = EVDERELNumbers.DecimalValue(RowToAdd, "EE")
            .ER = EVDERELNumbers.DecimalValue(RowToAdd, "ER")
            .IRA = EVDERELNumbers.DecimalValue(RowToAdd, "IRA")
            .EE_MAN = EVDERELNumbers.DecimalValue(RowToAdd, "EE_MAN")
            .ER_MAN = EVDERELNumbers.DecimalValue(RowToAdd, "ER_MAN")
            .LN = EVDERELNumbers.DecimalValue(RowToAdd, "LN")
            .TOTAL = EVDERELNumbers.DecimalValue(RowToAdd, "TOTAL")
        End With

        Me.Contribution.Rows.Add(drContribution)
        Return drContribution

    End Function

    ''' <summary>
    ''' Adds another source row's seven amounts onto an existing Contribution row instead of
    ''' creating a new one. For example, EE of 100 followed by a row with EE 25 leaves EE at 125. A
    ''' row built by ContributionRowAdd has all seven columns set, so it can be accumulated into
    ''' directly.
    ''' </summary>
    Public Sub ContributionRowAccumulate(ByRef drContribution As ContributionRow, ByVal RowToAdd As DataRow)

        With drContribution
            .EE += EVDERELNumbers.DecimalValue(RowToAdd, "EE")
            .ER += EVDERELNumbers.DecimalValue(RowToAdd, "ER")
            .IRA += EVDERELNumbers.DecimalValue(RowToAdd, "IRA")
            .EE_MAN += EVDERELNumbers.DecimalValue(RowToAdd, "EE_MAN")
            .ER_MAN += EVDERELNumbers.DecimalValue(RowToAdd, "ER_MAN")
            .LN += EVDERELNumbers.DecimalValue(RowToAdd, "LN")
            .TOTAL += EVDERELNumbers.DecimalValue(RowToAdd, "TOTAL")
        End With

    End Sub

    ''' <summary>
    ''' Adds a mode row under a Contribution row with the given mode type; as in
    ''' AllocationModeRowAdd, SKIPFLAG always starts False.
    ''' </summary>
    Public Function ContributionModeRowAdd(ByVal ContributionKey As Integer, ByVal ModeType As String) As ContributionModeRow

        Dim drContributionMode As ContributionModeRow = Me.ContributionMode.NewContributionModeRow
        With drContributionMode
            .ContributionKey = ContributionKey
            .TYPE = ModeType
            .SKIPFLAG = False
        End With

        Me.ContributionMode.Rows.Add(drContributionMode)
        Return drContributionMode

    End Function

    ''' <summary>
    ''' Adds the header row of the employee section under a batch, together with its record count.
    ''' </summary>
    Public Function EmployeesRowAdd(ByVal BatchKey As Integer, ByVal RecordCount As Integer) As EmployeesRow

        Dim drEmployees As EmployeesRow = Me.Employees.NewEmployeesRow
        With drEmployees
            .BatchKey = BatchKey
            .Record_CNT = RecordCount
        End With

        Me.Employees.Rows.Add(drEmployees)
        Return drEmployees

    End Function

    ''' <summary>
    ''' Copies an employee from a source DataRow as is. Unlike the argument overload below, nothing
    ''' is cut to MaxLength or stripped of non-digits, so the values must already fit their columns.
    ''' </summary>
    Public Function EmployeeRowAdd(ByVal EmployeesKey As Integer, ByVal RowToAdd As DataRow) As EmployeeRow

        Dim drEmployee As EmployeeRow = Me.Employee.NewEmployeeRow
        With drEmployee
            .EmployeesKey = EmployeesKey
            .EMPID = RowToAdd("EMPID").ToString
            .SSN = RowToAdd("SSN").ToString
            .LNAME = RowToAdd("LNAME").ToString
            .FNAME = RowToAdd("FNAME").ToString
            .MI = RowToAdd("MI").ToString
            ' DOB and HireDT are set only when the source holds a value, so a DBNull leaves the
            ' column null instead of making CDate throw.
            If RowToAdd("DOB") IsNot DBNull.Value Then
                .DOB = CDate(RowToAdd("DOB"))
            End If
            If RowToAdd("HireDT") IsNot DBNull.Value Then
                .HireDT = CDate(RowToAdd("HireDT"))
            End If
            ' Text fields use ToString, which turns a DBNull into an empty string rather than a
            ' null column.
            .Phone = RowToAdd("Phone").ToString
            .Addr1 = RowToAdd("Addr1").ToString
            .Addr2 = RowToAdd("Addr2").ToString
            .Addr3 = RowToAdd("Addr3").ToString
            .City = RowToAdd("City").ToString
            .State = RowToAdd("State").ToString
            .Zip = RowToAdd("Zip").ToString
            .Comments = RowToAdd("Comments").ToString
        End With

        Me.Employee.Rows.Add(drEmployee)
        Return drEmployee

    End Function

    ''' <summary>
    ''' Builds an employee row from separate values and cuts every string to its column's MaxLength.
    ''' A Nothing string argument throws inside SetFieldLength or Regex.Replace, so empty strings
    ''' must be passed for missing text.
    ''' </summary>
    Public Function EmployeeRowAdd(ByVal EmployeesKey As Integer, ByVal EmployeeID As String, _
        ByVal SSN As String, ByVal LastName As String, ByVal FirstName As String, ByVal MiddleI As String, _
        ByVal BirthDate As Nullable(Of Date), ByVal HireDate As Nullable(Of Date), _
        ByVal PhoneNumber As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, _
        ByVal City As String, ByVal State As String, ByVal Zip As String, _
        ByVal Comments As String) As EmployeeRow

        Dim drEmployee As EmployeeRow = Me.Employee.NewEmployeeRow
        With drEmployee
            .EmployeesKey = EmployeesKey
            .EMPID = SetFieldLength(EmployeeID, Me.tableEmployee.EMPIDColumn.MaxLength)
            ' SSN keeps only its digits before the length cut, so 123-45-6789 becomes 123456789.
            .SSN = SetFieldLength(System.Text.RegularExpressions.Regex.Replace(SSN, "[^0-9]", ""), _
                Me.tableEmployee.SSNColumn.MaxLength)
            .LNAME = SetFieldLength(LastName, Me.tableEmployee.LNAMEColumn.MaxLength)
            .FNAME = SetFieldLength(FirstName, Me.tableEmployee.FNAMEColumn.MaxLength)
            .MI = SetFieldLength(MiddleI, Me.tableEmployee.MIColumn.MaxLength)
            ' Birth and hire dates are set only when supplied; Nothing leaves the column null.
            If BirthDate.HasValue Then
                .DOB = CType(BirthDate, Date)
            End If
            If HireDate.HasValue Then
                .HireDT = CType(HireDate, Date)
            End If
            ' Phone is reduced to digits the same way, so (555) 123-4567 becomes 5551234567 before
            ' the length cut.
            .Phone = SetFieldLength(System.Text.RegularExpressions.Regex.Replace(PhoneNumber, "[^0-9]", ""), _
                Me.tableEmployee.PhoneColumn.MaxLength)
            .Addr1 = SetFieldLength(Address1, Me.tableEmployee.Addr1Column.MaxLength)
            .Addr2 = SetFieldLength(Address2, Me.tableEmployee.Addr2Column.MaxLength)
            .Addr3 = SetFieldLength(Address3, Me.tableEmployee.Addr3Column.MaxLength)
            .City = SetFieldLength(City, Me.tableEmployee.CityColumn.MaxLength)
            .State = SetFieldLength(State, Me.tableEmployee.StateColumn.MaxLength)
            .Zip = SetFieldLength(Zip, Me.tableEmployee.ZipColumn.MaxLength)
            .Comments = SetFieldLength(Comments, Me.tableEmployee.CommentsColumn.MaxLength)
        End With

        Me.Employee.Rows.Add(drEmployee)
        Return drEmployee

    End Function

    ''' <summary>
    ''' Returns StringValue unchanged when it fits, or when FieldLength is zero or negative, which
    ''' covers a column with no MaxLength set (-1). Otherwise it keeps the first FieldLength
    ''' characters: ("ABC1234", 6) gives "ABC123" and ("ABC", -1) gives "ABC". A Nothing StringValue
    ''' throws because its Length is read.
    ''' </summary>
    Private Function SetFieldLength(ByVal StringValue As String, ByVal FieldLength As Integer) As String

        Return If(StringValue.Length <= FieldLength Or FieldLength <= 0, StringValue, StringValue.Substring(0, FieldLength))

    End Function

#End Region
#End Region

    ''' <summary>
    ''' Typed table for the batch header. It caches the column fields used by the typed accessors,
    ''' defines the schema with an auto-increment primary key, and raises typed change events after
    ''' the base DataTable row events.
    ''' </summary>
    <System.Serializable(), _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class BatchDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Column references set by InitClass when the table is built and looked up again by
        ''' InitVars after cloning or deserialization; the typed column properties return these
        ''' fields.
        ''' </summary>
        Private columnBatchKey As DataColumn
        Private columnGroup_Num As DataColumn
        Private columnRUNDT As DataColumn
        Private columnEFFECTIVEDT As DataColumn
        Private columnPLANTYPE As DataColumn

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "Batch"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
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

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property BatchKeyColumn() As DataColumn
            Get
                Return Me.columnBatchKey
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Group_NumColumn() As DataColumn
            Get
                Return Me.columnGroup_Num
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property RUNDTColumn() As DataColumn
            Get
                Return Me.columnRUNDT
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property EFFECTIVEDTColumn() As DataColumn
            Get
                Return Me.columnEFFECTIVEDT
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property PLANTYPEColumn() As DataColumn
            Get
                Return Me.columnPLANTYPE
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As BatchRow
            Get
                Return CType(Me.Rows(index), BatchRow)
            End Get
        End Property

#Region "event(s)"
        ''' <summary>
        ''' Typed versions of the DataTable row events, raised by the On overrides below after the
        ''' base handlers have run.
        ''' </summary>
        Public Event BatchRowChanging As BatchRowChangeEventHandler
        Public Event BatchRowChanged As BatchRowChangeEventHandler
        Public Event BatchRowDeleting As BatchRowChangeEventHandler
        Public Event BatchRowDeleted As BatchRowChangeEventHandler
#End Region
#Region "method(s)"
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddBatchRow(ByVal row As BatchRow)
            Me.Rows.Add(row)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddBatchRow(ByVal Group_Num As String, ByVal RUNDT As Date, ByVal EFFECTIVEDT As Date, ByVal PLANTYPE As String) As BatchRow
            Dim rowBatchRow As BatchRow = CType(Me.NewRow, BatchRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Group_Num, RUNDT, EFFECTIVEDT, PLANTYPE}
            rowBatchRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowBatchRow)
            Return rowBatchRow
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function FindByBatchKey(ByVal BatchKey As Integer) As BatchRow
            Return CType(Me.Rows.Find(New Object() {BatchKey}), BatchRow)
        End Function

#Region "iEnumerable - needed to do a foreach"
        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

#End Region

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As DataTable
            Dim cln As BatchDataTable = CType(MyBase.Clone, BatchDataTable)
            cln.InitVars()
            Return cln
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As DataTable
            Return New BatchDataTable()
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnBatchKey = MyBase.Columns("BatchKey")
            Me.columnGroup_Num = MyBase.Columns("GROUP_NUM")
            Me.columnRUNDT = MyBase.Columns("RUNDT")
            Me.columnEFFECTIVEDT = MyBase.Columns("EFFECTIVEDT")
            Me.columnPLANTYPE = MyBase.Columns("PLANTYPE")
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnBatchKey = New DataColumn("BatchKey", GetType(Integer), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnBatchKey)
            Me.columnGroup_Num = New DataColumn("GROUP_NUM", GetType(String), Nothing, MappingType.Element)
            Me.columnGroup_Num.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Group_Num")
            Me.columnGroup_Num.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "Group_NumColumn")
            Me.columnGroup_Num.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnGroup_Num")
            Me.columnGroup_Num.ExtendedProperties.Add("Generator_UserColumnName", "GROUP_NUM")
            MyBase.Columns.Add(Me.columnGroup_Num)
            Me.columnRUNDT = New DataColumn("RUNDT", GetType(Date), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnRUNDT)
            Me.columnEFFECTIVEDT = New DataColumn("EFFECTIVEDT", GetType(Date), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnEFFECTIVEDT)
            Me.columnPLANTYPE = New DataColumn("PLANTYPE", GetType(String), Nothing, MappingType.Element)
            MyBase.Columns.Add(Me.columnPLANTYPE)
            ' The third argument marks this unique constraint as the primary key, which
            ' FindByBatchKey needs.
            Me.Constraints.Add(New UniqueConstraint("BatchNodeKey", New DataColumn() {Me.columnBatchKey}, True))
            ' A seed of 1 with the default step of 1 numbers batches 1, 2, 3 in the order they are
            ' created.
            Me.columnBatchKey.AutoIncrement = True
            Me.columnBatchKey.AutoIncrementSeed = 1
            Me.columnBatchKey.AllowDBNull = False
            Me.columnBatchKey.Unique = True
            Me.columnGroup_Num.Caption = "Group Number"
            ' MaxLength 6 is the limit BatchRowAdd reads when it cuts the group number.
            Me.columnGroup_Num.MaxLength = 6
            Me.columnRUNDT.Caption = "File Creation Date"
            Me.columnEFFECTIVEDT.Caption = "Effective Date"
            Me.columnPLANTYPE.Caption = "Plan Type"
            Me.columnPLANTYPE.MaxLength = 10
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewBatchRow() As BatchRow
            Return CType(Me.NewRow, BatchRow)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New BatchRow(builder)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(BatchRow)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent BatchRowChanged(Me, New BatchRowChangeEvent(CType(e.Row, BatchRow), e.Action))
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent BatchRowChanging(Me, New BatchRowChangeEvent(CType(e.Row, BatchRow), e.Action))
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent BatchRowDeleted(Me, New BatchRowChangeEvent(CType(e.Row, BatchRow), e.Action))
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent BatchRowDeleting(Me, New BatchRowChangeEvent(CType(e.Row, BatchRow), e.Action))
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveBatchRow(ByVal row As BatchRow)
            Me.Rows.Remove(row)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
            Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsDrabeTra = New dsDrabeTra()
            Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs 0 and MaxOccurs Decimal.MaxValue let the schema part be absent or repeat
            ' without limit, while the diffgram part below must appear once.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "BatchDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Same duplicate check as in GetTypedDataSetSchema: a byte-identical schema already in
            ' the set ends the method without adding it again.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Try
                    Dim schema As System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                            Loop
                            If (s1.Position = s1.Length) Then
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
            xs.Add(dsSchema)
            Return type
        End Function
#End Region

    End Class

    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class EmployeesDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

#Region "event(s)"
#End Region

        <System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "Employees"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

    End Class

End Class
