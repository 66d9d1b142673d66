Option Explicit On
Option Strict On

Imports System.Data
Imports DataDynamics.ActiveReports
Imports JalnoRen
Imports NortaNix
Imports JalnoRen.Interfaces

''' <summary>
''' Loads one layout template per report type and exposes it as an ActiveReport. Key, type and
''' template text all come from the first row returned.
''' </summary>
<CLSCompliant(False)> _
Public Class clsRwReportTemplate
    Inherits clsRwReportBase

    Private mds As DataSet


    ''' <summary>
    ''' When bAssignReportDefaults is False, the page settings stored in the template are kept
    ''' as loaded. With defaults the order matters: the settings are assigned first because the
    ''' width adjustment reads the paper width and margins they set.
    ''' </summary>
    Public Sub New(ByVal vReportType As SU.RWReportTypes, ByVal bAssignReportDefaults As Boolean)

        'Open the template for the active report and save it in the
        'ActiveReportObject
        DB_Select(vReportType)

        'Assign Active Report default settings - Page and Margin Settings
        If bAssignReportDefaults Then
            'page settings based on default settings in INI file
            AssignReportDefaultSettings(ActiveReport)

            'Set the report width - Assign the report width according to the 
            'paper width,left margin, right margin, and gutter. 
            AdjustReportWidth(ActiveReport)

            'Set the position of the section reports fields within the Page Header and Report Header.
            'This ensures that the section report fields are visible in the designer and
            'it gives the user a starting point if new text boxes are added to the section report.
            If vReportType <> SU.RWReportTypes.Section Then
                AdjustHeaderFields(ActiveReport)
            End If

        End If

    End Sub

    Private Sub AssignReportDefaultSettings(ByRef oActiveReport As ActiveReport)
        'Assign the default report settings in the INI file
        Dim objDefaults As New clsRwDefaultSettings

        With oActiveReport.PageSettings
            .Margins.Left = objDefaults.MarginLeft
            .Margins.Right = objDefaults.MarginRight
            .Margins.Top = objDefaults.MarginTop
            .Margins.Bottom = objDefaults.MarginBottom
            ' Gutter and mirror margins are reset rather than taken from the defaults, so the
            ' report width computed afterwards includes no gutter from the template.
            .Gutter = 0
            .MirrorMargins = False
            .Orientation = objDefaults.Orientation
            .Collate = objDefaults.Collate
            .Duplex = objDefaults.Duplex
            .PaperKind = objDefaults.PaperKind
            .PaperWidth = objDefaults.PaperWidth
            .PaperHeight = objDefaults.PaperHeight
            ' Cleared so that the PaperKind, width and height assigned above are used instead
            ' of the printer's default paper size.
            .DefaultPaperSize = False

            ' PaperSourceKind has no member with the value 0, so a default of 0 is taken to
            ' mean "use the printer's default paper source". Any other value is applied, and
            ' the default flag is cleared so that value takes effect.
            If objDefaults.PaperSource = CType(0, System.Drawing.Printing.PaperSourceKind) Then
                .DefaultPaperSource = True
            Else
                .PaperSource = objDefaults.PaperSource
                .DefaultPaperSource = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Section and StandardLabels load their own templates. Every other report type, including
    ''' the optional default Nothing (the enum's zero value), loads the Standard template.
    ''' </summary>
    Private Sub DB_Select(Optional ByVal vReportType As SU.RWReportTypes = Nothing)
        'read the values from the database
        Dim objData As IBusiness = New ReportWriter()

        Select Case vReportType
            Case SU.RWReportTypes.Section
                mds = objData.GetDataSet(SU.Procedures.Select.spRWReportTemplatesSelect.ToString, _
                    "@" & SU.Fields.ReportType.ToString, SU.RWReportTypes.Section.ToString)

            Case SU.RWReportTypes.StandardLabels
                mds = objData.GetDataSet(SU.Procedures.Select.spRWReportTemplatesSelect.ToString, _
                    "@" & SU.Fields.ReportType.ToString, SU.RWReportTypes.StandardLabels.ToString)
            Case Else
                mds = objData.GetDataSet(SU.Procedures.Select.spRWReportTemplatesSelect.ToString, _
                       "@" & SU.Fields.ReportType.ToString, SU.RWReportTypes.Standard.ToString)
        End Select

        ' ReportTemplate reads mds, so this must run after the select above. It also needs the
        ' query to return at least one row, otherwise Rows(0) throws.
        _ActiveReport = StringToActiveReport(ReportTemplate)   'convert report template stored 
        'as a string to an ActiveReport object

    End Sub

    ''' <summary>
    ''' Like ReportType and ReportTemplate, this reads the first row of the first table. Any
    ''' further rows returned are ignored.
    ''' </summary>
    Public ReadOnly Property ReportTemplateKey() As Integer
        Get
            Return CInt(mds.Tables(0).Rows(0)(SU.Fields.ReportTemplateKey.ToString))
        End Get
    End Property

    Public ReadOnly Property ReportType() As SU.RWReportTypes
        Get
            Return RWReportType(CStr(mds.Tables(0).Rows(0)(SU.Fields.ReportType.ToString)))
        End Get
    End Property

    Private ReadOnly Property ReportTemplate() As String
        Get
            Return CStr(mds.Tables(0).Rows(0)(SU.Fields.ReportTemplate.ToString))
        End Get
    End Property

    Public ReadOnly Property ActiveReport() As ActiveReport
        Get
            Return _ActiveReport
        End Get
    End Property


End Class

''' <summary>
''' Stores the rwReportSelections data for an individual record
''' </summary>
Public Class clsRwSelection

    ''' <summary>
    ''' Holds a reference to the row, so each property reads the row's current value on every
    ''' access.
    ''' </summary>
    Private mdr As DataRow

    Public Sub New(ByVal dr As DataRow)
        mdr = dr
    End Sub

    Public ReadOnly Property ReportSelectionKey() As Integer
        Get
            Return CInt(mdr(SU.Fields.ReportSelectionKey.ToString))
        End Get
    End Property

    Public ReadOnly Property ReportKey() As Integer
        Get
            Return CInt(mdr(SU.Fields.ReportKey.ToString))
        End Get
    End Property

    Public ReadOnly Property ReportSelectionNumber() As Integer
        Get
            Return CInt(mdr(SU.Fields.ReportSelectionNumber.ToString))
        End Get
    End Property

    Public ReadOnly Property ReportSelectionDescription() As String
        Get
            Return CStr(mdr(SU.Fields.ReportSelectionDescription.ToString))
        End Get
    End Property

    ''' <summary>
    ''' DBNull becomes an empty string here, while the formula properties return Nothing for
    ''' DBNull. The other columns of this row are cast directly, and CStr, CInt and CBool throw
    ''' on DBNull.
    ''' </summary>
    Public ReadOnly Property ReportSelection() As String
        Get
            If mdr(SU.Fields.ReportSelection.ToString) IsNot DBNull.Value Then
                Return CStr(mdr(SU.Fields.ReportSelection.ToString))
            Else : Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property SuppressDetail() As Boolean
        Get
            Return CBool(mdr(SU.Fields.ReportSelectSuppressDetail.ToString))
        End Get
    End Property


End Class

''' <summary>
''' Stores a collection of clsRwSelection objects
''' </summary>
Public Class clsRwSelections

    Private mReportKey As Integer
    Private mMainReportSelection As String
    Private mdsSelections As DataSet

    Public Sub New(ByVal iReportKey As Integer)
        ReportKey = iReportKey
    End Sub

    ''' <summary>
    ''' Setting ReportKey reloads the selections at once, and the constructor relies on this to
    ''' do its initial load.
    ''' </summary>
    Public Property ReportKey() As Integer
        Get
            Return mReportKey

        End Get
        Set(ByVal value As Integer)
            mReportKey = value
            Load()
        End Set
    End Property

    ''' <summary>
    ''' Item and IndexDataRow both index Rows in table order, not the sorted view set up in
    ''' Load. To look up by selection number, use IndexReportSelectionNumber.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal i As Integer) As clsRwSelection
        Get
            Return New clsRwSelection(mdsSelections.Tables(0).Rows(i))
        End Get
    End Property

    Public ReadOnly Property IndexDataRow(ByVal i As Integer) As clsRwSelection
        Get
            Return New clsRwSelection(mdsSelections.Tables(0).Rows(i))
        End Get
    End Property

    ''' <summary>
    ''' Returns the first row whose selection number equals i, or Nothing when none does. For
    ''' example, i = 0 gives the main selection driver.
    ''' </summary>
    Public ReadOnly Property IndexReportSelectionNumber(ByVal i As Integer) As clsRwSelection
        Get
            Dim dv As New DataView
            dv.Table = mdsSelections.Tables(0)
            dv.RowFilter = SU.Fields.ReportSelectionNumber.ToString & " = " & i
            If dv.Count = 0 Then
                Return Nothing
            Else
                Return New clsRwSelection(dv.Item(0).Row)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Count is the only member that tolerates a DataSet that failed to load. The indexers
    ''' assume Load succeeded.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            If mdsSelections Is Nothing Then
                Return 0
            Else
                Return mdsSelections.Tables(0).Rows.Count
            End If

        End Get
    End Property

    Public ReadOnly Property MainReportSelection() As String
        Get
            Return mMainReportSelection
        End Get
    End Property

    'Private methods
    Private Sub Load()

        ' Errors are logged and not rethrown. After a failed load, mdsSelections is
        ' Nothing.
        mdsSelections = Nothing
        mMainReportSelection = Nothing
        Try
            Dim obj As IBusiness = New ReportWriter
            mdsSelections = obj.GetDataSet(SU.Procedures.Search.spRWReportSelectionsSearch.ToString, "@Key", ReportKey)

            Dim dv As DataView = mdsSelections.Tables(0).DefaultView
            ' Find searches on the sort key, so Sort must be set before Find is called. This
            ' also changes the order of the table's default view.
            dv.Sort = SU.Fields.ReportSelectionNumber.ToString
            Dim intIndex As Integer = dv.Find(0) ' find the main report selection driver

            ' When no row has selection number 0, mMainReportSelection stays Nothing, as
            ' cleared at the start of Load.
            If intIndex > -1 Then
                Dim objSelectionDriver As New clsRwSelection(dv(intIndex).Row)
                mMainReportSelection = objSelectionDriver.ReportSelection

            End If

        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

End Class

''' <summary>
''' Stores the formula data for an individual record
''' </summary>
Public Class clsRwFormula

    Private mdr As DataRow

    ''' <summary>
    ''' Creates an instance of clsRwFormula
    ''' </summary>
    ''' <param name="dr">the DataRow to be loaded into the object</param>
    Public Sub New(ByVal dr As DataRow)
        mdr = dr
    End Sub

    Public ReadOnly Property FormulaKey() As Integer
        Get
            Return CInt(mdr(SU.Fields.RWFieldFormulaKey.ToString))
        End Get
    End Property

    Public ReadOnly Property FormulaName() As String
        Get
            Return CStr(mdr(SU.Fields.RWFieldFormulaName.ToString))
        End Get
    End Property

    <CLSCompliant(False)> _
    Public ReadOnly Property FormulaDataType() As SU.RWDataTypes
        Get
            Dim strDataType As String = CStr(mdr(SU.Fields.RWFieldFormulaDataType.ToString))
            Return RWDataType(strDataType)
        End Get
    End Property

    Public ReadOnly Property FormulaLength() As Integer
        Get
            Return CInt(mdr(SU.Fields.RWFieldFormulaLength.ToString))
        End Get
    End Property

    ''' <summary>
    '''  Retrieve the formula code. Note that if the formula code 
    ''' contains special reporting variables, they will need to be assigned.
    ''' </summary>
    Public ReadOnly Property FormulaCode() As String
        Get
            ' DBNull gives Nothing rather than an empty string. Calculate and AsPercentOf
            ' behave the same way.
            If mdr(SU.Fields.RWFieldFormulaCode.ToString) Is DBNull.Value Then
                Return Nothing
            Else
                Return CStr(mdr(SU.Fields.RWFieldFormulaCode.ToString))
            End If
        End Get
    End Property

    Public ReadOnly Property Active() As Boolean
        Get
            Return CBool(mdr(SU.Fields.Active.ToString))
        End Get
    End Property

    Public ReadOnly Property FormulaHasViews() As Boolean
        Get
            Return CBool(mdr(SU.Fields.RWFieldFormulaHasViews.ToString))
        End Get
    End Property

    Public ReadOnly Property Calculate() As String
        Get
            If mdr(SU.Fields.Calculate.ToString) Is DBNull.Value Then
                Return Nothing
            Else
                Return CStr(mdr(SU.Fields.Calculate.ToString))
            End If
        End Get
    End Property

    Public ReadOnly Property AsPercentOf() As String
        Get
            If mdr(SU.Fields.AsPercentOf.ToString) Is DBNull.Value Then
                Return Nothing
            Else
                Return CStr(mdr(SU.Fields.AsPercentOf.ToString))
            End If
        End Get
    End Property

End Class

''' <summary>
''' Stores a collection of clsRwFormula objects for a ViewGroupDescription
''' </summary>
Public Class clsRwFormulas

    Private mViewGroupKey As Integer
    Private mdsFormulas As DataSet


    Public Sub New(ByVal iViewGroupKey As Integer)
        'load formulas from the table
        ViewGroupKey = iViewGroupKey
        Load()
    End Sub

    ''' <summary>
    ''' Setting ViewGroupKey already loads from the database. Load(dsFormulaDataSet) must run
    ''' after it so the supplied DataSet replaces that result and is not overwritten by it.
    ''' </summary>
    Public Sub New(ByVal iViewGroupKey As Integer, ByVal dsFormulaDataSet As DataSet)
        'load formulas from the user supplied data set
        ViewGroupKey = iViewGroupKey
        Load(dsFormulaDataSet)
    End Sub

    ''' <summary>
    ''' Setting the key reloads from the database and discards any DataSet that was supplied to
    ''' the constructor.
    ''' </summary>
    Public Property ViewGroupKey() As Integer
        Get
            Return mViewGroupKey
        End Get
        Set(ByVal value As Integer)
            mViewGroupKey = value
            Load()
        End Set
    End Property

    Public Default ReadOnly Property Item(ByVal i As Integer) As clsRwFormula
        Get
            Return New clsRwFormula(mdsFormulas.Tables(0).Rows(i))
        End Get
    End Property

    ''' <summary>
    ''' Accepts a name with or without the Formulas datasource prefix. For example,
    ''' "Formulas.Total" and "Total" find the same row. Returns the first match or Nothing.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal strFormulaName As String) As clsRwFormula
        Get
            Dim dv As New DataView
            dv.Table = mdsFormulas.Tables(0)

            'Remove Formulas from name, if it exists
            strFormulaName = EVDEREL.EVDERELStrings.Replace(strFormulaName, SU.RWDatasourceTypes.Formulas.ToString & ".", "")

            dv.RowFilter = SU.Fields.RWFieldFormulaName.ToString & " = '" & strFormulaName & "'"
            If dv.Count = 0 Then
                Return Nothing
            Else
                Return New clsRwFormula(dv.Item(0).Row)
            End If
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            If mdsFormulas Is Nothing Then
                Return 0
            Else
                Return mdsFormulas.Tables(0).Rows.Count
            End If

        End Get
    End Property

    'Private methods
    Private Sub Load(Optional ByVal dsFormulas As DataSet = Nothing)
        'read the values from the table
        Try
            ' A supplied DataSet is used as it is, and it must carry the formula columns in
            ' Tables(0) for the indexers to work.
            If dsFormulas Is Nothing Then
                Dim obj As IBusiness = New ReportWriter
                mdsFormulas = obj.GetDataSet(SU.Procedures.Select.spRWViewGroupFormulasSelect.ToString, "@Key", ViewGroupKey)
            Else
                mdsFormulas = dsFormulas
            End If

        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns the formulas DataSet, either loaded from the table or supplied by the user
    ''' </summary>
    Public ReadOnly Property DataSet() As System.Data.DataSet
        Get
            Return mdsFormulas
        End Get
    End Property

End Class

''' <summary>
''' Stores the rwReportSystemFields data for an individual record
''' </summary>
Public Class clsRwSystemField

    Private mdr As DataRow

    Public Sub New(ByVal dr As DataRow)
        mdr = dr
    End Sub

    Public ReadOnly Property [Module]() As String
        Get
            Return CStr(mdr(SU.Fields.[Module].ToString))
        End Get
    End Property

    Public ReadOnly Property SystemFieldName() As String
        Get
            Return CStr(mdr(SU.Fields.ReportSystemFieldName.ToString))
        End Get
    End Property

    ''' <summary>
    ''' Returned as the raw column value, so it can be DBNull.Value. Callers convert it
    ''' according to SystemFieldDataType.
    ''' </summary>
    Public ReadOnly Property SystemFieldValue() As Object
        Get
            Return (mdr(SU.Fields.ReportSystemFieldValue.ToString))
        End Get
    End Property

    <CLSCompliant(False)> _
    Public ReadOnly Property SystemFieldDataType() As SU.RWDataTypes
        Get
            Dim strDataType As String = CStr(mdr(SU.Fields.ReportSystemFieldDataType.ToString))
            Return RWDataType(strDataType)
        End Get
    End Property

    Public ReadOnly Property SystemFieldLength() As Integer
        Get
            Return CInt(mdr(SU.Fields.ReportSystemFieldLength.ToString))
        End Get
    End Property

End Class

''' <summary>
''' Stores a collection of clsRwSystemFields objects on rwReportSystemFields
''' </summary>
Public Class clsRwSystemFields

    Private mdsSystemFields As DataSet

    ''' <summary>
    ''' Creates an instance of clsRwSystemFields
    ''' </summary>
    Public Sub New()
        'load the system fields for the current syslogin from the table
        Load()
    End Sub

    ''' <summary>
    ''' Creates an instance of clsRwSystemFields
    ''' </summary>
    ''' <param name="dsSystemFields">User supplied system fields DataSet</param>
    Public Sub New(ByVal dsSystemFields As DataSet)
        'load the system fields form the user supplied DataSet
        Load(dsSystemFields)
    End Sub

    ''' <summary>
    ''' Returns the system field object for the specified index
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal i As Integer) As clsRwSystemField
        Get
            Return New clsRwSystemField(mdsSystemFields.Tables(0).Rows(i))
        End Get
    End Property

    ''' <summary>
    ''' Returns the system field object for the specified system field name that includes
    ''' the module and the system field name. For example:
    ''' system.lastname
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal strModuleAndSystemFieldName As String) As clsRwSystemField
        Get
            ' Splits the name at the period. For example, "system.lastname" gives module
            ' "system" and field name "lastname". Text without a period, or any exception
            ' during the lookup, yields Nothing instead of throwing.
            Try
                Dim i As Integer = EVDEREL.EVDERELStrings.IndexOf(strModuleAndSystemFieldName, ".", True)

                If i > -1 Then
                    Dim strModule As String = strModuleAndSystemFieldName.Substring(0, i)
                    Dim strSystemFieldName As String = strModuleAndSystemFieldName.Substring(i + 1)

                    Return Me.Item(strModule, strSystemFieldName)
                Else
                    Return Nothing
                End If

            Catch ex As Exception
                Return Nothing
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Returns the system field object for the specified Module and SystemFieldName
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal strModule As String, ByVal strSystemFieldName As String) As clsRwSystemField
        Get
            Dim dv As New DataView
            dv.Table = mdsSystemFields.Tables(0)

            With dv
                ' Both the module and the field name must match, and only the first matching
                ' row is returned.
                .RowFilter = SU.Fields.[Module].ToString & " = '" & strModule & "' AND " & SU.Fields.ReportSystemFieldName.ToString & " = '" & strSystemFieldName & "'"
                If .Count = 0 Then
                    Return Nothing
                Else
                    Return New clsRwSystemField(dv.Item(0).Row)
                End If
            End With
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of system fields in the collection
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            If mdsSystemFields Is Nothing Then
                Return 0
            Else
                Return mdsSystemFields.Tables(0).Rows.Count
            End If

        End Get
    End Property

    ''' <summary>
    ''' Loads the system fields values
    ''' </summary>
    Private Sub Load(Optional ByVal dsSystemFields As DataSet = Nothing)
        'read the values from the table
        Try
            If dsSystemFields Is Nothing Then
                Dim obj As IBusiness = New ReportWriter
                ' Fields are loaded for the SystemLogin that is current at construction. A
                ' later change of login does not affect this instance.
                mdsSystemFields = obj.GetDataSet(SU.Procedures.Select.spRWReportSystemFieldsSelect.ToString, "@SystemLogin", SystemSettings.SystemLogin)
            Else
                mdsSystemFields = dsSystemFields
            End If

        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Returns the system fields DataSet, either loaded from the table or supplied by the user
    ''' </summary>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return mdsSystemFields
        End Get
    End Property


End Class

''' <summary>
''' Stores the clsRwVariable data for the user defined variables on rwReportVariables for 
''' the company
''' </summary>
Public Class clsRwVariable

    Private mdr As DataRow

    Public Sub New(ByVal dr As DataRow)
        mdr = dr
    End Sub

    Public ReadOnly Property VariableKey() As Integer
        Get
            Return CInt(mdr(SU.Fields.RWVariableKey.ToString))
        End Get
    End Property

    Public ReadOnly Property VariableName() As String
        Get
            Return CStr(mdr(SU.Fields.VariableName.ToString))
        End Get
    End Property

    Public ReadOnly Property ParameterTypeKey() As Integer
        Get
            Return CInt(mdr(SU.Fields.ParameterTypeKey.ToString))
        End Get
    End Property

    Public ReadOnly Property ParameterTypeID() As String
        Get
            Return CStr(mdr(SU.Fields.ParameterID.ToString))
        End Get
    End Property

    <CLSCompliant(False)> _
    Public ReadOnly Property VariableDataType() As SU.RWDataTypes
        Get
            Dim strDataType As String = CStr(mdr(SU.Fields.DataType.ToString))
            Return RWDataType(strDataType)
        End Get
    End Property

    <CLSCompliant(False)> _
    Public ReadOnly Property VariableDataTypeCategory() As SU.RWDataTypeCategories
        Get
            Dim strCategory As String = CStr(mdr(SU.Fields.DataTypeCategory.ToString))
            Return RWDataTypeCategories(strCategory)
        End Get
    End Property

    Public ReadOnly Property DataTypeLength() As Integer
        Get
            Return CInt(mdr(SU.Fields.DataTypeLength.ToString))
        End Get
    End Property

    Public ReadOnly Property DefaultValue() As String
        Get
            ' CStr throws on DBNull, so the DefaultValue column must hold a value.
            Return CStr(mdr(SU.Fields.DefaultValue.ToString))
        End Get
    End Property

End Class

''' <summary>
''' Stores a collection of clsRwVariable objects on rwReportVariables for the company
''' </summary>
Public Class clsRwVariables

    Private mdsVariables As DataSet

    ''' <summary>
    ''' Creates an instance of clsRwVariables
    ''' </summary>
    Public Sub New()
        'load the variables from the table
        Load()
    End Sub

    ''' <summary>
    ''' Creates an instance of clsRwVariables
    ''' </summary>
    ''' <param name="dsVariables">User spplied Variables DataSet</param>
    Public Sub New(ByVal dsVariables As DataSet)
        'load the variables from the user supplied DataSet
        Load(dsVariables)
    End Sub

    Public Default ReadOnly Property Item(ByVal i As Integer) As clsRwVariable
        Get
            Return New clsRwVariable(mdsVariables.Tables(0).Rows(i))
        End Get
    End Property


    ''' <summary>
    ''' The Variables prefix is removed when present, so a bare name such as "Year" finds the
    ''' same row as "Variables.Year".
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal strVariableName As String) As clsRwVariable
        'Returns the clsRwVariable object for the specified DatasourceVariableName.
        'Must include "Variables" in the Datasource - for example
        '"Variables.Year"
        Get
            Dim dv As New DataView
            dv.Table = mdsVariables.Tables(0)
            'Remove Variables from name, if it exists
            strVariableName = EVDEREL.EVDERELStrings.Replace(strVariableName, SU.RWDatasourceTypes.Variables.ToString & ".", "")

            dv.RowFilter = SU.Fields.VariableName.ToString & " = '" & strVariableName & "'"
            If dv.Count = 0 Then
                Return Nothing
            Else
                Return New clsRwVariable(dv.Item(0).Row)
            End If
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            If mdsVariables Is Nothing Then
                Return 0
            Else
                Return mdsVariables.Tables(0).Rows.Count
            End If
        End Get
    End Property

    'Private methods
    Private Sub Load(Optional ByVal dsVariables As DataSet = Nothing)
        'read the values from the table
        Try
            If dsVariables Is Nothing Then
                Dim obj As IBusiness = New ReportWriter
                ' Loads every variable. No key or login is passed to the search.
                mdsVariables = obj.GetDataSet(SU.Procedures.Search.spRWReportVariablesSearch.ToString)
            Else
                mdsVariables = dsVariables
            End If

        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns the System.Data.DataSet object, either loaded from the tables or
    ''' supplied by the user
    ''' </summary>
    Public ReadOnly Property DataSet() As System.Data.DataSet
        Get
            Return mdsVariables
        End Get
    End Property

