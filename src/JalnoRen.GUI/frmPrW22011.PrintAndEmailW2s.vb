' Prints, previews and emails W-2 forms from the report tab, and prepares the lookups and data for
' the W-2 file tab. For printing, RunReport validates and saves, works out pages per employee,
' then calls PrintW2EmployeeSelection in a loop; it fills the EmployeeID criteria in chunks of at
' most 200 pages, and the ByRef intStart carries the resume row between calls. For email, EmailW2s
' reuses one report runner to export one PDF per selected employee, then passes the collected
' recipients to the email form. Both paths read the same vprFormW2PrintSelection table in dcPrint,
' which PrintW2sScreen loads for the current batch.
Option Compare Text

Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports NortaNix
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces

Public Partial Class frmPrW22011
    Inherits frmPrMaint


#Region "Report Code"

#Region "Report Tab"
    ''' <summary>
    ''' Checks what any output needs before anything is saved: a chosen report and at least one
    ''' copy. The copy count is only checked when neither 4-on-a-page nor preprinted forms is on.
    ''' Emailing also needs a report parameter labelled 'Employee ID', because EmailW2s sets
    ''' EmployeeID_Criteria for each employee. If an exception is caught, it is logged and the
    ''' function falls through to its default False.
    ''' </summary>
    Private Function ValidateReport(ByVal ToolKey As String) As Boolean
        Try
            If EVDERELNumbers.IntegerValue(Me.txtReport.PrimaryKeyValue) = 0 Then
                Me.txtReport.ValidationChange("Invalid data", ValidationCodes.ReportOver2000)
                Return False
            End If

            If Me.chk4onaPage.Checked = False And Me.chkPreprintedForms.Checked = False _
                AndAlso Me.txtCopy2.TextBoxValue = 0 AndAlso Me.txtCopyB.TextBoxValue = 0 _
                AndAlso Me.txtCopyC.TextBoxValue = 0 AndAlso Me.txtCopyD.TextBoxValue = 0 Then
                Me.StatusMessage("There are no copies selected.", True)
                Return False
            End If

            If ToolKey = Tools.Email.ToString Then
                ' Loads the report's parameter list and filters it to the Employee ID label; no
                ' rows means the per-employee restart used by email has nothing to bind to.
                Dim dv As DataView = Me.BusLayer.GetDataView(SU.Procedures.Search.sprwReportParametersSearch.ToString, "@" & SU.Fields.Criteria.ToString, Me.txtReport.PrimaryKeyValue)
                dv.RowFilter = SU.Fields.ParameterLabel.ToString & "='Employee ID'"
                If dv.Count = 0 Then
                    Me.StatusMessage("This report does not have a parameter for Employee ID.", True)
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Function

    Protected Overrides Sub RunReport(ByVal e As ToolClickEventArgs)
        Try
            Dim Selected As Decimal
            Dim intStart As Integer
            Try
                ' _PrintingForms stays set for the whole tool action; the outer Finally clears it
                ' even on an early Return.
                _PrintingForms = True
                Select Case CType(e, ToolEventArgs).Tool.Key
                    Case Tools.ToScreen.ToString, Tools.ToPrinter.ToString
                        If Not Me.ValidateReport(CType(e, ToolEventArgs).Tool.Key) Then
                            Return
                        End If

                        If Me.MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                            Return
                        End If

                        ' Selected is the page count per employee and drives the 200-page
                        ' chunking. Preview keeps 0, so the product is never over 200 and only a
                        ' partial selection triggers explicit criteria.
                        Selected = 0
                        If CType(e, ToolEventArgs).Tool.Key = Tools.ToPrinter.ToString Then
                            If Me.chkPreprintedForms.Checked = True Then
                                If Me.chk4onaPage.Checked OrElse Me.txtReport.TextBoxText.ToLower.Contains("pressure seal") Then
                                    Selected = 1
                                Else
                                    Selected = 0.5D
                                End If
                            Else
                                If Me.chk4onaPage.Checked OrElse Me.txtReport.TextBoxText.ToLower.Contains("pressure seal") Then
                                    Selected = 1
                                Else
                                    ' For example, copies 1+1+1 give 1.5, and with instructions
                                    ' Ceiling(1.5)+1 = 3 pages per employee. Copies 1+1+1+1 give
                                    ' 2, or 3 with instructions.
                                    Selected = (Me.txtCopy2.TextBoxValue + Me.txtCopyB.TextBoxValue + Me.txtCopyC.TextBoxValue + Me.txtCopyD.TextBoxValue) / 2
                                End If

                                If Me.chkPrintInstructions.Checked = True Then
                                    Selected = Math.Ceiling(Selected) + 1
                                End If
                            End If
                        End If

                        ' The same ReportDefaults object is passed ByRef to every
                        ' PrintW2EmployeeSelection call, so each chunk overwrites the EmployeeID
                        ' criteria set for the previous one.
                        Dim ReportDefaults As New NortaNix.ReportDefaults(Me.FormKey)
                        Me.ReportParametersSet(ReportDefaults)
                        intStart = 0

                        ' Each True result opens one report window. A non-zero intStart means more
                        ' rows remain, so the loop runs again from that row; zero ends the loop
                        ' after the current window.
                        Do While Me.PrintW2EmployeeSelection(ReportDefaults, Selected, intStart)
                            Dim frmRuntime As New frmRwRunReport
                            frmRuntime.Checks = True
                            frmRuntime.FormPermission = Me.FormPermission
                            frmRuntime.ParentKey = IntegerValue(Me.txtReport.PrimaryKeyValue)
                            frmRuntime.LeftMargin = CSng(Me.txtMarginLeft.TextBoxValue)
                            frmRuntime.TopMargin = CSng(Me.txtMarginTop.TextBoxValue)
                            frmRuntime.DisplayedOptionalFields = Me.DisplayedOptionalFields(chkPreprintedForms.Checked)
                            frmRuntime.DisableEmail = True
                            ' The BACKER section is dropped when instructions are off, and always
                            ' for preprinted forms.
                            If Not Me.chkPrintInstructions.Checked OrElse Me.chkPreprintedForms.Checked Then
                                frmRuntime.SectionToSuppress = "BACKER"
                            End If
                            If Me.txtSortField.TextBoxText <> "" AndAlso Me.txtSortField.TextBoxText.ToLower <> "no sort group" Then
                                ' Builds the grouping column name from the sort field text by
                                ' removing non-alphanumerics and adding "ID" (for example
                                ' "Building Code" becomes "BuildingCodeID"). This is the same
                                ' column PrintW2EmployeeSelection sorts by first.
                                frmRuntime.EmployeeSortGroup = Regex.Replace(Me.txtSortField.TextBoxText, "[^A-Za-z0-9]", "") & "ID"
                            End If
                            If Me.chkPreprintedForms.Checked Then
                                frmRuntime.DropAllImages = True
                            End If
                            frmRuntime.PrintDialog = Me.PrintDlg
                            If CType(e, ToolEventArgs).Tool.Key = Tools.ToPrinter.ToString Then
                                frmRuntime.RunReportOnly = frmRwRunReport.ReportOnly.ToPrinter
                            Else
                                frmRuntime.RunReportOnly = frmRwRunReport.ReportOnly.ToScreen
                            End If
                            frmRuntime.ReportDefaults = ReportDefaults
                            frmRuntime.Show()

                            If intStart = 0 Then Exit Do
                        Loop

                        Exit Select
                    Case Tools.Email.ToString
                        ' If the email form is already open it is brought forward and no new batch
                        ' of emails is built.
                        If Me.ShowLoadedForm(SU.Forms.frmSuEmail.ToString) Then
                            Return
                        End If
                        If Not Me.ValidateReport(CType(e, ToolEventArgs).Tool.Key) Then
                            Return
                        End If

                        If Me.chkPreprintedForms.Checked Then
                            Me.StatusMessage("Email cannot use preprinted forms.", True)
                            Return
                        End If

                        ' The email path requires non-preprinted forms with instructions, so the
                        ' BACKER check in EmailW2s never suppresses anything when reached from
                        ' here.
                        If Not Me.chkPrintInstructions.Checked Then
                            Me.StatusMessage("Print Instructions for Employee must be selected to email.", True)
                            Return
                        End If

                        If Me.MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                            Return
                        End If

                        Me.EmailW2s()
                        Exit Select
                    Case Tools.ReportCancel.ToString
                        ' Clears both dirty flags before reloading, so pending edits are discarded
                        ' without a save prompt.
                        Me.dcMainDataControl.DataIsChanged = False
                        Me.dcPrint.DataIsChanged = False
                        Me.PrintW2sScreen()
                End Select

            Catch ex As Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            End Try
        Finally
            _PrintingForms = False
        End Try
    End Sub
    ''' <summary>
    ''' Maps report field names to whether they show. "EverythingElse" is hidden on preprinted forms
    ''' so only the data fields print. Email always passes False, so everything is shown.
    ''' </summary>
    Private Function DisplayedOptionalFields(ByVal Preprinted As Boolean) As Generic.Dictionary(Of String, Boolean)
        Dim OptionalFields As New Generic.Dictionary(Of String, Boolean)

        Try
            OptionalFields.Add("vprEmployees.EmployeeID", Me.chkPrintControlNumber.Checked)
            OptionalFields.Add("vprFormW2PrintSelection.ReissueStatement", Me.chkReissue.Checked)
            OptionalFields.Add("EverythingElse", Not Preprinted)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

        Return OptionalFields
    End Function
    Private Sub EmailW2s()
        Try
            Me.FormBusy(True, "Generating Emails...")

            ' Reads the same selection table the grid edits, so unsaved checkbox changes in the
            ' grid are included.
            Dim dv As New DataView(Me.dcPrint.EditDataSet.Tables(SU.Tables.vprFormW2PrintSelection.ToString))
            Dim EmailOptionsDataSet As New dsEmailOptions
            Dim FirstPrinted As Boolean

            dv.RowFilter = SU.Fields.Selected.ToString & "= true And TaxFormsEmail = True"
            If dv.Count > 0 Then
                ' Sorting by EmployeeID fixes the export order, and so the order in which
                ' recipients are added.
                dv.Sort = SU.Fields.EmployeeID.ToString

                Dim ReportDefaults As New NortaNix.ReportDefaults(Me.FormKey)
                Me.ReportParametersSet(ReportDefaults)

                FirstPrinted = False
                ' One runner form serves every employee: the first row configures and shows it,
                ' and later rows only call RestartReport with a new criteria value.
                Dim frmRuntime As New frmRwRunReport
                For Each drv As DataRowView In dv
                    ' Each employee's PDF goes to a fixed folder under the user's local
                    ' application data, named "W2" plus AnnualFileName. Two rows with the same
                    ' AnnualFileName would write to the same path.
                    Dim FileName As String = _
                        IO.Path.Combine( _
                        IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), _
                            "JalnoRen\School Accounting System SQL"), _
                            "W2" & drv.Item(SU.Fields.AnnualFileName.ToString).ToString & ".pdf")

                    frmRuntime.ExportFile = FileName
                    Dim drEmployer As DataRow = Me.BusLayer.GetDataRow(SU.Procedures.LookUp.spprEmployersLookUp.ToString, "@Key", drv.Item(SU.Fields.EmployerKey.ToString))
                    ' The PDF password is taken from the employer's FEIN through
                    ' EVDERELStrings.Substring(..., 3). The employer is looked up again for every
                    ' row.
                    frmRuntime.PdfPassword = EVDERELStrings.Substring(StringValue(drEmployer, SU.Fields.EmployerFEIN.ToString), 3)
                    If FirstPrinted Then
                        ' The ID is quoted and single quotes are doubled, so an ID like O'Neil
                        ' becomes 'O''Neil' in the criteria text.
                        frmRuntime.RestartReport("[vprEmployees].[EmployeeID]", "'" & drv.Item(SU.Fields.EmployeeID.ToString).ToString.Replace("'", "''") & "'")
                    Else
                        FirstPrinted = True
                        frmRuntime.Checks = True
                        frmRuntime.FormPermission = Me.FormPermission
                        frmRuntime.ParentKey = IntegerValue(Me.txtReport.PrimaryKeyValue)
                        frmRuntime.RunReportOnly = frmRwRunReport.ReportOnly.PDF_File

                        ' The first employee is set through ReportDefaults rather than
                        ' RestartReport, because the report has not been run yet.
                        ReportDefaults.SetValues(SU.RwParameterTypes.EmployeeID_Criteria, drv.Item(SU.Fields.EmployeeID.ToString).ToString)
                        frmRuntime.ReportDefaults = ReportDefaults
                        frmRuntime.DisplayedOptionalFields = Me.DisplayedOptionalFields(False)
                        If Not Me.chkPrintInstructions.Checked OrElse Me.chkPreprintedForms.Checked Then
                            frmRuntime.SectionToSuppress = "BACKER"
                        End If

                        frmRuntime.Restarting = True
                        frmRuntime.Show()
                    End If
                    ' Cancelling in the runner stops the whole batch; no email form opens, and the
                    ' Finally block clears the busy state.
                    If frmRuntime.FormCanceled Then
                        Return
                    End If

                    ' Fetches the employee's contacts flagged for tax forms. Each contact becomes
                    ' one recipient row for the same PDF, so an employee with no such contact gets
                    ' a file but no email.
                    Dim dvEmployees As DataView = BusLayer.GetDataView(SU.Procedures.Select.spsuEntityContactsSelect.ToString, _
                            New SqlParameter() {New SqlParameter("@EntityKey", drv.Item(SU.Fields.EmployeeKey.ToString)), _
                            New SqlParameter("@TaxForms", True)})

                    For Each drvEmployees As DataRowView In dvEmployees
                        EmailOptionsDataSet.RecipientsAddRow(FileName, _
                            StringValue(drv.Row, SU.Fields.LastName.ToString) & ", " & StringValue(drv.Row, SU.Fields.FirstName.ToString), _
                            StringValue(drvEmployees.Row, SU.Fields.EmailAddress.ToString), _
                            "")
                    Next
                Next

                Dim frmRuntimeEmail As New frmSuEmail
                frmRuntimeEmail.EmailOptionsDataSet = EmailOptionsDataSet
                Me.SubFormPermission(frmRuntimeEmail)
                ' The email form owns the exported PDFs from here and is told to delete them.
                frmRuntimeEmail.DeleteAttachments = True
                frmRuntimeEmail.Module = Me.Module

                frmRuntimeEmail.Show(Me)
                ' Busy is cleared before the early Return, so the Finally check finds nothing to
                ' undo.
                Me.FormBusy(False)
                Return
            End If
            ' Reached only when no selected row has TaxFormsEmail. Relaxing the filter tells the
            ' two cases apart: nothing selected at all, or nothing selected for email.
            dv.RowFilter = SU.Fields.Selected.ToString & "= true"
            If Me.FormIsBusy Then
                Me.FormBusy(False)
            End If
            If dv.Count = 0 Then
                Me.StatusMessage("There are no employees selected.", True)
            Else
                Me.StatusMessage("There are no employees with tax forms email selected.", True)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            If Me.FormIsBusy Then
                Me.FormBusy(False)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when there are selected rows with reportable values. When the selection is a
    ''' subset of the table or would pass 200 pages, it writes an explicit EmployeeID list into
    ''' ReportDefaults starting at intStart, and sets intStart to the next unprinted row or 0. When
    ''' every row qualifies and fits, the criteria are left as ReportParametersSet made them.
    ''' </summary>
    Private Function PrintW2EmployeeSelection(ByRef ReportDefaults As NortaNix.ReportDefaults, ByVal PagesPerRecipient As Decimal, ByRef intStart As Integer) As Boolean
        Try
            Dim dv As New DataView(Me.dcPrint.EditDataSet.Tables(SU.Tables.vprFormW2PrintSelection.ToString))
            ' Counted before filtering, so the row count of the whole batch can show whether the
            ' filter removed anyone.
            Dim intAll As Integer = dv.Count

            dv.RowFilter = SU.Fields.Selected.ToString & "= true and HasReportableValues = true"
            If dv.Count > 0 Then
                If Me.txtSortField.TextBoxText = "" OrElse Me.txtSortField.TextBoxText.ToLower = "no sort group" Then
                    dv.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString & "," & SU.Fields.EmployeeID.ToString
                Else
                    ' The sort order here must match the grouping column set on the runner in
                    ' RunReport, or chunk boundaries would not follow the printed order.
                    dv.Sort = Regex.Replace(Me.txtSortField.TextBoxText, "[^A-Za-z0-9]", "") & "ID," & SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString & "," & SU.Fields.EmployeeID.ToString
                End If

                Dim intRecord As Integer = intStart

                ' Reset before chunking; it only becomes non-zero when a chunk overflows, which
                ' ends the caller's loop on the last chunk.
                intStart = 0
                If dv.Count < intAll OrElse dv.Count * PagesPerRecipient > 200 Then
                    'Partial report
                    Dim strAmount As Text.StringBuilder = New Text.StringBuilder
                    Dim strCriteria As Text.StringBuilder = New Text.StringBuilder
                    Dim intNewRows As Integer = 0
                    Dim intRow As Integer

                    For intRow = intRecord To dv.Count - 1
                        intNewRows += 1
                        ' For example, 500 employees at 0.5 pages each: rows 0–399 give 400×0.5 =
                        ' 200, which is allowed. The 401st row gives 200.5, so intStart becomes
                        ' 400 and the next call lists the remaining 100.
                        If intNewRows * PagesPerRecipient > 200 Then
                            intNewRows = intNewRows - 1
                            intStart = intRow
                            Exit For
                        End If
                        ' Builds a comma-separated list of quoted IDs with single quotes doubled,
                        ' the same quoting EmailW2s uses for RestartReport.
                        StringBuilderAppend(strAmount, "", ",", "'" & dv(intRow).Item(SU.Fields.EmployeeID.ToString).ToString.Replace("'", "''") & "'")
                    Next

                    ' The caption shows how many employees are in this chunk, not how many are in
                    ' the batch.
                    strCriteria = New Text.StringBuilder(intNewRows.ToString & " Records Selected")

                    ReportDefaults.SetValues(SU.RwParameterTypes.EmployeeID_Criteria, strAmount.ToString, strCriteria.ToString, Nothing)
                End If

                Return True
            End If
            ' The message only appears on a first call; on a resumed call it is suppressed.
            If intStart = 0 Then
                Me.StatusMessage("There are no employees selected.", True)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Function
    ''' <summary>
    ''' Reloads the print selection for BatchKey and sets which controls can be edited. Copy counts
    ''' apply only when neither 4-on-a-page nor preprinted is on, and instructions are locked when
    ''' preprinted is on.
    ''' </summary>
    Private Sub PrintW2sScreen()
        Try
            Me.dcPrint.DataEdit(Me.BusLayer.GetDataSet(SU.Procedures.Select.spprFormW2PrintSelectionSelect.ToString, "@BatchKey", Me.BatchKey))
            Me.ScreenSaveEdit(False)
            Dim ControlsEditable As Boolean = (Me.chk4onaPage.Checked = False And Me.chkPreprintedForms.Checked = False)
            GroupControlsEditable(Me.grpCopies, ControlsEditable, False, Not ControlsEditable)
            ControlEditable(Me.chkPrintInstructions, Not Me.chkPreprintedForms.Checked, False, Me.chkPreprintedForms.Checked)
            ' Margins come from the report only when both boxes are blank, so values the user
            ' entered survive a reload.
            If Me.txtMarginLeft.TextBoxText = "" AndAlso Me.txtMarginTop.TextBoxText = "" Then
                Me.GetReportMargins()
            End If

            ' Hides rows without reportable values, the same condition PrintW2EmployeeSelection
            ' filters on, so the grid shows what can print.
            Me.grdPrintEmployees.ColumnFilterAdd("HasReportableValues", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub txtReport_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtReport.TextBoxValidated
        ' Choosing a different report always overwrites both margins with that report's page
        ' settings.
        Me.GetReportMargins()
    End Sub
    Private Sub GetReportMargins()

        Try
            Dim intKey As Integer = IntegerValue(Me.txtReport.PrimaryKeyValue)

            If intKey > 0 Then
                Dim Report As New clsRwReport(intKey)
                ' Takes the margins from the report's page settings; the Cascading code marks the
                ' change as coming from another field rather than from typing.
                Me.txtMarginLeft.NewData(Report.ActiveReport.PageSettings.Margins.Left, ValidationCodes.Cascading)
                Me.txtMarginTop.NewData(Report.ActiveReport.PageSettings.Margins.Top, ValidationCodes.Cascading)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub tsbClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbPrintClearAll.Click
        ' Grid filters are cleared first, which also removes the HasReportableValues filter added
        ' on load, before every row is unselected.
        Me.grdPrintEmployees.ColumnFiltersClear(0)
        Me.grdPrintEmployees.SelectUnselectAll(SU.Fields.Selected.ToString, False, False, False, False)
    End Sub

#End Region
#Region "Create File"
    ''' <summary>
    ''' Builds three small in-memory code tables for the file tab lookups. Each stores the Code
    ''' value and shows the Description. AcceptChanges leaves the rows unchanged so they do not
    ''' count as edits.
    ''' </summary>
    Private Sub SetReferenceTables()
        Try
            Dim dt As DataTable
            'Preparer Code
            dt = New DataTable("PreparerCode")

            dt.Columns.Add(New DataColumn("Code", GetType(String)))
            dt.Columns.Add(New DataColumn("Description", GetType(String)))

            dt.Rows.Add("A", "Accounting Firm")
            dt.Rows.Add("L", "Self-Prepared")
            dt.Rows.Add("S", "Service Bureau")
            dt.Rows.Add("P", "Parent Company")
            dt.Rows.Add("O", "Other")

            dt.AcceptChanges()
            dt.DefaultView.Sort = "Description"

            With Me.txtFilePreparerCode
                .ValueMember = "Code"
                .DisplayMember = "Description"
                .SearchDataView = New DataView(dt)
            End With

            'Employer Kind Code
            Dim dtEK As DataTable = New DataTable("EmployerKindCode")

            dtEK.Columns.Add(New DataColumn("Code", GetType(String)))
            dtEK.Columns.Add(New DataColumn("Description", GetType(String)))

            dtEK.Rows.Add("F", "Federal Government")
            dtEK.Rows.Add("S", "State and Local Governmental Employer")
            dtEK.Rows.Add("T", "Tax Exempt Employer")
            dtEK.Rows.Add("Y", "State and Local Tax Exempt Employer")
            dtEK.Rows.Add("N", "None Apply")

            dtEK.AcceptChanges()
            dtEK.DefaultView.Sort = "Description"

            With Me.txtFileKindOfEmployer
                .ValueMember = "Code"
                .DisplayMember = "Description"
                .SearchDataView = New DataView(dtEK)
            End With

            'Report Type
            Dim dtRT As DataTable = New DataTable("ReportType")

            dtRT.Columns.Add(New DataColumn("Code", GetType(String)))
            dtRT.Columns.Add(New DataColumn("Description", GetType(String)))

            dtRT.Rows.Add("F", "Federal")
            dtRT.Rows.Add("S", "State")
            dtRT.Rows.Add("L", "Local")

            dtRT.AcceptChanges()
            dtRT.DefaultView.Sort = "Description"

            With Me.txtFileReportType
                .ValueMember = "Code"
                .DisplayMember = "Description"
                .SearchDataView = New DataView(dtRT)
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the W-2 file data for the batch. TaxKey stays null unless StateLocalParameter fills it
    ''' for a state or local report. SystemLogin is passed only when more than one federal ID is
    ''' configured.
    ''' </summary>
    Private Sub CreateFileScreen()
        Try
            Dim opar(2) As SqlParameter
            opar(0) = New SqlParameter("@BatchKey", Me.BatchKey)
            opar(1) = New SqlParameter("@TaxKey", DBNull.Value)
            opar(2) = New SqlParameter("@SystemLogin", DBNull.Value)

            If NortaNix.SystemSettings.NumberOfFederalIDs > 1 Then
                opar(2).Value = NortaNix.SystemSettings.SystemLogin
            End If

            ' Runs before the report type defaults to "F" below, so on a first load with a blank
            ' type the query gets a null TaxKey.
            Me.StateLocalParameter(opar)
            Me.dcFile.DataEdit(Me.BusLayer.GetDataSet(SU.Procedures.Select.spprFormW2FileSelect.ToString, opar))
            Me.FileScreenSaveEdit(False)

            If Me.txtFileReportType.TextBoxText = "" Then
                Me.txtFileReportType.NewData("", "F", ValidationCodes.NotEmpty)
            End If

            Me.grdFileEmployees.ColumnFilterAdd("HasReportableValues", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
            Me.grdFileEmployees.ColumnHide("TaxFormsEmail", True)
            Me.grdFileEmployees.ColumnHide(SU.Fields.FedFormsOnly.ToString, True)

            ' The state lookup offers every state except IA.
            Me.txtFileStateProvinceKey.SearchDataView.RowFilter = SU.Fields.State.ToString & "<>'IA'"

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Expects the TaxKey parameter at index 1. "S" puts in the state key and "L" the city key; any
    ''' other type leaves whatever the caller set, DBNull in CreateFileScreen.
    ''' </summary>
    Private Sub StateLocalParameter(ByVal parm() As SqlParameter)
        Select Case EVDERELStrings.ToString(Me.txtFileReportType.PrimaryKeyValue)
            Case "S"
                parm(1).Value = Me.txtFileStateProvinceKey.PrimaryKeyValue
            Case "L"
                parm(1).Value = Me.txtFileCityKey.PrimaryKeyValue
        End Select
    End Sub
#End Region

#End Region

End Class
