Option Strict Off
Option Explicit On

Partial Public Class dsDrabeTra
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ContributionDataTable
        Inherits Global.System.Data.DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnContributionKey = New Global.System.Data.DataColumn("ContributionKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContributionKey)
            Me.columnContributionsKey = New Global.System.Data.DataColumn("ContributionsKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContributionsKey)
            Me.columnEMPID = New Global.System.Data.DataColumn("EMPID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEMPID)
            Me.columnTOTAL = New Global.System.Data.DataColumn("TOTAL", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOTAL)
            Me.columnEE = New Global.System.Data.DataColumn("EE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEE)
            Me.columnER = New Global.System.Data.DataColumn("ER", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnER)
            Me.columnIRA = New Global.System.Data.DataColumn("IRA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIRA)
            Me.columnEE_MAN = New Global.System.Data.DataColumn("EE_MAN", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEE_MAN)
            Me.columnER_MAN = New Global.System.Data.DataColumn("ER_MAN", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnER_MAN)
            Me.columnLN = New Global.System.Data.DataColumn("LN", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLN)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("ContributionKey", New Global.System.Data.DataColumn() {Me.columnContributionKey}, true))
            Me.columnContributionKey.AutoIncrement = true
            Me.columnContributionKey.AutoIncrementSeed = 1
            Me.columnContributionKey.AllowDBNull = false
            Me.columnContributionKey.Unique = true
            Me.columnEMPID.Caption = "Employee ID"
            Me.columnEMPID.MaxLength = 50
            Me.columnTOTAL.Caption = "Total"
            Me.columnEE.Caption = "Employee Contribution"
            Me.columnER.Caption = "Employer Contribution"
            Me.columnIRA.Caption = "IRA Contribution"
            Me.columnEE_MAN.Caption = "Employer Manual Contribution"
            Me.columnER_MAN.Caption = "Employer Manual Contribution"
            Me.columnLN.Caption = "Loan Payment"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewContributionRow() As ContributionRow
            Return CType(Me.NewRow,ContributionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ContributionRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ContributionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ContributionRowChangedEvent) Is Nothing) Then
                RaiseEvent ContributionRowChanged(Me, New ContributionRowChangeEvent(CType(e.Row,ContributionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ContributionRowChangingEvent) Is Nothing) Then
                RaiseEvent ContributionRowChanging(Me, New ContributionRowChangeEvent(CType(e.Row,ContributionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ContributionRowDeletedEvent) Is Nothing) Then
                RaiseEvent ContributionRowDeleted(Me, New ContributionRowChangeEvent(CType(e.Row,ContributionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ContributionRowDeletingEvent) Is Nothing) Then
                RaiseEvent ContributionRowDeleting(Me, New ContributionRowChangeEvent(CType(e.Row,ContributionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveContributionRow(ByVal row As ContributionRow)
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
            attribute2.FixedValue = "ContributionDataTable"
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
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ContributionModeDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnContributionModeKey As Global.System.Data.DataColumn
        
        Private columnContributionKey As Global.System.Data.DataColumn
        
        Private columnTYPE As Global.System.Data.DataColumn
        
        Private columnSKIPFLAG As Global.System.Data.DataColumn
        
        Private columnSKIPSTARTDT As Global.System.Data.DataColumn
        
        Private columnSKIPENDDT As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ContributionMode"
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
        Public ReadOnly Property ContributionModeKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContributionModeKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ContributionKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContributionKey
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As ContributionModeRow
            Get
                Return CType(Me.Rows(index),ContributionModeRow)
            End Get
        End Property
        
        Public Event ContributionModeRowChanging As ContributionModeRowChangeEventHandler
        
        Public Event ContributionModeRowChanged As ContributionModeRowChangeEventHandler
        
        Public Event ContributionModeRowDeleting As ContributionModeRowChangeEventHandler
        
        Public Event ContributionModeRowDeleted As ContributionModeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddContributionModeRow(ByVal row As ContributionModeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddContributionModeRow(ByVal parentContributionRowByFK_Contribution_ContributionMode As ContributionRow, ByVal TYPE As String, ByVal SKIPFLAG As Boolean, ByVal SKIPSTARTDT As Date, ByVal SKIPENDDT As Date) As ContributionModeRow
            Dim rowContributionModeRow As ContributionModeRow = CType(Me.NewRow,ContributionModeRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, TYPE, SKIPFLAG, SKIPSTARTDT, SKIPENDDT}
            If (Not (parentContributionRowByFK_Contribution_ContributionMode) Is Nothing) Then
                columnValuesArray(1) = parentContributionRowByFK_Contribution_ContributionMode(0)
            End If
            rowContributionModeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowContributionModeRow)
            Return rowContributionModeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByContributionModeKey(ByVal ContributionModeKey As Integer) As ContributionModeRow
            Return CType(Me.Rows.Find(New Object() {ContributionModeKey}),ContributionModeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ContributionModeDataTable = CType(MyBase.Clone,ContributionModeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ContributionModeDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnContributionModeKey = MyBase.Columns("ContributionModeKey")
            Me.columnContributionKey = MyBase.Columns("ContributionKey")
            Me.columnTYPE = MyBase.Columns("TYPE")
            Me.columnSKIPFLAG = MyBase.Columns("SKIPFLAG")
            Me.columnSKIPSTARTDT = MyBase.Columns("SKIPSTARTDT")
            Me.columnSKIPENDDT = MyBase.Columns("SKIPENDDT")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnContributionModeKey = New Global.System.Data.DataColumn("ContributionModeKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContributionModeKey)
            Me.columnContributionKey = New Global.System.Data.DataColumn("ContributionKey", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContributionKey)
            Me.columnTYPE = New Global.System.Data.DataColumn("TYPE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTYPE)
            Me.columnSKIPFLAG = New Global.System.Data.DataColumn("SKIPFLAG", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSKIPFLAG)
            Me.columnSKIPSTARTDT = New Global.System.Data.DataColumn("SKIPSTARTDT", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSKIPSTARTDT)
            Me.columnSKIPENDDT = New Global.System.Data.DataColumn("SKIPENDDT", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSKIPENDDT)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("ContributionModeKey", New Global.System.Data.DataColumn() {Me.columnContributionModeKey}, true))
            Me.columnContributionModeKey.AutoIncrement = true
            Me.columnContributionModeKey.AutoIncrementSeed = 1
            Me.columnContributionModeKey.AllowDBNull = false
            Me.columnContributionModeKey.Unique = true
            Me.columnTYPE.Caption = "Mode Type"
            Me.columnTYPE.MaxLength = 15
            Me.columnSKIPFLAG.Caption = "Skip"
            Me.columnSKIPFLAG.DefaultValue = false
            Me.columnSKIPSTARTDT.Caption = "Skip Start Date"
            Me.columnSKIPENDDT.Caption = "Skip End Date"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewContributionModeRow() As ContributionModeRow
            Return CType(Me.NewRow,ContributionModeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ContributionModeRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ContributionModeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ContributionModeRowChangedEvent) Is Nothing) Then
                RaiseEvent ContributionModeRowChanged(Me, New ContributionModeRowChangeEvent(CType(e.Row,ContributionModeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ContributionModeRowChangingEvent) Is Nothing) Then
                RaiseEvent ContributionModeRowChanging(Me, New ContributionModeRowChangeEvent(CType(e.Row,ContributionModeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ContributionModeRowDeletedEvent) Is Nothing) Then
                RaiseEvent ContributionModeRowDeleted(Me, New ContributionModeRowChangeEvent(CType(e.Row,ContributionModeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ContributionModeRowDeletingEvent) Is Nothing) Then
                RaiseEvent ContributionModeRowDeleting(Me, New ContributionModeRowChangeEvent(CType(e.Row,ContributionModeRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveContributionModeRow(ByVal row As ContributionModeRow)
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
            attribute2.FixedValue = "ContributionModeDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class BatchRow
        Inherits Global.System.Data.DataRow
        
        Private tableBatch As BatchDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableBatch = CType(Me.Table,BatchDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BatchKey() As Integer
            Get
                Return CType(Me(Me.tableBatch.BatchKeyColumn),Integer)
            End Get
            Set
                Me(Me.tableBatch.BatchKeyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Group_Num() As String
            Get
                Try 
                    Return CType(Me(Me.tableBatch.Group_NumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GROUP_NUM' in table 'Batch' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBatch.Group_NumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RUNDT() As Date
            Get
                Try 
                    Return CType(Me(Me.tableBatch.RUNDTColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RUNDT' in table 'Batch' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBatch.RUNDTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EFFECTIVEDT() As Date
            Get
                Try 
                    Return CType(Me(Me.tableBatch.EFFECTIVEDTColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EFFECTIVEDT' in table 'Batch' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBatch.EFFECTIVEDTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PLANTYPE() As String
            Get
                Try 
                    Return CType(Me(Me.tableBatch.PLANTYPEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PLANTYPE' in table 'Batch' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBatch.PLANTYPEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroup_NumNull() As Boolean
            Return Me.IsNull(Me.tableBatch.Group_NumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroup_NumNull()
            Me(Me.tableBatch.Group_NumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRUNDTNull() As Boolean
            Return Me.IsNull(Me.tableBatch.RUNDTColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRUNDTNull()
            Me(Me.tableBatch.RUNDTColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEFFECTIVEDTNull() As Boolean
            Return Me.IsNull(Me.tableBatch.EFFECTIVEDTColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEFFECTIVEDTNull()
            Me(Me.tableBatch.EFFECTIVEDTColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPLANTYPENull() As Boolean
            Return Me.IsNull(Me.tableBatch.PLANTYPEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPLANTYPENull()
            Me(Me.tableBatch.PLANTYPEColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
