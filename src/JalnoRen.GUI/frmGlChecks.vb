' Maintains check records on a form whose key is the check type, checking account and check
' number. Load ties those three controls together for validation. New records open fully editable,
' while existing ones unlock only when their row passes the batch, prepaid and print-status test.
' Searches first store filters built from the account and type boxes, then run the base search.
' Toolbar options save pending changes first, then either change check dates for a batch or export
' checks through a field-specification dataset. Option Compare Text makes string comparisons here,
' including the tool-key Select Case, case-insensitive.
Option Compare Text
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports System.Windows.Forms
Public Class frmGlChecks

    ''' <summary>
    ''' Sets the identity controls in index order type, account, number, and gives all three key
    ''' controls one shared dictionary, so validating any one of them can read the current values of
    ''' the other two.
    ''' </summary>
    Private Sub frmGlChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dtParameterScreen As Dictionary(Of SU.Fields, JalnoRen.SasControls.SuControlParent)
            SetBusinessLayer(panInner)
            TopControl = txtCheckTypeLkUpKey
            dcMainDataControl.IdentityControl(2) = txtCheckNumber
            dcMainDataControl.IdentityControl(1) = txtCheckingAccountKey
            dcMainDataControl.IdentityControl(0) = txtCheckTypeLkUpKey
            dtParameterScreen = New Dictionary(Of SU.Fields, JalnoRen.SasControls.SuControlParent)

            dtParameterScreen.Add(SU.Fields.CheckingAccountKey, txtCheckingAccountKey)
            dtParameterScreen.Add(SU.Fields.CheckTypeLkUpKey, txtCheckTypeLkUpKey)
            dtParameterScreen.Add(SU.Fields.CheckNumber, txtCheckNumber)

            txtCheckNumber.ValidationInformation = dtParameterScreen
            txtCheckingAccountKey.ValidationInformation = dtParameterScreen
            txtCheckTypeLkUpKey.ValidationInformation = dtParameterScreen

            SearchButtonProperties(cmdSearch)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Unlocks every key and detail control for a new check and seeds the print status with the New
    ''' lookup value. Focus moves to the amount and then the check type, so the cursor ends on the
    ''' check type.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Editable(True)
            txtPrintStatusLkUpKey.NewData(DBNull.Value, SU.LookUpValues.PrintStatuss.[New], ValidationCodes.ValidateAndLookup)
            txtJournalCode.ValidationInformation = -1
            Me.txtCheckAmount.Focus()
            txtCheckTypeLkUpKey.Focus()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' An existing check stays editable only when all three hold: no disbursement batch
            ' header (key 0), prepaid flag set, and print status other than Undelivered. A row
            ' with batch header key 12 is locked whatever its other values. And is used rather
            ' than AndAlso, so all three reads run every time.
            If EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.DisbursementBatchHeaderKey.ToString) = 0 And EVDEREL.EVDERELMisc.BooleanValue(e.SelectedDataRow, SU.Fields.PrepaidInd.ToString) = True And EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.PrintStatusLkupKey.ToString) <> SU.LookUpValues.PrintStatuss.Undelivered Then
                Editable(True)
            Else
                Editable(False)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the key, amount, entity and date controls together with the toolbar Delete tool. The
    ''' account and entity controls use Editable while the rest use Enabled. Print status, comment
    ''' and journal code are left as they are.
    ''' </summary>
    Private Sub Editable(ByVal bolEditable As Boolean)
        Try
            txtCheckingAccountKey.Editable = bolEditable
            txtCheckNumber.Enabled = bolEditable
            txtCheckTypeLkUpKey.Enabled = bolEditable
            txtCheckAmount.Enabled = bolEditable
            txtEntityKey.Editable = bolEditable
            txtClearedDate.Enabled = bolEditable
            txtCheckDate.Enabled = bolEditable
            txtVoidDate.Enabled = bolEditable

            barMenu.Tools("Delete").SharedProps.Enabled = bolEditable
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        MainSearch()
    End Sub
    ''' <summary>
    ''' Filters must be saved before the base search runs, or that search would use the previous
    ''' account and type criteria.
    ''' </summary>
    Protected Overrides Sub MainSearch()
        SearchFilters()
        MyBase.MainSearch()
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' Pending edits are resolved first, and a Cancel from the save prompt stops both
            ' options before any work is done.
            If MaintSave(True, True, False) = DialogResult.Cancel Then Return
            Select Case e.Tool.Key
                Case frmMaint.Tools.ChangeCheckDateForBatch.ToString
                    ' The current record is cleared before the batch dialog opens. Afterward, both
                    ' search views are set to Nothing, dropping the results held from before the
                    ' dialog changed check dates.
                    dcMainDataControl.DataNew()
                    Dim frmChangeCheckDate As New frmGlChangeCheckDate
                    SubFormPermission(frmChangeCheckDate)
                    frmChangeCheckDate.ShowDialog(Me)
                    frmChangeCheckDate.Dispose()
                    dcMainDataControl.SearchDataView = Nothing
                    txtCheckNumber.SearchDataView = Nothing
                Case frmMaint.Tools.Export.ToString
                    ExportChecks()
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds an export layout in code: one specification row for this form and the Checks table,
    ''' then one field row per output column. Check number and check amount are the only rows
    ''' passing True in the slot that FileImportFields fills from each control's Required flag.
    ''' </summary>
    Private Sub ExportChecks()
        Try
            Dim dsFileImport As New dsImport
            FileImportAdditionalValues(dsFileImport, frmMaint.Tools.Export.ToString)
            dsFileImport.ImportSpecificationsAddRow(FormKey, False, FormText, SU.Tables.Checks.ToString)

            dsFileImport.ImportSpecificationFieldsAddRow(False, SU.Tables.Checks.ToString, "VoidIndicator", "", "Void Indicator", "", EditTypes.Alpha, 0, 1, "", False)
            dsFileImport.ImportSpecificationFieldsAddRow(False, SU.Tables.Checks.ToString, "NotVoidIndicator", "", "Not Void Indicator", "", EditTypes.Alpha, 1, 1, "", False)
            dsFileImport.ImportSpecificationFieldsAddRow(False, SU.Tables.Checks.ToString, "BankNumber", "", "Bank Number", "", EditTypes.Alpha, 2, 30, "", False)
            dsFileImport.ImportSpecificationFieldsAddRow(False, SU.Tables.Checks.ToString, SU.Fields.AccountNumber.ToString, "", "Account Number", "", EditTypes.Alpha, 3, 30, "", False)
            dsFileImport.ImportSpecificationFieldsAddRow(True, SU.Tables.Checks.ToString, SU.Fields.CheckNumber.ToString, "", "Check Number", "", EditTypes.Numeric, 4, 9, "", False)
            dsFileImport.ImportSpecificationFieldsAddRow(False, SU.Tables.Checks.ToString, SU.Fields.CheckDate.ToString, "", "Check Date", "", EditTypes.Date, 4, 10, "", False)
            dsFileImport.ImportSpecificationFieldsAddRow(True, SU.Tables.Checks.ToString, SU.Fields.CheckAmount.ToString, "", "Check Amount", "", EditTypes.Numeric, 4, 14, "", False)
            dsFileImport.ImportSpecificationFieldsAddRow(False, SU.Tables.Checks.ToString, SU.Fields.VendorName.ToString, "", "Vendor Name", "", EditTypes.Alpha, 3, 50, "", False)

            Dim frmFileImport As New frmGlExportChecks
            frmFileImport.BusLayer = BusLayer
            frmFileImport.[Module] = [Module]
            SubFormPermission(frmFileImport)
            frmFileImport.FormText = "Export Checks"
            ' These parameters repeat the form key, the export (not import) flag and the Checks
            ' table name used for the specification row above, so the dialog selects the same
            ' specification.
            frmFileImport.SelectParameters = New SqlParameter() {New SqlParameter("@FormKey", FormKey), New SqlParameter("@Import", False), New SqlParameter("@TableName", SU.Tables.Checks.ToString)}
            frmFileImport.BatchDataRow = BatchDataRow
            frmFileImport.ImportDataTableName = SU.Tables.Checks
            frmFileImport.ImportDataset = dsFileImport
            frmFileImport.ImportIdFieldName = IdFieldName
            SubFormPermission(frmFileImport)
            frmFileImport.ShowDialog(Me)
            frmFileImport.Dispose()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Adds the account, number, date and amount fields with their controls' own Required flags.
    ''' The entity is never required. The comment goes five positions past the offset, so an offset
    ''' of 10 puts it at 15.
    ''' </summary>
    Protected Overrides Sub FileImportFields(ByVal ParentControl As System.Windows.Forms.Control, ByVal dsImportSpecs As Business.dsImport, ByVal VisiblePositionOffset As Integer)
        dsImportSpecs.ImportSpecificationFieldsAddRow(txtCheckingAccountKey.Required, txtCheckingAccountKey, VisiblePositionOffset)
        dsImportSpecs.ImportSpecificationFieldsAddRow(txtCheckNumber.Required, txtCheckNumber, VisiblePositionOffset)
        dsImportSpecs.ImportSpecificationFieldsAddRow(txtCheckDate.Required, txtCheckDate, VisiblePositionOffset)
        dsImportSpecs.ImportSpecificationFieldsAddRow(txtCheckAmount.Required, txtCheckAmount, VisiblePositionOffset)

        dsImportSpecs.ImportSpecificationFieldsAddRow(False, txtEntityKey, VisiblePositionOffset)
        dsImportSpecs.ImportSpecificationFieldsAddRow(txtComment.Required, txtComment, VisiblePositionOffset + 5)

    End Sub
    ''' <summary>
    ''' Places the four entity-master name and ID fields at the entity key's TabIndex plus 1 through
    ''' 4, so a key at TabIndex 7 yields positions 8, 9, 10 and 11. The Federal ID uses the
    ''' social-security edit type that inserts dashes. Always reports True.
    ''' </summary>
    Protected Overrides Function FileImportEntityFields(ByVal dsImportSpecs As dsImport) As Boolean
        dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.EntityMasters.ToString, SU.Fields.LegalBusinessName.ToString, SU.Fields.None.ToString, "Legal Business Name", "", EditTypes.Alpha, txtEntityKey.TabIndex + 1, 75, "", False)
        dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.EntityMasters.ToString, SU.Fields.LastName.ToString, SU.Fields.None.ToString, "Last Name", "", EditTypes.Alpha, txtEntityKey.TabIndex + 2, 40, "", False)
        dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.EntityMasters.ToString, SU.Fields.FirstName.ToString, SU.Fields.None.ToString, "First Name", "", EditTypes.Alpha, txtEntityKey.TabIndex + 3, 30, "", False)
        dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.EntityMasters.ToString, SU.Fields.FederalID.ToString, SU.Fields.None.ToString, "Federal ID", "", EditTypes.SocialSecurity_Insert_Dashes, txtEntityKey.TabIndex + 4, 12, "", False)
        Return True
    End Function
    ''' <summary>
    ''' The empty cases leave the function at its default False, so cleared date, void date and
    ''' check type are left out of imports. Every other field defers to the base rule. If the base
    ''' call throws, the error is logged and the result stays at its default.
    ''' </summary>
    Protected Overrides Function FileImportControls(ByVal ctl As Interfaces.ISasControls) As Boolean
        Try
            Select Case ctl.DataFieldName
                Case SU.Fields.ClearedDate
                Case SU.Fields.VoidDate
                Case SU.Fields.CheckTypeLkUpKey
                Case Else
                    FileImportControls = MyBase.FileImportControls(ctl)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Starts from the filters already held by the data control and marks the search settings as
    ''' unsaved. Any exception is swallowed silently, so MainSearch still goes on to the base
    ''' search.
    ''' </summary>
    Private Sub SearchFilters()
        Try
            Dim SearchColumnFilters As ColumnFilter() = dcMainDataControl.SearchColumnFilters
            dcMainDataControl.SearchSettingsSaved = False
            ' An empty account box removes the CheckingAccountID filter. A value such as 1001 adds
            ' an Equals filter on CheckingAccountID with 1001.
            If txtCheckingAccountKey.TextBoxText = "" Then
                SearchColumnFilters = JalnoRen.SasControls.SharedFunctions.SearchColumnFiltersRemove(SearchColumnFilters, SU.Fields.CheckingAccountID.ToString)
            Else
                SearchColumnFilters = JalnoRen.SasControls.SharedFunctions.SearchColumnFiltersAdd(SearchColumnFilters, SU.Fields.CheckingAccountID.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText, True)
            End If
            ' The check type box drives the CheckType column the same way, so a cleared box drops
            ' that criterion instead of searching for an empty value.
            If txtCheckTypeLkUpKey.TextBoxText = "" Then
                SearchColumnFilters = JalnoRen.SasControls.SharedFunctions.SearchColumnFiltersRemove(SearchColumnFilters, SU.Fields.CheckType.ToString)
            Else
                SearchColumnFilters = JalnoRen.SasControls.SharedFunctions.SearchColumnFiltersAdd(SearchColumnFilters, SU.Fields.CheckType.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtCheckTypeLkUpKey.TextBoxText, True)
            End If
            ' Stores the rebuilt filter array, with Nothing for the second argument, so the base
            ' search that follows picks up these criteria.
            dcMainDataControl.SaveSearchSettings(SearchColumnFilters, Nothing, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
