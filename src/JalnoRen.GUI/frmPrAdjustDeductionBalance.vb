' Implements a form for adjusting employee deduction balances. The user picks a deduction and
' optionally a rate, a share and an adjust option, reviews the matching employees in a grid, and
' runs an update stored procedure for the selected employees. Validating the deduction field
' reloads the rate dropdown and then the employee list, and validating the rate or share field
' reloads only the list. The adjust option decides whether the balance field can be edited.
' Execute validates the data control, needs at least one selected employee and a Yes answer, sends
' six parameters, and then starts a new record.
Option Compare Text

Imports NortaNix

<CLSCompliant(False)> Public Class frmPrAdjustDeductionBalance
    Inherits JalnoRen.GUI.frmPrMaint

    ''' <summary>
    ''' The numeric values are the Code column of the in-memory option table and are compared with
    ''' the option field's key. Only UpdateBalanceAndAnnualTotal changes behaviour; any other key,
    ''' including 0, is handled as a copy.
    ''' </summary>
    Private Enum AdjustOptions As Integer
        CopyAnnualTotal = 0
        UpdateBalanceAndAnnualTotal = 1
    End Enum

#Region " Windows Form Designer generated code "


    Private Sub frmPrAdjustDeductionBalance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(splMain)

    End Sub

#End Region

    Public Overrides Function FormCancelClosing() As Boolean
        Return False

    End Function

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim dtAdjustOption As DataTable

            ' The option list is built in memory, so a failure here is only logged; the Finally
            ' block still records the loaded flag and clears the busy state.
            Try
                dtAdjustOption = New DataTable
                ' The table is passed ByRef and replaced inside SetReferenceTables, so the view on
                ' the next lines comes from the two-row table built there.
                SetReferenceTables(dtAdjustOption)
                With txtAdjustOption
                    .KeyFieldName = .DataFieldName
                    .ValueMember = "Code"
                    .DisplayMember = "AdjustOption"
                    .SearchDataView = dtAdjustOption.DefaultView
                    ' Only the description is shown, while the hidden integer Code stays the key
                    ' that the validated handler and Execute read.
                    .ColumnHide("Code", True)
                End With
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try

        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Hides the employee grid so a new record does not show results from the previous search;
        ' DisplayEmployees opens it again once a search returns rows.
        splMain.Panel2Collapsed = True

        MyBase.AddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' Builds Code 0 "Copy Annual Total" and Code 1 "Update Balance and Annual Total".
    ''' AcceptChanges leaves both rows unchanged, so the list carries no pending edits.
    ''' </summary>
    Protected Sub SetReferenceTables(ByRef dtAdjustOption As DataTable)

        Try
            dtAdjustOption = New DataTable("AdjustOptions")
            dtAdjustOption.Columns.Add(New DataColumn("Code", GetType(System.Int32)))
            dtAdjustOption.Columns.Add(New DataColumn("AdjustOption", GetType(System.String)))

            dtAdjustOption.Rows.Add(AdjustOptions.CopyAnnualTotal, "Copy Annual Total")
            dtAdjustOption.Rows.Add(AdjustOptions.UpdateBalanceAndAnnualTotal, "Update Balance and Annual Total")
            dtAdjustOption.AcceptChanges()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txtDeductionKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDeductionKey.TextBoxValidated

        Try
            ' The rates must be refreshed first, because DisplayEmployees reads the rate field's
            ' key, which DeductionRatesDropdown may set again through NewData.
            DeductionRatesDropdown(EVDEREL.EVDERELNumbers.IntegerValue(txtDeductionKey.PrimaryKeyValue))
            DisplayEmployees()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txtAdjustOption_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtAdjustOption.TextBoxValidated

        Try
            ' For example, key 1 unlocks txtBalance for entry, while key 0 or any other value
            ' locks it, matching Execute, which sends the balance only for option 1.
            Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtAdjustOption.PrimaryKeyValue)
                Case AdjustOptions.UpdateBalanceAndAnnualTotal
                    ControlEditable(txtBalance, True, True, False)

                Case Else
                    ControlEditable(txtBalance, False, False, True)

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub tTextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtRateDescription.TextBoxValidated, txtShare.TextBoxValidated
        DisplayEmployees()

    End Sub

    Private Sub DeductionRatesDropdown(ByVal DeductionKey As Integer)

        Try
            Dim dvRates As DataView

            ' A key of 0 or below means no deduction is chosen, so the rate field is locked and
            ' its previous search view is left in place.
            If DeductionKey > 0 Then
                ' The typed rate text is kept before the search view is replaced, so a rate with
                ' the same description under the new deduction can be selected again.
                Dim strRatesTextBox As String = txtRateDescription.TextBoxText

                dvRates = BusLayer.GetDataView(SU.Procedures.Search.DeductionRatesByDeductionKey.ToString, "@Key", DeductionKey)
                txtRateDescription.SearchDataView = dvRates

                If dvRates.Count = 0 Then
                    ControlEditable(txtRateDescription, False, False, True)
                Else
                    ControlEditable(txtRateDescription, True, False, True)

                    ' Make a copy of the dv
                    Dim dvUpdatedRates As New DataView(dvRates.Table)
                    ' Under Option Compare Text this is true for any non-empty text, so the lookup
                    ' runs only when a rate was typed.
                    If strRatesTextBox > "" Then
                        ' A separate view over the same table is filtered, so the dropdown's own
                        ' view is left unfiltered. Doubling quotes turns O'Neil into 'O''Neil', a
                        ' valid RowFilter literal.
                        dvUpdatedRates.RowFilter = SU.Fields.DeductionRateDescription.ToString & "='" & strRatesTextBox.Replace("'", "''") & "'"

                        If dvUpdatedRates.Count > 0 Then
                            ' Only the first matching row is applied, even when several rates
                            ' share the description.
                            txtRateDescription.NewData(dvUpdatedRates.Item(0).Row, SasControls.ValidationCodes.ExitEditMode)
                        End If
                    End If
                End If
            Else
                ControlEditable(txtRateDescription, False, False, True)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub DisplayEmployees()


        Try
            Dim intDeductionKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(txtDeductionKey.PrimaryKeyValue)
            Dim intRateKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(txtRateDescription.PrimaryKeyValue)
            Dim intShareLkUpKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(txtShare.PrimaryKeyValue)

            Dim dvEmployees As System.Data.DataView = Nothing
            Dim parSearchParameters() As SqlClient.SqlParameter = Nothing

            ' A share is required. A rate key takes priority over the deduction key: with share
            ' nonzero, rate 7 sends @DeductionRateKey=7; rate 0 and deduction 4 send
            ' @DeductionKey=4; if both are 0 no parameters are built.
            If intShareLkUpKey <> 0 Then
                If intRateKey > 0 Then
                    ReDim parSearchParameters(1)
                    parSearchParameters(0) = New SqlClient.SqlParameter("@DeductionRateKey", intRateKey)
                    parSearchParameters(1) = New SqlClient.SqlParameter("@DeductionShareLkUpKey", intShareLkUpKey)

                Else
                    If intDeductionKey > 0 Then
                        ReDim parSearchParameters(1)
                        parSearchParameters(0) = New SqlClient.SqlParameter("@DeductionKey", intDeductionKey)
                        parSearchParameters(1) = New SqlClient.SqlParameter("@DeductionShareLkUpKey", intShareLkUpKey)
                    End If
                End If
            End If

            If Not parSearchParameters Is Nothing Then
                ' For share key 15303 the second parameter is kept but sent as DBNull instead of
                ' the key.
                If intShareLkUpKey = 15303 Then 'run further search instance
                    parSearchParameters(1).Value = DBNull.Value 'set null value and execute further search instance
                End If
                dvEmployees = BusLayer.GetDataView(SU.Procedures.Search.EmployeeDeductionAdjustment.ToString, parSearchParameters)
            End If

            ' With no parameters no search runs, so the employee panel collapses and the grid
            ' keeps its old view.
            If dvEmployees Is Nothing Then
                splMain.Panel2Collapsed = True
                Return
            Else
                grdEmployeeSelection.DataView = dvEmployees
                ' Adds grid filters on the two active columns with value True, so only active
                ' employees with active deductions are listed.
                grdEmployeeSelection.ColumnFilterAdd("EmployeeActive", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
                grdEmployeeSelection.ColumnFilterAdd("EmployeeDeductionActive", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
                splMain.Panel2Collapsed = False
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    Protected Overrides Sub Execute()

        Try
            Dim strEmployeeKeys As String
            Dim parLeaves() As SqlClient.SqlParameter
            Dim result As NortaNix.UpdateResults

            Try
                ' Stops quietly when validation of the main data control fails; the Finally block
                ' still clears any busy state.
                If Not dcMainDataControl.DataValidate() Then Exit Sub

                strEmployeeKeys = grdEmployeeSelection.SelectedList()
                If strEmployeeKeys = "" Then
                    StatusMessage("There are no employees selected.", True)
                    Exit Sub
                End If

                If MessageBox.Show("Do you want to adjust these employees?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    FormBusy(True, "Processing...")

                    ' The share key and the balance default to DBNull and are set below only for
                    ' specific selections, so the procedure always receives all six parameters.
                    ReDim parLeaves(5)
                    parLeaves(0) = New SqlClient.SqlParameter("@EmployeeKeys", strEmployeeKeys)
                    parLeaves(1) = New SqlClient.SqlParameter("@DeductionKey", txtDeductionKey.PrimaryKeyValue)
                    parLeaves(2) = New SqlClient.SqlParameter("@DeductionShareKey", DBNull.Value)
                    parLeaves(3) = New SqlClient.SqlParameter("@DeductionRateKey", txtRateDescription.PrimaryKeyValue)
                    parLeaves(4) = New SqlClient.SqlParameter("@Balance", DBNull.Value)
                    parLeaves(5) = New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtAdjustOption.PrimaryKeyValue)
                        Case AdjustOptions.UpdateBalanceAndAnnualTotal
                            ' The balance is sent only for the update option; with the copy option
                            ' it stays DBNull.
                            parLeaves(4).Value = txtBalance.TextBoxValue
                    End Select
                    Select Case EVDEREL.EVDERELNumbers.IntegerValue(txtShare.PrimaryKeyValue)
                        ' The share key is sent only when it equals 15301; any other share,
                        ' including 15303, goes as DBNull.
                        Case 15301
                            parLeaves(2).Value = txtShare.PrimaryKeyValue
                    End Select
                    result = BusLayer.ExecuteStoredProcedure(SU.Procedures.Update.EmployeeDeductionsAdjustment.ToString, parLeaves)

                    ' The form is reset to a new record whether the update succeeded or failed, so
                    ' the selection must be made again to retry.
                    dcMainDataControl.DataNew()
                    If result.ErrorNumber = 0 Then
                        FormBusy(False, "Update completed.")
                    Else
                        StatusMessage("Error adjusting deductions.", True, result.ResultMessage)
                    End If
                End If

            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try
        Finally
            ' Clears the busy state if it is still set, for example after an exception or when the
            ' procedure reports an error.
            If FormIsBusy() Then FormBusy(False)
        End Try

    End Sub

End Class
