' Holds the selections for one report run as a typed DataSet with six tables: Variables,
' OptionalFields, Formulas, GroupSections, SubReports and SortFields. The constructors, Clone and
' the XML read path first put the tables into the base Tables collection, then call InitVars so
' the private typed fields point at those same table objects. SchemaChanged repeats that binding
' whenever a table or relation is removed. The helper methods at the end add rows, find rows by
' name, resolve variables and build filtered views, treating report selection number 0 as rows
' offered alongside whichever selection is asked for. SortFieldsUpdate only revisits rows already
' in SortFields, such as those SortFieldsAddRows copies from GroupSections.
Option Strict Off
Option Explicit On

Imports System.Reflection.MethodBase
Imports NortaNix.ExceptionHandling
Imports EVDEREL

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsRunReportSelections"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsRunReportSelections
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Typed shortcut to the "Variables" entry of the base Tables collection; InitVars reassigns
    ''' it, and it is Nothing when no table of that name is present.
    ''' </summary>
    Private tableVariables As VariablesDataTable
    
    ''' <summary>
    ''' Typed shortcut to the "OptionalFields" table, kept in step with Tables by InitVars.
    ''' </summary>
    Private tableOptionalFields As OptionalFieldsDataTable
    
    ''' <summary>
    ''' Typed shortcut to the "Formulas" table, kept in step with Tables by InitVars.
    ''' </summary>
    Private tableFormulas As FormulasDataTable
    
    ''' <summary>
    ''' Typed shortcut to the "GroupSections" table, which the sort, filter and find helpers below
    ''' read.
    ''' </summary>
    Private tableGroupSections As GroupSectionsDataTable
    
    ''' <summary>
    ''' Typed shortcut to the "SubReports" table, kept in step with Tables by InitVars.
    ''' </summary>
    Private tableSubReports As SubReportsDataTable
    
    ''' <summary>
    ''' Typed shortcut to the "SortFields" table that SortFieldsAddRows fills and SortFieldsUpdate
    ''' revises.
    ''' </summary>
    Private tableSortFields As SortFieldsDataTable
    
    ''' <summary>
    ''' Backing value for SchemaSerializationMode; Clone copies it to the new instance, so a copy
    ''' serializes its schema the same way.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        ' BeginInit and EndInit bracket InitClass so the schema is built as a single
        ' initialization step.
        Me.BeginInit
        Me.InitClass
        ' The handler is attached only after InitClass has added the tables, and SchemaChanged
        ' acts only on removals, so later removals re-run InitVars.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' The False argument tells the base constructor not to build the schema itself; the rest
        ' of this constructor does that from the serialized data.
        MyBase.New(info, context, false)
        ' For binary serialization the base class has already restored the tables, so
        ' InitVars(False) only rebinds the typed fields without re-initializing each table's
        ' columns.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema arrives as XML text stored under the "XmlSchema" key of the serialization
        ' info.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        ' With IncludeSchema, the schema is read into a scratch DataSet and each known table is
        ' wrapped in its typed class, so the typed fields are bound to typed tables rather than to
        ' plain DataTable objects.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            ' A table missing from the incoming schema is simply not added, leaving its typed
            ' field and property Nothing after InitVars.
            If (Not (ds.Tables("Variables")) Is Nothing) Then
                MyBase.Tables.Add(New VariablesDataTable(ds.Tables("Variables")))
            End If
            If (Not (ds.Tables("OptionalFields")) Is Nothing) Then
                MyBase.Tables.Add(New OptionalFieldsDataTable(ds.Tables("OptionalFields")))
            End If
            If (Not (ds.Tables("Formulas")) Is Nothing) Then
                MyBase.Tables.Add(New FormulasDataTable(ds.Tables("Formulas")))
            End If
            If (Not (ds.Tables("GroupSections")) Is Nothing) Then
                MyBase.Tables.Add(New GroupSectionsDataTable(ds.Tables("GroupSections")))
            End If
            If (Not (ds.Tables("SubReports")) Is Nothing) Then
                MyBase.Tables.Add(New SubReportsDataTable(ds.Tables("SubReports")))
            End If
            If (Not (ds.Tables("SortFields")) Is Nothing) Then
                MyBase.Tables.Add(New SortFieldsDataTable(ds.Tables("SortFields")))
            End If
            ' Name, prefix, namespace, locale, case sensitivity and constraint enforcement are
            ' copied from the scratch DataSet before the merge, so the merge runs under the
            ' incoming settings.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add also brings in tables and relations from the
            ' schema that have no typed wrapper here.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' Without IncludeSchema the schema is read straight into this instance, and InitClass
            ' has already created the typed tables.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema is in place.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Variables() As VariablesDataTable
        Get
            ' May be Nothing after deserialization or a table removal, if no "Variables" table is
            ' present; callers such as VariableGetValue take the table as a parameter instead.
            Return Me.tableVariables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property OptionalFields() As OptionalFieldsDataTable
        Get
            Return Me.tableOptionalFields
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Formulas() As FormulasDataTable
        Get
            Return Me.tableFormulas
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GroupSections() As GroupSectionsDataTable
        Get
            Return Me.tableGroupSections
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SubReports() As SubReportsDataTable
        Get
            Return Me.tableSubReports
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SortFields() As SortFieldsDataTable
        Get
            Return Me.tableSortFields
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            ' Read by Clone and by the base serialization code to decide whether the schema
            ' travels with the data.
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            ' Shadowed only to hide the collection from designer serialization; it is the same
            ' collection as MyBase.Tables.
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            ' Same collection as MyBase.Relations, hidden from designer serialization.
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        ' Rebuilds the full typed schema through InitClass, bracketed by BeginInit and EndInit as
        ' in the default constructor.
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base Clone copies schema only; InitVars then points the copy's typed fields at the
        ' copy's own tables, and the serialization mode is carried over by hand.
        Dim cln As dsRunReportSelections = CType(MyBase.Clone,dsRunReportSelections)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning False keeps the designer from writing out the Tables collection; the typed
        ' table properties carry the content instead.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        ' Returning False keeps the designer from writing out the Relations collection.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' The mode is detected from the reader itself, so this one path handles XML both with and
        ' without an inline schema.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears the existing tables before the incoming ones are added, so the typed
            ' tables from InitClass are not duplicated.
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ' The scratch DataSet reads schema and data together, and the Merge further down
            ' copies the rows into the typed tables.
            ds.ReadXml(reader)
            If (Not (ds.Tables("Variables")) Is Nothing) Then
                MyBase.Tables.Add(New VariablesDataTable(ds.Tables("Variables")))
            End If
            If (Not (ds.Tables("OptionalFields")) Is Nothing) Then
                MyBase.Tables.Add(New OptionalFieldsDataTable(ds.Tables("OptionalFields")))
            End If
            If (Not (ds.Tables("Formulas")) Is Nothing) Then
                MyBase.Tables.Add(New FormulasDataTable(ds.Tables("Formulas")))
            End If
            If (Not (ds.Tables("GroupSections")) Is Nothing) Then
                MyBase.Tables.Add(New GroupSectionsDataTable(ds.Tables("GroupSections")))
            End If
            If (Not (ds.Tables("SubReports")) Is Nothing) Then
                MyBase.Tables.Add(New SubReportsDataTable(ds.Tables("SubReports")))
            End If
            If (Not (ds.Tables("SortFields")) Is Nothing) Then
                MyBase.Tables.Add(New SortFieldsDataTable(ds.Tables("SortFields")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            ' Rebinds the typed fields to the newly added tables and re-initializes their column
            ' references.
            Me.InitVars
        Else
            ' Without an inline schema the data is read into the tables InitClass already built,
            ' and InitVars then refreshes column references.
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        ' The schema is written to memory and parsed back, because the XmlSchema object that
        ' callers expect is built from the XSD text.
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinding to 0 is needed because writing leaves the position at the end, where
        ' XmlSchema.Read would find nothing.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        ' Passing True makes each table also refresh its column references, which the binary path
        ' skips.
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' CType yields Nothing when the table is absent, but throws InvalidCastException if a
        ' table of this name exists and is not a VariablesDataTable.
        Me.tableVariables = CType(MyBase.Tables("Variables"),VariablesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVariables) Is Nothing) Then
                Me.tableVariables.InitVars
            End If
        End If
        Me.tableOptionalFields = CType(MyBase.Tables("OptionalFields"),OptionalFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableOptionalFields) Is Nothing) Then
                Me.tableOptionalFields.InitVars
            End If
        End If
        Me.tableFormulas = CType(MyBase.Tables("Formulas"),FormulasDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFormulas) Is Nothing) Then
                Me.tableFormulas.InitVars
            End If
        End If
        Me.tableGroupSections = CType(MyBase.Tables("GroupSections"),GroupSectionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGroupSections) Is Nothing) Then
                Me.tableGroupSections.InitVars
            End If
        End If
        Me.tableSubReports = CType(MyBase.Tables("SubReports"),SubReportsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSubReports) Is Nothing) Then
                Me.tableSubReports.InitVars
            End If
        End If
        Me.tableSortFields = CType(MyBase.Tables("SortFields"),SortFieldsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSortFields) Is Nothing) Then
                Me.tableSortFields.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        ' Sets the dataset's fixed identity, and GetTypedDataSetSchema uses the Namespace value
        ' for the xs:any element.
        Me.DataSetName = "dsRunReportSelections"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsRunReportSelections.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' Each typed table is created and added in a fixed order, and the private field is
        ' assigned at the same time, so no InitVars call is needed here.
        Me.tableVariables = New VariablesDataTable()
        MyBase.Tables.Add(Me.tableVariables)
        Me.tableOptionalFields = New OptionalFieldsDataTable()
        MyBase.Tables.Add(Me.tableOptionalFields)
        Me.tableFormulas = New FormulasDataTable()
        MyBase.Tables.Add(Me.tableFormulas)
        Me.tableGroupSections = New GroupSectionsDataTable()
        MyBase.Tables.Add(Me.tableGroupSections)
        Me.tableSubReports = New SubReportsDataTable()
        MyBase.Tables.Add(Me.tableSubReports)
        Me.tableSortFields = New SortFieldsDataTable()
        MyBase.Tables.Add(Me.tableSortFields)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeVariables() As Boolean
        ' Each ShouldSerialize method below returns False so the designer does not write that
        ' table's content as a separate property.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeOptionalFields() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeFormulas() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGroupSections() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeSubReports() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeSortFields() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals matter here; code that adds tables already calls InitVars after adding
        ' them, as the deserialization paths do.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' Builds a throwaway instance only to obtain its namespace and schema.
        Dim ds As dsRunReportSelections = New dsRunReportSelections()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        ' The returned complex type is a sequence holding one xs:any element in the dataset's
        ' namespace, and the full schema is registered in the schema set.
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' If the set already holds schemas for this namespace, the loop looks for one that is
        ' byte-for-byte the same as this dataset's schema before adding another.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' s2 is cleared before each candidate schema is written, so lengths and bytes
                    ' are compared for that candidate alone.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Schemas of different length are skipped without reading any bytes.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' Reads paired bytes until they differ or s1 is exhausted; s1 having
                        ' reached its end is then taken as a match.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            ' When a match is found, the existing schema is reused and nothing is
                            ' added to the set.
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' Both memory streams are closed in every case, including the early Return on a
                ' match.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when the namespace is new or no stored schema matched, so this dataset's schema
        ' is added to the set.
        xs.Add(dsSchema)
        Return type
    End Function

