' Runs a payroll wage process: the user picks Create Blank, Copy Previous Year or Delete from a
' lookup, ticks pay groups and pay codes in two grids, and runs it. On load the form attaches to
' its business layer. After the data view loads, it finds the main data and builds the option
' lookup. Choosing an option turns the step, overwrite and start date controls on or off. Execute
' checks the input, calls the delete or create stored procedure with the selected key lists, and
' reports the two output counts the procedure returns.
Option Compare Text

Imports JalnoRen
Imports NortaNix
Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports EVDEREL

<CLSCompliant(False)> Public Class frmPrCreateNewWages

    Private Sub frmPrCreateNewWages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(splMain)
    End Sub

#Region " Frame Events "
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Loads the form's data, then builds the option lookup. The Finally block stores the load flag
    ''' and clears the busy state even if the find or the lookup build throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Me.dcMainDataControl.DataFind()

            ReferenceTable()


        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub
    Protected Overrides Sub PrintGrid()
        ' Both selection grids are sent to the base print routine, pay codes first.
        PrintGrid(New SuGrid() {Me.grdPayCodeSelection, Me.grdPayGroups})
    End Sub
#End Region

#Region " Reference Table "
    ''' <summary>
    ''' Builds a fixed three-row table in memory as the data source for the option search box. The
    ''' hidden Code column is the value member, so later code tests PrimaryKeyValue against
    ''' "Create", "Copy" and "Delete", not against the displayed text.
    ''' </summary>
    Private Sub ReferenceTable()
        Try

            Dim dtbSelection As New DataTable("Options")

            dtbSelection.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtbSelection.Columns.Add(New DataColumn("Option", GetType(System.String)))
            dtbSelection.Columns.Add(New DataColumn("Description", GetType(System.String)))

            dtbSelection.Rows.Add(New Object() {"Create", _
                        "Create Blank Wages", _
                        "Creates wages with zero amount."})

            dtbSelection.Rows.Add(New Object() {"Copy", _
                        "Copy Previous Year Wages", _
                        "Copies in the prior year’s totals."})

            dtbSelection.Rows.Add(New Object() {"Delete", _
                        "Delete New Fiscal Year Wages", _
                        "Deletes wages created in error for the specified criteria, provided that year’s wages have not been used."})

            ' Commits the added rows so the table starts with no pending changes.
            dtbSelection.AcceptChanges()
            txtWages.ValueMember = "Code"
            txtWages.DisplayMember = "Option"
            txtWages.SearchDataView = dtbSelection.DefaultView
            txtWages.ColumnHide("Code", True) 'Hide code column

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs after the option box validates and sets which extra controls apply to that option.
    ''' </summary>
    Private Sub txtWages_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtWages.TextBoxValidated
        Try
            ' With Option Compare Text in effect, these string matches ignore case.
            Select Case txtWages.PrimaryKeyValue.ToString
                Case "Create", "Copy"
                    ' The increment step box is only enabled in the Payroll module. In other
                    ' modules its state is left as it was.
                    If Me.[Module] = SU.LookUpValues.Modules.Payroll Then
                        ControlEditable(Me.chkIncrementStep, True, False, False)
                    End If
                    ControlEditable(Me.chkOverwrite, True, False, False)
                    ControlEditable(Me.txtStartDate, True, False, False)
                ' Delete, or any other value including an empty one, locks all three controls.
                Case Else
                    ControlEditable(Me.chkIncrementStep, False, False, True)
                    ControlEditable(Me.chkOverwrite, False, False, True)
                    ControlEditable(Me.txtStartDate, False, False, True)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Execute Process "
    ''' <summary>
    ''' Runs the chosen wage process after the main data control validates. If validation fails,
    ''' nothing happens and no message is shown here.
    ''' </summary>
    Protected Overrides Sub Execute()
        Try
            If Me.dcMainDataControl.ValidateControl() Then
                Dim intPassed As Integer
                Dim intFailed As Integer
                Dim parmPass As System.Data.IDbDataParameter() = Nothing
                Dim strRecordsDeveloped As String = "created"
                ' Builds key lists from the rows marked in each grid's Selected column. An empty
                ' result means nothing was ticked.
                Dim strPayGroupList As String = grdPayGroups.SelectedList( _
                    SuGrid.SpecialColumnKeys.Selected.ToString, True, False, SU.Fields.PayGroupKey.ToString, False)
                Dim strPayCodeList As String = grdPayCodeSelection.SelectedList( _
                    SuGrid.SpecialColumnKeys.Selected.ToString, True, False, SU.Fields.PayCodeKey.ToString, False)

                ' Both checks exit before the form is marked busy, so the Finally block has
                ' nothing to reset.
                If strPayGroupList = "" Then
                    MessageBox.Show("There are no pay groups selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If strPayCodeList = "" Then
                    MessageBox.Show("There are no pay codes selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Select Case txtWages.PrimaryKeyValue.ToString
                    Case "Delete"
                        FormBusy(True, "Deleting wages.")
                        strRecordsDeveloped = "deleted"
                        ' Delete passes the fiscal year end text as it is, while create converts
                        ' it to an integer first.
                        parmPass = New SqlParameter() {New SqlParameter("@Passed", SqlDbType.BigInt), _
                            New SqlParameter("@Failed", SqlDbType.BigInt), _
                            New SqlParameter("@PayGroupKeys", strPayGroupList), _
                            New SqlParameter("@PayCodeKeys", strPayCodeList), _
                            New SqlParameter("@FiscalYearEnd", txtFiscalYearEnd.TextBoxValue), _
                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        ' The first two parameters are outputs. Execute reads them back by index
                        ' once the procedure returns.
                        parmPass(0).Direction = ParameterDirection.Output
                        parmPass(1).Direction = ParameterDirection.Output
                        BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.PayrollWagesDelete.ToString, parmPass)
                    Case Else
                        FormBusy(True, "Creating wages.")
                        ' Sets the verb used in the result message: "created" by default, "copied"
                        ' for Copy, "deleted" for Delete.
                        If txtWages.PrimaryKeyValue.ToString = "Copy" Then
                            strRecordsDeveloped = "copied"
                        End If
                        ' A blank start date box leaves this as Nothing instead of reading
                        ' DateValue.
                        Dim datStart As Date? = Nothing
                        If txtStartDate.TextBoxText <> "" Then
                            datStart = txtStartDate.DateValue
                        End If
                        parmPass = New SqlParameter() {New SqlParameter("@Passed", SqlDbType.BigInt), _
                            New SqlParameter("@Failed", SqlDbType.BigInt), _
                            New SqlParameter("@PayGroupKeys", strPayGroupList), _
                            New SqlParameter("@PayCodeKeys", strPayCodeList), _
                            New SqlParameter("@FiscalYearEnd", EVDERELNumbers.IntegerValue(txtFiscalYearEnd.TextBoxValue)), _
                            New SqlParameter("@ZeroCopy", txtWages.PrimaryKeyValue.ToString = "Create"), _
                            New SqlParameter("@IncrementStep", chkIncrementStep.Checked), _
                            New SqlParameter("@StartDate", datStart), _
                            New SqlParameter("@OverwriteExisting", chkOverwrite.Checked), _
                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        parmPass(0).Direction = ParameterDirection.Output
                        parmPass(1).Direction = ParameterDirection.Output
                        BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.PayrollWagesCreate.ToString, parmPass)
                End Select
        
                ' Converts the procedure's output counts to integers for the message.
                intPassed = EVDERELNumbers.IntegerValue(parmPass(0).Value)
                intFailed = EVDERELNumbers.IntegerValue(parmPass(1).Value)
                FormBusy(False, "")
                ' Example: a Copy run with 40 passed and 2 failed reports "40 employee wage
                ' record(s) copied. 2 record(s) not copied."
                If intFailed > 0 Then
                    Me.SaveDone(0, intPassed.ToString & " employee wage record(s) " & strRecordsDeveloped & ". " & intFailed.ToString & " record(s) not " & strRecordsDeveloped & ".", "")
                Else
                    Me.SaveDone(0, intPassed.ToString & " employee wage record(s) " & strRecordsDeveloped & ".", "")
                End If
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state if an exception interrupted the run after FormBusy(True) was
            ' set.
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub
#End Region

End Class
