Option Strict Off
Option Explicit On

Partial Public Class dsDrabeTra
    Inherits Global.System.Data.DataSet
    
    Partial Public Class EmployeeDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnEmployeeKey = New Global.System.Data.DataColumn("EmployeeKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeeKey)
            Me.columnEmployeesKey = New Global.System.Data.DataColumn("EmployeesKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmployeesKey)
            Me.columnEMPID = New Global.System.Data.DataColumn("EMPID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEMPID)
            Me.columnSSN = New Global.System.Data.DataColumn("SSN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSSN)
            Me.columnLNAME = New Global.System.Data.DataColumn("LNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLNAME)
            Me.columnFNAME = New Global.System.Data.DataColumn("FNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFNAME)
            Me.columnMI = New Global.System.Data.DataColumn("MI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMI)
            Me.columnDOB = New Global.System.Data.DataColumn("DOB", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDOB)
            Me.columnHireDT = New Global.System.Data.DataColumn("HIREDT", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.columnHireDT.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "HireDT")
            Me.columnHireDT.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "HireDTColumn")
            Me.columnHireDT.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnHireDT")
            Me.columnHireDT.ExtendedProperties.Add("Generator_UserColumnName", "HIREDT")
            MyBase.Columns.Add(Me.columnHireDT)
            Me.columnPhone = New Global.System.Data.DataColumn("PHONE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnPhone.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Phone")
            Me.columnPhone.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "PhoneColumn")
            Me.columnPhone.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnPhone")
            Me.columnPhone.ExtendedProperties.Add("Generator_UserColumnName", "PHONE")
            MyBase.Columns.Add(Me.columnPhone)
            Me.columnAddr1 = New Global.System.Data.DataColumn("ADDR1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnAddr1.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Addr1")
            Me.columnAddr1.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "Addr1Column")
            Me.columnAddr1.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnAddr1")
            Me.columnAddr1.ExtendedProperties.Add("Generator_UserColumnName", "ADDR1")
            MyBase.Columns.Add(Me.columnAddr1)
            Me.columnAddr2 = New Global.System.Data.DataColumn("ADDR2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnAddr2.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Addr2")
            Me.columnAddr2.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "Addr2Column")
            Me.columnAddr2.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnAddr2")
            Me.columnAddr2.ExtendedProperties.Add("Generator_UserColumnName", "ADDR2")
            MyBase.Columns.Add(Me.columnAddr2)
            Me.columnAddr3 = New Global.System.Data.DataColumn("ADDR3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnAddr3.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Addr3")
            Me.columnAddr3.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "Addr3Column")
            Me.columnAddr3.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnAddr3")
            Me.columnAddr3.ExtendedProperties.Add("Generator_UserColumnName", "ADDR3")
            MyBase.Columns.Add(Me.columnAddr3)
            Me.columnCity = New Global.System.Data.DataColumn("CITY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnCity.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "City")
            Me.columnCity.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "CityColumn")
            Me.columnCity.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnCity")
            Me.columnCity.ExtendedProperties.Add("Generator_UserColumnName", "CITY")
            MyBase.Columns.Add(Me.columnCity)
            Me.columnState = New Global.System.Data.DataColumn("STATE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnState.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "State")
            Me.columnState.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "StateColumn")
            Me.columnState.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnState")
            Me.columnState.ExtendedProperties.Add("Generator_UserColumnName", "STATE")
            MyBase.Columns.Add(Me.columnState)
            Me.columnZip = New Global.System.Data.DataColumn("ZIP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnZip.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Zip")
            Me.columnZip.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "ZipColumn")
            Me.columnZip.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnZip")
            Me.columnZip.ExtendedProperties.Add("Generator_UserColumnName", "ZIP")
            MyBase.Columns.Add(Me.columnZip)
            Me.columnComments = New Global.System.Data.DataColumn("COMMENTS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnComments.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Comments")
            Me.columnComments.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "CommentsColumn")
            Me.columnComments.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnComments")
            Me.columnComments.ExtendedProperties.Add("Generator_UserColumnName", "COMMENTS")
            MyBase.Columns.Add(Me.columnComments)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("EmployeeNodeKey", New Global.System.Data.DataColumn() {Me.columnEmployeeKey}, true))
            Me.columnEmployeeKey.AutoIncrement = true
            Me.columnEmployeeKey.AutoIncrementSeed = 1
            Me.columnEmployeeKey.AllowDBNull = false
            Me.columnEmployeeKey.Unique = true
            Me.columnEMPID.Caption = "Employee ID"
            Me.columnEMPID.MaxLength = 50
            Me.columnSSN.Caption = "Social Security Number"
            Me.columnSSN.MaxLength = 9
            Me.columnLNAME.Caption = "Last Name"
            Me.columnLNAME.MaxLength = 40
            Me.columnFNAME.Caption = "First Name"
            Me.columnFNAME.MaxLength = 20
            Me.columnMI.Caption = "Middle Initial"
            Me.columnMI.MaxLength = 1
            Me.columnDOB.Caption = "Birth Date"
            Me.columnHireDT.Caption = "Hired Date"
            Me.columnPhone.Caption = "Phone Number"
            Me.columnPhone.MaxLength = 10
            Me.columnAddr1.Caption = "Address Line 1"
            Me.columnAddr1.MaxLength = 50
            Me.columnAddr2.Caption = "Address Line 2"
            Me.columnAddr2.MaxLength = 50
            Me.columnAddr3.Caption = "Address Line 3"
            Me.columnAddr3.MaxLength = 50
            Me.columnCity.MaxLength = 25
            Me.columnState.MaxLength = 20
            Me.columnZip.Caption = "Zip Code"
            Me.columnZip.MaxLength = 5
            Me.columnComments.MaxLength = 200
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewEmployeeRow() As EmployeeRow
            Return CType(Me.NewRow,EmployeeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EmployeeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EmployeeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.EmployeeRowChangedEvent) Is Nothing) Then
                RaiseEvent EmployeeRowChanged(Me, New EmployeeRowChangeEvent(CType(e.Row,EmployeeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.EmployeeRowChangingEvent) Is Nothing) Then
                RaiseEvent EmployeeRowChanging(Me, New EmployeeRowChangeEvent(CType(e.Row,EmployeeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.EmployeeRowDeletedEvent) Is Nothing) Then
                RaiseEvent EmployeeRowDeleted(Me, New EmployeeRowChangeEvent(CType(e.Row,EmployeeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.EmployeeRowDeletingEvent) Is Nothing) Then
                RaiseEvent EmployeeRowDeleting(Me, New EmployeeRowChangeEvent(CType(e.Row,EmployeeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveEmployeeRow(ByVal row As EmployeeRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsDrabeTra = New dsDrabeTra()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "EmployeeDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class AllocationsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnAllocationsKey As Global.System.Data.DataColumn
        
        Private columnBatchKey As Global.System.Data.DataColumn
        
        Private columnRecord_CNT As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Allocations"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AllocationsKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAllocationsKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BatchKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBatchKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Record_CNTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecord_CNT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As AllocationsRow
            Get
                Return CType(Me.Rows(index),AllocationsRow)
            End Get
        End Property
        
        Public Event AllocationsRowChanging As AllocationsRowChangeEventHandler
        
        Public Event AllocationsRowChanged As AllocationsRowChangeEventHandler
        
        Public Event AllocationsRowDeleting As AllocationsRowChangeEventHandler
        
        Public Event AllocationsRowDeleted As AllocationsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddAllocationsRow(ByVal row As AllocationsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddAllocationsRow(ByVal parentBatchRowByFK_Batch_Allocations As BatchRow, ByVal Record_CNT As Integer) As AllocationsRow
            Dim rowAllocationsRow As AllocationsRow = CType(Me.NewRow,AllocationsRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, Record_CNT}
            If (Not (parentBatchRowByFK_Batch_Allocations) Is Nothing) Then
                columnValuesArray(1) = parentBatchRowByFK_Batch_Allocations(0)
            End If
            rowAllocationsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAllocationsRow)
            Return rowAllocationsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByAllocationsKey(ByVal AllocationsKey As Integer) As AllocationsRow
            Return CType(Me.Rows.Find(New Object() {AllocationsKey}),AllocationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AllocationsDataTable = CType(MyBase.Clone,AllocationsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AllocationsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnAllocationsKey = MyBase.Columns("AllocationsKey")
            Me.columnBatchKey = MyBase.Columns("BatchKey")
            Me.columnRecord_CNT = MyBase.Columns("RECORD_CNT")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnAllocationsKey = New Global.System.Data.DataColumn("AllocationsKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllocationsKey)
            Me.columnBatchKey = New Global.System.Data.DataColumn("BatchKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBatchKey)
            Me.columnRecord_CNT = New Global.System.Data.DataColumn("RECORD_CNT", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.columnRecord_CNT.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Record_CNT")
            Me.columnRecord_CNT.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "Record_CNTColumn")
            Me.columnRecord_CNT.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnRecord_CNT")
            Me.columnRecord_CNT.ExtendedProperties.Add("Generator_UserColumnName", "RECORD_CNT")
            MyBase.Columns.Add(Me.columnRecord_CNT)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("AllocationsNodeKey", New Global.System.Data.DataColumn() {Me.columnAllocationsKey}, true))
            Me.columnAllocationsKey.AutoIncrement = true
            Me.columnAllocationsKey.AutoIncrementSeed = 1
            Me.columnAllocationsKey.AllowDBNull = false
            Me.columnAllocationsKey.Unique = true
            Me.columnRecord_CNT.Caption = "Allocation Node Count"
            Me.columnRecord_CNT.DefaultValue = CType(0,Integer)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewAllocationsRow() As AllocationsRow
            Return CType(Me.NewRow,AllocationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AllocationsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AllocationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AllocationsRowChangedEvent) Is Nothing) Then
                RaiseEvent AllocationsRowChanged(Me, New AllocationsRowChangeEvent(CType(e.Row,AllocationsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AllocationsRowChangingEvent) Is Nothing) Then
                RaiseEvent AllocationsRowChanging(Me, New AllocationsRowChangeEvent(CType(e.Row,AllocationsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AllocationsRowDeletedEvent) Is Nothing) Then
                RaiseEvent AllocationsRowDeleted(Me, New AllocationsRowChangeEvent(CType(e.Row,AllocationsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AllocationsRowDeletingEvent) Is Nothing) Then
                RaiseEvent AllocationsRowDeleting(Me, New AllocationsRowChangeEvent(CType(e.Row,AllocationsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveAllocationsRow(ByVal row As AllocationsRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsDrabeTra = New dsDrabeTra()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "AllocationsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
End Class
