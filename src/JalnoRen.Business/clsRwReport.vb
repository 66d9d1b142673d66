' Loads, creates, copies and saves report definitions, and inspects their layouts to work out
' which fields a query needs. Each layout is an ActiveReports layout stored as XML text in a
' dataset row. clsRwReport keeps a single-table DataSet in mds, and the first row of that table
' backs every row property. The base class holds the live ActiveReport object and converts it to
' and from XML. Edits reach the row through the property setters and the layout through the
' ActiveReport object, and DB_Update serializes the layout back into the row before saving.
' SelectFields, FormulaNames, SubReportKeys and ContainsDecimalFields each walk the sections and
' controls of the live layout.
Imports System.Data.SqlClient
Imports System.IO
Imports DataDynamics.ActiveReports
Imports ActiveReports = DataDynamics.ActiveReports
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix.ExceptionHandling

''' <summary>
''' Wraps one stored report. Every row property other than ReportKey reads Rows(0) directly, so it
''' throws when no row has been loaded; callers must check ReportKey, which returns 0 in that case,
''' or check ActiveReport for Nothing first.
''' </summary>
<CLSCompliant(False)> _
Public Class clsRwReport
    Inherits clsRwReportBase


    ''' <summary>
    ''' Holds the result of the Select procedure. Its first table's schema is reused by DB_Insert
    ''' through Clone, and its row 0 is edited in place by the setters and by DB_Update.
    ''' </summary>
    Private mds As DataSet


    Public Sub New()
        ActiveReport = New ActiveReport

        ' Loads with the default key of -1. mds then exists so that DB_Insert can clone its
        ' structure. ActiveReport is parsed from a row if one comes back, and is set to Nothing
        ' otherwise.
        DB_Select()
    End Sub


    Public Sub New(ByVal vReportType As NortaNix.SU.RWReportTypes, ByVal bAssignReportDefaults As Boolean)
        ' DB_Select must run before the template assignment, because DB_Select overwrites
        ' ActiveReport, either with the stored layout or with Nothing.
        DB_Select()
        Dim oTemplate As New clsRwReportTemplate(vReportType, bAssignReportDefaults)
        ActiveReport = oTemplate.ActiveReport
    End Sub


    Public Sub New(ByVal iReportKey As Integer)
        ActiveReport = New ActiveReport

        ' On a missing row or a failed load, the instance is left with ActiveReport = Nothing and
        ' an empty or unset mds. Callers detect this through ActiveReport or ReportKey.
        If DB_Select(iReportKey) = False Then
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Fills mds with the rows for iReportKey and rebuilds ActiveReport from the stored XML in row
    ''' 0. It returns True only when a row was found. On any exception it logs the error, clears
    ''' ActiveReport and returns the Boolean default, False.
    ''' </summary>
    Private Function DB_Select(Optional ByVal iReportKey As Integer = -1) As Boolean
        Try
            Dim oBusiness As Interfaces.IBusiness = New ReportWriter
            mds = oBusiness.GetDataSet(NameOf(NortaNix.SU.Procedures.Select), _
                "@Key", iReportKey)

            If mds.Tables(0).Rows.Count > 0 Then
                ' ReportData reads row 0, so the layout is parsed only after the row count check
                ' has passed.
                ActiveReport = StringToActiveReport(ReportData)
                DB_Select = True
            Else
                ActiveReport = Nothing
                DB_Select = False
            End If
        Catch ex As Exception
            Dim StrProcedure As String = System.Reflection.MethodInfo.GetCurrentMethod.Name
            LogException(ex, StrProcedure, "")
            ActiveReport = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Builds a single new row in an empty copy of mds's schema and saves it through RwReportsSave.
    ''' The -1 defaults for iReportKey and iStructureKey mean the column is left unset in the new
    ''' row. The current instance is only updated when the save succeeds.
    ''' </summary>
    Public Function DB_Insert(ByVal iViewGroupKey As Integer, _
                ByVal strReportName As String, ByVal vReportType As NortaNix.SU.RWReportTypes, _
                ByVal oActiveReport As ActiveReport, ByVal bStandardReport As Boolean, _
                ByVal bConverted As Boolean, ByVal bSuppressDuplicateDetailLines As Boolean, _
                ByVal bFederalForm As Boolean, ByVal iCurrentUserKey As Integer, _
                Optional ByVal iReportKey As Integer = -1, Optional ByVal iStructureKey As Integer = -1, _
                Optional ByVal bInsertCategoryAndForms As Boolean = True, Optional ByVal trans As SqlTransaction = Nothing, Optional ByVal conn As SqlConnection = Nothing) _
            As NortaNix.UpdateResults

        Dim rowNew As DataRow
        Dim dsChanges As DataSet
        Dim updateResults As NortaNix.UpdateResults
        Dim oBusiness As New ReportWriter

        'Copy the structure of the existing dataset.
        dsChanges = mds.Clone

        'Populate the new dataset with the changes
        rowNew = dsChanges.Tables(0).NewRow

        rowNew(NortaNix.SU.Fields.ViewGroupKey.ToString) = iViewGroupKey
        rowNew(NortaNix.SU.Fields.Name.ToString) = strReportName
        rowNew(NortaNix.SU.Fields.Type.ToString) = vReportType.ToString
        rowNew(NortaNix.SU.Fields.StandardReport.ToString) = bStandardReport
        ' The layout is stored as XML text produced by SaveLayout. It is not stored as the object
        ' itself.
        rowNew(NortaNix.SU.Fields.ReportData.ToString) = ActiveReportToString(oActiveReport)
        rowNew(NortaNix.SU.Fields.Converted.ToString) = bConverted
        rowNew(NortaNix.SU.Fields.SuppressDuplicateDetailLines.ToString) = bSuppressDuplicateDetailLines
        rowNew(NortaNix.SU.Fields.FederalForm.ToString) = bFederalForm
        If iReportKey <> -1 Then
            rowNew(NortaNix.SU.Fields.Key.ToString) = iReportKey
        End If
        If iStructureKey <> -1 Then
            rowNew(NortaNix.SU.Fields.StructureKey.ToString) = iStructureKey
        End If
        dsChanges.Tables(0).Rows.Add(rowNew)

        'InsertCategoryAndForms determines whether to set up a prebuilt report or not.
        updateResults = oBusiness.RwReportsSave(dsChanges, iCurrentUserKey, bInsertCategoryAndForms, trans, conn)

        ' An ErrorNumber of 0 means success. Only then does this instance take on the inserted row
        ' and the new layout. On failure, mds and ActiveReport keep their previous values.
        If updateResults.ErrorNumber = 0 Then
            mds = dsChanges.Copy
            ActiveReport = oActiveReport
        End If

        dsChanges = Nothing

        Return updateResults
    End Function


    ''' <summary>
    ''' A convenience overload. It always stores Converted as False, takes the user from
    ''' SystemSettings.CurrentUserKey, and leaves the report key and structure key at -1 so that
    ''' neither column is set.
    ''' </summary>
    Public Function DB_Insert(ByVal iViewGroupKey As Integer, _
                              ByVal strReportName As String, ByVal vReportType As NortaNix.SU.RWReportTypes, _
                              ByVal oActiveReport As ActiveReport, ByVal bInsertCategoryAndForms As Boolean, ByVal StandardReport As Boolean, ByVal SuppressDuplicateDetailLines As Boolean, ByVal FederalForm As Boolean, Optional ByVal trans As SqlTransaction = Nothing, Optional ByVal conn As SqlConnection = Nothing) _
          As NortaNix.UpdateResults

        DB_Insert = DB_Insert(iViewGroupKey, strReportName, vReportType, _
                              oActiveReport, StandardReport, False, SuppressDuplicateDetailLines, FederalForm, NortaNix.SystemSettings.CurrentUserKey, , , bInsertCategoryAndForms, trans, conn)
    End Function

    ''' <summary>
    ''' Saves a copy of the current report under a new name through the Process stored procedure. It
    ''' sends the current ReportKey and the current live layout, not the stored ReportData. If the
    ''' procedure returns a row, this instance is reloaded with the new key, so afterwards it
    ''' represents the copy rather than the original.
    ''' </summary>
    Public Function DB_InsertAs(ByVal strReportName As String) As NortaNix.UpdateResults
        Dim cn As New SqlConnection(NortaNix.SystemSettings.connectionString)
        Dim cm As New SqlClient.SqlCommand
        ' The default result (0, "") is returned as success unless an exception replaces it.
        Dim updateResults As New NortaNix.UpdateResults(0, "")
        Dim rd As SqlDataReader
        Dim iNewReportKey As Integer

        Try
            With cm
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = NameOf(NortaNix.SU.Procedures.Process)

                .Parameters.Add(New SqlParameter("@RETURN_VALUE", _
                    SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, _
                    "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Key.ToString, _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                    NortaNix.SU.Fields.Key.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.Name.ToString, _
                    SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, _
                    NortaNix.SU.Fields.Name.ToString, DataRowVersion.Current, Nothing))
                ' The layout travels as an Xml-typed parameter with the maximum size. The text
                ' comes from ActiveReportToString, which writes through an XmlWriter.
                .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.ReportData.ToString, _
                    SqlDbType.Xml, 1073741823, ParameterDirection.Input, False, 0, 0, _
                    NortaNix.SU.Fields.ReportData.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", _
                    SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, _
                    "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            cm.Parameters("@" & NortaNix.SU.Fields.Key.ToString).Value = ReportKey
            cm.Parameters("@" & NortaNix.SU.Fields.Name.ToString).Value = strReportName
            cm.Parameters("@" & NortaNix.SU.Fields.ReportData.ToString).Value = ActiveReportToString()

            cn.Open()

            rd = cm.ExecuteReader

            ' The procedure is expected to return the new key in a column named after the Key
            ' field. If no row comes back, the instance stays as it was and the result still
            ' reports success.
            If rd.Read Then
                iNewReportKey = CInt(rd.Item(NortaNix.SU.Fields.Key.ToString))
                DB_Select(iNewReportKey)
            End If

            cn.Close()

        Catch ex As Exception
            Dim business As New SasBusiness
            ' Exceptions are turned into an UpdateResults by SasBusiness rather than rethrown, so
            ' callers must inspect the result.
            updateResults = business.SystemExceptionMessage(ex)
        Finally
            ' Calling Close on a SqlConnection that is already closed does nothing, so the earlier
            ' Close and this one can both run.
            cn.Close()
        End Try

        Return updateResults
    End Function


    ''' <summary>
    ''' Saves without an outer transaction by passing Nothing for both the transaction and the
    ''' connection.
    ''' </summary>
    Public Function DB_Update() As NortaNix.UpdateResults
        Return DB_Update(Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Copies every property value and the serialized live layout back into row 0, then saves mds.
    ''' Most of these assignments write a row's own values back to it, but ReportData is refreshed
    ''' from ActiveReport and StructureKey is normalized. If the save fails, RejectChanges reverts
    ''' row 0, which also discards any property setter edits made since the last accepted state.
    ''' </summary>
    Public Function DB_Update(ByVal trans As SqlTransaction, ByVal conn As SqlConnection) As NortaNix.UpdateResults
        Dim rowEdit As DataRow
        Dim updateResults As NortaNix.UpdateResults
        Dim oBusiness As New ReportWriter

        rowEdit = mds.Tables(0).Rows(0)

        rowEdit.Item(NortaNix.SU.Fields.Key.ToString) = ReportKey
        rowEdit.Item(NortaNix.SU.Fields.ViewGroupKey.ToString) = ViewGroupKey
        ' StructureKey maps DBNull to -1, and this branch maps -1 back to DBNull. For example, a
        ' row loaded with a null StructureKey is saved as null again, not as -1.
        If StructureKey = -1 Then
            rowEdit.Item(NortaNix.SU.Fields.StructureKey.ToString) = System.DBNull.Value
        Else
            rowEdit.Item(NortaNix.SU.Fields.StructureKey.ToString) = StructureKey
        End If
        rowEdit.Item(NortaNix.SU.Fields.Name.ToString) = ReportName
        rowEdit.Item(NortaNix.SU.Fields.Type.ToString) = ReportType.ToString
        rowEdit.Item(NortaNix.SU.Fields.StandardReport.ToString) = StandardReport
        rowEdit.Item(NortaNix.SU.Fields.ReportData.ToString) = ActiveReportToString()
        rowEdit.Item(NortaNix.SU.Fields.Converted.ToString) = Converted
        rowEdit.Item(NortaNix.SU.Fields.SuppressDuplicateDetailLines.ToString) = SuppressDuplicateDetailLines
        rowEdit.Item(NortaNix.SU.Fields.FederalForm.ToString) = FederalForm
        rowEdit.Item(NortaNix.SU.Fields.ChangedByUserKey.ToString) = ChangedByUserKey
        rowEdit.Item(NortaNix.SU.Fields.ChangedDate.ToString) = ChangedDate

        updateResults = oBusiness.RwReportsSave(mds, trans, conn)

        If updateResults.ErrorNumber <> 0 Then
            mds.RejectChanges()
        End If

        Return updateResults
    End Function


    Public Property ReportName() As String
        Get
            ' CStr throws if the column holds DBNull, so a loaded row is expected to have a name.
            ReportName = CStr(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.Name.ToString))
        End Get

        Set(ByVal Value As String)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.Name.ToString) = Value
        End Set
    End Property


    ''' <summary>
    ''' The only row property that tolerates an empty table. It returns 0 when no report row is
    ''' loaded, which callers can test before touching the other properties.
    ''' </summary>
    Public ReadOnly Property ReportKey() As Integer
        Get
            If mds.Tables(0).Rows.Count = 0 Then
                ReportKey = 0
            Else
                ReportKey = CInt(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.Key.ToString))
            End If
        End Get
    End Property


    Public ReadOnly Property StructureKey() As Integer
        Get
            If mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.StructureKey.ToString) Is System.DBNull.Value Then
                StructureKey = -1
            Else
                StructureKey = CInt(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.StructureKey.ToString))
            End If
        End Get
    End Property

    Public Property ReportType() As NortaNix.SU.RWReportTypes
        Get
            ' The column stores the enum's name text, as written by the setter and by DB_Insert,
            ' and modReportGeneral.RWReportType turns that text back into the enum.
            Return modReportGeneral.RWReportType(CStr(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.Type.ToString)))
        End Get
        Set(ByVal value As NortaNix.SU.RWReportTypes)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.Type.ToString) = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' Private because the layout should be changed through ActiveReport. DB_Update overwrites this
    ''' column from ActiveReport on every save.
    ''' </summary>
    Private Property ReportData() As String
        Get
            ReportData = CStr(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ReportData.ToString))
        End Get
        Set(ByVal value As String)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ReportData.ToString) = value
        End Set
    End Property

    Public Property StandardReport() As Boolean
        Get
            Return CBool(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.StandardReport.ToString))
        End Get

        Set(ByVal Value As Boolean)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.StandardReport.ToString) = Value
        End Set
    End Property


    ''' <summary>
    ''' Typed as Object so that a DBNull in the column can be read and written back unchanged.
    ''' </summary>
    Public Property ChangedByUserKey() As Object
        Get
            Return mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ChangedByUserKey.ToString)
        End Get

        Set(ByVal Value As Object)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ChangedByUserKey.ToString) = Value
        End Set
    End Property


    ''' <summary>
    ''' Read-only here. DB_Update writes back whatever value the row already holds.
    ''' </summary>
    Public ReadOnly Property ChangedDate() As Object
        Get
            Return mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ChangedDate.ToString)
        End Get
    End Property

    Public Property Converted() As Boolean
        Get
            Return CBool(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.Converted.ToString))
        End Get

        Set(ByVal Value As Boolean)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.Converted.ToString) = Value
        End Set
    End Property

    Public Property FederalForm() As Boolean
        Get
            FederalForm = EVDERELMisc.BooleanValue(mds, NortaNix.SU.Fields.FederalForm.ToString)
        End Get

        Set(ByVal Value As Boolean)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.FederalForm.ToString) = Value
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as False, so rows that never had this flag set behave as if it were off.
    ''' </summary>
    Public Property SuppressDuplicateDetailLines() As Boolean
        Get
            If mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.SuppressDuplicateDetailLines.ToString) Is System.DBNull.Value Then
                SuppressDuplicateDetailLines = False
            Else
                SuppressDuplicateDetailLines = CBool(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.SuppressDuplicateDetailLines.ToString))
            End If
        End Get

        Set(ByVal Value As Boolean)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.SuppressDuplicateDetailLines.ToString) = Value
        End Set
    End Property


    Public Property ViewGroupKey() As Integer
        Get
            ViewGroupKey = CInt(mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ViewGroupKey.ToString))
        End Get

        Set(ByVal Value As Integer)
            mds.Tables(0).Rows(0).Item(NortaNix.SU.Fields.ViewGroupKey.ToString) = Value
        End Set
    End Property


    ''' <summary>
    ''' Collects the key, as a string, of every SubReport control in every section of the live
    ''' layout. It looks one level deep only and does not open the subreports themselves.
    ''' </summary>
    Public ReadOnly Property SubReportKeys() As UniqueStrings
        Get
            SubReportKeys = New UniqueStrings
            For iSection As Integer = 0 To Me.ActiveReport.Sections.Count - 1
                For iControl As Integer = 0 To Me.ActiveReport.Sections(iSection).Controls.Count - 1
                    Dim oControl As ARControl = Me.ActiveReport.Sections(iSection).Controls(iControl)
                    If TypeOf oControl Is ActiveReports.SubReport Then
                        Dim oSubreport As New clsRwARSubreport(CType(oControl, ActiveReports.SubReport), -1, Nothing)
                        SubReportKeys.Add(CStr(oSubreport.SubreportKey))
                    End If
                Next
            Next
        End Get
    End Property

    ''' <summary>
    ''' Combines the formula fields used directly in the layout, taken from SelectFields, with the
    ''' formula fields named in each of this report's selections, which are looked up by ReportKey.
    ''' </summary>
    Public ReadOnly Property FormulaNames() As UniqueStrings
        Get
            FormulaNames = New UniqueStrings
            Dim oViewFields As clsRwViewFields = SelectFields()
            FormulaNames = oViewFields.FieldsInView(NortaNix.SU.RWDatasourceTypes.Formula.ToString)
            Dim selections As New clsRwSelections(ReportKey)
            For iSelection As Integer = 0 To selections.Count - 1
                Dim viewFields As New clsRwViewFields(selections(iSelection).ReportSelection, NortaNix.SU.RWDatasourceTypes.Formula, True)
                For iField As Integer = 0 To viewFields.Count - 1
                    Dim strFormulaName As String = viewFields(iField).Field
                    FormulaNames.Add(strFormulaName)
                Next
            Next iSelection
        End Get
    End Property


    ''' <summary>
    ''' Returns True as soon as any text box has the Currency or PercentOf data type. When
    ''' bIncludeSubReports is set, it loads each subreport from the database by key and checks it
    ''' recursively with the same flag, so every nested subreport costs a database load.
    ''' </summary>
    Public Function ContainsDecimalFields(Optional ByVal bIncludeSubReports As Boolean = True) As Boolean

        For iSection As Integer = 0 To Me.ActiveReport.Sections.Count - 1
            Dim oSection As ActiveReports.Section = Me.ActiveReport.Sections(iSection)
            For iControl As Integer = 0 To oSection.Controls.Count - 1
                Dim oARControl As ARControl = oSection.Controls(iControl)
                If TypeOf oARControl Is ActiveReports.TextBox Then
                    Dim otxtbox As New clsRwARTextBox(CType(oARControl, ActiveReports.TextBox), Nothing)
                    Select Case otxtbox.DataType
                        Case NortaNix.SU.RWDataTypes.Currency, _
                            NortaNix.SU.RWDataTypes.PercentOf
                            Return True
                    End Select
                End If
                If bIncludeSubReports AndAlso TypeOf oARControl Is ActiveReports.SubReport Then
                    Dim oSubreport As New clsRwARSubreport(CType(oARControl, ActiveReports.SubReport), -1, Nothing)
                    Dim oSubreportReport As New clsRwReport(oSubreport.SubreportKey)
                    ' A subreport whose key finds no row has ActiveReport = Nothing and is skipped
                    ' rather than inspected.
                    If oSubreportReport.ActiveReport IsNot Nothing AndAlso oSubreportReport.ContainsDecimalFields(bIncludeSubReports) Then
                        Return True
                    End If
                End If
            Next iControl
        Next iSection

        Return False
    End Function

    Public Function ContainsPageHeader() As Boolean
        ' FindSectionType returns Nothing when the layout has no section of that type.
        Return Not (FindSectionType(Me.ActiveReport, SectionType.PageHeader) Is Nothing)
    End Function

    ''' <summary>
    ''' Builds the list of view fields the report's query needs. The order of steps is: group-header
    ''' fields with sort order, suppress-by fields, text box and barcode fields, the subreport link
    ''' fields, expansion of PercentOf formulas, and finally the crosstab roles. oFormulas can be
    ''' passed in to avoid loading the formulas for ViewGroupKey again.
    ''' </summary>
    Public Function SelectFields(Optional ByVal oFormulas As clsRwFormulas = Nothing) As clsRwViewFields
        Dim strView As String = Nothing
        Dim strField As String = Nothing
        Dim iOrderBy As Integer = 0
        Dim viewFields As New clsRwViewFields(True)

        For iSection As Integer = 0 To Me.ActiveReport.Sections.Count - 1
            Dim oSection As ActiveReports.Section = Me.ActiveReport.Sections(iSection)
            'Collect row headers
            If oSection.Type = SectionType.GroupHeader Then
                Dim oGroupHeader As New clsRwARGroupHeader(CType(oSection, ActiveReports.GroupHeader))
                ' Sort order is assigned only when Add returns True. For example, two group
                ' headers sorted "Ascending" then "Descending" get order 1 with "A" and order 2
                ' with "D", taking the first letter of Sort.
                If Me.Queryable(oGroupHeader.DataSource, oGroupHeader.DataField, strView, strField) AndAlso _
                    viewFields.Add(strView, strField) Then
                    iOrderBy += 1
                    viewFields(viewFields.Count - 1).OrderBySet(iOrderBy, EVDERELStrings.Substring(oGroupHeader.Sort, 0, 1))
                End If
            End If

            'Collect suppress and visible fields.
            Select Case oSection.Type
                Case SectionType.GroupHeader, SectionType.Detail, SectionType.GroupFooter
                    Dim oARSection As New _clsRwARSection(oSection, Nothing)
                    ' SuppressByField is expected in the form View.Field and is split at the first
                    ' dot, so "Emp.Dept" gives the view "Emp" and the field "Dept".
                    If EVDERELStrings.Length(oARSection.SuppressByField) > 0 Then
                        Dim iDot As Integer = oARSection.SuppressByField.IndexOf(".")
                        Dim strSuppressView As String = oARSection.SuppressByField.Substring(0, iDot)
                        Dim strSuppressField As String = oARSection.SuppressByField.Substring(iDot + 1)
                        If Me.Queryable(strSuppressView, strSuppressField, strView, strField) Then
                            viewFields.Add(strView, strField)
                        End If
                    End If
            End Select
        Next iSection

        'Collect data fields.
        For iSection As Integer = 0 To Me.ActiveReport.Sections.Count - 1
            Dim oSection As ActiveReports.Section = Me.ActiveReport.Sections(iSection)
            For iControl As Integer = 0 To oSection.Controls.Count - 1
                If TypeOf oSection.Controls(iControl) Is ActiveReports.TextBox Then
                    Dim oTextBox As ActiveReports.TextBox = CType(oSection.Controls(iControl), ActiveReports.TextBox)
                    Dim oRwTextBox As New clsRwARTextBox(oTextBox, Nothing)
                    ' Constant text boxes carry no data field and are excluded even when a data
                    ' field is set on them.
                    If oRwTextBox.ColumnType <> NortaNix.SU.RWColumnTypes.TextBoxConstant AndAlso _
                        Me.Queryable(oRwTextBox.DataSource, oRwTextBox.DataField, strView, strField) Then
                        viewFields.Add(strView, strField, oRwTextBox.DataType)
                        'Capture ViewGroups leveraged in Crosstab reports.
                        'These need to be part of the query to identify the correct
                        ' crosstab.
                        If Me.ReportType = NortaNix.SU.RWReportTypes.Crosstab Then
                            Select Case oRwTextBox.Name
                                Case Is = "txtX"
                                    viewFields(strView, strField).Crosstab = clsRwViewField.CrosstabValue.X
                                Case Is = "txtY"
                                    iOrderBy += 1
                                    viewFields(strView, strField).OrderBySet(iOrderBy, "Ascending")
                                Case Is = "txtD"
                                    viewFields(strView, strField).Crosstab = clsRwViewField.CrosstabValue.D
                            End Select
                        End If

                    End If
                End If

                If TypeOf oSection.Controls(iControl) Is ActiveReports.Barcode Then
                    Dim oBarcode As ActiveReports.Barcode = CType(oSection.Controls(iControl), ActiveReports.Barcode)
                    Dim oRwBarcode As New clsRwARBarCode(oBarcode, Nothing)
                    If Me.Queryable(oRwBarcode.DataSource, oRwBarcode.DataField, strView, strField) Then
                        viewFields.Add(strView, strField)
                    End If
                End If
            Next iControl
        Next iSection

        'Collect subreports
        For iSection As Integer = 0 To Me.ActiveReport.Sections.Count - 1
            Dim oSection As ActiveReports.Section = Me.ActiveReport.Sections(iSection)
            For iControl As Integer = 0 To oSection.Controls.Count - 1
                If TypeOf oSection.Controls(iControl) Is ActiveReports.SubReport Then
                    Dim oSubreport As ActiveReports.SubReport = _
                        CType(oSection.Controls(iControl), ActiveReports.SubReport)
                    Dim oRwSubreport As New clsRwARSubreport(oSubreport, -1, Nothing)
                    Dim oLinks As New clsRwViewFields(oRwSubreport.Link, NortaNix.SU.RWDatasourceTypes.Link, False)
                    ' Steps by 2, so only the link entries at positions 0, 2, 4 and so on are
                    ' added as fields of this report.
                    For iLink As Integer = 0 To oLinks.Count - 1 Step 2
                        Dim oLink As clsRwViewField = oLinks(iLink)
                        If Me.Queryable(oLink.View, oLink.Field, strView, strField) Then
                            viewFields.Add(strView, strField)
                        End If
                    Next iLink
                End If
            Next iControl
        Next iSection

        If oFormulas Is Nothing Then
            oFormulas = New clsRwFormulas(Me.ViewGroupKey)
        End If

        'Replace any % Of formulas in the viewfields collection with
        'their underlying fields.
        For iField As Integer = viewFields.Count - 1 To 0 Step -1
            Dim viewField As clsRwViewField = viewFields(iField)
            If viewField.View = NortaNix.SU.RWDatasourceTypes.Formula.ToString Then
                ' A formula name that is not found in oFormulas returns Nothing, and that field is
                ' kept unchanged.
                Dim oFormula As clsRwFormula = oFormulas(viewField.Field)
                If Not (oFormula Is Nothing) Then
                    If oFormula.FormulaDataType = NortaNix.SU.RWDataTypes.PercentOf Then
                        Dim strCalculate As String = oFormulas(viewField.Field).Calculate
                        Dim strAsPercentOf As String = oFormulas(viewField.Field).AsPercentOf
                        viewFields.Add(strCalculate)
                        viewFields.Add(strAsPercentOf)
                        viewFields.Remove(viewField)
                    End If
                End If
            End If
        Next iField

        'Establish crosstab value in case user changed report type to Crosstab.
        If Me.ReportType = NortaNix.SU.RWReportTypes.Crosstab Then
            For iField As Integer = 0 To viewFields.Count - 1
                If viewFields(iField).Crosstab = clsRwViewField.CrosstabValue._none Then
                    viewFields(iField).Crosstab = clsRwViewField.CrosstabValue.Y
                End If
            Next iField
        End If

        Return viewFields

    End Function

    ''' <summary>
    ''' Decides whether a data source and data field pair can be queried, and returns the pair
    ''' through strView and strField. An empty field, or a field starting with UNKNOWN_, is rejected
    ''' with both outputs set to empty. Formula and Subreport sources are accepted. Any other source
    ''' is accepted only when it is not empty. For example, the pair ("Employee", "Name") returns
    ''' True, and ("", "Name") returns False with strView "" and strField "Name".
    ''' </summary>
    Private Function Queryable(ByVal strDataSource As String, _
        ByVal strDataField As String, ByRef strView As String, ByRef strField As String) As Boolean

        'Returns a boolean value and associated view and field names
        ' dependent on whether or not the text box contains a valid field.

        strView = ""
        strField = ""

        If strDataField = "" Then
            Return False
        End If

        If EVDERELStrings.Substring(strDataField, 0, 8) = "UNKNOWN_" Then
            Return False
        Else
            strView = strDataSource
            strField = strDataField
        End If

        If strView = NortaNix.SU.RWDatasourceTypes.Formula.ToString _
        Or strView = NortaNix.SU.RWDatasourceTypes.Subreport.ToString Then
            Return True
        End If

        If strView = "" Then
            Return False
        End If

        Return True

    End Function


    Public Function CrosstabFieldX() As String
        Return CrosstabField("txtX")
    End Function

    Public Function CrosstabFieldY() As String
        Return CrosstabField("txtY")
    End Function

    Public Function CrosstabFieldD() As String
        Return CrosstabField("txtD")
    End Function

    ''' <summary>
    ''' Returns "DataSource.DataField" for the named text box in the Detail section. It returns
    ''' Nothing for any non-crosstab report, and for any exception raised while finding the control
    ''' or reading it.
    ''' </summary>
    Private Function CrosstabField(ByVal strTextBoxName As String) As String
        Try
            If Me.ReportType <> NortaNix.SU.RWReportTypes.Crosstab Then
                Return Nothing
            End If
            Dim textBox As ActiveReports.TextBox = CType(Me.ActiveReport.Sections("Detail").Controls(strTextBoxName), ActiveReports.TextBox)
            Dim oRwTextBox As New clsRwARTextBox(textBox, Nothing)
            Return oRwTextBox.DataSource & "." & oRwTextBox.DataField
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class

