Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Public Class frmFaAssetsAdjust
    Inherits JalnoRen.GUI.frmFaMaint

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmFaAssetsAdjust_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Return
        txtAssetKey.ProcedureSelect = ProcedureSelect
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        'If we only want to display data and not open sub-schedule
        'then set this BatchType to 0 and comment this function out.
        Me.BatchSet()
        bolFormDataIsLoaded = FormDataIsLoaded
    End Sub
    Protected Overrides Sub BatchEdit()
        BatchEdit(New JalnoRen.GUI.frmFaBatchAdjustAssets)
    End Sub
    Private Sub BatchSet()
        'This sub sets Batch variables(s) 
        BatchDataRow = BusLayer.GetDataRow(Procedures.Select.FabatchSetFaAdjustAsset.ToString, "@Key", BatchKey)
        Me.Text = "Adjust Assets - " & BatchDataRow(Fields.BatchName.ToString).ToString
        dcMainDataControl.BatchKey = BatchKey
        dcMainDataControl.BatchKeyName = Fields.BatchKey
        'Search only for this batch key.  If these next 4 lines are deleted all batches will be shown.
        SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Key", BatchKey)}
        txtAssetKey.ValidationInformation = BatchKey
        Me.SetBusinessLayer(panInner) 'Base form does not know about this usercontrol so set it here
        Me.Activate()
        Me.SetBusinessLayer(panInner) 'Base form does not know about this usercontrol so set it here
        ProcedureComboSearch = ProcedureSearch 'Autofill Combo Lookup Search is based on a select.
        dcMainDataControl.SearchDataViewRefresh() 'Load the SearchDataSet
        ' After the search data loads, the screen starts on a blank record.
        dcMainDataControl.DataNew()

    End Sub
    Protected Overrides Sub RecordDelete()
        'This is called in response to a user's request to Delete a record.
        'This is SasForm responsibility to confirm.  If data has already
        'been loaded we need to look at the DataSet and set a  Filter so 
        'that our UserControl contains only relevant rows.

        Dim dv As New DataView
        'By adding a Delete row to faAssetsAdjust we will trigger update trigger to delete shadow shcedule

        dv.Table = dcMainDataControl.EditDataSet.Tables(Tables.FaAdjust.ToString & SU.AdditionalSelectInfo.ExtraTable.ToString)
        ' Only this batch's adjustment rows are deleted. Rows from other batches in the same table
        ' stay.
        dv.RowFilter = Fields.BatchKey.ToString & "=" & BatchKey.ToString
        dv.RowStateFilter = DataViewRowState.CurrentRows

        ' Always delete item 0: a deleted row leaves the CurrentRows view, so the count drops each
        ' pass and the loop ends when none are left.
        While dv.Count > 0
            dv.Item(0).Delete()
            'Saving here would save each delete. Do it below, outside of loop.
        End While


        dv = New DataView
        dv.Table = dcMainDataControl.EditDataSet.Tables(Tables.FaAdjust.ToString & SU.AdditionalSelectInfo.ContinuedExtraTable.ToString)
        'BatchKey Filter must be appended.
        dv.RowFilter = Fields.BatchKey.ToString & "=" & BatchKey.ToString
        dv.RowStateFilter = DataViewRowState.CurrentRows
        Dim drvDepreciation As DataRowView
        ' Same front-of-view delete as above, for the replacement cost table.
        While dv.Count > 0 'Means there is a row in that table
            drvDepreciation = dv.Item(0)
            'ddCurrentPeriod and ddAnyPeriod has SQL trigger to create A with D type transactions.
            drvDepreciation.Delete()
        End While

        Dim results As UpdateResults
        ' A single save after both loops sends every delete together.
        results = BusLayer.SaveDataset(Me, dcMainDataControl)
        ' The screen only resets to a new record when the save succeeds. SaveDone runs either way.
        If results.ErrorNumber = 0 Then RecordNew(Tools.Delete.ToString)
        Me.SaveDone(results)
        dcMainDataControl.SearchDataViewRefresh()

        ' Only a modal screen with CloseIfModal set closes after the delete. FormIsClosing is set
        ' before Close.
        If Me.Modal And CloseIfModal Then
            MyBase.FormIsClosing = True
            Me.Enabled = False
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' If no row matches, the function falls off the end and returns False. An exception also
    ''' returns False, so the asset passes this check.
    ''' </summary>
    Private Function FindUnposted(ByVal dt As DataTable) As Boolean
        Try
            Dim dr As DataRow
            For Each dr In dt.Rows
                ' Unposted rows of this batch are ignored. The first unposted row from another
                ' batch fails the asset key.
                If CBool(dr.Item(Fields.Posted.ToString)) = False And CInt(dr.Item(Fields.BatchKey.ToString)) <> BatchKey Then
                    Me.txtAssetKey.ValidationChange("This Asset has unposted transactions in " & dr.Item(Fields.BatchName.ToString).ToString, "", ValidationCodes.FailedSupportingCheck, True)
                    Return True
                End If
            Next dr
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ' An asset with unposted entries in another batch loads nothing here, and the base
            ' EditAdditional is skipped.
            If Not ValidateAdditional() Then Return
            Dim ds As DataView
            Dim sTableName As String
            Dim dtMaximumDepreciation As DateTime
            Dim decMonthDepreciationAmount As Decimal
            Dim decCurrentYear As Decimal
            sTableName = Tables.FaAdjust.ToString & SU.AdditionalSelectInfo.ExtraTable.ToString
            ds = New DataView
            ds.Table = dcMainDataControl.EditDataSet.Tables(sTableName)
            ' Sorted newest first, so item 0 is the latest ProcessMonth and then the latest
            ' AdjustProcessMonth.
            ds.Sort = Fields.ProcessMonth.ToString & " DESC, " & Fields.AdjustProcessMonth.ToString & " DESC"
            txtDepreciationAccumulated.SearchDataView = ds
            If txtDepreciationAccumulated.SearchDataView.Table.Rows.Count > 0 Then
                ' This is the NewDepreciation total over all batches for rows where Monthly is 0.
                decCurrentYear = EVDERELData.DataTableTotal(dcMainDataControl.EditDataSet.Tables(sTableName), Fields.Monthly.ToString & "=0", Fields.NewDepreciation.ToString)
                ' This is the same total, limited to rows of this batch.
                decMonthDepreciationAmount = EVDERELData.DataTableTotal(dcMainDataControl.EditDataSet.Tables(sTableName), Fields.Monthly.ToString & "=0 And " & Fields.BatchKey.ToString & "=" & BatchKey.ToString, Fields.NewDepreciation.ToString)
                dtMaximumDepreciation = CDate(txtDepreciationAccumulated.SearchDataView.Item(0).Item(Fields.ProcessMonth.ToString))
                txtDepreciationCurrentYear.LabelText = "Depreciation " & EVDERELDates.Format(dtMaximumDepreciation, "MM/yyyy")
                ' Sums Monthly=0 rows whose ProcessMonth equals the first day of the latest month
                ' found.
                txtDepreciationCurrentYear.ChangeData(EVDERELData.DataTableTotal(dcMainDataControl.EditDataSet.Tables(sTableName), Fields.Monthly.ToString & "=0 And " & Fields.ProcessMonth.ToString & "='" & dtMaximumDepreciation.ToString("MM/01/yyyy") & "'", Fields.NewDepreciation.ToString), ValidationCodes.DatabaseCheck)
                txtDepreciationAccumulated.ChangeData(decCurrentYear, ValidationCodes.DatabaseCheck)
                ' This is accumulated depreciation without this batch's own entry. With 1,500.00
                ' in total and 200.00 from this batch, PreviousText becomes "1,300.00".
                txtDepreciationAccumulated.PreviousText = (decCurrentYear - decMonthDepreciationAmount).ToString("###,##0.00")
            Else
                txtDepreciationCurrentYear.LabelText = "Depreciation (none)"
                txtDepreciationCurrentYear.TextBoxText = ""
                txtDepreciationAccumulated.TextBoxText = ""
                txtDepreciationAccumulated.PreviousText = "0"
            End If
            txtDepreciationAccumulated.ValidCode = ValidationCodes.DatabaseCheck
            txtDepreciationAccumulated.OriginalText = txtDepreciationAccumulated.PreviousText
            sTableName = Tables.FaAdjust.ToString & SU.AdditionalSelectInfo.ContinuedExtraTable.ToString
            ds = New DataView
            ds.Table = dcMainDataControl.EditDataSet.Tables(sTableName)
            ds.Sort = Fields.ProcessMonth.ToString & " DESC, " & Fields.AdjustProcessMonth.ToString & " DESC"
            txtReplacementCost.SearchDataView = ds
            If txtReplacementCost.SearchDataView.Table.Rows.Count > 0 Then
                txtReplacementCost.LabelText = "Replacement Cost " & EVDERELDates.Format(txtReplacementCost.SearchDataView()(0)(Fields.ProcessMonth.ToString), "MM/yyyy")
                txtReplacementCost.ChangeData(txtReplacementCost.SearchDataView()(0)(Fields.NewDepreciation.ToString), ValidationCodes.DatabaseCheck)
                ' A replacement cost entry later than this batch's process month locks the field
                ' and shows a warning.
                If CDate(txtReplacementCost.SearchDataView()(0)(Fields.ProcessMonth.ToString)) > CDate(BatchDataRow(Fields.ProcessMonth.ToString)) Then
                    Me.txtReplacementCost.TextBoxReadOnly = True
                    txtReplacementCost.ValidationMessageWarning = "There is already a replacement cost entry with a later processing month."
                Else
                    Me.txtReplacementCost.TextBoxReadOnly = False
                    txtReplacementCost.ValidationMessageWarning = ""
                End If
            Else
                txtReplacementCost.TextBoxText = ""
                txtReplacementCost.LabelText = "Replacement Cost (none)"
                Me.txtReplacementCost.TextBoxReadOnly = False
            End If
            ' The loaded value is kept as the original so SaveAdditional can tell whether the user
            ' changed it.
            txtReplacementCost.PreviousText = txtReplacementCost.TextBoxText
            txtReplacementCost.OriginalText = txtReplacementCost.TextBoxText
            txtReplacementCost.ValidCode = ValidationCodes.DatabaseCheck
            MyBase.EditAdditional(e)
        Catch ex As Exception
            'for this one we really shouldn't prevent the user from doing anything.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Loading these values must not count as a user edit, even when loading fails.
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            txtDepreciationAccumulated.BusLayer.SaveAdditionalValues(txtDepreciationAccumulated, Nothing)
            ' Replacement cost is saved only when it differs from the loaded value. Accumulated
            ' depreciation is always saved.
            If EVDERELNumbers.DecimalValue(txtReplacementCost.OriginalText) <> txtReplacementCost.TextBoxValue Then txtReplacementCost.BusLayer.SaveAdditionalValues(txtReplacementCost, Nothing)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)
        ' This repeats the unposted check at save time, so a failing asset cannot be saved.
        If Not ValidateAdditional() Then dcMainDataControl.DataValid = False
    End Sub
    Private Function ValidateAdditional() As Boolean
        'Make sure the assets isn't already being processed in an unposted FaAdjustType replacement cost batch.
        ' The only good way to do this is with a stored procedure. 
        If FindUnposted(dcMainDataControl.EditDataSet.Tables(Tables.FaAdjust.ToString & SU.AdditionalSelectInfo.ExtraTable.ToString)) Then Return False
        If FindUnposted(dcMainDataControl.EditDataSet.Tables(Tables.FaAdjust.ToString & SU.AdditionalSelectInfo.ContinuedExtraTable.ToString)) Then Return False
        Return True
    End Function
    Private Sub txtAssetKey_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtAssetKey.SearchClick
        ' Pending changes are saved first. The search opens unless the user cancels.
        If MaintSave(True, False, False) <> DialogResult.Cancel Then txtAssetKey.SearchScreen()
    End Sub

    Private Sub txtDepreciationAccumulated_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDepreciationAccumulated.TextBoxValidated
        ' The limit applies only to user entry, not to values set from the database.
        If e.ValidateCode = ValidationCodes.SasControlEntry Then
            ' A value equal to MaximumDepreciation is allowed. Only a larger value fails.
            If txtDepreciationAccumulated.TextBoxValue > EVDERELNumbers.DecimalValue(dcMainDataControl.EditDataRow, "MaximumDepreciation") Then
                txtDepreciationAccumulated.ValidationChange("Depreciation exceeds Total Cost minus Salvage Value", "", ValidationCodes.FailedSupportingCheck, True)
                dcMainDataControl.DataValid = False
            End If
        End If
    End Sub
End Class
