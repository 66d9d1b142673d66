Option Compare Text

Imports JalnoRen.Data
Imports System.Data.SqlClient
Imports CookComputing.XmlRpc

Partial Public Class WebLink
    Inherits SasBusiness

#Region "Reports"

    Partial Public Class Reports
        Inherits WebLink

        ''' <summary>
        ''' Builds a report as a PDF file in ReportPath and returns only the generated file name,
        ''' not the full path, so the caller must join it with the same folder. Any failure inside
        ''' the Try, including an empty result set, goes to CatchError; if that returns, the method
        ''' returns an empty string. The three Print methods below pass bIgnoreReportKeyValidation =
        ''' True after checking the report row themselves.
        ''' </summary>
        Public Function RunReport(ByVal ReportPath As String, ByVal ReportKey As Integer, ByVal SelectionNumber As Short, ByVal SubHeading As String, ByVal PrintNegativeNumbersInRed As Boolean, ByVal IncludePageHeader As Boolean, _
        ByVal CopyWatermark As Boolean, ByVal dsParameters As DataSet, Optional ByVal bIgnoreReportKeyValidation As Boolean = False, Optional ByVal ViewSwap As Generic.Dictionary(Of String, String) = Nothing, Optional ByVal ShowOptionalFields As Collections.Specialized.StringCollection = Nothing) As String
            Dim rptBase As clsRwReport
            Dim thePrepare As clsRwPrepare
            Dim response As ReportPrepareResponse
            Dim dvParameters As DataView
            Dim strWhereClause As String
            Dim theFields As clsRwRunReportFields, theSelections As clsRwSelections
            Dim dsReportSelections As dsRunReportSelections, clsFormulasToken As clsRwFormulas
            Dim dsUserInformation As DataSet
            Dim clsVariablesToken As clsRwVariables
            Dim drParameter As DataRow
            Dim dvVariables As DataView
            Dim drVariable As DataRow
            Dim drCurrent As dsRunReportSelections.SubReportsRow
            Dim dsWhereClause As DataSet
            Dim drOptionalField As dsRunReportSelections.OptionalFieldsRow
            Dim i As Integer
            Dim pdf As DataDynamics.ActiveReports.Export.Pdf.PdfExport
            Dim strTheFileName As String

            ' ValidateReportKey is skipped only when the caller asks for it. A rejected key
            ' returns an empty string at once, without calling CatchError.
            If Not bIgnoreReportKeyValidation Then
                If ValidateReportKey(ReportKey) = False Then
                    Return ""
                End If
            End If

            Try
                rptBase = New clsRwReport(ReportKey)

                ' Parameters are validated against the report's view group and selection number
                ' before any view is built. Tables is indexed by name here, so dsParameters must
                ' contain a table with that name.
                ValidateParameters(rptBase.ViewGroupKey, SelectionNumber, dsParameters.Tables(NortaNix.SU.Tables.vwlParameters.ToString))
                dvParameters = New DataView(dsParameters.Tables(NortaNix.SU.Tables.vwlParameters.ToString))

                ' The main where clause is fixed at this point. Later edits to the parameter rows
                ' still reach the variable copy and the subreport clauses, because those read the
                ' rows afterwards.
                strWhereClause = CreateWhereClause(dvParameters)

                theSelections = New clsRwSelections(ReportKey)
                clsFormulasToken = New clsRwFormulas(rptBase.ViewGroupKey)
                clsVariablesToken = New clsRwVariables
                ' The selections, formulas and variables objects are built first because the
                ' run-report fields object takes all three. Its RunReportSelections dataset is
                ' what the later steps fill in and hand to clsRwPrepare.
                theFields = New clsRwRunReportFields(rptBase.ActiveReport, theSelections, clsFormulasToken, clsVariablesToken)
                dsReportSelections = theFields.RunReportSelections
                ' Month parameters given with only two parts get a day part of 01 between them, so
                ' month/year becomes month/01/year. The check counts the split parts, so a value
                ' that already has three parts is left alone.
                For Each drParameter In dsParameters.Tables(0).Rows
                    If drParameter(NortaNix.SU.Fields.FieldName.ToString).ToString.Trim = "Month" Then
                        If Evderel.EVDERELStrings.Split(drParameter("ParameterValue").ToString, "/").Length = 2 Then
                            drParameter("ParameterValue") = drParameter("ParameterValue").ToString.Replace("/", "/01/")
                        End If
                    End If
                Next
                ' Each report variable takes its value from the parameter row with the same
                ' ParameterName. The value is copied only when exactly one row matches, so a
                ' variable with no match or several matches keeps its current value.
                For Each drVariable In dsReportSelections.Tables("Variables").Rows
                    dvVariables = New DataView(dsParameters.Tables(0))
                    dvVariables.RowFilter = NortaNix.SU.Fields.ParameterName.ToString & " = '" & drVariable(NortaNix.SU.Fields.ParameterName.ToString).ToString & "'"

                    If dvVariables.ToTable.Rows.Count = 1 Then
                        drVariable(NortaNix.SU.Fields.ParameterValue.ToString) = dvVariables.ToTable.Rows(0)("ParameterValue")
                    End If
                Next

                'Create where clauses for subreports here so report can be culled for data
                For Each drCurrent In dsReportSelections.SubReports.Rows
                    ' Each subreport loads its own selection definition by its own ReportKey, but
                    ' it is filtered with the same parameter view as the main report.
                    dsWhereClause = GetDataSet(NortaNix.SU.Procedures.Select.vtrSelect.ToString, "@ReportKey", drCurrent.ReportKey)
                    drCurrent.WhereClause = CreateSubReportWhereClause(dsWhereClause.Tables(0), dvParameters)
                Next

                ' Optional fields named by the caller are switched on by key. A name with no
                ' matching row is ignored and raises no error.
                If ShowOptionalFields IsNot Nothing Then
                    For i = 0 To ShowOptionalFields.Count - 1
                        drOptionalField = dsReportSelections.OptionalFieldsFindRow(ShowOptionalFields(i))
                        If drOptionalField IsNot Nothing Then
                            drOptionalField.Displayed = True
                        End If
                    Next
                End If

                ' The current user's ID is stored in a shared system setting before the report is
                ' prepared, so report code that reads CurrentUserID sees this caller.
                dsUserInformation = GetDataSet(NortaNix.SU.Procedures.Select.UsrSelect.ToString, "@Key", UserKey)
                NortaNix.SystemSettings.CurrentUserID = Evderel.EVDERELStrings.StringValue(dsUserInformation, NortaNix.SU.Fields.Sur_ID.ToString)

                thePrepare = New clsRwPrepare(rptBase, dsReportSelections, SelectionNumber, SubHeading, PrintNegativeNumbersInRed, IncludePageHeader, CopyWatermark, False, Nothing, Nothing, Nothing, Nothing, Nothing, False)

                ' ViewSwap is handed through to AlterReport unchanged. PrintW2s uses it to replace
                ' one view name with another.
                response = thePrepare.AlterReport(strWhereClause, False, False, True, ViewSwap)
                Select Case response
                    Case ReportPrepareResponse.Success
                        ' A trailing backslash is added only to a non-empty path, so "C:\out"
                        ' becomes "C:\out\". With Option Compare Text, a Nothing path compares
                        ' equal to "" here and stays as it is.
                        If ReportPath > "" AndAlso ReportPath.EndsWith("\") = False Then
                            ReportPath = ReportPath & "\"
                        End If
                        ' The name combines the user key with a new GUID so that concurrent runs
                        ' never share a file. For example, user key 42 gives "42-" followed by the
                        ' GUID and ".PDF".
                        strTheFileName = UserKey.ToString & "-" & Guid.NewGuid.ToString & ".PDF"

                        ' The printer name is cleared before the run, so layout does not depend on
                        ' a printer installed on the server.
                        rptBase.ActiveReport.Document.Printer.PrinterName = ""

                        pdf = New DataDynamics.ActiveReports.Export.Pdf.PdfExport
                        ' The Finally disposes the exporter and the report document even when Run
                        ' or Export throws. The exception then reaches the outer Catch.
                        Try

                            rptBase.ActiveReport.Run()

                            pdf.Export(rptBase.ActiveReport.Document, ReportPath & strTheFileName)
                        Finally
                            pdf.Dispose()
                            rptBase.ActiveReport.Document.Dispose()
                        End Try

                        Return strTheFileName

                    ' SuccessButNoData and Failed are thrown as InvalidDataError. The outer Catch
                    ' hands them to CatchError like any other failure.
                    Case ReportPrepareResponse.SuccessButNoData
                        Throw New InvalidDataError(InvalidDataError.DataException.ErrorRetrievingData, "No data to report.")

                    Case ReportPrepareResponse.Failed
                        Throw New InvalidDataError(InvalidDataError.DataException.ErrorRetrievingData, "Report failed.")

                End Select
            Catch ex As Exception
                CatchError(ex)
            End Try
            Return ""

        End Function

        ''' <summary>
        ''' Loads the report by key and asks whether it contains decimal fields. It returns False if
        ''' loading fails and CatchError returns.
        ''' </summary>
        Public Function ContainsDecimalFields(ByVal ReportKey As Integer) As Boolean
            Try
                Dim rptBase As New clsRwReport(ReportKey)
                Return rptBase.ContainsDecimalFields(True)
            Catch ex As Exception
                CatchError(ex)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Same pattern as ContainsDecimalFields: returns False when the report cannot be loaded
        ''' and CatchError returns.
        ''' </summary>
        Public Function ContainsPageHeader(ByVal ReportKey As Integer) As Boolean
            Try
                Dim rptBase As New clsRwReport(ReportKey)
                Return rptBase.ContainsPageHeader
            Catch ex As Exception
                CatchError(ex)
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Prints the configured default receipt report for one receipt in one batch. It confirms
        ''' that the report row, the receipt and the batch all exist, then fills the report's batch
        ''' and receipt-number parameters. It returns the PDF file name from RunReport, or an empty
        ''' string on failure.
        ''' </summary>
        Public Function PrintDefaultReceipt(ByVal iBatchKey As Integer, ByVal strReceiptNumber As String, ByVal strReportPath As String) As String
            Try
                Dim dsReportKey As DataSet, dsReceiptNumbers As DataSet, dvReceiptNumbers As DataView
                Dim intReportKey As Integer, dsParameters As DataSet
                Dim dvParameters As DataView, i As Integer
                Dim clsWebLinkToken As WebLink.Security
                Dim gl As GeneralLedger, dsBatch As DataSet
                Dim strBatchID As String
                Dim strValue As String

                ' The setting is checked for DBNull before it is read into an Integer, because
                ' that conversion would fail on DBNull. A stored value of zero is rejected
                ' separately just below.
                If SystemDataRead(NortaNix.SU.SystemFields.WL.DefaultReceiptReport.ToString, NortaNix.SU.LookUpValues.Modules.Modules) Is DBNull.Value Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Invalid Default Receipt Report.")
                End If
                intReportKey = SystemDataRead(NortaNix.SU.SystemFields.WL.DefaultReceiptReport.ToString, NortaNix.SU.LookUpValues.Modules.Modules)
                If intReportKey = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve this report.")
                End If

                ' This confirms that the report row exists before RunReport is called with key
                ' validation turned off.
                dsReportKey = GetDataSet(NortaNix.SU.Procedures.Select.vrwSelect.ToString, New SqlParameter() {New SqlParameter("@Key", intReportKey)})
                If dsReportKey Is Nothing OrElse dsReportKey.Tables Is Nothing OrElse dsReportKey.Tables.Count = 0 OrElse dsReportKey.Tables(0).Rows.Count = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve this report.")
                End If
                gl = New GeneralLedger(_UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                dsReceiptNumbers = gl.SearchCRs(iBatchKey)
                dvReceiptNumbers = New DataView(dsReceiptNumbers.Tables(0))
                ' The receipt must appear among the batch's receipts, matched on CheckNumber. A
                ' Nothing receipt number is treated as empty, and apostrophes are doubled so the
                ' filter expression stays valid.
                dvReceiptNumbers.RowFilter = NortaNix.SU.Fields.CheckNumber.ToString & "='" & If(strReceiptNumber, "").Replace("'", "''") & "'"

                If dvReceiptNumbers.Count = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "A saved receipt must be displayed before this report can be generated.")
                End If

                dsBatch = gl.GetCRBatch(iBatchKey)
                If dsBatch Is Nothing OrElse dsBatch.Tables Is Nothing OrElse dsBatch.Tables.Count = 0 OrElse dsBatch.Tables(0).Rows.Count = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve this batch.")
                End If
                ' The report is filtered by the batch's BatchID text, not by iBatchKey, so the ID
                ' is read from the first batch row.
                strBatchID = dsBatch.Tables(0).Rows(0)(NortaNix.SU.Fields.BatchID.ToString).ToString

                dsParameters = GetParameters(intReportKey, True)

                ' Edits made through this view write into the rows of dsParameters, and that same
                ' dataset is passed to RunReport. Changing RowFilter only changes which row is at
                ' index 0.
                dvParameters = New DataView(dsParameters.Tables(NortaNix.SU.Tables.vwlParameters.ToString))
                i = 0
                ' Only the first row with each ParameterID is set, and SelectFrom equals SelectTo,
                ' which makes the range a single value.
                dvParameters.RowFilter = NortaNix.SU.Fields.ParameterID.ToString & "='BTCH'"
                If dvParameters.Count > 0 Then
                    dvParameters(0)("SelectFrom") = strBatchID
                    dvParameters(0)("SelectTo") = strBatchID
                    i = i + 1
                End If
                dvParameters.RowFilter = NortaNix.SU.Fields.ParameterID.ToString & "='RCPTNMBR'"
                If dvParameters.Count > 0 Then
                    dvParameters(0)("SelectFrom") = strReceiptNumber
                    dvParameters(0)("SelectTo") = strReceiptNumber
                    i = i + 1
                End If
                ' i counts the parameters found. If the report defines BTCH but not RCPTNMBR, i is
                ' 1 and the call fails here before any report runs.
                If i <> 2 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "The corresponding report has not been set up properly to use this feature.")
                End If

                clsWebLinkToken = New WebLink.Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                ' The Security object is used only for the user's negative-numbers-in-red
                ' preference. Selection number 0, an empty subheading, a page header and no copy
                ' watermark are fixed for this output.
                strValue = RunReport(strReportPath, intReportKey, 0, "", clsWebLinkToken.UserPrintNegativeNumbersInRed, True, False, dsParameters, True)
                Return strValue
            Catch ex As Exception
                CatchError(ex)
            End Try
            Return ""
        End Function
        ''' <summary>
        ''' Prints the W2 report for the logged-in user's employee and the given year. It turns on
        ''' the shared PrintFederalID setting for the duration of the run and puts the caller's
        ''' value back on every exit path.
        ''' </summary>
        Public Function PrintW2s(iYear As Integer, strReportPath As String) As String
            ' The setting is captured before the outer Try so the Finally can always restore it,
            ' including when CatchError throws.
            Dim bPrintFederalID As Boolean = NortaNix.SystemSettings.PrintFederalID
            Try
                Dim intReportKey As Integer
                Dim dsReportKey As DataSet
                Dim clsWebLinkToken As Security
                Dim iEmployeeKey As Integer
                Dim clsEmployee As Employee
                Dim dsEmployee As DataSet
                Dim strEmployeeID As String
                Dim dsParameters As DataSet
                Dim dvParameters As DataView
                Dim i As Integer
                Dim strBodyFields As Collections.Specialized.StringCollection
                Dim bYearMustMatchTaxForm As Boolean
                Dim strValue As String
                Dim dbViewSwap As System.Collections.Generic.Dictionary(Of String, String) = Nothing

                Try

                    ' A fixed report key is used here instead of a system setting. Its row is
                    ' still checked just below.
                    intReportKey = 88


                    dsReportKey = GetDataSet(NortaNix.SU.Procedures.Select.vrwSelect.ToString, New SqlParameter() {New SqlParameter("@Key", intReportKey)})
                    If dsReportKey Is Nothing OrElse dsReportKey.Tables Is Nothing OrElse dsReportKey.Tables.Count = 0 OrElse dsReportKey.Tables(0).Rows.Count = 0 Then
                        Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve this report.")
                    End If

                    clsWebLinkToken = New Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                    ' The employee is found through the logged-in user's security record, and the
                    ' report is then filtered by that employee's EmployeeID text.
                    iEmployeeKey = clsWebLinkToken.GetEmployeeKey
                    clsEmployee = New Employee(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                    dsEmployee = clsEmployee.GetEmployee(iEmployeeKey)
                    strEmployeeID = Evderel.EVDERELStrings.StringValue(dsEmployee, "EmployeeID")

                    dsParameters = GetParameters(intReportKey, True)

                    dvParameters = New DataView(dsParameters.Tables(NortaNix.SU.Tables.vwlParameters.ToString))
                    i = 0
                    dvParameters.RowFilter = NortaNix.SU.Fields.ParameterID.ToString & "='CRRNTYR'"
                    If dvParameters.Count > 0 Then
                        dvParameters(0)("SelectFrom") = iYear
                        dvParameters(0)("SelectTo") = iYear
                        i = i + 1
                    End If
                    dvParameters.RowFilter = NortaNix.SU.Fields.ParameterID.ToString & "='EMPL'"
                    If dvParameters.Count > 0 Then
                        dvParameters(0)("SelectFrom") = strEmployeeID
                        dvParameters(0)("SelectTo") = strEmployeeID
                        i = i + 1
                    End If
                    ' Both the year parameter and the employee parameter must exist, or the report
                    ' is refused.
                    If i <> 2 Then
                        Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "The corresponding report has not been set up properly to use this feature.")
                    End If

                    ' Tells the preparation step to read the second view in place of the first.
                    dbViewSwap = New System.Collections.Generic.Dictionary(Of String, String)
                    dbViewSwap.Add("vprFormW2PrintSelection", "vwlFormW2PrintSelection")

                    ' These names are passed as ShowOptionalFields, so RunReport marks the
                    ' matching optional fields as displayed. txtEmployeeID is added only when the
                    ' payroll setting requiring the year to match the tax form is on.
                    strBodyFields = New Collections.Specialized.StringCollection
                    strBodyFields.Add("txtCopyDescription")
                    bYearMustMatchTaxForm = Evderel.EVDERELMisc.ToBoolean(SystemDataRead(NortaNix.SU.SystemFields.PR.W2YearMustMatchTaxForm.ToString, NortaNix.SU.LookUpValues.Modules.Payroll))
                    If bYearMustMatchTaxForm Then
                        strBodyFields.Add("txtEmployeeID")
                    End If

                    ' PrintFederalID is forced on for this run only. It is restored right after
                    ' RunReport and again in the Finally.
                    NortaNix.SystemSettings.PrintFederalID = True

                    strValue = RunReport(strReportPath, intReportKey, 0, "", clsWebLinkToken.UserPrintNegativeNumbersInRed, True, False, dsParameters, True, dbViewSwap, strBodyFields)
                    NortaNix.SystemSettings.PrintFederalID = bPrintFederalID
                    Return strValue
                Catch ex As Exception
                    CatchError(ex)
                End Try
                Return ""
            Finally
                NortaNix.SystemSettings.PrintFederalID = bPrintFederalID
            End Try
        End Function
        ''' <summary>
        ''' Prints the room inventory report for one room as of one inventory batch date. Building,
        ''' room and date come from lookups by key, and they are matched to parameters by
        ''' ParameterField instead of ParameterID.
        ''' </summary>
        Public Function PrintWLRoomInventory(iRoomKey As Integer, iBatchKey As Integer, strReportPath As String) As String
            Dim intReportKey As Integer
            Dim dsReportKey As DataSet
            Dim clsWebLinkToken As Security
            Dim dsParameters As DataSet
            Dim dvParameters As DataView
            Dim i As Integer
            Dim strBuilding As String, strRoom As String, strDateToView As String
            Dim dsRoom As DataSet, dsBatch As DataSet
            Dim strValue As String

            Try

                ' A fixed report key, checked below in the same way as in PrintW2s.
                intReportKey = 127


                dsReportKey = GetDataSet(NortaNix.SU.Procedures.Select.vrwSelect.ToString, New SqlParameter() {New SqlParameter("@Key", intReportKey)})
                If dsReportKey Is Nothing OrElse dsReportKey.Tables Is Nothing OrElse dsReportKey.Tables.Count = 0 OrElse dsReportKey.Tables(0).Rows.Count = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve this report.")
                End If

                dsRoom = GetDataSet(NortaNix.SU.Procedures.Select.FAARmSelect.ToString, New SqlParameter() {New SqlParameter("@Key", iRoomKey)})
                If dsRoom Is Nothing OrElse dsRoom.Tables Is Nothing OrElse dsRoom.Tables.Count = 0 OrElse dsRoom.Tables(0).Rows.Count = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve this room.")
                End If
                ' Both IDs come from the first room row. The building is needed together with the
                ' room to identify it.
                strRoom = dsRoom.Tables(0).Rows(0)("RoomID").ToString
                strBuilding = dsRoom.Tables(0).Rows(0)("BuildingID").ToString

                dsBatch = GetDataSet(NortaNix.SU.Procedures.Select.FAARIBSelect.ToString, New SqlParameter() {New SqlParameter("@Key", iBatchKey)})
                If dsBatch Is Nothing OrElse dsBatch.Tables Is Nothing OrElse dsBatch.Tables.Count = 0 OrElse dsBatch.Tables(0).Rows.Count = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve this batch.")
                End If
                ' The batch date is passed on as text, in whatever form ToString gives for the
                ' column's value.
                strDateToView = dsBatch.Tables(0).Rows(0)("BatchDate").ToString

                clsWebLinkToken = New Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)

                dsParameters = GetParameters(intReportKey, True)

                dvParameters = New DataView(dsParameters.Tables(NortaNix.SU.Tables.vwlParameters.ToString))
                i = 0
                ' Parameters are located by the view column they filter on. All three columns must
                ' be present, which the check against 3 enforces.
                dvParameters.RowFilter = NortaNix.SU.Fields.ParameterField.ToString & "='vfaRoomInventory.RoomID'"
                If dvParameters.Count > 0 Then
                    dvParameters(0)("SelectFrom") = strRoom
                    dvParameters(0)("SelectTo") = strRoom
                    i = i + 1
                End If
                dvParameters.RowFilter = NortaNix.SU.Fields.ParameterField.ToString & "='vfaRoomInventory.BuildingID'"
                If dvParameters.Count > 0 Then
                    dvParameters(0)("SelectFrom") = strBuilding
                    dvParameters(0)("SelectTo") = strBuilding
                    i = i + 1
                End If
                dvParameters.RowFilter = NortaNix.SU.Fields.ParameterField.ToString & "='vfaRoomInventory.DateToView'"
                If dvParameters.Count > 0 Then
                    dvParameters(0)("SelectFrom") = strDateToView
                    dvParameters(0)("SelectTo") = strDateToView
                    i = i + 1
                End If

                If i <> 3 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "The corresponding report has not been set up properly to use this feature.")
                End If

                ' The Security object serves only the negative-numbers-in-red preference. Key
                ' validation is skipped because the report row was checked above.
                strValue = RunReport(strReportPath, intReportKey, 0, "", clsWebLinkToken.UserPrintNegativeNumbersInRed, True, False, dsParameters, True)
                Return strValue
            Catch ex As Exception
                CatchError(ex)
            End Try
            Return ""
        End Function
    End Class

#End Region


#Region "Define Enums"
    ''' <summary>
    ''' With default numbering Unknown is 0, which is the value an uninitialized WebLocks field
    ''' holds.
    ''' </summary>
    Public Enum WebLocks
        Unknown
        AdminLock
        ResourceUnavailable
        Unlocked
    End Enum

#End Region


#Region "Define Exceptions"
    Public Class SiteLockedError
        Inherits Exception

        ''' <summary>
        ''' The copy keeps only the message and the exception number. The stack trace and any inner
        ''' exception of the source are not carried over.
        ''' </summary>
        Public Sub New(ex As SiteLockedError)
            MyBase.New(ex.Message)
            mintExceptionNumber = ex.ExceptionNumber
        End Sub

        Public Sub New(ByVal MaintenanceMessage As String, ByVal ExceptionNumber As SiteLockedExceptions)
            MyBase.New(MaintenanceMessage)
            mintExceptionNumber = ExceptionNumber
        End Sub

        Private mintExceptionNumber As SiteLockedExceptions
        Public ReadOnly Property ExceptionNumber As SiteLockedExceptions
            Get
                Return mintExceptionNumber
            End Get
        End Property

        ''' <summary>
        ''' Values are numbered from 0 in declared order, so inserting a member changes the numbers
        ''' of the ones after it.
        ''' </summary>
        Enum SiteLockedExceptions
            ResourceUnavailable
            SiteLocked
        End Enum
    End Class

    Public Class InvalidCredentialError
        Inherits Exception

        ''' <summary>
        ''' The copy keeps the message, the number and the stored stack trace. IP and UserKey fall
        ''' back to "" and 0.
        ''' </summary>
        Public Sub New(ex As InvalidCredentialError)
            MyBase.New(ex.Message)
            intExceptionNumber = ex.ExceptionNumber
            strStackTrace = ex.StackTrace
        End Sub
        Public Sub New(ByVal ExceptionNumber As InvalidCredentialErrors, ByVal ExceptionMessage As String, ByVal IP As String, ByVal UserKey As Integer)
            MyBase.New(ExceptionMessage)
            intExceptionNumber = ExceptionNumber
            ' The stack trace is captured when the exception is constructed, not when it is
            ' thrown. It is exposed through the shadowed StackTrace property.
            strStackTrace = System.Environment.StackTrace
            strIP = IP
            intUserKey = UserKey
        End Sub

        Private intUserKey As Integer = 0
        Public ReadOnly Property UserKey() As Integer
            Get
                Return intUserKey
            End Get
        End Property

        Private strIP As String = ""
        Public ReadOnly Property IP() As String
            Get
                Return strIP
            End Get
        End Property

        Private intExceptionNumber As InvalidCredentialErrors
        Public ReadOnly Property ExceptionNumber() As InvalidCredentialErrors
            Get
                Return intExceptionNumber
            End Get
        End Property

        Private strStackTrace As String = ""
        ''' <summary>
        ''' Shadows hides the base property only when the exception is accessed through this type. A
        ''' reference typed as Exception returns the runtime's own stack trace.
        ''' </summary>
        Shadows ReadOnly Property StackTrace() As String
            Get
                Return strStackTrace
            End Get
        End Property

        ''' <summary>
        ''' The explicit values fix each member's number no matter where it sits in the list.
        ''' </summary>
        Enum InvalidCredentialErrors
            AdminLock = 0
            AccessViolation = 1
            IpLockedOut = 2
            LoginExpired = 3
            LicenseViolation = 4
            UserNotLoggedIn = 5
            UserIPDoesntMatch = 6
        End Enum
    End Class

    Public Class InvalidDataError
        Inherits Exception

        ''' <summary>
        ''' Delegates to the three-argument constructor with no inner exception and UnexpectedError.
        ''' </summary>
        Public Sub New()
            Me.New(Nothing, DataException.UnexpectedError, "Unexpected Error")
        End Sub
        ''' <summary>
        ''' xcp must not be Nothing, because its Message is read. The chained constructor does not
        ''' record a stack trace, so the source exception's trace is copied afterwards.
        ''' </summary>
        Public Sub New(ByVal xcp As Exception)
            Me.New(xcp, DataException.UnexpectedError, xcp.Message)
            strStackTrace = xcp.StackTrace
        End Sub
        ''' <summary>
        ''' An argument typed InvalidDataError chooses this overload over the Exception one. It
        ''' reads the shadowed properties, so the stored trace and the stored inner exception are
        ''' copied.
        ''' </summary>
        Public Sub New(xcp As InvalidDataError)
            MyBase.New(xcp.Message)
            intExceptionNumber = xcp.ExceptionNumber
            xcpInnerException = xcp.InnerException
            strStackTrace = xcp.StackTrace
            strColumnName = xcp.ColumnName
            strTableName = xcp.TableName
        End Sub
        ''' <summary>
        ''' Records the trace of the current call stack at construction time. The inner exception is
        ''' explicitly empty.
        ''' </summary>
        Public Sub New(ByVal ExceptionNumber As DataException, ByVal ExceptionMessage As String)
            MyBase.New(ExceptionMessage)
            xcpInnerException = Nothing
            intExceptionNumber = ExceptionNumber
            strStackTrace = System.Environment.StackTrace
        End Sub
        Public Sub New(ByVal ExceptionNumber As DataException, ByVal ExceptionMessage As String, ByVal TableName As String, ByVal ColumnName As String)
            Me.New(ExceptionNumber, ExceptionMessage)
            strTableName = TableName
            strColumnName = ColumnName
        End Sub
        ''' <summary>
        ''' This overload stores no stack trace, so StackTrace stays "" unless a caller sets it, as
        ''' the single-exception constructor does.
        ''' </summary>
        Public Sub New(ByVal xcp As Exception, ByVal ExceptionNumber As DataException, ByVal ExceptionMessage As String)
            MyBase.New(ExceptionMessage)
            xcpInnerException = xcp
            intExceptionNumber = ExceptionNumber
        End Sub

        Private strColumnName As String = ""
        ReadOnly Property ColumnName() As String
            Get
                Return strColumnName
            End Get
        End Property
        Private intExceptionNumber As DataException
        ReadOnly Property ExceptionNumber() As DataException
            Get
                Return intExceptionNumber
            End Get
        End Property
        ''' <summary>
        ''' The inner exception is kept only in this field. The base Exception.InnerException stays
        ''' Nothing because every constructor calls MyBase.New with a message only.
        ''' </summary>
        Private xcpInnerException As Exception = Nothing
        Shadows ReadOnly Property InnerException() As Exception
            Get
                Return xcpInnerException
            End Get
        End Property
        Private strStackTrace As String = ""
        Shadows ReadOnly Property StackTrace() As String
            Get
                Return strStackTrace
            End Get
        End Property
        Private strTableName As String = ""
        ReadOnly Property TableName() As String
            Get
                Return strTableName
            End Get
        End Property

        ''' <summary>
        ''' Default numbering from 0 in declared order applies here too, so reordering members
        ''' changes their numeric values.
        ''' </summary>
        Enum DataException
            BatchPostedException
            ConnectionError
            ControlAccount
            DataNotFound
            DataWasDeleted
            DuplicateID
            ErrorRetrievingData
            ErrorUpdatingData
            FiscalYearNotStarted
            InvalidData
            InvalidGroup
            InvalidBatch
            InactiveEntry
            ReportError
            UnexpectedError
        End Enum
    End Class
#End Region

End Class

''' <summary>
''' RunReport handles all three outcomes: Success exports the PDF, and the other two throw
''' InvalidDataError.
''' </summary>
Public Enum ReportPrepareResponse
    Success
    SuccessButNoData
    Failed
End Enum

Public Enum SQLClauseType
    Formula
    Selection
End Enum

#Region "EPAY TANDEM"
''' <summary>
''' The XmlRpcMethod attribute binds this call to the remote XML-RPC method named payment_add. The
''' request is sent as one XML-RPC struct, and the response is read as an array of structs.
''' </summary>
Public Interface IEpay
    <XmlRpcMethod("payment_add")>
    Function payment_add(ByVal dataStr As XmlRpcStruct) As XmlRpcStruct()

End Interface

#End Region
