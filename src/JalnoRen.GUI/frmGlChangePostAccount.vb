' Moves the chart-of-account records picked in grdCOA from one yearly post account to another
' through a stored procedure. FormLoadedDataView loads the data and finds the record for
' YearlyPostChartOfAccountKey. EditAdditional then ties the new-account lookup to the old
' account's fund and acctcode, and shows the grid once an old account is chosen. The new account
' is rejected if its acctcode differs from the old one's or if it is the old account itself.
' Execute checks these rules, collects the selected keys, runs the procedure and reloads the old
' account. Because of Option Compare Text, every string comparison here ignores case.
Option Compare Text
Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports NortaNix
Public Class frmGlChangePostAccount

    Private Sub frmGlChangePostAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(Me.splMain)
        ' The search is given one parameter, which names the Balance Sheet structure type.
        Me.SearchParameters = New SqlParameter() {(New SqlParameter("@StructureTypeDescription", "Balance Sheet"))}
        ' Limits the new-account lookup to rows whose chtacct is 7. The old-account lookup gets
        ' the same filter only after the data view is refreshed.
        Me.txtNewYearlyPostAccount.ColumnFilterAdd(NortaNix.SU.Fields.chtacct.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "7", True)
        Me.grdCOA.FixPosition()
        ' The account grid stays hidden until an old account is chosen (see EditAdditional).
        Me.splMain.Panel2Collapsed = True
    End Sub

#Region "Properties"
    ''' <summary>
    ''' The key that FormLoadedDataView passes to DataFind. It is zero unless it is set before the
    ''' data loads.
    ''' </summary>
    Private _YearlyPostChartOfAccountKey As Integer
    Public Property YearlyPostChartOfAccountKey() As Integer
        Get
            Return _YearlyPostChartOfAccountKey
        End Get
        Set(ByVal value As Integer)
            _YearlyPostChartOfAccountKey = value
        End Set
    End Property
#End Region