End Class

Public Class clsRwViewGroupDetail

    Private mdr As DataRow

    Public Sub New(ByVal dr As DataRow)
        mdr = dr
    End Sub

    Public ReadOnly Property ViewName() As String
        Get
            Return CStr(mdr(SU.Fields.ViewName.ToString))
        End Get
    End Property

    Public ReadOnly Property ColumnName() As String
        Get
            Return CStr(mdr(SU.Fields.ColumnName.ToString))
        End Get
    End Property

    <CLSCompliant(False)> _
    Public ReadOnly Property ColumnDataType() As SU.RWDataTypes
        Get
            Dim strDataType As String = CStr(mdr(SU.Fields.ColumnDataType.ToString))
            Return RWDataType(strDataType)
        End Get
    End Property

    Public ReadOnly Property ColumnLength() As Integer
        Get
            Return CInt(mdr(SU.Fields.ColumnLength.ToString))
        End Get
    End Property

    ''' <summary>
    ''' For example, ViewName "vwClients" and ColumnName "FullName" give "vwClients.FullName".
    ''' This is the form the string indexer of clsRwViewGroupDetails splits back apart.
    ''' </summary>
    Public ReadOnly Property DataField() As String
        Get
            Return ViewName & "." & ColumnName
        End Get
    End Property


    Public ReadOnly Property ColumnScale() As Integer
        Get
            Return CInt(mdr(SU.Fields.ColumnScale.ToString))
        End Get
    End Property
