Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELDates
Imports JalnoRen.Data.ReportWriter
Imports EVDEREL
Imports System.Text
Imports System.Text.RegularExpressions
Imports JalnoRen.Business.clsRwFormulas
Imports JalnoRen.Business.clsRwVariables
Imports JalnoRen.Business.dsRunReportSelections
Imports JalnoRen.Business.clsRwSelections
Imports JalnoRen.Business.clsRwViewGroupDetails
''' <summary>
''' Builds SQL text for report runs from a set of selected view fields, the report's settings, its
''' saved selections, formulas and variables. SQL encodes the fields and criteria as delimited
''' strings for clsRwQueryBuilderProc, then injects the collected WHERE/HAVING text into the
''' returned statement and substitutes formula and variable references through ReplaceSQLFieldNames.
''' NewSQL assembles the statement itself in StringBuilders: it expands bracketed references with
''' QueryBuildFormulasWhereHaving, resolves joins with JoinForViews, and for crosstab reports
''' queries the distinct column values to generate one pivot column per value. _strWhere and
''' _strHaving are filled by WhereHavingAdd and shared by both paths, and the SQL path also keeps
''' lists and tables in fields that ReplaceSQLFieldNames reads afterwards. SQLFormulaValidation
''' reuses the same expansion and join logic to build a one-row test query.
''' </summary>
<CLSCompliant(False)> Public Class clsRwQueryBuilderData