#Region "Main Database Access Overrides"
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Skips all data work in the designer, where there is no database.
        If Me.DesignMode Then Exit Sub
        Try
            FormBusy(True, "")
            dcMainDataControl.SearchDataViewRefresh()
            Me.txtOldYearlyPostAccount.ColumnFilterAdd(NortaNix.SU.Fields.chtacct.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "7", True)
            dcMainDataControl.DataFind(YearlyPostChartOfAccountKey)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally so that the loaded flag and the busy state are set even when the
            ' refresh or the find throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ' The new account's validation gets the fund of the selected old account. The filter and
        ' NewData then reset its entry before the account grid is shown for a chosen old account.
        Me.txtNewYearlyPostAccount.ValidationInformation = CType(e.SelectedDataRow(NortaNix.SU.Fields.fundmast.ToString), Integer)
        NewYearlyPostAccountFilter()
        ' The fiscal year end lookup reads the masterdepts table of the dataset being edited.
        Me.txtFiscalYearEnd.SearchDataView = e.EditDataSet.Tables(NortaNix.SU.Tables.masterdepts.ToString).DefaultView
        Me.txtNewYearlyPostAccount.NewData()
        Me.splMain.Panel2Collapsed = (Me.txtOldYearlyPostAccount.PrimaryKeyValue Is DBNull.Value)
    End Sub

    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean
        Return True
    End Function

    Protected Overrides Sub Execute()
        Dim strChartOfAccountKeys As String       ' this is a comma delimited string of COA keys
        Dim ParametersProcess As SqlParameter()   ' Parameters for the process - Update Yearly Post Account
        Dim udtProcessResults As UpdateResults    ' Udt to hold the results of the process procedure
        Try
            If dcMainDataControl.DataValidate Then
                ' Builds the list from chtacctrecordkey of the selected grid rows. An empty string
                ' means no row is selected.
                strChartOfAccountKeys = Me.grdCOA.SelectedList(NortaNix.SU.Fields.chtacctrecordkey.ToString, True, False, NortaNix.SU.Fields.PostAccountKey.ToString, False)
                If strChartOfAccountKeys = "" Then
                    MessageBox.Show("There are no accounts selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
                End If

                If MessageBox.Show("Do you want to update this Yearly Post Account?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                FormBusy(True, "Updating yearly post account...")

                ' The order of this array matters, because index 3 (@MinFiscalYearEndDate) is
                ' replaced by position below. It stays DBNull, applying to all years, unless
                ' specific years are chosen.
                ParametersProcess = New SqlParameter() {(New SqlParameter("@ChartOfAccountKeys", strChartOfAccountKeys)), _
                                                        (New SqlParameter("@OldYearlyPostChartOfAccountKey", Me.txtOldYearlyPostAccount.PrimaryKeyValue)), _
                                                        (New SqlParameter("@NewYearlyPostChartOfAccountKey", Me.txtNewYearlyPostAccount.PrimaryKeyValue)), _
                                                        (New SqlParameter("@MinFiscalYearEndDate", System.DBNull.Value)), _
                                                        (New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))}

                If Me.chkUpdateSpecificYears.Checked Then
                    ' If the text is not a valid date, CDate throws. The exception is logged below
                    ' and the procedure is not run.
                    ParametersProcess(3).Value = CDate(Me.txtFiscalYearEnd.TextBoxText)
                End If

                udtProcessResults = BusLayer.AsyncExecuteStoredProcedure(NortaNix.SU.Procedures.Process.dppGlChangeYearlyPostAccount.ToString(), ParametersProcess)

                ' Cleared here so the status message shows on a form that is not busy. Finally
                ' then skips its own FormBusy call.
                FormBusy(False)
                If udtProcessResults.ErrorNumber = 0 Then
                    ' Reloads by the old account's key so the view shows the accounts that remain
                    ' after the move.
                    Me.dcMainDataControl.DataFind(EVDEREL.EVDERELNumbers.IntegerValue(txtOldYearlyPostAccount.PrimaryKeyValue))
                    StatusMessage("Yearly post account updated.")
                Else
                    StatusMessage("Error updating yearly post account.", True, udtProcessResults.ResultMessage)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            If Me.FormIsBusy Then FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns No unconditionally, so the form never saves through maintenance. Changes are made
    ''' only by Execute.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As Windows.Forms.DialogResult
        Return Windows.Forms.DialogResult.No
    End Function

    Private Sub txtNewYearlyPostAccount_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtNewYearlyPostAccount.TextBoxValidated
        Try
            ' An entry that has already failed the control's own validation is left with that
            ' message.
            If Not Me.txtNewYearlyPostAccount.IsValid Then Exit Sub

            ' The two accounts must share an acctcode, compared without regard to case, so "ab"
            ' and "AB" count as equal. A mismatch marks the entry as an invalid fund and flags the
            ' data control as invalid.
            If EVDEREL.EVDERELStrings.StringValue(Me.txtOldYearlyPostAccount.SearchDataRow, NortaNix.SU.Fields.acctcode.ToString) <> EVDEREL.EVDERELStrings.StringValue(Me.txtNewYearlyPostAccount.SearchDataRow, NortaNix.SU.Fields.acctcode.ToString) Then
                Me.txtNewYearlyPostAccount.ValidationChange("Invalid Fund", "", SasControls.ValidationCodes.Invalid, True)
                Me.dcMainDataControl.DataValid = False
            Else
                ' The same account number on both sides would move nothing, so it is also flagged
                ' as invalid.
                If Me.txtOldYearlyPostAccount.TextBoxText = Me.txtNewYearlyPostAccount.TextBoxText Then
                    Me.txtNewYearlyPostAccount.ValidationChange("Duplicate Account Number", "", SasControls.ValidationCodes.Invalid, True)
                    Me.dcMainDataControl.DataValid = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "Additional Controls - events, methods, etc."
    Private Sub NewYearlyPostAccountFilter()
        Try
            ' With an old account chosen, the new-account lookup is narrowed to its acctcode.
            ' Without one, the grid is hidden instead.
            If Me.txtOldYearlyPostAccount.PrimaryKeyValue IsNot DBNull.Value Then
                Me.txtNewYearlyPostAccount.ColumnFilterAdd(NortaNix.SU.Fields.acctcode.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, EVDEREL.EVDERELStrings.StringValue(Me.txtOldYearlyPostAccount.SearchDataRow, NortaNix.SU.Fields.acctcode.ToString), True)
            Else
                Me.splMain.Panel2Collapsed = True
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub chkUpdateSpecificYears_CheckStateChangedByUser(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles chkUpdateSpecificYears.CheckStateChangedByUser
        ' Makes the fiscal year end field editable only while the box is checked, which matches
        ' Execute reading that field only when the box is checked.
        ControlEditable(Me.txtFiscalYearEnd, Me.chkUpdateSpecificYears.Checked, Me.chkUpdateSpecificYears.Checked, Not Me.chkUpdateSpecificYears.Checked)
    End Sub
#End Region

End Class