End Class

Public Class clsRwViewGroupDetails

    Private mViewGroupKey As Integer
    Private mdsViewGroupDetails As DataSet

    ''' <summary>
    ''' Creates an instance of clsRwViewGroupDetails
    ''' </summary>
    ''' <param name="iViewGroupKey">The ViewGroupKey to load</param>
    ''' <param name="FieldDataSet">User supplied views DataSet</param>
    Public Sub New(ByVal iViewGroupKey As Integer, ByVal FieldDataSet As DataSet)
        ' Load uses the supplied DataSet as it is, so ViewGroupKey is only recorded here and
        ' not used to filter the rows.
        ViewGroupKey = iViewGroupKey
        Load(FieldDataSet)
    End Sub

    ''' <summary>
    ''' Creates an instance of clsRwViewGroupDetails
    ''' </summary>
    ''' <param name="iViewGroupKey">The ViewGroupKey to load from the database</param>
    Public Sub New(ByVal iViewGroupKey As Integer)
        ' ViewGroupKey must be set before Load because Load passes it to the query.
        ViewGroupKey = iViewGroupKey
        Load()
    End Sub

    ''' <summary>
    ''' Unlike clsRwFormulas and clsRwSelections, setting the key here does not reload. The rows
    ''' stay those loaded by the constructor until a new instance is created.
    ''' </summary>
    Public Property ViewGroupKey() As Integer
        Get
            Return mViewGroupKey
        End Get
        Set(ByVal value As Integer)
            mViewGroupKey = value
        End Set
    End Property

    Public Default ReadOnly Property Item(ByVal i As Integer) As clsRwViewGroupDetail
        Get
            Return New clsRwViewGroupDetail(mdsViewGroupDetails.Tables(0).Rows(i))
        End Get
    End Property


    ''' <summary>
    ''' Returns the object for the specified ViewName and ColumnName that are
    ''' separated by a period
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal strViewNameAndColumnName As String) As clsRwViewGroupDetail
        Get
            ' Splits at the period into view and column name. Text without a period, or any
            ' exception during the lookup, yields Nothing.
            Try
                Dim i As Integer = EVDEREL.EVDERELStrings.IndexOf(strViewNameAndColumnName, ".", True)
                If i > -1 Then
                    Dim strViewName As String = strViewNameAndColumnName.Substring(0, i)
                    Dim strColumnName As String = strViewNameAndColumnName.Substring(i + 1)
                    Return Me.Item(strViewName, strColumnName)
                Else
                    Return Nothing
                End If

            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property


    ''' <summary>
    ''' Returns object for the specified ReportColumnName that is contained in the
    ''' DataSet. For example, FullName
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal strViewName As String, ByVal strColumnName As String) As clsRwViewGroupDetail
        Get
            ' Returns the first row matching both the view name and the column name, or
            ' Nothing.
            Dim dv As New DataView
            dv.Table = mdsViewGroupDetails.Tables(0)
            With dv
                .RowFilter = SU.Fields.ViewName.ToString & " = '" & strViewName & "' AND " & SU.Fields.ColumnName.ToString & " = '" & strColumnName & "'"
                If .Count = 0 Then
                    Return Nothing
                Else
                    Return New clsRwViewGroupDetail(dv.Item(0).Row)
                End If
            End With
        End Get
    End Property

    ''' <summary>
    ''' Returns the number of field objects in the collection
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            ' Count is the only member that tolerates a DataSet that failed to load. The
            ' indexers and ViewExists assume Load succeeded.
            If mdsViewGroupDetails Is Nothing Then
                Return 0
            Else
                Return mdsViewGroupDetails.Tables(0).Rows.Count
            End If

        End Get
    End Property

    'Private methods
    Private Sub Load(Optional ByVal dsViewGroupDetails As DataSet = Nothing)
        'read the values from the table
        Try
            If dsViewGroupDetails Is Nothing Then
                Dim obj As IBusiness = New ReportWriter
                mdsViewGroupDetails = obj.GetDataSet(SU.Procedures.Select.spRWViewGroupDetailsSelect.ToString, "@Key", ViewGroupKey)
            Else
                mdsViewGroupDetails = dsViewGroupDetails
            End If

        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' returns the System.Data.DataSet object, either loaded from the table data
    ''' or supplied by the user
    ''' </summary>
    Public ReadOnly Property DataSet() As System.Data.DataSet
        Get
            Return mdsViewGroupDetails
        End Get
    End Property

    ''' <summary>
    ''' return True if the specified view exists in the view group, False otherwise.
    ''' </summary>
    Public ReadOnly Property ViewExists(ByVal strViewName As String) As Boolean
        Get
            ' Matches on the view name only, so any one column of that view makes this True.
            Dim dv As New DataView
            dv.Table = mdsViewGroupDetails.Tables(0)
            dv.RowFilter = SU.Fields.ViewName.ToString & " = '" & strViewName & "'"
            Return dv.Count > 0
        End Get
    End Property

End Class