#Region " Class Variables "
    Private _SQL As String = "" 'Holds the SQL statement being built
    ''' <summary>
    ''' These collaborators are stored by SQL before CreateQueryCriterion and ReplaceSQLFieldNames
    ''' run, because both read them from fields rather than from parameters.
    ''' </summary>
    Private _ViewGroupDetails As clsRwViewGroupDetails
    Private _Formulas As clsRwFormulas
    Private _Variables As clsRwVariables
    Private _dtVariables As VariablesDataTable
    Private _Selections As clsRwSelections
    ''' <summary>
    ''' Formula and variable names used by the current SQL call; they start from the select fields
    ''' and are later extended with names found in the criteria and inside formula code.
    ''' </summary>
    Private _FormulaList As UniqueStrings
    Private _VariableList As UniqueStrings
    ''' <summary>
    ''' Accumulated " WHERE  (...) AND  (...)" and " HAVING  (...)" fragments; both are reset at the
    ''' start of SQL and NewSQL and appended by WhereHavingAdd.
    ''' </summary>
    Private _strWhere As String
    Private _strHaving As String
    ''' <summary>
    ''' Selection number and extra where text saved so that CreateQueryCriterion and
    ''' ReplaceSQLFieldNames use the same values as the SQL call that set them.
    ''' </summary>
    Private _iSelection As Integer
    Private _strWhereParameter As String
    Private _SelectFields As clsRwViewFields
    ''' <summary>
    ''' Only passed on to clsRwQueryBuilderProc when SQL creates it.
    ''' </summary>
    Private _Debug As Boolean
#End Region

    ''' <summary>
    ''' Holds the last statement built by SQL; when SQL finds no fields it returns this value
    ''' unchanged, so whatever was assigned here is the result.
    ''' </summary>
    Public Property SQLString() As String
#Region " SQLString Property "
        Get
            Return _SQL
        End Get
        Set(ByVal Value As String)
            _SQL = Value
        End Set
#End Region  'SQLString Property
    End Property

    ''' <summary>
    ''' The debug flag is fixed for the instance and applies to every later SQL call.
    ''' </summary>
    Public Sub New(Optional ByVal bDebug As Boolean = False)
        _Debug = bDebug
    End Sub

    ''' <summary>
    ''' Pipeline order matters: field details first, then defaults for any missing collaborators,
    ''' then the criterion (which can add formulas), then formula variables, then the variable
    ''' string, the procedure call, WHERE/HAVING injection and finally reference substitution.
    ''' </summary>
    Public Function SQL(ByVal oSelectFields As clsRwViewFields, ByVal oReport As clsRwReport, _
        ByVal iSelection As Integer, ByVal strWhereParameter As String, _
        Optional ByVal oSelections As clsRwSelections = Nothing, _
        Optional ByVal dtVariables As VariablesDataTable = Nothing, _
        Optional ByVal oViewGroupDetails As clsRwViewGroupDetails = Nothing, _
        Optional ByVal oFormulas As clsRwFormulas = Nothing, _
        Optional ByVal oVariables As clsRwVariables = Nothing) As String

        ' Per-call state is reset so that clauses and names from a previous call on the same
        ' instance do not leak into this one.
        _FormulaList = New UniqueStrings
        _VariableList = New UniqueStrings
        _strWhere = ""
        _strHaving = ""


        _SelectFields = oSelectFields
        ' Formula and variable names are taken from fields whose view is the Formulas or Variables
        ' pseudo-view.
        _FormulaList = _SelectFields.FieldsInView(RWDatasourceTypes.Formulas.ToString)
        _VariableList = _SelectFields.FieldsInView(RWDatasourceTypes.Variables.ToString)

        Dim QueryBuilderProcedure As clsRwQueryBuilderProc
        Dim strDetails As String, strCriterion As String

        ' With no real view fields there is nothing to query, so the call stops before any
        ' collaborator is created.
        strDetails = CreateQueryDetails()
        If Length(strDetails) = 0 Then
            Return _SQL
        End If

        'Pick up the variable values for this report and selection
        If dtVariables Is Nothing Then
            ' Each collaborator left as Nothing is created here, using the report's view group key
            ' or report key, so callers can pass preloaded objects to avoid reloading them.
            Dim dsRunReportSelections As New dsRunReportSelections
            dtVariables = dsRunReportSelections.Variables
        End If
        If oViewGroupDetails Is Nothing Then
            oViewGroupDetails = New clsRwViewGroupDetails(oReport.ViewGroupKey)
        End If
        If oFormulas Is Nothing Then
            oFormulas = New clsRwFormulas(oReport.ViewGroupKey)
        End If
        If oVariables Is Nothing Then
            oVariables = New clsRwVariables
        End If

        If oSelections Is Nothing Then
            oSelections = New clsRwSelections(oReport.ReportKey)
        End If
        ' These must be stored before CreateQueryCriterion, which reads _Selections, _iSelection
        ' and _strWhereParameter from the fields.
        _ViewGroupDetails = oViewGroupDetails
        _Formulas = oFormulas
        _Variables = oVariables
        _dtVariables = dtVariables
        _Selections = oSelections
        _iSelection = iSelection
        _strWhereParameter = strWhereParameter
        ' The criterion is built before AddFormulaVariables because it appends formulas found in
        ' the selections to _FormulaList, and their variables must also be collected.
        strCriterion = CreateQueryCriterion()

        AddFormulaVariables()

        ' A fresh dsRunReportSelections is used only to look up values in the supplied variables
        ' table.
        Dim oVariableValueGetter As New dsRunReportSelections
        Dim VariableDetails As String = Nothing
        Dim iCount As Integer
        Dim strVariableValue As String
        ' Builds "name=value" pairs joined by commas, falling back to each variable's default when
        ' no value is found, e.g. Region="West" and an empty Qty with default 5 give
        ' "Region=West,Qty=5;"; with no variables the string is just ";".
        For iCount = 0 To _VariableList.Count - 1
            If Length(VariableDetails) > 0 Then
                VariableDetails += ","
            End If
            strVariableValue = oVariableValueGetter.VariableGetValue(_dtVariables, _VariableList(iCount), iSelection)
            If strVariableValue = "" Then
                strVariableValue = _Variables(_VariableList(iCount)).DefaultValue
            End If
            VariableDetails += _VariableList(iCount) & "=" & strVariableValue
        Next
        VariableDetails += ";" 'Terminator

        'Call the query builder - Pass details, variables and criterion
        QueryBuilderProcedure = New clsRwQueryBuilderProc(_Debug)
        ' The procedure receives the view group, the report type and the three delimited strings,
        ' and returns SQL that still contains [Formulas] and [Variables] references.
        _SQL = QueryBuilderProcedure.SQL(oReport.ViewGroupKey, oReport.ReportType, _
            strDetails, VariableDetails, strCriterion)

        'Add where having here
        _SQL = WhereHavingInject(_SQL, _strWhere, _strHaving)

        'Replace Formula and Common fields
        ReplaceSQLFieldNames()

        ' By this point all formula and variable references in _SQL have been replaced by
        ' ReplaceSQLFieldNames.
        Return _SQL

    End Function

    ''' <summary>
    ''' Relies on _FormulaList, _Formulas, _VariableList, _Variables, _dtVariables and _iSelection
    ''' set by SQL, so it can only be called after SQL has run on this instance.
    ''' </summary>
    Public Sub ReplaceSQLFieldNames()
        Dim iCount As Integer
        For iCount = 0 To _FormulaList.Count - 1
            ' The search text has the form [Formulas].[Name], matching the reference style used in
            ' the generated SQL.
            Dim strFormulaField As String = "[" & RWDatasourceTypes.Formulas.ToString & "].[" & _FormulaList(iCount) & "]"
            Dim oFormula As clsRwFormula = _Formulas(_FormulaList(iCount))
            If oFormula Is Nothing Then
                Throw New Exception("Unknown Formula: " & _FormulaList(iCount))
            End If
            Dim strFormula As String = oFormula.FormulaCode
            ' The formula code is wrapped in parentheses so that operators inside it keep their
            ' grouping when it is embedded in a larger expression.
            _SQL = Replace(_SQL, strFormulaField, "(" & strFormula & ")", False)
        Next

        ' Each variable reference is replaced with its current value, or the variable's default
        ' when the value is empty.
        If _VariableList.Count > 0 Then
            Dim oVariableValueGetter As New dsRunReportSelections
            For iCount = 0 To _VariableList.Count - 1
                Dim strVariableField As String = "[" & RWDatasourceTypes.Variables.ToString & "].[" & _VariableList(iCount) & "]"
                Dim strVariableValue As String = oVariableValueGetter.VariableGetValue(_dtVariables, _VariableList(iCount), _iSelection)
                If strVariableValue = "" Then
                    strVariableValue = _Variables(_VariableList(iCount)).DefaultValue
                End If
                ' Character values are quoted with embedded quotes doubled, e.g. O'Neil becomes
                ' 'O''Neil'; D and T values become convert(smalldatetime,'...'); all other types
                ' are inserted as is.
                Select Case _Variables(_VariableList(iCount)).VariableDataType
                    Case RWDataTypes.C
                        strVariableValue = "'" & If(strVariableValue, "").Replace("'", "''") & "'"
                    Case RWDataTypes.D, RWDataTypes.T
                        strVariableValue = "convert(smalldatetime,'" & If(strVariableValue, "").Replace("'", "''") & "')"
                End Select

                _SQL = Replace(_SQL, strVariableField, strVariableValue, False)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Scans each formula's code for [Variables] references so that variables used only inside
    ''' formulas still get values in the variable string and in ReplaceSQLFieldNames.
    ''' </summary>
    Private Sub AddFormulaVariables()
        Dim iCount As Integer, iCount2 As Integer, oFormula As clsRwFormula, oViewFields As clsRwViewFields

        For iCount = 0 To _FormulaList.Count - 1
            'Get formula details
            oFormula = _Formulas(_FormulaList(iCount))
            If oFormula Is Nothing Then
                Throw New Exception("Unknown Formula: " & _FormulaList(iCount))
            End If
            'Get variables in formula
            oViewFields = New clsRwViewFields(oFormula.FormulaCode, RWDatasourceTypes.Variables, True)
            ' _VariableList is a UniqueStrings, so a variable referenced by several formulas is
            ' added to it once.
            For iCount2 = 0 To oViewFields.Count - 1
                'Add variables to criterion and variable list
                _VariableList.Add(oViewFields(iCount2).Field)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Merges all selection text into _strWhere/_strHaving and returns a string listing the views
    ''' and formulas used by the criteria, e.g. "U,vaCust_Formulas,Margin;"; when nothing is
    ''' referenced the result is just ";".
    ''' </summary>
    Private Function CreateQueryCriterion() As String
        Dim strQueryCriterion As String = Nothing
        Dim FormulasInCriterion As UniqueStrings  'Formulas here are used for field lookup 
        Dim ForMainReportOnly As UniqueStrings 'Views found in the criterion
        Dim oCriterionViews As New clsRwViewFields(True) 'Views here are used for inclusion in the join
        Dim oCriterionFormulas As New clsRwViewFields(True) 'Formulas here are used for field lookup and inclusion in the join and field lookup
        Dim oCriterionVariables As New clsRwViewFields(True) 'Variables here are used in the criterion for running the query

        FormulasInCriterion = New UniqueStrings
        ForMainReportOnly = New UniqueStrings
        Dim strExtractedWhereClause As String = ""
        Dim iCount As Integer

        ' The main report selection always applies; the numbered selection is added only when
        ' selections exist and the selection number is positive, and the caller's where parameter
        ' comes last.
        WhereHavingAdd(_Selections.MainReportSelection)
        If _Selections.Count > 0 And _iSelection > 0 Then
            WhereHavingAdd(_Selections.IndexReportSelectionNumber(_iSelection).ReportSelection)
        End If
        WhereHavingAdd(_strWhereParameter)

        ' WHERE and HAVING text are scanned together because both can reference views, formulas
        ' and variables.
        If Length(_strWhere) > 0 Or Length(_strHaving) > 0 Then
            If Length(_strWhere) > 0 And Length(_strHaving) > 0 Then
                strExtractedWhereClause = _strWhere & " " & _strHaving
            ElseIf Length(_strWhere) > 0 Then
                strExtractedWhereClause = _strWhere
            Else
                strExtractedWhereClause = _strHaving
            End If
            strExtractedWhereClause = Trim(strExtractedWhereClause)

            'Remove any string constants from the where clause
            Dim reSQLString As New Regex("'([^']*)")
            ' The pattern matches an opening quote and the text up to the next quote, so removing
            ' the match plus one quote deletes a whole literal, e.g. "[vaX].[Code] = 'a[b]'"
            ' becomes "[vaX].[Code] = ", and brackets inside literals are not taken as field
            ' references.
            Dim strConst As String = reSQLString.Match(strExtractedWhereClause).ToString()
            Dim strPrev As String
            Do While Not strConst = ""
                strPrev = strExtractedWhereClause
                strExtractedWhereClause = strExtractedWhereClause.Replace(strConst & "'", "")
                ' Stops when a pass removes nothing, such as an unclosed quote, which would
                ' otherwise repeat the same match forever.
                If strPrev = strExtractedWhereClause Then Exit Do
                strConst = reSQLString.Match(strExtractedWhereClause).ToString()
            Loop

            'Add the fields found in a parameter to the fields used to build the join
            oCriterionViews = New clsRwViewFields(strExtractedWhereClause, RWDatasourceTypes.U, True)
            ' The stripped clause is parsed three ways: real view references, formula references
            ' and variable references.
            oCriterionFormulas = New clsRwViewFields(strExtractedWhereClause, RWDatasourceTypes.Formulas, True)
            oCriterionVariables = New clsRwViewFields(strExtractedWhereClause, RWDatasourceTypes.Variables, True)


            ' Views referenced in the criteria go into the criterion string so that the procedure
            ' includes them in the join.
            For iCount = 0 To oCriterionViews.Count - 1
                ForMainReportOnly.Add(oCriterionViews(iCount).View)
            Next

            ' Formulas in the criteria are also added to _FormulaList so ReplaceSQLFieldNames
            ' substitutes their code and AddFormulaVariables collects their variables.
            For iCount = 0 To oCriterionFormulas.Count - 1
                FormulasInCriterion.Add(oCriterionFormulas(iCount).Field)
                _FormulaList.Add(oCriterionFormulas(iCount).Field)
            Next

        End If

        ' This loop sits outside the If, but oCriterionVariables is only filled when there is
        ' criteria text; otherwise it is the empty list created above.
        For iCount = 0 To oCriterionVariables.Count - 1
            _VariableList.Add(oCriterionVariables(iCount).Field)
        Next

        ' The U category goes first and categories are joined with "_"; empty categories are left
        ' out entirely.
        AddToCriterionClause(strQueryCriterion, RWDatasourceTypes.U.ToString, ForMainReportOnly)
        AddToCriterionClause(strQueryCriterion, RWDatasourceTypes.Formulas.ToString, FormulasInCriterion)
        strQueryCriterion += ";" 'terminator
        Return strQueryCriterion

    End Function

    ''' <summary>
    ''' Encodes the selected fields per view as "View,field,field" groups joined by "_" and ending
    ''' with ";", e.g. vaA with F1,F2 and vaB with G1 gives "vaA,F1,F2_vaB,G1;" when the fields
    ''' carry no order-by or crosstab markers.
    ''' </summary>
    Private Function CreateQueryDetails() As String
        Dim iCount As Integer, iCount2 As Integer, aryFields As UniqueStrings, sViews As UniqueStrings

        Dim strQueryDetails As String = Nothing
        ' Only real views are listed here; formulas and variables travel separately in the
        ' criterion and variable strings.
        sViews = _SelectFields.ViewsOnly(True)
        For iCount = 0 To sViews.Count() - 1
            If Length(strQueryDetails) > 0 Then
                strQueryDetails += "_"
            End If
            strQueryDetails += sViews(iCount)
            aryFields = _SelectFields.FieldsInView(sViews(iCount))
            For iCount2 = 0 To aryFields.Count - 1
                Dim oField As clsRwViewField = _SelectFields(sViews(iCount), aryFields(iCount2))
                ' Each field is prefixed with its OrderByFormatted marker and suffixed with its
                ' CrosstabFormatted marker, so sort and crosstab roles reach the procedure inside
                ' the details string.
                strQueryDetails = _
                strQueryDetails & "," & oField.OrderByFormatted & oField.Field & oField.CrosstabFormatted
                oField = Nothing
            Next
        Next
        ' An empty result gets no terminator, which is what lets SQL detect "no fields" with a
        ' length check.
        If Length(strQueryDetails) > 0 Then
            strQueryDetails += ";" 'terminator
        End If
        Return strQueryDetails
    End Function

    ''' <summary>
    ''' Appends one category to the criterion string in place, writing "Category,item,item" and
    ''' separating it from earlier categories with "_"; nothing is written for an empty list.
    ''' </summary>
    Private Sub AddToCriterionClause(ByRef strQueryCriterion As String, ByVal strCategory As String, ByVal oCriterion As UniqueStrings)
        Dim iCount As Integer
        If oCriterion.Count > 0 Then
            If Length(strQueryCriterion) > 0 Then
                strQueryCriterion = strQueryCriterion & "_"
            End If
            strQueryCriterion += strCategory
            For iCount = 0 To oCriterion.Count - 1
                strQueryCriterion += "," & oCriterion(iCount)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Splits one selection into its WHERE and HAVING parts and appends each to the matching
    ''' accumulated clause; empty input is ignored.
    ''' </summary>
    Private Sub WhereHavingAdd(ByVal strExtraClause As String)
        Dim strWhere As String = "", strHaving As String = ""
        If Length(strExtraClause) = 0 Then Exit Sub
        SplitWhereHavingClauses(strExtraClause, strWhere, strHaving)
        If Length(strWhere) > 0 Then
            ' The first fragment starts the clause and later ones are ANDed on, e.g. "a=1" then
            ' "b=2" give " WHERE  (a=1) AND  (b=2)".
            _strWhere = If(Length(_strWhere) = 0,
                        " WHERE  (" & strWhere & ")",
                        _strWhere & " AND  (" & strWhere & ")")
        End If

        If Length(strHaving) > 0 Then
            _strHaving = If(Length(_strHaving) = 0,
                        " HAVING  (" & strHaving & ")",
                        _strHaving & " AND  (" & strHaving & ")")
        End If

    End Sub

    ''' <summary>
    ''' Divides a selection at the position reported by GroupByPosIndex: everything before it is
    ''' WHERE text and everything from it onward is HAVING text.
    ''' </summary>
    Private Sub SplitWhereHavingClauses(ByVal strSQLClause As String, ByRef strWhere As String, ByRef strHaving As String)
        Dim iGroupBy As Integer

        iGroupBy = GroupByPosIndex(strSQLClause)

        ' -1 means the whole clause is WHERE text; a position of 5 or less treats the whole clause
        ' as HAVING text.
        If iGroupBy = -1 Then
            strWhere = strSQLClause
            Exit Sub
        ElseIf iGroupBy <= 5 Then
            strHaving = strSQLClause
            Exit Sub
        End If
        ' The HAVING part keeps the text from the split position onward, so the split point itself
        ' stays in strHaving.
        strWhere = Substring(strSQLClause, 0, iGroupBy)
        strHaving = Substring(strSQLClause, iGroupBy)
        strWhere = Trim(strWhere)
        strHaving = Trim(strHaving)
        ' The last four characters of the trimmed WHERE part are dropped, e.g. "a=1 AND" becomes
        ' "a=1", removing the connector that joined it to the HAVING part.
        If Length(strWhere) > 0 Then
            strWhere = Substring(strWhere, 0, Length(strWhere) - 4)
            strWhere = Trim(strWhere)
        End If

    End Sub

    ''' <summary>
    ''' Builds the full statement directly rather than through the stored procedure; with FromWhere
    ''' set it returns only FROM, WHERE, GROUP BY and HAVING, and for crosstab reports it also fills
    ''' dtCrosstabFields; dtReportFields always receives the output column names.
    ''' </summary>
    Public Function NewSQL(ByVal oSelectFields As clsRwViewFields, _
        ByVal oReport As clsRwReport, _
        ByVal Formulas As clsRwFormulas,
        ByVal oRunReportSelections As dsRunReportSelections, _
        ByVal oSelections As clsRwSelections, _
        ByVal strWhereParamInput As String, _
        ByVal iReportSelectionNumber As Integer, _
        ByVal oViewGroupDetails As clsRwViewGroupDetails,
        ByRef dtCrosstabFields As DataTable, _
        ByRef dtReportFields As DataTable, _
        ByVal oVariables As clsRwVariables,
        ByVal FromWhere As Boolean, ByVal ViewSwap As Dictionary(Of String, String)) As String

        Dim iCount As Integer, strXFld As String, strDFld As String, strYFld As String, x As String, d As String,
            strXFldDSet As RWDataTypes
        Dim oReportWriter As ReportWriter

        Dim sbSelect As New StringBuilder, sbGroupBy As New StringBuilder, sbFrom As New StringBuilder,
            sbWhere As New StringBuilder, sbHaving As New StringBuilder, sbOrderBy As New StringBuilder
        oReportWriter = New ReportWriter
        Dim strAlias As String

        Dim dsJoins As DataSet, oVariableTable As VariablesDataTable,
            dvFormulas As DataView, dvJoins As DataView,
            Views As UniqueStrings, strTempClause As String, strSortOrder As String,
            b As Boolean

        Try
            ' Missing collaborators are created from the report's keys, as in SQL.
            If oSelections Is Nothing Then
                oSelections = New clsRwSelections(oReport.ReportKey)
            End If
            If Formulas Is Nothing Then
                Formulas = New clsRwFormulas(oReport.ViewGroupKey)
            End If
            If oVariables Is Nothing Then
                oVariables = New clsRwVariables
            End If
            'Pick up the variable values for this report and selection
            If oRunReportSelections Is Nothing Then
                oRunReportSelections = New dsRunReportSelections
            End If
            oVariableTable = oRunReportSelections.Variables
            If oViewGroupDetails Is Nothing Then
                oViewGroupDetails = New clsRwViewGroupDetails(oReport.ViewGroupKey)
            End If
            ' dvJoins views the view group details table, not the joins; it is used by
            ' QueryBuildIsNumericField to look up field data types.
            dvJoins = New DataView(oViewGroupDetails.DataSet.Tables(0))

            ' The join definitions come from the ViewGroupJoins procedure; JoinForViews marks and
            ' filters these rows.
            dsJoins = oReportWriter.GetDataSet(Procedures.[Select].ViewGroupJoins.ToString, "@Key", oReport.ViewGroupKey)

            ' Views starts with the views of the selected fields; QueryBuildFormulasWhereHaving
            ' adds to it any views referenced in formulas and clauses, so it must be complete
            ' before JoinForViews runs.
            Views = oSelectFields.ViewsOnly(False)
            dvFormulas = New DataView(Formulas.DataSet.Tables(0))

            dtReportFields = New DataTable("FieldNames")
            dtReportFields.Columns.Add("FieldName")

            ' Determine if we need to add to the where clause
            _strWhere = ""
            ' The same selection merging as CreateQueryCriterion, but here the clause state is
            ' reset inline because NewSQL does not go through SQL.
            _strHaving = ""
            WhereHavingAdd(oSelections.MainReportSelection)
            If oSelections.Count > 0 And iReportSelectionNumber > 0 Then
                WhereHavingAdd(oSelections.IndexReportSelectionNumber(iReportSelectionNumber).ReportSelection)
            End If
            WhereHavingAdd(strWhereParamInput)


            ' For report type B the output aliases are bracketed, e.g. [vaCust_Name]; other types
            ' use the bare alias.
            strXFld = "" : strDFld = "" : strYFld = "" : x = "" : d = ""
            If oReport.ReportType = RWReportTypes.B Then
                x = "[" : d = "]"
            End If
            Dim View As String
            Dim Field As clsRwViewField
            ' Each selected field is turned into a SQL expression (strAlias) according to its
            ' source: formula, variable, system view or real view column.
            For iCount = 0 To oSelectFields.Count - 1
                strAlias = ""
                b = False
                Field = oSelectFields(iCount)
                View = Field.View
                If View = RWDatasourceTypes.Formulas.ToString Then
                    dvFormulas.RowFilter = SU.Fields.FieldCode.ToString & "='" & Field.Field & "'"
                    If dvFormulas.Count = 0 Then Throw New Exception("Unknown Formula: " & Field.Field)
                    ' Formula code is expanded recursively, which resolves nested formulas,
                    ' variables and system fields and adds referenced views to Views.
                    strAlias = QueryBuildFormulasWhereHaving(dvFormulas(0)(SU.Fields.FieldBlob.ToString).ToString, oRunReportSelections,
                    dvFormulas, oVariables,
                    oVariableTable, oReportWriter, Views, iReportSelectionNumber)
                    ' The recursive expansion changes dvFormulas.RowFilter, so it is reapplied
                    ' before reading this formula's aggregation flag and data type.
                    dvFormulas.RowFilter = SU.Fields.FieldCode.ToString & "='" & Field.Field & "'"
                    b = BooleanValue(dvFormulas(0).Row, SU.Fields.IsAggragation.ToString)

                    ' For report type J, a non-aggregating formula with Decimal or Integer type is
                    ' summed so that it fits the grouped query.
                    If oReport.ReportType = RWReportTypes.J AndAlso Not b Then
                        Dim sFldDType As String = StringValue(dvFormulas(0).Row, SU.Fields.DataType.ToString)
                        If sFldDType = "Decimal" OrElse sFldDType = "Integer" Then
                            strAlias = "Sum(" & strAlias & ")"
                        End If
                    End If

                ElseIf View = RWDatasourceTypes.Variables.ToString Then
                    ' Passing "TEMP" as both the search text and the source string makes
                    ' GetVariableValue return just the formatted value, e.g. 'West' for a
                    ' character variable.
                    strAlias = GetVariableValue(oRunReportSelections, "TEMP", Field.Field, "TEMP", _
                        oVariables, oVariableTable, iReportSelectionNumber)
                ElseIf Field.SystemView Then
                    strAlias = QueryBuildSystemField(Field.View, Field.Field, oReportWriter)
                Else
                    ' Plain view columns are summed in J reports when QueryBuildIsNumericField
                    ' reports a numeric type; otherwise they are referenced as [View].[Field].
                    If oReport.ReportType = RWReportTypes.J AndAlso
                            QueryBuildIsNumericField(oSelectFields(iCount), dvJoins) Then
                        strAlias = "Sum(" & "[" & Field.View & "].[" & Field.Field & "]" & ")"
                    Else
                        strAlias = "[" & Field.View & "].[" & Field.Field & "]"
                    End If
                End If

                ' When only FROM/WHERE text is wanted, no SELECT, ORDER BY or GROUP BY entries are
                ' produced for the fields.
                If Not FromWhere Then
                    ' The D field supplies the crosstab values and the X field supplies the column
                    ' headings; neither is added to the SELECT list directly, and the X field's
                    ' data type is kept for formatting its values.
                    Select Case Field.Crosstab
                        Case clsRwViewField.CrosstabValue.D
                            strDFld = strAlias
                        Case clsRwViewField.CrosstabValue.X
                            strXFld = strAlias
                            strXFldDSet = oSelectFields(iCount).DataType
                        Case Else
                            ' Only the first Y field is kept; it becomes the first row of
                            ' dtCrosstabFields.
                            If Field.Crosstab = clsRwViewField.CrosstabValue.Y AndAlso strYFld = "" Then
                                strYFld = strAlias
                            End If
                            If Not strAlias = "" Then
                                EVDEREL.EVDERELStrings.StringBuilderAppend(sbSelect, "SELECT ", "," & Environment.NewLine, strAlias &
                                " AS " & x & Field.View & "_" & Field.Field & d)
                                ' The recorded column name is always View_Field without brackets,
                                ' regardless of report type.
                                dtReportFields.Rows.Add(Field.View & "_" & Field.Field)

                                ' Variables are never sorted; a field whose order-by marker ends
                                ' in "D:" sorts descending, and any other non-empty marker sorts
                                ' ascending.
                                If Not Field.View = RWDatasourceTypes.Variables.ToString AndAlso Not Field.OrderByFormatted = "" Then
                                    strSortOrder = " ASC"
                                    If Field.OrderByFormatted.EndsWith("D:") Then strSortOrder = " DESC"
                                    EVDEREL.EVDERELStrings.StringBuilderAppend(sbOrderBy, "Order By ", "," & Environment.NewLine,
                                    strAlias & strSortOrder)
                                End If

                                ' Must always group by non aggregated fields in "view"ed lists and crosstabbed lists
                                Select Case oReport.ReportType
                                    ' In B and J reports every non-aggregating, non-variable
                                    ' expression is grouped; in J reports expressions already
                                    ' wrapped in Sum( are left out of GROUP BY.
                                    Case RWReportTypes.B, RWReportTypes.J
                                        Select Case Field.View
                                            Case RWDatasourceTypes.Variables.ToString ' Skip
                                            Case Else
                                                If Not b Then
                                                    If oReport.ReportType = RWReportTypes.B OrElse Not strAlias.StartsWith("Sum(") Then
                                                        EVDEREL.EVDERELStrings.StringBuilderAppend(sbGroupBy, "Group By ",
                                                            "," & Environment.NewLine, strAlias)
                                                    End If
                                                End If
                                        End Select
                                    Case Else
                                End Select

                            End If
                    End Select
                End If
                Field = Nothing
            Next

            ' A trailing newline is added only when a GROUP BY clause exists, keeping the
            ' assembled statement on separate lines.
            If sbGroupBy.Length <> 0 Then
                sbGroupBy.Append(Environment.NewLine)
            End If

            ''Add in where and having clauses from fields
            sbWhere.Append(QueryBuildFormulasWhereHaving(_strWhere, oRunReportSelections, dvFormulas,
                    oVariables, oVariableTable, oReportWriter, Views, iReportSelectionNumber))
            If sbWhere.Length > 0 Then
                sbWhere.Append(Environment.NewLine)
            End If

            ' The accumulated WHERE and HAVING text are expanded the same way as formulas, so
            ' their formula, variable and system references are resolved and their views join
            ' Views.
            sbHaving.Append(QueryBuildFormulasWhereHaving(_strHaving, oRunReportSelections, dvFormulas,
                    oVariables, oVariableTable, oReportWriter, Views, iReportSelectionNumber))
            If sbHaving.Length <> 0 Then
                sbHaving.Append(Environment.NewLine)
            End If

            ' A non-FromWhere call with no selectable fields yields an empty string instead of a
            ' statement without a SELECT.
            If sbSelect.Length = 0 And Not FromWhere Then Return ""

            ' The FROM clause is built only now, after every expansion has had a chance to add
            ' views.
            sbFrom = JoinForViews(Views, dsJoins, ViewSwap)

            ' Crosstab (type B) pivot columns are generated from the data: the distinct X values
            ' are fetched with the same FROM, WHERE and HAVING, and one summed column is added per
            ' value.
            If Not FromWhere AndAlso oReport.ReportType = RWReportTypes.B Then
                Dim ctb As New clsRwARCrosstab(oReport._ActiveReport) ' Only used for HorizontalTotal
                Dim bAddHorizontalTotal As Boolean = ctb.HorizontalTotal
                Dim ds As DataSet, dv As DataView, dr As DataRowView, strView As String
                Dim strTemp As String
                'Get distinct values as new colums for x
                dtCrosstabFields = New DataTable("CrosstabFields")
                ' dtCrosstabFields pairs each generated expression with its column name, starting
                ' with the Y field, e.g. [vaS].[Cust] gives "vaS.Cust" and "vaS_Cust".
                dtCrosstabFields.Columns.Add("Field")
                dtCrosstabFields.Columns.Add("AliasName")
                dtCrosstabFields.Rows.Add(strYFld.Replace("[", "").Replace("]", ""), strYFld.Replace(".", "_").Replace("[", "").Replace("]", ""))

                ' The X expression is aliased XXX so that the rows can be sorted and read by a
                ' fixed column name.
                strView = "Select Distinct " & strXFld & " as XXX " & sbFrom.ToString & _
                    sbWhere.ToString & sbHaving.ToString
                ds = oReportWriter.GetDataSetAsync(strView, Nothing)
                If Not ds Is Nothing AndAlso Not ds.Tables Is Nothing AndAlso ds.Tables.Count <> 0 Then
                    dv = New DataView(ds.Tables(0))
                    dv.Sort = "XXX"
                    For Each dr In dv
                        ' Null X values are skipped, so they produce no pivot column.
                        If Not dr.Row("XXX") Is DBNull.Value Then
                            strTempClause = StringValue(dr.Row, "XXX").Trim
                            Select Case strXFldDSet
                                Case RWDataTypes.D, RWDataTypes.T
                                    ' Date and time headings are normalised to yyyy-MM-dd.
                                    strTempClause = CDate(strTempClause).ToString("yyyy-MM-dd")
                            End Select
                            ' Each value becomes a conditional sum, e.g. North gives Sum(Case When
                            ' Cast(X AS VARCHAR(MAX)) = 'North' Then D Else 0 End) AS [North];
                            ' quotes in the value are doubled and closing brackets in the alias
                            ' are doubled.
                            strTemp = "Sum(Case When Cast(" & strXFld & " AS VARCHAR(MAX)) = '" &
                                    strTempClause.Replace("'", "''") & "' Then " & strDFld & " Else 0 End) "
                            EVDEREL.EVDERELStrings.StringBuilderAppend(sbSelect, "SELECT ", "," & Environment.NewLine, strTemp & " AS [" &
                                strTempClause.Replace("]", "]]") & "]")
                            dtCrosstabFields.Rows.Add(strTemp, strTempClause)
                            dtReportFields.Rows.Add(strTempClause)
                        End If
                    Next
                    ' The horizontal total setting adds a Sum of the D field over all rows as a
                    ' [Total] column after the pivot columns.
                    If bAddHorizontalTotal Then
                        EVDEREL.EVDERELStrings.StringBuilderAppend(sbSelect, "SELECT ", "," & Environment.NewLine, "Sum(" & strDFld & " ) as [Total]")
                        dtCrosstabFields.Rows.Add("Sum(" & strDFld & ")", "Total")
                        dtReportFields.Rows.Add("Total")
                    End If
                End If
                If ds IsNot Nothing Then ds.Dispose()
            End If
            ' DISTINCT is inserted after the six letters of "SELECT", turning "SELECT x" into
            ' "SELECT DISTINCT x", and only when it is not already there.
            If oReport.SuppressDuplicateDetailLines AndAlso (Not sbSelect.ToString.StartsWith("SELECT DISTINCT")) AndAlso sbSelect.ToString.StartsWith("SELECT ") Then
                sbSelect.Insert(6, " DISTINCT")
            End If
        Catch ex As Exception
            ' The exception is logged with this method's name and rethrown, so callers still see
            ' the failure.
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Throw
        End Try
        ' The full statement is wrapped in SET NOCOUNT ON/OFF and its clauses are ordered SELECT,
        ' FROM, WHERE, GROUP BY, HAVING, ORDER BY.
        If FromWhere Then
            Return sbFrom.ToString & sbWhere.ToString & sbGroupBy.ToString & sbHaving.ToString
        Else
            Return "SET NOCOUNT ON;" & Environment.NewLine & sbSelect.ToString & sbFrom.ToString & sbWhere.ToString _
                & sbGroupBy.ToString & sbHaving.ToString & sbOrderBy.ToString & Environment.NewLine & "SET NOCOUNT OFF;"
        End If
    End Function

    ''' <summary>
    ''' Produces "Select Top 1 &lt;expanded clause&gt; &lt;FROM joins&gt;" so that a formula or
    ''' clause can be tested against the view group; any failure yields an empty string.
    ''' </summary>
    Public Function SQLFormulaValidation(ByVal strSQLClause As String, _
        ByVal Views As UniqueStrings, _
        ByVal ViewGroupKey As Integer, _
        ByVal oVariables As clsRwVariables, _
        ByVal oFormulas As clsRwFormulas, ByVal ViewSwap As Dictionary(Of String, String)) As String

        Dim strSQL As String

        Try
            ' Variable values are read from a newly created selections dataset rather than from a
            ' caller's run selections, and selection number 0 is passed.
            Dim oRunReportSelections As New dsRunReportSelections
            Dim oVariableValueGetter As dsRunReportSelections.VariablesDataTable = oRunReportSelections.Variables

            Dim oReportWriter As New ReportWriter
            Dim dsJoins As DataSet = oReportWriter.GetDataSet(Procedures.[Select].ViewGroupJoins.ToString, "@Key", ViewGroupKey)
            Dim dvFormulas As New DataView(oFormulas.DataSet.Tables(0))

            ' Views passed in are extended by the expansion before JoinForViews builds the FROM
            ' clause from them.
            strSQL = "Select Top 1 " & QueryBuildFormulasWhereHaving(strSQLClause, oRunReportSelections, _
            dvFormulas, oVariables, _
            oVariableValueGetter, oReportWriter, Views, 0) & " " & JoinForViews(Views, dsJoins, ViewSwap).ToString
        Catch ex As Exception
            Return ""
        End Try
        Return strSQL
    End Function

    ''' <summary>
    ''' Marks every join row needed by the given views, then writes the FROM clause from the marked
    ''' rows in JoinChildViewKey order; on error it logs and returns whatever text was built so far.
    ''' </summary>
    Private Function JoinForViews(ByVal Views As UniqueStrings, ByVal dsJoins As DataSet, ByVal ViewSwap As Dictionary(Of String, String)) As StringBuilder
        Dim sbFrom As New StringBuilder, bFirstJoin As Boolean, dvJoin As DataView, iCount As Integer

        Try
            dvJoin = New DataView(dsJoins.Tables(0))
            'Include All join details for required views
            For iCount = 0 To Views.Count - 1
                ' QueryBuildViews sets the Included flag on each view's join rows and,
                ' recursively, on those of its parent views.
                QueryBuildViews(Views(iCount), dvJoin)
            Next

            'ChildViewName
            'TypeOfJoin = (A)dditional Clause,(R)ight, (I)nner, (L)eft
            'ParentViewName
            'ParentColumnName
            'ChildColumnName
            'Filter out Views we don't need - 
            'sort out Left to right Join to Left to Right Join Order
            dvJoin.RowFilter = "Included=True"
            ' The first row in key order supplies the FROM view; only its ChildViewName is
            ' written, not its join columns.
            dvJoin.Sort = SU.Fields.JoinChildViewKey.ToString
            bFirstJoin = True
            For Each drJoin As DataRowView In dvJoin
                If sbFrom.Length = 0 Then
                    ' A ViewSwap entry makes the clause read e.g. "From tmpA as vaA", so later
                    ' references to vaA still resolve.
                    sbFrom.Append(Environment.NewLine & "From " & JoinForViewsAlias(drJoin("ChildViewName").ToString, ViewSwap) & Environment.NewLine)
                Else
                    ' Additional-clause rows ("A") are ignored until a real join has been written,
                    ' because they extend that join's ON condition.
                    If drJoin(SU.Fields.TypeOfJoin.ToString).ToString = "A" AndAlso bFirstJoin <> False Then
                        Continue For
                    End If

                    Select Case drJoin(SU.Fields.TypeOfJoin.ToString).ToString
                        Case "A"
                            sbFrom.Append("AND ")
                        Case "R"
                            sbFrom.Append("RIGHT")
                        Case "I"
                            sbFrom.Append("INNER")
                        Case "L"
                            sbFrom.Append("LEFT")
                    End Select
                    Select Case drJoin(SU.Fields.TypeOfJoin.ToString).ToString
                        Case "R", "I", "L"
                            sbFrom.Append(" JOIN " & JoinForViewsAlias(drJoin("ChildViewName").ToString, ViewSwap) & Environment.NewLine & "ON ")
                    End Select

                    bFirstJoin = False
                    ' Every written row adds Parent.Column=Child.Column, e.g. a LEFT row gives
                    ' "LEFT JOIN vaB ON vaA.Id=vaB.AId".
                    sbFrom.Append(drJoin("ParentViewName").ToString & "." & drJoin("ParentColumnName").ToString & "=" &
                                  drJoin("ChildViewName").ToString & "." & drJoin("ChildColumnName").ToString & Environment.NewLine)
                End If
            Next

        Catch ex As Exception
            ' Exceptions here are logged but not rethrown, so a join failure shows up as a missing
            ' or partial FROM clause.
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return sbFrom
    End Function

    ''' <summary>
    ''' Returns "&lt;swap&gt; as &lt;name&gt;" when ViewSwap maps the view name, otherwise the name
    ''' itself.
    ''' </summary>
    Private Function JoinForViewsAlias(ByVal ChildViewName As String, ByVal ViewSwap As Dictionary(Of String, String)) As String
        If Not ViewSwap Is Nothing AndAlso ViewSwap.ContainsKey(ChildViewName) Then Return ViewSwap(ChildViewName) & " as " & ChildViewName
        Return ChildViewName
    End Function

    ''' <summary>
    ''' Decides whether a view column is summed in J reports: types A and X count as numeric, and
    ''' type N counts only when the view group details row records a field data type of X or A.
    ''' </summary>
    Private Function QueryBuildIsNumericField(ByVal Fld As clsRwViewField, _
                                   ByVal dvViewGroupDetails As DataView) As Boolean
        Dim strFldType As String
        Select Case Fld.DataType
            Case RWDataTypes.N
                ' The filter is left applied on the shared view after this returns, and the next
                ' call replaces it.
                dvViewGroupDetails.RowFilter = SU.Fields.ViewName.ToString & "='" & Fld.View & "' And " &
                    SU.Fields.FieldName.ToString & "='" & Fld.Field & "'"
                If dvViewGroupDetails.Count > 0 Then
                    strFldType = StringValue(dvViewGroupDetails(0).Row, SU.Fields.FieldDataType.ToString)
                    If strFldType = RWDataTypes.X.ToString OrElse strFldType = RWDataTypes.A.ToString Then
                        Return True
                    End If
                End If
                Return False
            Case RWDataTypes.A, RWDataTypes.X
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Resolves bracketed references in a clause: [Variables].[x] becomes a literal value,
    ''' [Formulas].[x] its expanded code, a system view field its looked-up value; views in the
    ''' va–vzz name range are added to Views.
    ''' </summary>
    Private Function QueryBuildFormulasWhereHaving(ByVal SQLClause As String, _
                                                   ByRef oRunReportSelections As dsRunReportSelections, _
                                                   ByRef dvFormulas As DataView, _
                                                   ByRef oVariables As clsRwVariables, _
                                                   ByRef dtVariables As VariablesDataTable, _
                                                   ByRef clsRw As ReportWriter, _
                                                   ByRef Views As UniqueStrings, _
                                                   ByVal iReportSelectionNumber As Integer) As String
        Dim MC As MatchCollection, j As Integer
        Dim sFindField As String, iFieldPos As Integer, strTextToSearch As String

        Try
            ' A Nothing clause yields an empty string, which is how empty WHERE/HAVING text
            ' produces nothing.
            If SQLClause Is Nothing Then Return ""

            ' Literals are stripped only from this copy used for matching; the replacements are
            ' made in SQLClause, which keeps its literals.
            Dim strWhereParam As String = SQLClause
            Dim ReSQLString As New Regex("'([^']*)")
            Dim strConst As String = ReSQLString.Match(strWhereParam).ToString()
            Dim strPrev As String
            Do While Not strConst = ""
                strPrev = strWhereParam
                strWhereParam = strWhereParam.Replace(strConst & "'", "")
                'This loop was built to handle a multi-line comment with multiple string constants
                '  but it was causing the loop to spin indefinitely, so exit the loop
                '  if no characters had been removed from the string
                If strPrev = strWhereParam Then Exit Do
                strConst = ReSQLString.Match(strWhereParam).ToString()
            Loop

            ' Put [...], [...].[...], [.....].[.....] into MC
            MC = Regex.Matches(strWhereParam, "\[(.*?)\]")

            ' Each match is a bracketed token; a token followed by ".[" is a qualifier whose name
            ' is the next match.
            For j = 0 To MC.Count - 1
                sFindField = MC(j).Value
                ' The position is looked up in the current SQLClause, which earlier replacements
                ' in this loop may have changed.
                iFieldPos = SQLClause.IndexOf(sFindField)

                ' Make sure its not to end of string
                If j < MC.Count - 1 AndAlso iFieldPos >= 0 AndAlso
                        SQLClause.Substring(iFieldPos + sFindField.Length, 2) = ".[" Then
                    ' Make sure next group is a column name
                    strTextToSearch = MC(j + 1).Value
                    ' The qualifier decides how the following name is resolved.
                    Select Case sFindField
                        Case "[Variables]"

                            ' The brackets are removed from the name, e.g. "[Region]" gives
                            ' "Region", before the value is looked up.
                            Dim strVariable As String = strTextToSearch.Substring(1, strTextToSearch.Length - 2)
                            Dim strVariableValue As String = GetVariableValue(oRunReportSelections, "TEMP", strVariable, _
                                "TEMP", oVariables, dtVariables, iReportSelectionNumber)

                            ' Only this reference text is replaced; its value comes back already
                            ' quoted or converted for its type.
                            SQLClause = Replace(SQLClause, "[Variables]." & strTextToSearch, strVariableValue, False, 1)

                        Case "[Formulas]"
                            ' The formula code is expanded recursively, so formulas inside
                            ' formulas are resolved too; this also changes dvFormulas.RowFilter
                            ' for the caller.
                            Dim strFormula As String = strTextToSearch.Substring(1, strTextToSearch.Length - 2)
                            dvFormulas.RowFilter = SU.Fields.FieldCode.ToString & "='" & strFormula & "'"
                            If dvFormulas.Count = 0 Then Throw New Exception("Unknown Formula: " & strFormula)
                            strFormula = QueryBuildFormulasWhereHaving(StringValue(dvFormulas, SU.Fields.FieldBlob.ToString),
                                                                       oRunReportSelections, dvFormulas, oVariables, dtVariables, clsRw, Views, iReportSelectionNumber)

                            ' The expanded code is substituted without surrounding parentheses.
                            SQLClause = Replace(SQLClause, "[Formulas]." & strTextToSearch, strFormula,
                                                False, 1)
                        ' For these system views the field is replaced with its current looked-up
                        ' value rather than a column reference.
                        Case "[AP]", "[AR]", "[FA]", "[GL]", "[HR]", "[NG]", "[PR]", "[RW]", "[SU]", "[WH]", "[WL]" 'System Views
                            SQLClause = Replace(SQLClause, MC(j).Value & "." & strTextToSearch,
                                        QueryBuildSystemField(MC(j).Value.Substring(1, MC(j).Value.Length - 2),
                                        strTextToSearch.Substring(1, strTextToSearch.Length - 2), clsRw), False, 1)
                        ' A string range: a qualifier sorting between "[va" and "[vzz", such as
                        ' "[vaCustomer]", is taken as a real view and recorded so JoinForViews
                        ' includes it.
                        Case "[va" To "[vzz" 'Views
                            Views.Add(MC(j).Value.Substring(1, MC(j).Value.Length - 2))
                    End Select
                    ' Skip the column name that was just handled
                    j += 1
                End If
            Next
        Catch ex As Exception
            ' The exception is logged with this method's name and rethrown.
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Throw
        End Try
        Return SQLClause
    End Function

    ''' <summary>
    ''' Looks up a system field's current value and formats it as a SQL literal: booleans as 1 or 0,
    ''' dates as 'yyyy-MM-dd', numerics as is, everything else quoted with doubled quotes.
    ''' </summary>
    Private Function QueryBuildSystemField(ByVal View As String, ByVal Field As String,
                                           ByVal clsRw As ReportWriter) As String
        Dim ds As DataSet, strDataType As String

        Try
            ds = clsRw.GetDataSet(Procedures.LookUp.SystemField.ToString,
                                         New SqlClient.SqlParameter("@" & SU.Fields.ViewGroupName.ToString, View),
                                         New SqlClient.SqlParameter("@" & SU.Fields.SystemFieldName.ToString, Field),
                                         New SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin))

            ' The data type category returned by the lookup decides the literal format.
            strDataType = StringValue(ds, SU.Fields.DataTypeCategory.ToString)

            If strDataType = SU.RWDataTypeCategories.Boolean.ToString Then
                If BooleanValue(ds, SU.Fields.SystemLookupValue.ToString) Then
                    Return "1"
                End If
                Return "0"
            ElseIf strDataType = SU.RWDataTypeCategories.date_time.ToString Then
                ' The date is read from the first row of the first table and formatted without a
                ' time part.
                Return "'" & EVDEREL.EVDERELDates.Format(EVDEREL.EVDERELDates.DateValue(ds.Tables(0).Rows(0), SU.Fields.SystemLookupValue.ToString, True, False), "yyyy-MM-dd") & "'"
            ElseIf strDataType = SU.RWDataTypeCategories.numeric.ToString Then
                Return StringValue(ds, SU.Fields.SystemLookupValue.ToString)
            End If
            ' Text values are quoted, e.g. O'Neil becomes 'O''Neil'.
            Return "'" & If(StringValue(ds, SU.Fields.SystemLookupValue.ToString), "").Replace("'", "''") & "'"

        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Reached only after a logged exception, giving an empty string literal so the surrounding
        ' SQL stays well formed.
        Return "''"
    End Function

    ''' <summary>
    ''' Marks the join rows whose child is this view and, recursively, those of its parent, so each
    ''' view brings in its full chain of ancestors.
    ''' </summary>
    Private Sub QueryBuildViews(ByVal strView As String, ByVal vwJoins As DataView)

        Try
            ' Get Child views from join records
            vwJoins.RowFilter = "ChildViewName='" & strView & "'"
            ' The Included flag stops revisiting rows, which ends the recursion even when join
            ' rows point at each other.
            For Each oRow As DataRowView In vwJoins
                If Not BooleanValue(oRow.Row, "Included") Then
                    oRow("Included") = True
                    If Not oRow("ParentViewName") Is System.DBNull.Value Then
                        ' A new DataView over the same table is used so that the parent's filter
                        ' does not replace the filter this loop is iterating over.
                        QueryBuildViews(oRow("ParentViewName").ToString, New DataView(vwJoins.Table))
                    End If
                End If
            Next
        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Gets a variable's value for the selection, falls back to its default when empty, formats it
    ''' by type, and replaces strVariableField in SQLString with the result.
    ''' </summary>
    Private Function GetVariableValue(ByVal oRunReportSelections As dsRunReportSelections,
                                      ByVal strVariableField As String, ByVal VariableName As String,
                                      ByVal SQLString As String, ByVal oVariables As clsRwVariables,
                                      ByVal dtVariables As VariablesDataTable,
                                      ByVal iReportSelectionNumber As Integer) As String
        Dim strVariableValue As String
        Try
            strVariableValue = oRunReportSelections.VariableGetValue(dtVariables, VariableName, iReportSelectionNumber)
            If strVariableValue = "" Then strVariableValue = oVariables(VariableName).DefaultValue

            ' Character values are quoted with doubled quotes; D and T values become
            ' CONVERT(DATE,'...'); other types are inserted unchanged.
            Select Case oVariables(VariableName).VariableDataType
                Case RWDataTypes.C
                    strVariableValue = "'" & If(strVariableValue, "").Replace("'", "''") & "'"
                Case RWDataTypes.D, RWDataTypes.T
                    strVariableValue = "CONVERT(DATE,'" & If(strVariableValue, "").Replace("'", "''") & "')"
                Case Else
            End Select

            ' With "TEMP" passed as both strVariableField and SQLString, as NewSQL and
            ' QueryBuildFormulasWhereHaving do, the result is just the formatted value.
            Return Replace(SQLString, strVariableField, strVariableValue, False)
        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Throw
        End Try
        Return SQLString
    End Function

End Class
