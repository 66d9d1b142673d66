Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsDrabeTra"),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsDrabeTra
    Inherits Global.System.Data.DataSet
    
    Private tableBatch As BatchDataTable
    
    Private tableEmployees As EmployeesDataTable
    
    Private tableEmployee As EmployeeDataTable
    
    Private tableAllocations As AllocationsDataTable
    
    Private tableAllocation As AllocationDataTable
    
    Private tableAllocationMode As AllocationModeDataTable
    
    Private tableMoney As MoneyDataTable
    
    Private tableCarrier As CarrierDataTable
    
    Private tableContributions As ContributionsDataTable
    
    Private tableContribution As ContributionDataTable
    
    Private tableContributionMode As ContributionModeDataTable
    
    Private relationFK_Batch_Employees As Global.System.Data.DataRelation
    
    Private relationFK_Employees_Employee As Global.System.Data.DataRelation
    
    Private relationFK_Batch_Allocations As Global.System.Data.DataRelation
    
    Private relationFK_Allocations_Allocation As Global.System.Data.DataRelation
    
    Private relationFK_Allocation_Mode As Global.System.Data.DataRelation
    
    Private relationFK_Allocation_Money As Global.System.Data.DataRelation
    
    Private relationFK_Money_Carrier As Global.System.Data.DataRelation
    
    Private relationFK_Batch_Contributions As Global.System.Data.DataRelation
    
    Private relationFK_Contributions_Contribution As Global.System.Data.DataRelation
    
    Private relationFK_Contribution_ContributionMode As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Batch")) Is Nothing) Then
                MyBase.Tables.Add(New BatchDataTable(ds.Tables("Batch")))
            End If
            If (Not (ds.Tables("Employees")) Is Nothing) Then
                MyBase.Tables.Add(New EmployeesDataTable(ds.Tables("Employees")))
            End If
            If (Not (ds.Tables("Employee")) Is Nothing) Then
                MyBase.Tables.Add(New EmployeeDataTable(ds.Tables("Employee")))
            End If
            If (Not (ds.Tables("Allocations")) Is Nothing) Then
                MyBase.Tables.Add(New AllocationsDataTable(ds.Tables("Allocations")))
            End If
            If (Not (ds.Tables("Allocation")) Is Nothing) Then
                MyBase.Tables.Add(New AllocationDataTable(ds.Tables("Allocation")))
            End If
            If (Not (ds.Tables("AllocationMode")) Is Nothing) Then
                MyBase.Tables.Add(New AllocationModeDataTable(ds.Tables("AllocationMode")))
            End If
            If (Not (ds.Tables("Money")) Is Nothing) Then
                MyBase.Tables.Add(New MoneyDataTable(ds.Tables("Money")))
            End If
            If (Not (ds.Tables("Carrier")) Is Nothing) Then
                MyBase.Tables.Add(New CarrierDataTable(ds.Tables("Carrier")))
            End If
            If (Not (ds.Tables("Contributions")) Is Nothing) Then
                MyBase.Tables.Add(New ContributionsDataTable(ds.Tables("Contributions")))
            End If
            If (Not (ds.Tables("Contribution")) Is Nothing) Then
                MyBase.Tables.Add(New ContributionDataTable(ds.Tables("Contribution")))
            End If
            If (Not (ds.Tables("ContributionMode")) Is Nothing) Then
                MyBase.Tables.Add(New ContributionModeDataTable(ds.Tables("ContributionMode")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Batch() As BatchDataTable
        Get
            Return Me.tableBatch
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Employees() As EmployeesDataTable
        Get
            Return Me.tableEmployees
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Employee() As EmployeeDataTable
        Get
            Return Me.tableEmployee
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Allocations() As AllocationsDataTable
        Get
            Return Me.tableAllocations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Allocation() As AllocationDataTable
        Get
            Return Me.tableAllocation
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property AllocationMode() As AllocationModeDataTable
        Get
            Return Me.tableAllocationMode
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Money() As MoneyDataTable
        Get
            Return Me.tableMoney
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Carrier() As CarrierDataTable
        Get
            Return Me.tableCarrier
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Contributions() As ContributionsDataTable
        Get
            Return Me.tableContributions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Contribution() As ContributionDataTable
        Get
            Return Me.tableContribution
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ContributionMode() As ContributionModeDataTable
        Get
            Return Me.tableContributionMode
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsDrabeTra = CType(MyBase.Clone,dsDrabeTra)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("Batch")) Is Nothing) Then
                MyBase.Tables.Add(New BatchDataTable(ds.Tables("Batch")))
            End If
            If (Not (ds.Tables("Employees")) Is Nothing) Then
                MyBase.Tables.Add(New EmployeesDataTable(ds.Tables("Employees")))
            End If
            If (Not (ds.Tables("Employee")) Is Nothing) Then
                MyBase.Tables.Add(New EmployeeDataTable(ds.Tables("Employee")))
            End If
            If (Not (ds.Tables("Allocations")) Is Nothing) Then
                MyBase.Tables.Add(New AllocationsDataTable(ds.Tables("Allocations")))
            End If
            If (Not (ds.Tables("Allocation")) Is Nothing) Then
                MyBase.Tables.Add(New AllocationDataTable(ds.Tables("Allocation")))
            End If
            If (Not (ds.Tables("AllocationMode")) Is Nothing) Then
                MyBase.Tables.Add(New AllocationModeDataTable(ds.Tables("AllocationMode")))
            End If
            If (Not (ds.Tables("Money")) Is Nothing) Then
                MyBase.Tables.Add(New MoneyDataTable(ds.Tables("Money")))
            End If
            If (Not (ds.Tables("Carrier")) Is Nothing) Then
                MyBase.Tables.Add(New CarrierDataTable(ds.Tables("Carrier")))
            End If
            If (Not (ds.Tables("Contributions")) Is Nothing) Then
                MyBase.Tables.Add(New ContributionsDataTable(ds.Tables("Contributions")))
            End If
            If (Not (ds.Tables("Contribution")) Is Nothing) Then
                MyBase.Tables.Add(New ContributionDataTable(ds.Tables("Contribution")))
            End If
            If (Not (ds.Tables("ContributionMode")) Is Nothing) Then
                MyBase.Tables.Add(New ContributionModeDataTable(ds.Tables("ContributionMode")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableBatch = CType(MyBase.Tables("Batch"),BatchDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBatch) Is Nothing) Then
                Me.tableBatch.InitVars
            End If
        End If
        Me.tableEmployees = CType(MyBase.Tables("Employees"),EmployeesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableEmployees) Is Nothing) Then
                Me.tableEmployees.InitVars
            End If
        End If
        Me.tableEmployee = CType(MyBase.Tables("Employee"),EmployeeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableEmployee) Is Nothing) Then
                Me.tableEmployee.InitVars
            End If
        End If
        Me.tableAllocations = CType(MyBase.Tables("Allocations"),AllocationsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAllocations) Is Nothing) Then
                Me.tableAllocations.InitVars
            End If
        End If
        Me.tableAllocation = CType(MyBase.Tables("Allocation"),AllocationDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAllocation) Is Nothing) Then
                Me.tableAllocation.InitVars
            End If
        End If
        Me.tableAllocationMode = CType(MyBase.Tables("AllocationMode"),AllocationModeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAllocationMode) Is Nothing) Then
                Me.tableAllocationMode.InitVars
            End If
        End If
        Me.tableMoney = CType(MyBase.Tables("Money"),MoneyDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMoney) Is Nothing) Then
                Me.tableMoney.InitVars
            End If
        End If
        Me.tableCarrier = CType(MyBase.Tables("Carrier"),CarrierDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCarrier) Is Nothing) Then
                Me.tableCarrier.InitVars
            End If
        End If
        Me.tableContributions = CType(MyBase.Tables("Contributions"),ContributionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableContributions) Is Nothing) Then
                Me.tableContributions.InitVars
            End If
        End If
        Me.tableContribution = CType(MyBase.Tables("Contribution"),ContributionDataTable)
        If (initTable = true) Then
            If (Not (Me.tableContribution) Is Nothing) Then
                Me.tableContribution.InitVars
            End If
        End If
        Me.tableContributionMode = CType(MyBase.Tables("ContributionMode"),ContributionModeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableContributionMode) Is Nothing) Then
                Me.tableContributionMode.InitVars
            End If
        End If
        Me.relationFK_Batch_Employees = Me.Relations("FK_Batch_Employees")
        Me.relationFK_Employees_Employee = Me.Relations("FK_Employees_Employee")
        Me.relationFK_Batch_Allocations = Me.Relations("FK_Batch_Allocations")
        Me.relationFK_Allocations_Allocation = Me.Relations("FK_Allocations_Allocation")
        Me.relationFK_Allocation_Mode = Me.Relations("FK_Allocation_Mode")
        Me.relationFK_Allocation_Money = Me.Relations("FK_Allocation_Money")
        Me.relationFK_Money_Carrier = Me.Relations("FK_Money_Carrier")
        Me.relationFK_Batch_Contributions = Me.Relations("FK_Batch_Contributions")
        Me.relationFK_Contributions_Contribution = Me.Relations("FK_Contributions_Contribution")
        Me.relationFK_Contribution_ContributionMode = Me.Relations("FK_Contribution_ContributionMode")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "dsDrabeTra"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsDrabeTra.xsd"
        Me.EnforceConstraints = false
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableBatch = New BatchDataTable
        MyBase.Tables.Add(Me.tableBatch)
        Me.tableEmployees = New EmployeesDataTable
        MyBase.Tables.Add(Me.tableEmployees)
        Me.tableEmployee = New EmployeeDataTable
        MyBase.Tables.Add(Me.tableEmployee)
        Me.tableAllocations = New AllocationsDataTable
        MyBase.Tables.Add(Me.tableAllocations)
        Me.tableAllocation = New AllocationDataTable
        MyBase.Tables.Add(Me.tableAllocation)
        Me.tableAllocationMode = New AllocationModeDataTable
        MyBase.Tables.Add(Me.tableAllocationMode)
        Me.tableMoney = New MoneyDataTable
        MyBase.Tables.Add(Me.tableMoney)
        Me.tableCarrier = New CarrierDataTable
        MyBase.Tables.Add(Me.tableCarrier)
        Me.tableContributions = New ContributionsDataTable
        MyBase.Tables.Add(Me.tableContributions)
        Me.tableContribution = New ContributionDataTable
        MyBase.Tables.Add(Me.tableContribution)
        Me.tableContributionMode = New ContributionModeDataTable
        MyBase.Tables.Add(Me.tableContributionMode)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Batch_Employees", New Global.System.Data.DataColumn() {Me.tableBatch.BatchKeyColumn}, New Global.System.Data.DataColumn() {Me.tableEmployees.BatchKeyColumn})
        Me.tableEmployees.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Employees_Employee", New Global.System.Data.DataColumn() {Me.tableEmployees.EmployeesKeyColumn}, New Global.System.Data.DataColumn() {Me.tableEmployee.EmployeesKeyColumn})
        Me.tableEmployee.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Batch_Allocations", New Global.System.Data.DataColumn() {Me.tableBatch.BatchKeyColumn}, New Global.System.Data.DataColumn() {Me.tableAllocations.BatchKeyColumn})
        Me.tableAllocations.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Allocations_Allocation", New Global.System.Data.DataColumn() {Me.tableAllocations.AllocationsKeyColumn}, New Global.System.Data.DataColumn() {Me.tableAllocation.AllocationsKeyColumn})
        Me.tableAllocation.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Allocation_Mode", New Global.System.Data.DataColumn() {Me.tableAllocation.AllocationKeyColumn}, New Global.System.Data.DataColumn() {Me.tableAllocationMode.AllocationKeyColumn})
        Me.tableAllocationMode.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Allocation_Money", New Global.System.Data.DataColumn() {Me.tableAllocation.AllocationKeyColumn}, New Global.System.Data.DataColumn() {Me.tableMoney.AllocationKeyColumn})
        Me.tableMoney.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Money_Carrier", New Global.System.Data.DataColumn() {Me.tableMoney.MoneyKeyColumn}, New Global.System.Data.DataColumn() {Me.tableCarrier.MoneyKeyColumn})
        Me.tableCarrier.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Batch_Contributions", New Global.System.Data.DataColumn() {Me.tableBatch.BatchKeyColumn}, New Global.System.Data.DataColumn() {Me.tableContributions.BatchKeyColumn})
        Me.tableContributions.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Contributions_Contribution", New Global.System.Data.DataColumn() {Me.tableContributions.ContributionsKeyColumn}, New Global.System.Data.DataColumn() {Me.tableContribution.ContributionsKeyColumn})
        Me.tableContribution.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Contribution_ContributionMode", New Global.System.Data.DataColumn() {Me.tableContribution.ContributionKeyColumn}, New Global.System.Data.DataColumn() {Me.tableContributionMode.ContributionKeyColumn})
        Me.tableContributionMode.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationFK_Batch_Employees = New Global.System.Data.DataRelation("FK_Batch_Employees", New Global.System.Data.DataColumn() {Me.tableBatch.BatchKeyColumn}, New Global.System.Data.DataColumn() {Me.tableEmployees.BatchKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Batch_Employees)
        Me.relationFK_Employees_Employee = New Global.System.Data.DataRelation("FK_Employees_Employee", New Global.System.Data.DataColumn() {Me.tableEmployees.EmployeesKeyColumn}, New Global.System.Data.DataColumn() {Me.tableEmployee.EmployeesKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Employees_Employee)
        Me.relationFK_Batch_Allocations = New Global.System.Data.DataRelation("FK_Batch_Allocations", New Global.System.Data.DataColumn() {Me.tableBatch.BatchKeyColumn}, New Global.System.Data.DataColumn() {Me.tableAllocations.BatchKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Batch_Allocations)
        Me.relationFK_Allocations_Allocation = New Global.System.Data.DataRelation("FK_Allocations_Allocation", New Global.System.Data.DataColumn() {Me.tableAllocations.AllocationsKeyColumn}, New Global.System.Data.DataColumn() {Me.tableAllocation.AllocationsKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Allocations_Allocation)
        Me.relationFK_Allocation_Mode = New Global.System.Data.DataRelation("FK_Allocation_Mode", New Global.System.Data.DataColumn() {Me.tableAllocation.AllocationKeyColumn}, New Global.System.Data.DataColumn() {Me.tableAllocationMode.AllocationKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Allocation_Mode)
        Me.relationFK_Allocation_Money = New Global.System.Data.DataRelation("FK_Allocation_Money", New Global.System.Data.DataColumn() {Me.tableAllocation.AllocationKeyColumn}, New Global.System.Data.DataColumn() {Me.tableMoney.AllocationKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Allocation_Money)
        Me.relationFK_Money_Carrier = New Global.System.Data.DataRelation("FK_Money_Carrier", New Global.System.Data.DataColumn() {Me.tableMoney.MoneyKeyColumn}, New Global.System.Data.DataColumn() {Me.tableCarrier.MoneyKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Money_Carrier)
        Me.relationFK_Batch_Contributions = New Global.System.Data.DataRelation("FK_Batch_Contributions", New Global.System.Data.DataColumn() {Me.tableBatch.BatchKeyColumn}, New Global.System.Data.DataColumn() {Me.tableContributions.BatchKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Batch_Contributions)
        Me.relationFK_Contributions_Contribution = New Global.System.Data.DataRelation("FK_Contributions_Contribution", New Global.System.Data.DataColumn() {Me.tableContributions.ContributionsKeyColumn}, New Global.System.Data.DataColumn() {Me.tableContribution.ContributionsKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Contributions_Contribution)
        Me.relationFK_Contribution_ContributionMode = New Global.System.Data.DataRelation("FK_Contribution_ContributionMode", New Global.System.Data.DataColumn() {Me.tableContribution.ContributionKeyColumn}, New Global.System.Data.DataColumn() {Me.tableContributionMode.ContributionKeyColumn}, false)
        Me.Relations.Add(Me.relationFK_Contribution_ContributionMode)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeBatch() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeEmployees() As Boolean
        Return false
    End Function
    
End Class
