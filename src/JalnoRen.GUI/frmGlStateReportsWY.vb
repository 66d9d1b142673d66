' Drives a state report workflow through the general-ledger business layer. After the form data
' loads, a district lookup is filled once from the state report file. ReadCodes sets the
' report-name and report-year keys and fills the project, function, object, revenue and entity
' tables. GenerateStateReport and EditReport both call it first, and EditReport binds those tables
' as drop-down lists on the edit grid. Saving the edit tab writes the grid back and rebuilds it.
' CreateReportFile writes a revenue CSV and an expenditure CSV for each fund row that has matching
' report rows.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports System.IO
Public Class frmGlStateReportsWY


    ''' <summary>
    ''' Both keys stay 0 until ReadCodes runs; EditReport then passes them as the search parameters
    ''' and as the edit grid's validation information.
    ''' </summary>
    Private _StateReportNameKey As Integer = 0
    Private _StateReportYearKey As Integer = 0

    ''' <summary>
    ''' ReadDistricts returns early once this table has rows, so districts are read from the file at
    ''' most once per form instance after a successful load.
    ''' </summary>
    Dim dtDistricts As New DataTable("Districts")

    ''' <summary>
    ''' These code tables are filled by ReadCodes, passed to WY_ARGenerate by GenerateStateReport,
    ''' and wrapped in sorted views for the edit grid drop-downs by EditReport.
    ''' </summary>
    Dim dtEntities As New DataTable("Entity")
    Dim dtProjects As New DataTable("Projects")
    Dim dtFunctions As New DataTable("Functions")
    Dim dtObjects As New DataTable("Objects")
    Dim dtRevenues As New DataTable("Revenue")

    Private Sub frmGlStateReportsWY_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips business-layer and toolbar setup when the form is opened in the designer.
        If Me.DesignMode Then Exit Sub

        MyBase.SetBusinessLayers(True, False, False, False)
        MyBase._DisplayRunReport = False
        ' The report is produced through the Create Report File tool rather than the run-report
        ' toolbar, so that toolbar is hidden and the file and options tools are shown.
        Me.barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
        Me.barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
        Me.barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
        MyBase._DisplayOptions = True
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Base loading runs first; then the report date is set up and the district lookup is
            ' filled.
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            Call ReportDate()
            Call ReadDistricts()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs even when an exception was logged, so the loaded flag is recorded and the form
            ' is never left in the busy state.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub
    Protected Overloads Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Static blnFirstPass As Boolean = False
        ' Only the edit tab's data group rebuilds the edit grid before the base handling runs.
        Select Case e.DataGroup
            Case tpEdit.Tab.Key
                Call EditReport()
        End Select
        MyBase.EditAdditional(e)
    End Sub
    ''' <summary>
    ''' On the edit tab, the only check is for rows with a null Fund; base validation is not called
    ''' there, and other data groups defer to it.
    ''' </summary>
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean
        Dim dvFund As DataView
        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                dvFund = New DataView(grdEdit.DataView.Table)
                dvFund.RowFilter = Fields.Fund.ToString & " is null"
                ' Returning False here blocks the save; if the user presses OK, or no such row
                ' exists, the method returns True. For example, three rows with a null Fund plus
                ' OK lets the save go on, and this method removes none of those rows itself.
                If dvFund.Count > 0 AndAlso MessageBox.Show("Rows with a blank Fund Number will be deleted.", SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                    Return False
                End If
            Case Else
                Return MyBase.DataIsValid(ValidationToolTip, StatusMessage)
        End Select
        Return True
    End Function
    ''' <summary>
    ''' On the edit tab, saves the grid's dataset and, when ErrorNumber is 0, rebuilds the grid
    ''' through EditReport before clearing the changed flag; any nonzero ErrorNumber is reported
    ''' through SaveDone and returns Cancel.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Dim result As UpdateResults
        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                result = BusLayer.SaveDataset(grdEdit, Nothing)
                If result.ErrorNumber = 0 Then
                    Application.DoEvents()
                    ' Re-reads the codes and refreshes the grid so it shows the saved rows.
                    EditReport()
                    Call StatusMessage("Report is saved.")
                    dcMainDataControl.DataIsChanged = False
                    Return DialogResult.OK
                Else
                    SaveDone(result.ErrorNumber, "Error saving report.", result.ResultMessage)
                    Return DialogResult.Cancel
                End If
            Case Else
                Return MyBase.DataSave(Clear)
        End Select
    End Function

    Private Function ReadDistricts() As Boolean
        Try
            ' Already loaded: skip the file read and keep the existing lookup binding.
            If dtDistricts.Rows.Count > 0 Then
                Return True
            End If
            FormBusy(True, "Loading...")

            Dim result As UpdateResults
            Dim strFileName As String = GetStateReportFileName()

            result = CType(BusLayer, GeneralLedger).WY_ReadDistricts(dtDistricts, strFileName)
            ' A failed read leaves the form unusable, so busy state is cleared, the message is
            ' shown and the form is closed.
            If result.ErrorNumber <> 0 Then
                FormBusy(False, "")
                Me.StatusMessage(result.ResultMessage, True)
                FormClose(False)
                Return False
            End If

            ' No filter, sorted by District, current rows only.
            Dim dvDistricts As New DataView(dtDistricts, "", "District", DataViewRowState.CurrentRows)

            txtDistrictNumber.TextFieldName = Fields.txtDistrictCode
            txtDistrictNumber.DataFieldName = Fields.txtDistrictCode
            txtDistrictNumber.RefFieldName = Fields.Category
            txtDistrictNumber.SearchDataView = dvDistricts
            txtDistrictNumber.ColumnHeader(Fields.txtDistrictCode.ToString, "District Code")
            ' The Category column is only the lookup's reference field and is not shown in the
            ' search list.
            txtDistrictNumber.ColumnHide("Category", True)

            ' Pushes the current edit row into the lookup so it shows its value, without
            ' validating it.
            If dcMainDataControl.EditDataRow IsNot Nothing Then
                txtDistrictNumber.NewData(dcMainDataControl.EditDataRow, ValidationCodes.NoValidation)
            End If
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False, "")
        End Try
    End Function

    ''' <summary>
    ''' Keys and tables are refreshed on every call: the report type comes from the ARPrintCreate
    ''' table of the edit dataset, the year from the row chosen in the fiscal-year lookup, and the
    ''' codes are read for the district typed in the district box.
    ''' </summary>
    Private Function ReadCodes() As UpdateResults
        Try
            Dim strFileName As String = Nothing
            _StateReportNameKey = EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataSet, Tables.ARPrintCreate.ToString, Fields.ReportTypeNumber.ToString)
            _StateReportYearKey = EVDERELNumbers.IntegerValue(txtFiscalYear.SearchDataRow, Fields.ReportYear.ToString)
            strFileName = GetStateReportFileName()
            Return CType(BusLayer, GeneralLedger).WY_ReadCodes(dtProjects, dtFunctions, dtObjects, dtRevenues, dtEntities, txtDistrictNumber.TextBoxText, strFileName)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            ' Exceptions become a result with ErrorNumber -999, so callers only ever test
            ' ErrorNumber and never see an exception from this method.
            Dim result As New UpdateResults(-999, ex.Message)
            Return result
        End Try
    End Function
    Protected Overrides Function GenerateStateReport() As UpdateResults
        ' get state values into datatable
        Dim readResult As UpdateResults = ReadCodes()
        ' Stops at the first failure and hands the read result back unchanged.
        If readResult.ErrorNumber <> 0 Then Return readResult

        ' Generation gets the freshly read tables, the three checkbox options, the base report key
        ' plus the two keys set by ReadCodes, the fiscal year end date and the district typed by
        ' the user.
        Return CType(BusLayer, GeneralLedger).WY_ARGenerate( _
            dtProjects, dtFunctions, dtObjects, dtRevenues, dtEntities, _
          chkRollInvalidParts.Checked, chkRollInvalidFacilities.Checked, chkExclude.Checked, _
            _StateReportKey, _StateReportNameKey, _StateReportYearKey, _
            EVDERELDates.DateValue(txtFiscalYearEndDate.TextBoxText), txtDistrictNumber.TextBoxText)

    End Function

    Protected Overrides Sub EditReport()
        Try
            ' Called for its side effects: the two keys and the code tables must be current before
            ' they are used as parameters and drop-down sources below.
            Dim result As UpdateResults = ReadCodes()
            ' The edit data control is wired to the business layer and its search procedure only
            ' on the first call.
            If dcEdit.BusLayer Is Nothing Then
                dcEdit.BusLayer = BusLayer
                dcEdit.ProcedureSearch = Procedures.Search.RetrieveWY_StateReportEdit
                SetBusinessLayer(tpEdit, tpEdit.Tab.Key)
            End If
            grdEdit.Initialized = False

            ' Parameter names are "@" followed by the field name, so they must match the search
            ' procedure's parameter names.
            dcEdit.Parameters = New System.Data.SqlClient.SqlParameter() _
                {New System.Data.SqlClient.SqlParameter("@" & Fields.ReportTypeNumber.ToString, _StateReportNameKey), _
                New System.Data.SqlClient.SqlParameter("@" & Fields.ReportYear.ToString, _StateReportYearKey)}

            ' Loads the grid rows before drop-downs are attached to its columns.
            dcEdit.SearchDataViewRefresh(True)
            ' Each drop-down uses a view of its code table sorted by its key column, with a name
            ' column shown next to the number.
            Dim dvProjects As DataView = New DataView(dtProjects, "", "ProjectNumber", DataViewRowState.CurrentRows)
            Dim suProjects As suGridDropDown = grdEdit.DropDownList(0, "ProjectNumber", "ProjectNumber", "ProjectNumber", "", "", _
                                                                    "Project Number", _
                                                                    EditTypes.suTextBox, 10, False, dvProjects, True, "ProjectName")

            Dim dvRevenues As DataView = New DataView(dtRevenues, "", "RevenueNumber", DataViewRowState.CurrentRows)
            Dim suRevenues As suGridDropDown = grdEdit.DropDownList(0, "RevenueSourceNumber", "RevenueNumber", "RevenueNumber", "", "", _
                                                                    "Revenue Number", _
                                                                    EditTypes.suTextBox, 10, False, dvRevenues, True, "RevenueName")
            ' The helper columns "RevenueNumber2" and "Pass" from the code table are hidden from
            ' the list.
            suRevenues.ColumnHide("RevenueNumber2", True)
            suRevenues.ColumnHide("Pass", True)

            Dim dvFunctions As DataView = New DataView(dtFunctions, "", "FunctionNumber", DataViewRowState.CurrentRows)
            Dim suFunctions As suGridDropDown = grdEdit.DropDownList(0, "FunctionNumber", "FunctionNumber", "FunctionNumber", "", "", _
                                                                    "Function Number", _
                                                                    EditTypes.suTextBox, 10, False, dvFunctions, True, "FunctionName")
            suFunctions.ColumnHide("FunctionNumber2", True)
            suFunctions.ColumnHide("Pass", True)

            Dim dvObjects As DataView = New DataView(dtObjects, "", "ObjectNumber", DataViewRowState.CurrentRows)
            Dim suObjects As suGridDropDown = grdEdit.DropDownList(0, "ObjectNumber", "ObjectNumber", "ObjectNumber", "", "", _
                                                                    "Object Number", _
                                                                    EditTypes.suTextBox, 10, False, dvObjects, True, "ObjectName")
            suObjects.ColumnHide("ObjectNumber2", True)
            suObjects.ColumnHide("Pass", True)

            Dim dvEntities As DataView = New DataView(dtEntities, "", "EntityID", DataViewRowState.CurrentRows)
            ' The entity drop-down needs no hidden columns, so its return value is not kept.
            grdEdit.DropDownList(0, "SchoolDistrictNumber", "EntityID", "EntityID", "", "", _
                                "School/Distict Number", _
                                EditTypes.suTextBox, 10, False, dvEntities, True, "EntityName")

            ' Fund choices come from the Fund table of the main edit dataset, not from the tables
            ' filled by ReadCodes.
            Dim dvFundCodes As New DataView(dcMainDataControl.EditDataSet.Tables(Tables.Fund.ToString), "", "Fund", DataViewRowState.CurrentRows)
            Dim suFunds As suGridDropDown = grdEdit.DropDownList(0, Fields.Fund.ToString, Fields.Fund.ToString, Fields.FundNumber.ToString, "", "", "Fund Number", _
                                                                  EditTypes.suTextBox, 5, True, dvFundCodes, False, Fields.FundTitle.ToString)
            ' Every fund column except Fund and FundDescription is hidden; with Option Compare
            ' Text the name match ignores case, so "fund" would also stay visible.
            For Each col As DataColumn In dvFundCodes.Table.Columns
                Select Case col.ColumnName
                    Case "Fund", "FundDescription"
                    Case Else
                        suFunds.ColumnHide(col.ColumnName, True)
                End Select
            Next
            grdEdit.ColumnHeader(Fields.PaidTo.ToString, "Paid To/From")
            grdEdit.ColumnSort(7)

            grdEdit.ValidationInformation = New Integer() {_StateReportNameKey, _StateReportYearKey}
            ' Binding the drop-downs must not count as a user edit, so the changed flag is cleared
            ' last.
            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Writes one revenue file and one expenditure file per fund into the folder chosen in the save
    ''' dialog; a fund with no matching rows gets no file of that kind.
    ''' </summary>
    Protected Overrides Sub CreateReportFile()
        Try
            ' Makes sure the edit grid holds current data when the user is on another tab.
            If dcMainDataControl.DataGroup <> tpEdit.Tab.Key Then EditReport()
            If grdEdit.Rows.Count = 0 Then
                MessageBox.Show("Report has not been generated", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If
            ' A single double-quote character used to wrap the text fields of each CSV line.
            Const qus As String = """"
            With dlgSave
                .Title = "Create Report File"
                .DefaultExt = "csv"
                .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
                .FilterIndex = 1
                .FileName = "Revenue01.csv"

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Yes keeps rows flagged with errors, No drops them, and Cancel stops before
                    ' anything is written.
                    Dim result As DialogResult = MessageBox.Show("Include rows with errors?", _
                                               SystemSettings.ApplicationTitle, MessageBoxButtons.YesNoCancel)
                    If result = Windows.Forms.DialogResult.Cancel Then Exit Sub

                    Me.FormBusy(True, "Creating Annual Report File...")

                    ' Only the directory of the chosen name is used; each file name is built from
                    ' the fund number.
                    Dim strPath As String = IO.Path.GetDirectoryName(dlgSave.FileName)
                    Dim dvReport As New DataView(grdEdit.DataView.Table)
                    Dim dvFund As New DataView(grdFunds.DataView.Table)

                    ' Runs once for each fund row in the funds grid, reusing one view of the
                    ' report rows with a new filter for each pass.
                    For Each drv As DataRowView In dvFund
                        Dim strFund As String = drv(Fields.FundNumber.ToString).ToString
                        If result = Windows.Forms.DialogResult.Yes Then
                            ' The Fund value is placed in the filter unquoted. Revenue rows are
                            ' those with a revenue source and a nonzero amount.
                            dvReport.RowFilter = Fields.Fund.ToString & " = " & drv(Fields.Fund.ToString).ToString & " And " & _
                                                Fields.RevenueSourceNumber.ToString & " Is Not Null  And " & Fields.ReportAmount.ToString & " <> 0 "
                        Else
                            ' Excluding errors also requires LoadError, PickListError and Blanks
                            ' to be False.
                            dvReport.RowFilter = Fields.Fund.ToString & " = " & drv(Fields.Fund.ToString).ToString & " And " & _
                                                Fields.RevenueSourceNumber.ToString & " Is Not Null  And " & _
                                                Fields.LoadError.ToString & " = False  And " & _
                                                Fields.PickListError.ToString & " = False  And " & _
                                                Fields.Blanks.ToString & " = False  And " & _
                                                Fields.ReportAmount.ToString & " <> 0 "
                        End If
                        If dvReport.Count > 0 Then


                            ' Sorted by revenue source, fund code, project and paid-to, so lines
                            ' appear in that order in the file.
                            dvReport.Sort = Fields.RevenueSourceNumber.ToString & "," & Fields.FundCode.ToString & "," & Fields.ProjectNumber.ToString & "," & Fields.PaidTo.ToString
                            ' For example, fund number 01 gives Revenue01.csv in the chosen
                            ' folder; the same name is replaced on later runs.
                            Dim strFilePath As String = IO.Path.Combine(strPath, "Revenue" & strFund & ".csv")
                            ' Creates the file or cuts an existing one to zero length, then
                            ' releases it before the writer opens it.
                            Dim fs As FileStream = File.Create(strFilePath)

                            ' Close the file to release the lock
                            fs.Close()

                            ' Create a new file and write fixed text to it
                            Using sw As StreamWriter = New StreamWriter(strFilePath)

                                ' The header names PaidFrom while the data comes from the PaidTo
                                ' field.
                                sw.WriteLine("DistrictID,FundGroupCode,RevenueSourceCode,FundCode,TargetID,PaidFrom,StudentCount,Amount")
                                For Each drr As DataRowView In dvReport
                                    ' Text fields are wrapped in quotes. StudentCount is empty
                                    ' when null. The amount uses "###.##", which rounds to two
                                    ' decimals with no leading zero: 1234.5 becomes 1234.5, 0.25
                                    ' becomes .25 and 12.3456 becomes 12.35.
                                    sw.WriteLine(qus & txtDistrictNumber.TextBoxText & qus & "," & _
                                                 qus & strFund & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.RevenueSourceNumber.ToString) & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.FundCode.ToString) & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.ProjectNumber.ToString) & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.PaidTo.ToString) & qus & "," & _
                                                 IIf(drr(Fields.StudentCount.ToString) Is DBNull.Value, "", EVDERELNumbers.IntegerValue(drr.Row, Fields.StudentCount.ToString)).ToString & "," & _
                                                EVDERELNumbers.DecimalValue(drr.Row, Fields.ReportAmount.ToString).ToString("###.##"))
                                Next
                                sw.Close()
                            End Using
                        End If
                        ' Expenditures

                        If result = Windows.Forms.DialogResult.Yes Then
                            ' Expenditure rows are those with a function number and a nonzero
                            ' amount.
                            dvReport.RowFilter = Fields.Fund.ToString & " = " & drv(Fields.Fund.ToString).ToString & " And " & _
                                                Fields.FunctionNumber.ToString & " Is Not Null  And " & Fields.ReportAmount.ToString & " <> 0 "
                        Else
                            ' Excluding errors here checks FunctionError and ObjectError instead
                            ' of LoadError, plus PickListError and Blanks.
                            dvReport.RowFilter = Fields.Fund.ToString & " = " & drv(Fields.Fund.ToString).ToString & " And " & _
                                                Fields.FunctionNumber.ToString & " Is Not Null  And " & _
                                                Fields.FunctionError.ToString & " = False  And " & _
                                                Fields.ObjectError.ToString & " = False  And " & _
                                                Fields.PickListError.ToString & " = False  And " & _
                                                Fields.Blanks.ToString & " = False  And " & _
                                                Fields.ReportAmount.ToString & " <> 0 "
                        End If
                        If dvReport.Count > 0 Then


                            ' Sorted by function, object, fund code, project and paid-to.
                            dvReport.Sort = Fields.FunctionNumber.ToString & "," & _
                                            Fields.ObjectNumber.ToString & "," & _
                                            Fields.FundCode.ToString & "," & _
                                            Fields.ProjectNumber.ToString & "," & _
                                            Fields.PaidTo.ToString
                            Dim strFilePath As String = IO.Path.Combine(strPath, "Expenditure" & strFund & ".csv")
                            Dim fs As FileStream = File.Create(strFilePath)

                            ' Close the file to release the lock
                            fs.Close()

                            ' Create a new file and write fixed text to it
                            Using sw As StreamWriter = New StreamWriter(strFilePath)

                                ' Expenditure lines carry an ObjectCode column that revenue lines
                                ' do not, and head the paid column PaidTo.
                                sw.WriteLine("DistrictID,FundGroupCode,FunctionCode,ObjectCode,FundCode,TargetID,PaidTo,StudentCount,Amount")
                                For Each drr As DataRowView In dvReport
                                    sw.WriteLine(qus & txtDistrictNumber.TextBoxText & qus & "," & _
                                                 qus & strFund & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.FunctionNumber.ToString) & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.ObjectNumber.ToString) & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.FundCode.ToString) & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.ProjectNumber.ToString) & qus & "," & _
                                                 qus & EVDERELStrings.StringValue(drr.Row, Fields.PaidTo.ToString) & qus & "," & _
                                                 IIf(drr(Fields.StudentCount.ToString) Is DBNull.Value, "", EVDERELNumbers.IntegerValue(drr.Row, Fields.StudentCount.ToString)).ToString & "," & _
                                                EVDERELNumbers.DecimalValue(drr.Row, Fields.ReportAmount.ToString).ToString("###.##"))
                                Next
                                sw.Close()
                            End Using
                        End If
                    Next

                    ' Reached only after every fund has been written; the Finally block also
                    ' clears the busy state if an exception stops the loop.
                    FormBusy(False, "")
                    StatusMessage("Annual report file(s) created.")
                End If
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False, "")
        End Try
    End Sub
End Class
