' Maintains one kind of maintenance record by extending frmFaMaint with rules for the depreciation
' type, the debit and credit accounts, and two account grids. Choosing depreciation type key 882
' enables the first-year type, the account group and both grids. Any other key resets the
' first-year type and empties the grids. The chosen debit account's fund filters both account
' lookups, and both rules are re-applied whenever the base form starts an add or an edit. On save
' the grid rows are copied into the edit dataset, and a successful save opens a
' replacement-options dialog for the saved record.
Option Compare Text

Imports NortaNix

Public Class frmFaSubClasses
    Inherits frmFaMaint

    Private Sub frmFaSubClasses_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetBusinessLayer(panInner)

            'Do not delete. The following lines populate the debit and credit controls with each other's validation information

            txtChartOfAccountKeyCredits.ValidationInformation = txtChartOfAccountKeyDebits
            txtChartOfAccountKeyDebits.ValidationInformation = txtChartOfAccountKeyCredits

            Me.grdCredits.ValidationInformation = grdDebits
            Me.grdDebits.ValidationInformation = grdCredits

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtDepreciationTypeLkupKey_TextBoxRowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles txtDepreciationTypeLkupKey.TextBoxRowSelected
        ' Selecting a row only toggles Enabled; making the field required and resetting it happen
        ' later, when validation calls DepreciationTypeShow.
        txtFirstYearDepreciationTypeLkUpKey.Enabled = EVDEREL.EVDERELNumbers.IntegerValue(txtDepreciationTypeLkupKey.PrimaryKeyValue) = 882
    End Sub

    Private Sub txtDepreciationTypeLkupKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDepreciationTypeLkupKey.TextBoxValidated
        DepreciationTypeShow()
    End Sub

    Private Sub DepreciationTypeShow()
        ' Key 882 makes the first-year box enabled and required and marks it NotValidated, so a
        ' value must be chosen; any other key shows "None" with NotSet marked Valid and disables
        ' the account group and grids.
        Dim show As Boolean = EVDEREL.EVDERELNumbers.IntegerValue(txtDepreciationTypeLkupKey.PrimaryKeyValue) = 882
        txtFirstYearDepreciationTypeLkUpKey.Enabled = show
        txtFirstYearDepreciationTypeLkUpKey.Required = show
        If show Then
            txtFirstYearDepreciationTypeLkUpKey.ValidCode = SasControls.ValidationCodes.NotValidated

        Else
            txtFirstYearDepreciationTypeLkUpKey.TextBoxText = "None"
            txtFirstYearDepreciationTypeLkUpKey.NewData(DBNull.Value, SU.LookUpValues.FirstYearDepreciationTypes.NotSet, SasControls.ValidationCodes.Valid)
        End If

        grpDepreciationAccounts.Enabled = show

        ControlEnabled(grdCredits, show)
        ControlEnabled(grdDebits, show)
    End Sub

    Private Sub ControlEnabled(ByVal grd As SasControls.SuGrid, ByVal Enabled As Boolean)

        grd.Enabled = Enabled
        If Not Enabled Then
            ' Emptying a grid when it is disabled leaves SaveCopy no rows to copy for that grid.
            grd.DeleteAllRows()
        End If

    End Sub

    Protected Sub FundFilters()

        ' An empty debit account clears the fund filter on both lookups. A chosen debit row limits
        ' both lookups to its fund. If text is present but there is no search row, the filters are
        ' left as they were.
        If txtChartOfAccountKeyDebits.TextBoxText = "" Then
            txtChartOfAccountKeyDebits.ColumnFilterClear(SU.Fields.FundKey.ToString)
            txtChartOfAccountKeyCredits.ColumnFilterClear(SU.Fields.FundKey.ToString)
        ElseIf txtChartOfAccountKeyDebits.SearchDataRow IsNot Nothing Then
            Dim f As String = EVDEREL.EVDERELStrings.StringValue(txtChartOfAccountKeyDebits.SearchDataRow, SU.Fields.FundKey.ToString)
            txtChartOfAccountKeyDebits.ColumnFilterAdd(SU.Fields.FundKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, f, True)
            txtChartOfAccountKeyCredits.ColumnFilterAdd(SU.Fields.FundKey.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, f, True)
        End If
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Runs before the base add handler, so the dependent controls and filters match the new
        ' record's state.
        DepreciationTypeShow()
        FundFilters()
        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        DepreciationTypeShow()
        FundFilters()
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub SaveCopy(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' The base copy runs first; each grid then copies its rows into the table it names
            ' within the edit dataset. Failures are logged, not rethrown.
            MyBase.SaveCopy(e)
            Me.grdCredits.DataCopyToTable(e.EditDataSet.Tables(grdCredits.DatasetTableName(e.EditDataSet)))
            Me.grdDebits.DataCopyToTable(e.EditDataSet.Tables(grdDebits.DatasetTableName(e.EditDataSet)))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)

        Try

            StatusMessage(Message, errorNumber <> 0, ErrorDetail)
            ' Only a zero error number opens the dialog, modally, for the saved row's subclass
            ' key; CInt throws on a DBNull key, and that exception is logged.
            If errorNumber = 0 Then
                Using r As New frmFaSubClassReplacementOptions
                    r.SubClassKey = CInt(dcMainDataControl.EditDataRow(SU.Fields.SubClassKey.ToString))
                    r.ShowDialog(Me)
                End Using
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try


    End Sub
End Class
