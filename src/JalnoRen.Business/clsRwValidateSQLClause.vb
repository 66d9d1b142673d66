Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.Controls
Imports NortaNix
Imports EVDEREL

''' <summary>
''' Checks that a user-written SQL clause runs. It resolves the clause's bracketed [View].[Field],
''' formula, variable and system-field references against the objects given to the constructor, then
''' runs the resulting query.
''' </summary>
Public Class clsRwValidateSQLClause
    Private _ViewGroupDetails As clsRwViewGroupDetails
    Private _Variables As clsRwVariables
    Private _SystemFields As clsRwSystemFields
    Private _Formulas As clsRwFormulas
    ''' <summary>
    ''' Views named by the last clause validated. This is Nothing until a ValidateSQLClause call
    ''' sets it.
    ''' </summary>
    Private _Views As UniqueStrings

    Public Sub New(ByVal oViewGroupDetails As clsRwViewGroupDetails, ByVal oVariables As clsRwVariables, _
    ByVal oSystemFields As clsRwSystemFields, Optional ByVal oFormulas As clsRwFormulas = Nothing)
        _ViewGroupDetails = oViewGroupDetails
        _Variables = oVariables
        _SystemFields = oSystemFields
        _Formulas = oFormulas
    End Sub

    Public ReadOnly Property Views() As UniqueStrings
        Get
            Return _Views
        End Get
    End Property

    Public Function ValidateSQLClause(ByVal vSQLClauseType As SQLClauseType, _
    ByVal strSQLClause As String) As NortaNix.UpdateResults
        ' Starts as code -1, which is what Nothing or whitespace-only input returns. The query
        ' outcome, or an exception (code -2), replaces it.
        Dim oUpdateResults As New NortaNix.UpdateResults(-1, "Formula is blank.")

        Try
            If strSQLClause Is Nothing Then
                Return oUpdateResults
            End If
            If strSQLClause.Trim = "" Then
                Return oUpdateResults
            End If

            If vSQLClauseType = SQLClauseType.Selection Then
                ' A selection clause is a condition, so it is wrapped to yield 1 or 0 and can run
                ' as a selected value.
                strSQLClause = "Case When (" & strSQLClause & ") Then 1 Else 0 End"
                If _Formulas IsNot Nothing Then
                    Dim iIndex As Integer
                    For iIndex = 0 To _Formulas.Count() - 1
                        Dim strOriginalFormula As String = "[" & SU.RWDatasourceTypes.Formula.ToString() & "].[" & _Formulas.Item(iIndex).FormulaName & "]"
                        ' Formula references become their code in parentheses, so "[Formula].[Net]
                        ' > 0" with code "A - B" turns into "(A - B) > 0" and keeps its
                        ' precedence. Formulas expand in list order, one pass each.
                        strSQLClause = strSQLClause.Replace(strOriginalFormula, "(" & _Formulas(iIndex).FormulaCode & ")")
                    Next
                End If
            End If

            ' This overload keeps two-character system views, unlike the overload below.
            _Views = (New clsRwViewFields(strSQLClause, SU.RWDatasourceTypes.Views)).ViewsOnly()
            Dim cRwQueryBuilderData As New clsRwQueryBuilderData(False)
            Dim strQuery As String = cRwQueryBuilderData.SQLFormulaValidation(strSQLClause, _
                _Views, _ViewGroupDetails.ViewGroupKey, _Variables, _Formulas, Nothing)
            Dim business As New SasBusiness
            oUpdateResults = business.RunQuery(strQuery, False)
            business = Nothing

            Return oUpdateResults
        Catch ex As Exception
            ' Any exception while building or running the query becomes code -2 carrying the
            ' exception message.
            oUpdateResults = New NortaNix.UpdateResults(-2, ex.Message)
        End Try

        Return oUpdateResults
    End Function

    ''' <summary>
    ''' Builds the full SELECT itself instead of using SQLFormulaValidation. It supports a DEBUG
    ''' prefix that shows each stage in a debug form, and passes bSuppressDebugMessage on to
    ''' RunQuery.
    ''' </summary>
    Public Function ValidateSQLClause(ByVal vSQLClauseType As SQLClauseType, _
    ByVal strSQLClause As String, ByVal bSuppressDebugMessage As Boolean) As NortaNix.UpdateResults
        Dim oUpdateResults As NortaNix.UpdateResults
        Dim iIndex As Integer
        Dim iIndex2 As Integer
        Dim iStartOfFrom As Integer = Nothing
        Dim bDebug As Boolean = False
        Dim iEndOfFrom As Integer = Nothing

        Try

            ' Cleared first, so a blank clause leaves no views from an earlier call.
            _Views = New UniqueStrings()
            oUpdateResults = New NortaNix.UpdateResults(-1, "Formula is blank.")
            If strSQLClause Is Nothing Then
                Return oUpdateResults
            End If
            If strSQLClause = "" Then
                Return oUpdateResults
            End If

            ' A leading DEBUG in any case switches on debug output and is cut off, so "debug
            ' [V].[F] > 1" runs as "[V].[F] > 1".
            If EVDERELStrings.Substring(strSQLClause.Trim.ToUpper, 0, 5) = "DEBUG" Then
                bDebug = True
                strSQLClause = EVDERELStrings.Substring(strSQLClause.Trim, 5).Trim
            End If
            ' Checked again, because the clause may have been nothing but the DEBUG prefix.
            If strSQLClause.Trim = "" Then
                Return oUpdateResults
            End If

            If vSQLClauseType = SQLClauseType.Selection Then
                strSQLClause = "Case When (" & strSQLClause & ") Then 1 Else 0 End"
                If _Formulas IsNot Nothing Then
                    For iIndex = 0 To _Formulas.Count() - 1
                        Dim strOriginalFormula As String = "[" & SU.RWDatasourceTypes.Formula.ToString() & "].[" & _Formulas.Item(iIndex).FormulaName & "]"
                        strSQLClause = strSQLClause.Replace(strOriginalFormula, "(" & _Formulas.Item(iIndex).FormulaCode & ")")
                    Next
                End If
            End If

            Dim oRwViewFields As New clsRwViewFields(strSQLClause, SU.RWDatasourceTypes.Views)
            ' Two-character system views are left out here, so their fields are neither checked
            ' nor added to the FROM list.
            _Views = oRwViewFields.ViewsOnly(False)
            Dim strSelectFromSQL As String = Nothing
            Dim strTempSelectFromSQL As String = Nothing
            If _Views.Count() > 0 Then
                Dim sFields As UniqueStrings
                Dim oRwViewGroupDetail As clsRwViewGroupDetail
                ' Builds the spec passed to the query builder: views joined by "_", each followed
                ' by its comma-separated fields, ending in ";". For example:
                ' "Orders,Id,Total_Cust,Name;".
                For iIndex = 0 To _Views.Count() - 1
                    If EVDERELStrings.Length(strTempSelectFromSQL) > 0 Then
                        strTempSelectFromSQL &= "_"
                    End If
                    strTempSelectFromSQL &= _Views.Item(iIndex)
                    sFields = oRwViewFields.FieldsInView(_Views.Item(iIndex))
                    For iIndex2 = 0 To sFields.Count() - 1
                        oRwViewGroupDetail = _ViewGroupDetails.Item(_Views.Item(iIndex), sFields.Item(iIndex2))
                        If Not oRwViewGroupDetail Is Nothing Then
                            strTempSelectFromSQL &= "," & sFields.Item(iIndex2)
                        Else
                            ' The first field not found in the view group stops validation with
                            ' code -2, naming the field as [View].[Field] after
                            ' MISSING_FIELD_PREFIX.
                            oUpdateResults = New NortaNix.UpdateResults(-2, _
                                modReportGeneral.MISSING_FIELD_PREFIX & "[" & _Views.Item(iIndex) & "].[" & sFields.Item(iIndex2) & "]")
                            If bDebug = True Then
                                modReportGeneral.ShowDebugForm(oUpdateResults.ResultMessage, False)
                            End If

                            Return oUpdateResults
                        End If
                    Next
                Next
                strTempSelectFromSQL &= ";"

                Dim iGroupByPos As Integer = modReportGeneral.GroupByPosIndex(strSQLClause)
                Dim vReportTypeCalc As SU.RWReportTypes
                If iGroupByPos > -1 Then
                    'The report type is crosstab because the sql clause contains GroupBy
                    vReportTypeCalc = SU.RWReportTypes.Crosstab
                Else
                    vReportTypeCalc = SU.RWReportTypes.Listing
                End If
                Dim cRwQueryBuilderProc As New clsRwQueryBuilderProc(bDebug)
                ' The builder returns a full SELECT for the spec; only the part from FROM onward
                ' is kept below.
                strSelectFromSQL = cRwQueryBuilderProc.SQL(_ViewGroupDetails.ViewGroupKey, vReportTypeCalc, strTempSelectFromSQL, "", "")
                If bDebug = True Then
                    Dim strDebugMessage As String = "The SQL statement returned (before modifications)..." & Environment.NewLine & Environment.NewLine
                    strDebugMessage &= strSelectFromSQL
                    modReportGeneral.ShowDebugForm(strDebugMessage, False)
                End If

                'Strip out the select from sql statement
                iStartOfFrom = (strSelectFromSQL.IndexOf("SELECT ") + "SELECT ".Length())
                ' Keeps "SELECT " and everything from the space before "FROM ". So "SELECT a, b
                ' FROM X" gives iStartOfFrom 7, iEndOfFrom 11 and "SELECT  FROM X", ready for the
                ' clause to be inserted at position 7.
                iEndOfFrom = strSelectFromSQL.IndexOf("FROM ") - 1
                strSelectFromSQL = strSelectFromSQL.Substring(0, iStartOfFrom) & strSelectFromSQL.Substring(iEndOfFrom)

            End If

            Dim strOriginalFormula2 As String = Nothing
            Dim strDefaultValue As String = Nothing
            ' Variables are replaced by their default values, so the clause can run without user
            ' input. Char, Date and DateTime values are quoted; other types go in as written.
            For iIndex = 0 To _Variables.Count - 1
                strOriginalFormula2 = "[" & SU.RWDatasourceTypes.Variable.ToString() & "].[" & _Variables.Item(iIndex).VariableName & "]"
                strDefaultValue = _Variables.Item(iIndex).DefaultValue
                Select Case _Variables.Item(iIndex).VariableDataType
                    Case SU.RWDataTypes.Char, SU.RWDataTypes.Date, SU.RWDataTypes.DateTime
                        strDefaultValue = QuoteLiteral(strDefaultValue)
                End Select
                strSQLClause = strSQLClause.Replace(strOriginalFormula2, strDefaultValue)
            Next

            For iIndex = 0 To _SystemFields.Count() - 1
                ' System fields are matched as [Module].[SystemFieldName] and replaced by their
                ' current value, quoted by the same rule as variables.
                strOriginalFormula2 = "[" & _SystemFields.Item(iIndex).Module & "].[" & _SystemFields.Item(iIndex).SystemFieldName & "]"
                Dim strSystemFieldValue As String = CStr(_SystemFields.Item(iIndex).SystemFieldValue)
                Select Case _SystemFields.Item(iIndex).SystemFieldDataType
                    Case SU.RWDataTypes.Char, SU.RWDataTypes.Date, SU.RWDataTypes.DateTime
                        strSystemFieldValue = QuoteLiteral(strSystemFieldValue)
                End Select
                strSQLClause = strSQLClause.Replace(strOriginalFormula2, strSystemFieldValue)
            Next

            'Insert the clause into the select string, add TOP 1 modifier, and call it
            If _Views.Count() > 0 Then
                ' With views, the clause goes between "SELECT " and the FROM part; with none, it
                ' runs as a bare SELECT of the clause.
                strSelectFromSQL = strSelectFromSQL.Insert(iStartOfFrom, strSQLClause)
            Else
                strSelectFromSQL = "SELECT " & strSQLClause
            End If
            ' TOP 1 keeps the test query to at most one row.
            strSelectFromSQL = EVDERELStrings.Replace(strSelectFromSQL, "SELECT ", "SELECT TOP 1 ", False)
            If bDebug = True Then
                Dim strDebugMessage As String = "The SQL statement (after modifications) that will now be called..." & Environment.NewLine & Environment.NewLine
                strDebugMessage &= strSelectFromSQL
                modReportGeneral.ShowDebugForm(strDebugMessage, False)
            End If
            Dim business As New SasBusiness
            oUpdateResults = business.RunQuery(strSelectFromSQL, bSuppressDebugMessage)
            business = Nothing

            Return oUpdateResults
        Catch ex As Exception
            ' Any exception returns code -2 with its message rather than propagating.
            Dim oUpdateResults2 As New NortaNix.UpdateResults(-2, ex.Message)
            Return oUpdateResults2
        End Try

    End Function

    ''' <summary>
    ''' Wraps a value in single quotes and doubles any embedded ones, so North's becomes 'North''s'
    ''' and Nothing becomes ''.
    ''' </summary>
    Private Shared Function QuoteLiteral(ByVal strValue As String) As String
        Return "'" & If(strValue, "").Replace("'", "''") & "'"
    End Function

End Class
