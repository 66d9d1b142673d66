Option Strict Off
Option Explicit On

Partial Public Class dsDrabeTra
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class AllocationDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnAllocationKey As Global.System.Data.DataColumn
        
        Private columnAllocationsKey As Global.System.Data.DataColumn
        
        Private columnEMPID As Global.System.Data.DataColumn
        
        Private columnAgentID As Global.System.Data.DataColumn
        
        Private columnAGENT_FNAME As Global.System.Data.DataColumn
        
        Private columnAGENT_LNAME As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Allocation"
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
        Public ReadOnly Property AllocationKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAllocationKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AllocationsKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAllocationsKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EMPIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEMPID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AgentIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgentID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AGENT_FNAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGENT_FNAME
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AGENT_LNAMEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGENT_LNAME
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As AllocationRow
            Get
                Return CType(Me.Rows(index),AllocationRow)
            End Get
        End Property
        
        Public Event AllocationRowChanging As AllocationRowChangeEventHandler
        
        Public Event AllocationRowChanged As AllocationRowChangeEventHandler
        
        Public Event AllocationRowDeleting As AllocationRowChangeEventHandler
        
        Public Event AllocationRowDeleted As AllocationRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddAllocationRow(ByVal row As AllocationRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddAllocationRow( _
                    ByVal parentAllocationsRowByFK_Allocations_Allocation As AllocationsRow,  _
                    ByVal EMPID As String,  _
                    ByVal AgentID As String,  _
                    ByVal AGENT_FNAME As String,  _
                    ByVal AGENT_LNAME As String) As AllocationRow
            Dim rowAllocationRow As AllocationRow = CType(Me.NewRow,AllocationRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, EMPID, AgentID, AGENT_FNAME, AGENT_LNAME}
            If (Not (parentAllocationsRowByFK_Allocations_Allocation) Is Nothing) Then
                columnValuesArray(1) = parentAllocationsRowByFK_Allocations_Allocation(0)
            End If
            rowAllocationRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAllocationRow)
            Return rowAllocationRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByAllocationKey(ByVal AllocationKey As Integer) As AllocationRow
            Return CType(Me.Rows.Find(New Object() {AllocationKey}),AllocationRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AllocationDataTable = CType(MyBase.Clone,AllocationDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AllocationDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnAllocationKey = MyBase.Columns("AllocationKey")
            Me.columnAllocationsKey = MyBase.Columns("AllocationsKey")
            Me.columnEMPID = MyBase.Columns("EMPID")
            Me.columnAgentID = MyBase.Columns("AGENTID")
            Me.columnAGENT_FNAME = MyBase.Columns("AGENT_FNAME")
            Me.columnAGENT_LNAME = MyBase.Columns("AGENT_LNAME")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnAllocationKey = New Global.System.Data.DataColumn("AllocationKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllocationKey)
            Me.columnAllocationsKey = New Global.System.Data.DataColumn("AllocationsKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllocationsKey)
            Me.columnEMPID = New Global.System.Data.DataColumn("EMPID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEMPID)
            Me.columnAgentID = New Global.System.Data.DataColumn("AGENTID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnAgentID.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "AgentID")
            Me.columnAgentID.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "AgentIDColumn")
            Me.columnAgentID.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnAgentID")
            Me.columnAgentID.ExtendedProperties.Add("Generator_UserColumnName", "AGENTID")
            MyBase.Columns.Add(Me.columnAgentID)
            Me.columnAGENT_FNAME = New Global.System.Data.DataColumn("AGENT_FNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAGENT_FNAME)
            Me.columnAGENT_LNAME = New Global.System.Data.DataColumn("AGENT_LNAME", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAGENT_LNAME)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("AlocationNodeKey", New Global.System.Data.DataColumn() {Me.columnAllocationKey}, true))
            Me.columnAllocationKey.AutoIncrement = true
            Me.columnAllocationKey.AutoIncrementSeed = 1
            Me.columnAllocationKey.AllowDBNull = false
            Me.columnAllocationKey.Unique = true
            Me.columnEMPID.Caption = "Employee ID"
            Me.columnEMPID.MaxLength = 50
            Me.columnAgentID.Caption = "Agent ID"
            Me.columnAgentID.MaxLength = 15
            Me.columnAGENT_FNAME.Caption = "Agent First Name"
            Me.columnAGENT_FNAME.MaxLength = 30
            Me.columnAGENT_LNAME.Caption = "Agent Last Name"
            Me.columnAGENT_LNAME.MaxLength = 30
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewAllocationRow() As AllocationRow
            Return CType(Me.NewRow,AllocationRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AllocationRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AllocationRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AllocationRowChangedEvent) Is Nothing) Then
                RaiseEvent AllocationRowChanged(Me, New AllocationRowChangeEvent(CType(e.Row,AllocationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AllocationRowChangingEvent) Is Nothing) Then
                RaiseEvent AllocationRowChanging(Me, New AllocationRowChangeEvent(CType(e.Row,AllocationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AllocationRowDeletedEvent) Is Nothing) Then
                RaiseEvent AllocationRowDeleted(Me, New AllocationRowChangeEvent(CType(e.Row,AllocationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AllocationRowDeletingEvent) Is Nothing) Then
                RaiseEvent AllocationRowDeleting(Me, New AllocationRowChangeEvent(CType(e.Row,AllocationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveAllocationRow(ByVal row As AllocationRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsDrabeTra = New dsDrabeTra
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "AllocationDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    Partial Public Class AllocationModeDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnAllocationModeKey As Global.System.Data.DataColumn
        
        Private columnAllocationKey As Global.System.Data.DataColumn
        
        Private columnTYPE As Global.System.Data.DataColumn
        
        Private columnSKIPFLAG As Global.System.Data.DataColumn
        
        Private columnSKIPSTARTDT As Global.System.Data.DataColumn
        
        Private columnSKIPENDDT As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "AllocationMode"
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
        Public ReadOnly Property AllocationModeKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAllocationModeKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AllocationKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAllocationKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TYPEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTYPE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SKIPFLAGColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSKIPFLAG
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SKIPSTARTDTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSKIPSTARTDT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SKIPENDDTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSKIPENDDT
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As AllocationModeRow
            Get
                Return CType(Me.Rows(index),AllocationModeRow)
            End Get
        End Property
        
        Public Event AllocationModeRowChanging As AllocationModeRowChangeEventHandler
        
        Public Event AllocationModeRowChanged As AllocationModeRowChangeEventHandler
        
        Public Event AllocationModeRowDeleting As AllocationModeRowChangeEventHandler
        
        Public Event AllocationModeRowDeleted As AllocationModeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddAllocationModeRow(ByVal row As AllocationModeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddAllocationModeRow(ByVal parentAllocationRowByFK_Allocation_Mode As AllocationRow, ByVal TYPE As String, ByVal SKIPFLAG As Boolean, ByVal SKIPSTARTDT As Date, ByVal SKIPENDDT As Date) As AllocationModeRow
            Dim rowAllocationModeRow As AllocationModeRow = CType(Me.NewRow,AllocationModeRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, TYPE, SKIPFLAG, SKIPSTARTDT, SKIPENDDT}
            If (Not (parentAllocationRowByFK_Allocation_Mode) Is Nothing) Then
                columnValuesArray(1) = parentAllocationRowByFK_Allocation_Mode(0)
            End If
            rowAllocationModeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAllocationModeRow)
            Return rowAllocationModeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByAllocationModeKey(ByVal AllocationModeKey As Integer) As AllocationModeRow
            Return CType(Me.Rows.Find(New Object() {AllocationModeKey}),AllocationModeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AllocationModeDataTable = CType(MyBase.Clone,AllocationModeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AllocationModeDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnAllocationModeKey = MyBase.Columns("AllocationModeKey")
            Me.columnAllocationKey = MyBase.Columns("AllocationKey")
            Me.columnTYPE = MyBase.Columns("TYPE")
            Me.columnSKIPFLAG = MyBase.Columns("SKIPFLAG")
            Me.columnSKIPSTARTDT = MyBase.Columns("SKIPSTARTDT")
            Me.columnSKIPENDDT = MyBase.Columns("SKIPENDDT")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnAllocationModeKey = New Global.System.Data.DataColumn("AllocationModeKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllocationModeKey)
            Me.columnAllocationKey = New Global.System.Data.DataColumn("AllocationKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAllocationKey)
            Me.columnTYPE = New Global.System.Data.DataColumn("TYPE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTYPE)
            Me.columnSKIPFLAG = New Global.System.Data.DataColumn("SKIPFLAG", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSKIPFLAG)
            Me.columnSKIPSTARTDT = New Global.System.Data.DataColumn("SKIPSTARTDT", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSKIPSTARTDT)
            Me.columnSKIPENDDT = New Global.System.Data.DataColumn("SKIPENDDT", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSKIPENDDT)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("ModeNodeKey", New Global.System.Data.DataColumn() {Me.columnAllocationModeKey}, true))
            Me.columnAllocationModeKey.AutoIncrement = true
            Me.columnAllocationModeKey.AutoIncrementSeed = 1
            Me.columnAllocationModeKey.AllowDBNull = false
            Me.columnAllocationModeKey.Unique = true
            Me.columnAllocationKey.Caption = "AllocationNodeKey"
            Me.columnTYPE.Caption = "Mode Type"
            Me.columnTYPE.MaxLength = 20
            Me.columnSKIPFLAG.Caption = "Mode Skip Flag"
            Me.columnSKIPSTARTDT.Caption = "Mode Skip Start Date"
            Me.columnSKIPENDDT.Caption = "Mode Skip End Date"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewAllocationModeRow() As AllocationModeRow
            Return CType(Me.NewRow,AllocationModeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AllocationModeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AllocationModeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AllocationModeRowChangedEvent) Is Nothing) Then
                RaiseEvent AllocationModeRowChanged(Me, New AllocationModeRowChangeEvent(CType(e.Row,AllocationModeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AllocationModeRowChangingEvent) Is Nothing) Then
                RaiseEvent AllocationModeRowChanging(Me, New AllocationModeRowChangeEvent(CType(e.Row,AllocationModeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AllocationModeRowDeletedEvent) Is Nothing) Then
                RaiseEvent AllocationModeRowDeleted(Me, New AllocationModeRowChangeEvent(CType(e.Row,AllocationModeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AllocationModeRowDeletingEvent) Is Nothing) Then
                RaiseEvent AllocationModeRowDeleting(Me, New AllocationModeRowChangeEvent(CType(e.Row,AllocationModeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveAllocationModeRow(ByVal row As AllocationModeRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