#Region "add sort fields"

    Public Sub SortFieldsAddRows()
        Try
            ' Picks the group-section rows whose Group value contains the text vprEmployeeSorts
            ' anywhere, because LIKE with % on both ends matches a substring.
            Dim drvSorted As New DataView(GroupSections, Fields.Group.ToString & " LIKE '%vprEmployeeSorts%'",
                                          "", DataViewRowState.CurrentRows)
            For Each drv As DataRowView In drvSorted
                Dim drBreak As GroupSectionsRow = drv.Row
                ' Each matching section yields one SortFields row, and rows are appended without
                ' checking for an existing row with the same header name, so a second call adds a
                ' second set.
                Dim drSort As SortFieldsRow = SortFields.NewRow
                drSort.GroupHeaderName = drBreak.GroupHeaderName
                ' Old and new data fields both start as the section's DataField; SortFieldsUpdate
                ' may later replace NewDataField while OldDataField keeps this starting value.
                drSort.OldDataField = drBreak.DataField
                drSort.NewDataField = drBreak.DataField
                SortFields.Rows.Add(drSort)
            Next
        Catch ex As Exception
            ' Exceptions are logged with the method name and swallowed, so any rows added before
            ' the failure stay in SortFields.
            LogException(ex, GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Sub SortFieldsUpdate()
        Try
            ' One view is reused for every sort row, and only its RowFilter changes per row.
            Dim drvSorted As New DataView(GroupSections)
            For intRow As Integer = 0 To SortFields.Rows.Count - 1
                Dim drSort As SortFieldsRow = SortFields.Rows(intRow)
                ' Single quotes in the header name are doubled for the filter expression, so
                ' O'Brien becomes 'O''Brien' and does not end the literal early.
                drvSorted.RowFilter = Fields.GroupHeaderName.ToString & "='" & Replace(drSort.GroupHeaderName, "'", "''") & "'"
                ' Under Option Strict Off the count is taken as a Boolean, so any non-zero number
                ' of matches enters the block.
                If drvSorted.Count Then
                    'If the break header name is not on the list, that needs to be delt with some other way
                    Dim drBreak As GroupSectionsRow = drvSorted(0).Row
                    ' The sort row's NewDataField is moved to the section's Group value; for
                    ' example, a section now grouped on a different field changes NewDataField
                    ' while OldDataField is left as it was.
                    If drBreak.Group <> drSort.NewDataField Then
                        ' BeginEdit and EndEdit make the assignment one edit on the row.
                        drSort.BeginEdit()
                        drSort.NewDataField = drBreak.Group
                        drSort.EndEdit()
                    End If
                End If
            Next
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so sort rows handled before the failure keep
            ' their updates.
            LogException(ex, GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "FilterReportSelections OptionalFieldsFindRow HasZeroSection GroupSectionFindRow GroupSectionAddRow VariableGetValue OptionalFieldAddRow"

    ''' <summary>
    ''' The view is built on the table passed in rather than this dataset's own GroupSections, so it
    ''' works on any GroupSectionsDataTable.
    ''' </summary>
    Public Function FilterReportSelections(ByVal dt As GroupSectionsDataTable, ByVal iSelection As Integer) As DataView
        Dim drv As New DataView
        drv.Table = dt
        Try
            ' The first filter finds the rows for iSelection that HasZeroSection has flagged as
            ' lying under a selection-0 row of the same group set.
            drv.RowFilter = Fields.ReportSelectionNumber.ToString & " = " & iSelection & " AND " & Fields.HasZeroSection.ToString & " = True"

            Dim strEscludeGroupSet As String = ""
            For Each drvr As DataRowView In drv
                Dim drExclude As GroupSectionsRow = drvr.Row
                ' Each flagged row adds a clause that removes the selection-0 row of its group
                ' set; two flagged rows in one set add the same clause twice, which changes
                ' nothing.
                strEscludeGroupSet &= " AND NOT (" & Fields.GroupSet.ToString &
                    " = " & drExclude.GroupSet.ToString &
                    " AND " & Fields.ReportSelectionNumber.ToString & " = 0) "
            Next

            ' Example with iSelection 3 and rows (set 1, sel 0), (set 1, sel 3, flagged), (set 2,
            ' sel 0): the first pass excludes set 1 with sel 0, so the view keeps (set 1, sel 3)
            ' and (set 2, sel 0).
            drv.RowFilter = Fields.ReportSelectionNumber.ToString & " IN (0," & iSelection & ")" + strEscludeGroupSet
            ' Sorting by GroupSet keeps the rows of each group set together for the caller.
            drv.Sort = Fields.GroupSet.ToString
        Catch ex As Exception
            ' On failure the view is still returned, with whatever filter was last set.
            LogException(ex, GetCurrentMethod.Name, "")
        End Try
        Return drv
    End Function

    Public Sub HasZeroSection(ByVal dt As GroupSectionsDataTable)
        'This loops finds where the block with a zero selection is the farthest group out.
        'Then it marks all the other blocks containing the same group.
        'E.G. Installation, employer, consolidated company where installation and employer are marked as being inside
        'the shadows group if they are both contained within the consolidated company. If installation had a zero section
        'but the employer didn't, then they would be marked as not contained.
        Try
            Dim drvGroup As New DataView
            drvGroup.Table = dt
            ' Sorting by GroupSet and then ReportSelectionNumber puts the lowest selection number
            ' first within each group set, so a selection-0 row, if present, comes first.
            drvGroup.Sort = Fields.GroupSet.ToString & "," & Fields.ReportSelectionNumber.ToString
            ' Because iLastSet starts at 0, rows with GroupSet 0 never count as the start of a new
            ' set and are never marked.
            Dim iLastSet As Integer = 0
            Dim blHasZeroSectionAbove As Boolean = False
            For Each drvr As DataRowView In drvGroup
                Dim drBreak As GroupSectionsRow = drvr.Row
                ' The first row seen for a group set decides the flag for the rest of that set,
                ' and that first row is itself never marked.
                If iLastSet <> drBreak.GroupSet Then
                    iLastSet = drBreak.GroupSet
                    If drBreak.ReportSelectionNumber = 0 Then
                        blHasZeroSectionAbove = True
                    Else
                        blHasZeroSectionAbove = False
                    End If
                Else
                    ' Example: set 2 with selections 0, 1 and 4 marks the rows for 1 and 4; set 3
                    ' with selections 2 and 5 marks none.
                    If blHasZeroSectionAbove Then
                        ' Changing HasZeroSection does not reorder the view, since that column is
                        ' not part of the sort.
                        drBreak.HasZeroSection = True
                        ' AcceptChanges sets the row's state to Unchanged, so the flag does not
                        ' appear as a pending modification, and a newly added row also stops
                        ' showing as Added.
                        drBreak.AcceptChanges()
                    End If
                End If
            Next
        Catch ex As Exception
            LogException(ex, GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Function GroupSectionsFindRow(ByVal strGroupHeaderName As String) As GroupSectionsRow
        Dim drv As New DataView
        drv.Table = GroupSections
        ' Find needs a view sorted on the searched column, so the sort is set before calling it.
        drv.Sort = GroupSections.GroupHeaderNameColumn.ColumnName
        ' Find returns the index of a matching row or -1; when several rows share the name, only
        ' one of them is returned.
        Dim i As Integer = drv.Find(strGroupHeaderName)
        If i > -1 Then
            Return drv(i).Row
        End If
        ' Nothing is returned when no section has this header name.
        Return Nothing
    End Function

    Public Function OptionalFieldsFindRow(ByVal strOptionalFieldName As String) As OptionalFieldsRow
        Dim drv As New DataView
        drv.Table = OptionalFields
        ' The view is sorted on OptionalFieldName so Find can search by that column.
        drv.Sort = OptionalFields.OptionalFieldNameColumn.ColumnName
        Dim i As Integer = drv.Find(strOptionalFieldName)
        If i > -1 Then
            Return drv(i).Row
        End If
        ' Nothing is returned when no optional field has this name.
        Return Nothing
    End Function

    Public Function VariableGetValue(ByVal dtVariables As VariablesDataTable, ByVal strVariableName As String,
                                     ByVal iSelection As Integer) As String
        Dim drv As New DataView
        drv.Table = dtVariables
        ' The variable name has its single quotes doubled, and the filter keeps rows for selection
        ' 0 and for the requested selection.
        Dim strRowFilter = Fields.VariableName.ToString & " = '" & Replace(strVariableName, "'", "''") & "' AND " _
                           & Fields.ReportSelectionNumber.ToString & " IN (0," & iSelection & ")"
        drv.RowFilter = strRowFilter
        drv.Sort = Fields.ReportSelectionNumber.ToString & " DESC"
        ' An empty string is returned when no row matches the name for either selection.
        If drv.Count = 0 Then Return ""
        ' When both a selection-0 row and a row for iSelection match, the view is sorted by
        ' selection number descending, so the row for iSelection is taken first.
        Dim dr As VariablesRow = drv(0).Row
        ' The value goes through EVDERELStrings.ToString before it is returned as a String.
        Return EVDERELStrings.ToString(dr.VariableValue)
    End Function


    ''' <summary>
    ''' Unlike most helpers here this method has no Try block, so an exception from NewRow or
    ''' Rows.Add reaches the caller.
    ''' </summary>
    Public Sub GroupSectionAddRow(ByVal strGroupHeaderName As String, ByVal strGroup As String,
                                  ByVal strNickname As String,
                                  ByVal bHeaderVisible As Boolean, ByVal bFooterVisible As Boolean,
                                  ByVal bNewPageAfter As Boolean, ByVal strDataField As String,
                                  ByVal iGroupSet As Integer, ByVal iSelection As Integer)
        Dim dr As GroupSectionsRow = GroupSections.NewRow
        dr.GroupHeaderName = strGroupHeaderName
        dr.Group = strGroup
        dr.Nickname = strNickname
        dr.HeaderVisible = bHeaderVisible
        dr.FooterVisible = bFooterVisible
        dr.NewPageAfter = bNewPageAfter
        dr.DataField = strDataField
        dr.GroupSet = iGroupSet
        ' The selection number set here is what FilterReportSelections and HasZeroSection later
        ' sort and filter on.
        dr.ReportSelectionNumber = iSelection
        GroupSections.Rows.Add(dr)
    End Sub

    Public Sub OptionalFieldAddRow(ByVal strName As String, ByVal strCaption As String, ByVal iSelection As Integer)
        Dim dr As OptionalFieldsRow = OptionalFields.NewRow
        dr.OptionalFieldName = strName
        dr.Caption = strCaption
        ' Every new optional field starts with Displayed set to False, whatever the selection.
        dr.Displayed = False
        dr.ReportSelectionNumber = iSelection
        OptionalFields.Rows.Add(dr)
    End Sub
#End Region

End Class