Public Class clsRwReportBase

    ''' <summary>
    ''' Declared Friend, so code in the same assembly can set the layout without going through the
    ''' property.
    ''' </summary>
    Friend _ActiveReport As DataDynamics.ActiveReports.ActiveReport


    Public Property ActiveReport() As DataDynamics.ActiveReports.ActiveReport
        Get
            Return _ActiveReport
        End Get
        Set(ByVal value As DataDynamics.ActiveReports.ActiveReport)
            _ActiveReport = value
        End Set
    End Property

    Public Function ActiveReportToString() As String
        Return ActiveReportToString(Me.ActiveReport)
    End Function

    ''' <summary>
    ''' Serializes a layout into a string through an XmlWriter over a StringBuilder. The Using block
    ''' disposes the writer, which flushes it, before the builder is read.
    ''' </summary>
    Friend Function ActiveReportToString(ByVal oActiveReport As ActiveReport) As String
        ' Save report definition to memory stream
        Dim strReportData As New System.Text.StringBuilder()

        Using xtw As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(strReportData)
            oActiveReport.SaveLayout(xtw)
        End Using

        Return strReportData.ToString()
    End Function

    ''' <summary>
    ''' Produces an independent copy by saving the current layout to XML and loading that text into
    ''' a new ActiveReport, so changes to the copy do not reach this instance's layout.
    ''' </summary>
    Public Function ActiveReportClone() As ActiveReport
        'Clone report via xml.

        Dim oActiveReport As ActiveReport
        Dim strReportData As String = ActiveReportToString()
        oActiveReport = StringToActiveReport(strReportData)
        Return oActiveReport
    End Function

    ''' <summary>
    ''' The inverse of ActiveReportToString. It builds a new ActiveReport and loads the layout from
    ''' the XML text. Malformed XML surfaces as an exception from the reader or from LoadLayout.
    ''' </summary>
    Public Function StringToActiveReport(ByVal strReportData As String) As ActiveReport
        'Retrieve report definition from memory stream
        Dim oActiveReport As New ActiveReport
        Using strmReportData As TextReader = New StringReader(strReportData)
            Using xti As System.Xml.XmlReader = System.Xml.XmlReader.Create(strmReportData)
                oActiveReport.LoadLayout(xti)
            End Using
        End Using

        ' Return report to the caller.
        Return oActiveReport
    End Function

End Class
