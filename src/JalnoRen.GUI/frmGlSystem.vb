' Keeps the General Ledger system settings in step with the screen's editors: each settings row's
' Account value is copied into the posting-type text box or into the required-accounts grid when a
' record is edited, and copied back when it is saved. Load sets the query parameters,
' FormLoadedDataView fetches the rows, and the edit and save hooks both call ScreenSaveEdit.
' ScreenSaveEdit picks a case per row by its Description, and FieldSaveEdit matches that row to a
' grid row by ExpandedDescription. Option Compare Text makes the Select Case matches and the
' account comparison ignore case.
Option Compare Text

Imports JalnoRen.SasControls
Imports EVDEREL
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELData
Imports EVDEREL.EVDERELControl
Imports EVDEREL.EVDERELDataTables
Imports SasBaseClasses.SasClasses
Imports NortaNix
Imports NortaNix.SU.LookUpValues
Imports NortaNix.SU.SystemDefaults
Imports NortaNix.SU.SystemFields
Imports NortaNix.SU.Procedures
Imports NortaNix.SU
Imports NortaNix.SU.Messages


<System.CLSCompliant(False)> _
Public Class frmGlSystem

    Private Sub frmGlSystem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Settings are selected for the current login and the module name "GeneralLedger".
        Me.SelectParameters = New System.Data.IDbDataParameter() {New System.Data.SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin), New System.Data.SqlClient.SqlParameter("@Module", Modules.GeneralLedger.ToString)}
        'Set the must enter fields controls that are on the form
        SetBusinessLayer(Me.panInner)
    End Sub

#Region "Data Control Events"
    'DataControl Edit Additional
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Call ScreenSaveEdit(False)
            ' Copying values into the editors changes controls, so the changed flag is cleared to
            ' keep the load from counting as an unsaved edit.
            Me.dcMainDataControl.DataIsChanged = False
        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    'DataControl Form Loaded Middle of DataView
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Me.dcMainDataControl.DataFind()   'Set filters ot all data
            Me.dcMainDataControl.SearchDataView = Me.dcMainDataControl.EditDataSet.Tables(0).DefaultView
        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs in Finally, so the loaded flag is recorded even when the fetch fails.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    'DataControl Save Additional
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Call ScreenSaveEdit(True)
            Me.dcMainDataControl.DataIsChanged = False
        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region "Save Section"
    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Try
            Dim DataView As New DataView()
            Dim accountMaskEdit As DataView
            ' This view has no filter, so every settings row is visited.
            DataView.Table = Me.dcMainDataControl.EditDataSet.Tables(0)
            ' A separate view over the grid's table is used so that the RowFilter set in
            ' FieldSaveEdit does not change the grid's own view.
            accountMaskEdit = New DataView(Me.grdRequiredAccounts.DataView.Table)
            For Each drv As DataRowView In DataView
                Select Case drv(Fields.Description.ToString).ToString
                    Case SystemFields.GL.PostingType.ToString
                        If bolSave Then     'save information
                            ' Posting type is the one setting held in a text box rather than a
                            ' grid row.
                            drv(Fields.Account.ToString) = txtPostingTypeLkUpKey.TextBoxText
                        Else
                            txtPostingTypeLkUpKey.TextBoxText = StringValue(drv.Row, Fields.Account.ToString)
                        End If
                    Case SystemFields.GL.JournalAccount.ToString, SystemFields.GL.CurrentProfitAndLossAccount.ToString, _
                        SystemFields.GL.RetainedEarningsAccount.ToString, SystemFields.GL.DepositSuspenseAccount.ToString, _
                        SystemFields.GL.DepositClearingAccount.ToString, SystemFields.GL.UnappliedPaymentAccount.ToString, _
                        SystemFields.GL.DiscountAccount.ToString, SystemFields.GL.ExpenseAccount.ToString, _
                        SystemFields.GL.RevenueAccount.ToString
                        FieldSaveEdit(bolSave, accountMaskEdit, drv, EVDERELData.SQLExpression(FriendlyName(drv(Fields.Description.ToString).ToString)), Fields.Name.ToString)
                    Case SystemFields.GL.CashAccount.ToString
                        FieldSaveEdit(bolSave, accountMaskEdit, drv, "'General Ledger Cash Account','Cash Account'", Fields.Name.ToString)
                        ' When loading, the matched grid row is relabelled "Cash Account". Both
                        ' names are in the filter list, so the row still matches on later loads
                        ' and saves.
                        If Not bolSave And accountMaskEdit.Count <> 0 Then accountMaskEdit.Item(0)(Fields.ExpandedDescription.ToString) = "Cash Account"
                    Case SystemFields.GL.UnappliedCashAccount.ToString
                        FieldSaveEdit(bolSave, accountMaskEdit, drv, "'General Ledger Cash Account','Cash Account'", Fields.AccountMask.ToString)
                    Case SystemFields.GL.PaymentAccount.ToString, SystemFields.GL.FixedAssetAccount.ToString, _
                        SystemFields.GL.AccumulatedDepreciationAccount.ToString, SystemFields.GL.DepreciationDefaultAccount.ToString, _
                        SystemFields.GL.UserDueFromAccount.ToString, SystemFields.GL.UserDueToAccount.ToString, SystemFields.GL.EncumberedAccount.ToString, _
                        SystemFields.GL.ExpenseType.ToString, SystemFields.GL.RevenueType.ToString
                        ' Turning "Type" into "Account" makes, for example, ExpenseType look up
                        ' the same grid row as ExpenseAccount. ExpenseType reads the AccountMask
                        ' column, while ExpenseAccount reads the Name column.
                        FieldSaveEdit(bolSave, accountMaskEdit, drv, EVDERELData.SQLExpression(FriendlyName(drv(Fields.Description.ToString).ToString.Replace("Type", "Account"))), Fields.AccountMask.ToString)
                End Select
            Next
            DataView.Dispose()
            Me.dcMainDataControl.DataIsChanged = False
        Catch Ex As Exception
            LogError(Ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Moves one value between a settings row and the first grid row whose ExpandedDescription is
    ''' in SystemFieldName. SystemFieldName must already be a quoted, comma-separated list usable
    ''' inside IN (...).
    ''' </summary>
    Private Sub FieldSaveEdit(ByVal bolSave As Boolean, ByRef dvMasks As DataView, ByRef drvSystem As DataRowView, ByVal SystemFieldName As String, ByVal ColumnName As String)
        Try
            dvMasks.RowFilter = Fields.ExpandedDescription.ToString + " in (" + SystemFieldName + ")"
            ' If no grid row matches, nothing is loaded or saved for this setting.
            If dvMasks.Count = 0 Then Exit Sub
            If bolSave Then     'save information
                Dim strAccount As String = EVDERELStrings.ToString(dvMasks(0)(ColumnName))
                ' A null account with a blank grid value is left null, so the row is not marked as
                ' modified.
                If drvSystem(Fields.Account.ToString) Is DBNull.Value And strAccount = "" Then Exit Sub
                If drvSystem(Fields.Account.ToString) Is DBNull.Value Then
                    drvSystem(Fields.Account.ToString) = strAccount
                ElseIf drvSystem(Fields.Account.ToString).ToString <> strAccount Then
                    drvSystem(Fields.Account.ToString) = strAccount
                End If
            Else    'load information
                ' Copies the stored account, DBNull included, into the grid cell.
                dvMasks(0)(ColumnName) = drvSystem(Fields.Account.ToString)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    Protected Overrides Sub RecordCancel()
        ' Cancel reruns the load path, which fetches the data again and resets the search view.
        Call FormLoadedDataView(True)
    End Sub


End Class
