' Drives the accounts payable menu: on load it creates the AP business layer and hands barMenu to
' the base menu as mainMenuBar, then the base class calls the overrides here to fill alerts and
' report tools, set report defaults, decide which child-form tools are shown and open forms when a
' tool is clicked. Each open path first asks ShowLoadedForm about a form name and constructs a new
' form only when that call returns False. Check-cycle forms close one another before a new one
' opens. ReportList and ReportParametersSet share the saved batch settings ApSelectBatch and
' ApCheckBatch. Option Compare Text makes every string = and Select Case match below
' case-insensitive.
Option Compare Text

Imports NortaNix
Imports EVDEREL

<CLSCompliant(False)> _
Partial Public Class frmAPMenu

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Form Events "

    ''' <summary>
    ''' When this menu closes, it asks ShowLoadedForm for the master menu by its form Name so
    ''' control goes back there; the Boolean result is ignored.
    ''' </summary>
    Private Sub frmAPMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ShowLoadedForm(frmSuMasterMenu.Name)

    End Sub

    ''' <summary>
    ''' Runs before the overrides that read _BusLayer, such as AlertsLoad, ChildFormVisible and the
    ''' SMTP and transfer-path reads, so they depend on this handler having succeeded. A failure is
    ''' logged under this method's name, and then neither _BusLayer nor mainMenuBar is assigned by
    ''' this call.
    ''' </summary>
    Private Sub frmAPMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            _BusLayer = New Business.AccountsPayable
            ' Gives the base class the designer's barMenu as mainMenuBar.
            mainMenuBar = barMenu
        Catch eLoad As Exception
            LogError(eLoad, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

#End Region

#Region " Overrides "

    ''' <summary>
    ''' Adds at most one AP alert line to the links sheet before the base alerts. With Row 3 and two
    ''' requisitions, row 3 gets the alert and the base call starts at row 4. With none, nothing is
    ''' written and the base call starts at row 3.
    ''' </summary>
    Protected Overrides Sub AlertsLoad(ByVal LinksSpreadSheet As FarPoint.Win.Spread.FpSpread, ByVal Row As Integer, ByVal Column As Integer)

        ' The current user's key is passed as @Key, so the count depends on who is signed in.
        Dim paramKeys() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@Key", SystemSettings.CurrentUserKey)}
        ' IntegerValue turns the scalar into an Integer, and any result it gives as 0 or less adds
        ' no alert.
        Dim RequisitionsToApprove As Integer = EVDERELNumbers.IntegerValue(_BusLayer.ExecuteScalar(SU.Procedures.Select.RequisitionsToApprove.ToString, paramKeys))

        If RequisitionsToApprove > 0 Then
            With LinksSpreadSheet.ActiveSheet
                .Cells(Row, Column).Text = "You have " & RequisitionsToApprove.ToString & " requisition(s) awaiting approval."
                ' The Tag is FORMKEY: followed by the numeric value of the APRequisitionApproval
                ' enum. It ties the cell to the same form that RequisitionOpts opens for the
                ' RequisitionApproval tool.
                .Cells(Row, Column).Tag = "FORMKEY:" & CInt(SU.Forms.APRequisitionApproval).ToString
                ' Row is ByVal, so this increment only moves where the base class begins writing.
                ' The caller's own row value is unchanged.
                Row += 1
            End With
        End If

        ' The base alerts run every time, whether or not an AP alert was written.
        MyBase.AlertsLoad(LinksSpreadSheet, Row, Column)

    End Sub

    ''' <summary>
    ''' Sorts report rows into the two AP check report menus by category text and sends every other
    ''' category to the base class.
    ''' </summary>
    Protected Overrides Sub ReportsLoad(ByRef intRptToolNum As Integer, ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal KeyPrefix As String, ByVal Category As String, ByVal drReports As DataRow, ByVal intImage As Integer)

        ' Static locals keep their values between calls on this form instance. The first pre-check
        ' row becomes tool PreCheckReport1 with index 1, the second PreCheckReport2, and so on.
        ' The pre and post counters advance independently.
        Static intPreRptToolNum As Integer = 0
        Static intPostRptToolNum As Integer = 0

        Dim ReportName As String

        ' The category text picks the branch. Under Option Compare Text a category that differs
        ' only in letter case still matches.
        ReportName = drReports(SU.Fields.ReportCategory.ToString).ToString

        If ReportName = "Pre-Check Reports (AP)" Then

            ' The parent tool's Tag is overwritten for each matching row, so after loading it
            ' holds the parameter type key of the last pre-check row read.
            MenuBar.Tools(Tools.PreCheckReports.ToString).SharedProps.Tag = drReports(SU.Fields.ReportParameterTypeKey.ToString)

            intPreRptToolNum += 1
            ' The new tool goes under the PreCheckReports parent with the row's caption and layout
            ' key. The incrementing counter keeps each generated key distinct.
            MenuBarToolAdd(MenuBar, "PreCheckReport" & intPreRptToolNum.ToString, drReports(SU.Fields.Caption.ToString).ToString, "Reports", drReports(SU.Fields.ReportLayoutKey.ToString), intImage, Tools.PreCheckReports.ToString, intPreRptToolNum)

        ElseIf ReportName = "Post-Check Reports (AP)" Then

            MenuBar.Tools(Tools.PostCheckReports.ToString).SharedProps.Tag = drReports(SU.Fields.ReportParameterTypeKey.ToString)

            intPostRptToolNum += 1
            ' Same scheme for post-check rows, under the PostCheckReports parent with
            ' PostCheckReport keys.
            MenuBarToolAdd(MenuBar, "PostCheckReport" & intPostRptToolNum.ToString, drReports(SU.Fields.Caption.ToString).ToString, "Reports", drReports(SU.Fields.ReportLayoutKey.ToString), intImage, Tools.PostCheckReports.ToString, intPostRptToolNum)

        Else
            ' This is the only branch that passes intRptToolNum on. The two AP branches leave the
            ' caller's counter untouched.
            MyBase.ReportsLoad(intRptToolNum, MenuBar, KeyPrefix, Category, drReports, intImage)
        End If

    End Sub

    ''' <summary>
    ''' For either check report parent, defaults come from the batch settings that ReportList saves.
    ''' BatchSearch reads ApSelectBatch and CheckSearch reads ApCheckBatch, and both are applied
    ''' whichever of the two menus was used. Any other tool key falls through to the base class.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults, ByVal MenuToolKey As String)

        Select Case MenuToolKey

            Case Tools.PreCheckReports.ToString, Tools.PostCheckReports.ToString

                ' These calls use the three-argument ReportParametersSet overload, not this
                ' two-argument override, so they do not recurse.
                ReportParametersSet(ReportDefaults, SU.RwParameterTypes.BatchSearch, Business.dsSavedSettings.Fields.ApSelectBatch)
                ReportParametersSet(ReportDefaults, SU.RwParameterTypes.CheckSearch, Business.dsSavedSettings.Fields.ApCheckBatch)

                ' The radio-button parameter is preset by its caption text, Primary Address.
                ReportDefaults.SetValues(SU.RwParameterTypes.RadioButtonSelection, "Primary Address")

            Case Else
                MyBase.ReportParametersSet(ReportDefaults, MenuToolKey)
        End Select

    End Sub

#Region " Form Visible Procedures "

    ''' <summary>
    ''' Maps a child form name to its menu tool and shows or hides that tool inside its group. Known
    ''' names return OptionVisible and unknown names return False. If ToolShow or a settings read
    ''' throws, the error is logged and OptionVisible is still returned.
    ''' </summary>
    Protected Overrides Function ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean) As Boolean

        Try

            Select Case FormName
                Case SU.Forms.Invoices.ToString
                    ToolShow(barMenu, Tools.Invoices.ToString, Tools.DataEntry.ToString, OptionVisible)

                Case SU.Forms.PurchaseOrders.ToString
                    ToolShow(barMenu, Tools.PurchaseOrders.ToString, Tools.DataEntry.ToString, OptionVisible)

                Case SU.Forms.SelectInvoicesToPay.ToString
                    ToolShow(barMenu, Tools.SelectInvoicesToPay.ToString, Tools.CheckCycle.ToString, OptionVisible)

                Case SU.Forms.Checks.ToString
                    ToolShow(barMenu, Tools.Checks.ToString, Tools.CheckCycle.ToString, OptionVisible)

                Case SU.Forms.EmailDirectDepositStubs.ToString
                    ToolShow(barMenu, Tools.EmailDirectDepositStubs.ToString, Tools.CheckCycle.ToString, OptionVisible)

                    ' If visible and users SMTP Server disabled then disable menu item 
                    If OptionVisible AndAlso EVDERELMisc.ToBoolean(_BusLayer.SystemDataRead(SU.SystemFields.AP.UseSmtpServer.ToString, SU.LookUpValues.Modules.AP)) = False Then
                        barMenu.Tools(Tools.EmailDirectDepositStubs.ToString).SharedProps.Enabled = False
                    End If

                Case SU.Forms.DirectDepositStubs.ToString
                    ToolShow(barMenu, Tools.DirectDepositStubs.ToString, Tools.CheckCycle.ToString, OptionVisible)

                Case SU.Forms.APDirectDeposit.ToString
                    ' One form name drives two tools here, the create tool under CheckCycle and
                    ' the recreate tool under Options, because both open frmApDirectDeposit.
                    ToolShow(barMenu, Tools.CreateDirectDeposit.ToString, Tools.CheckCycle.ToString, OptionVisible)
                    ToolShow(barMenu, Tools.RecreateDirectDeposit.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APAutoPayStubs.ToString
                    ToolShow(barMenu, Tools.AutoPayStubs.ToString, Tools.CheckCycle.ToString, OptionVisible)

                Case SU.Forms.UpdateChecks.ToString
                    ToolShow(barMenu, Tools.UpdateChecks.ToString, Tools.CheckCycle.ToString, OptionVisible)

                Case SU.Forms.APChecks.ToString
                    ' This ToolShow overload takes two group keys, CheckOptions then Options. The
                    ' four check-maintenance cases here use it, and so do the four direct deposit
                    ' cases below with DirectDepositOptions.
                    ToolShow(barMenu, Tools.ChecksFileMaintenance.ToString, Tools.CheckOptions.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APRenumberChecks.ToString
                    ToolShow(barMenu, Tools.RenumberChecks.ToString, Tools.CheckOptions.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APReprintCheck.ToString
                    ToolShow(barMenu, Tools.ReplaceReprintChecks.ToString, Tools.CheckOptions.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APVoidChecks.ToString
                    ToolShow(barMenu, Tools.VoidChecks.ToString, Tools.CheckOptions.ToString, Tools.Options.ToString, OptionVisible)


                Case SU.Forms.APCancelReqs.ToString
                    ToolShow(barMenu, Tools.CancelOutstandingReqs.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APRequisitionRenumber.ToString
                    ToolShow(barMenu, Tools.RenumberRequisitions.ToString, Tools.Requisitions.ToString, OptionVisible)

                Case SU.Forms.APRequisitionEntry.ToString
                    ToolShow(barMenu, Tools.RequisitionEntry.ToString, Tools.Requisitions.ToString, OptionVisible)

                Case SU.Forms.APRequisitionInquiry.ToString
                    ToolShow(barMenu, Tools.RequisitionInquiry.ToString, Tools.Requisitions.ToString, OptionVisible)

                Case SU.Forms.APRequisitionOptions.ToString
                    ToolShow(barMenu, Tools.RequisitionOptions.ToString, Tools.Requisitions.ToString, OptionVisible)

                Case SU.Forms.APRequisitionApproval.ToString
                    ToolShow(barMenu, Tools.RequisitionApproval.ToString, Tools.Requisitions.ToString, OptionVisible)

                Case SU.Forms.APRequisitionStatus.ToString
                    ToolShow(barMenu, Tools.RequisitionStatus.ToString, Tools.Requisitions.ToString, OptionVisible)


                Case SU.Forms.APBoardReportSetup.ToString
                    ToolShow(barMenu, Tools.BoardReportSetup.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APCheckSetup.ToString
                    ToolShow(barMenu, Tools.CheckSetup.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APCostCenters.ToString
                    ToolShow(barMenu, Tools.CostCenters.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APCommentTypes.ToString
                    ToolShow(barMenu, Tools.CustomFields.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APLabelSetup.ToString
                    ToolShow(barMenu, Tools.LabelSetup.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APPurchaseOrderFormat.ToString
                    ToolShow(barMenu, Tools.POFormatSetup.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APShipTo.ToString
                    ToolShow(barMenu, Tools.ShipToAddress.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APSystem.ToString
                    ToolShow(barMenu, Tools.SystemFile.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APVendorGroups.ToString
                    ToolShow(barMenu, Tools.VendorGroups.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APVendors.ToString
                    ToolShow(barMenu, Tools.Vendors.ToString, Tools.Maintenance.ToString, OptionVisible)

                Case SU.Forms.APVoucherJacketSetup.ToString
                    ToolShow(barMenu, Tools.VoucherJacketSetup.ToString, Tools.Options.ToString, OptionVisible)


                Case SU.Forms.APCheckingAccounts.ToString
                    ' Same two-level pattern as the check cases, with DirectDepositOptions as the
                    ' inner group under Options.
                    ToolShow(barMenu, Tools.CheckingAccounts.ToString, Tools.DirectDepositOptions.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APDirectDepositBanks.ToString
                    ToolShow(barMenu, Tools.DirectDepositBanks.ToString, Tools.DirectDepositOptions.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APDirectDepositDebitRecords.ToString
                    ToolShow(barMenu, Tools.DirectDepositDebitRecords.ToString, Tools.DirectDepositOptions.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APDirectDepositPrenote.ToString
                    ToolShow(barMenu, Tools.DirectDepositPrenotification.ToString, Tools.DirectDepositOptions.ToString, Tools.Options.ToString, OptionVisible)


                Case SU.Forms.APPOClear.ToString
                    ToolShow(barMenu, Tools.ClearOutstandingPOs.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APEmailPurchaseOrders.ToString
                    ToolShow(barMenu, Tools.EmailPurchaseOrders.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APExpenseOutstandingPayables.ToString
                    ToolShow(barMenu, Tools.ExpenseOutstandingPayables.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APPOInquiry.ToString
                    ToolShow(barMenu, Tools.PurchaseOrderInquiry.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APPORenumber.ToString
                    ToolShow(barMenu, Tools.RenumberPurchaseOrders.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APInquiry.ToString
                    ToolShow(barMenu, Tools.VendorInquiry.ToString, Tools.Options.ToString, OptionVisible)

                Case SU.Forms.APInvoicesVoid.ToString
                    ToolShow(barMenu, Tools.VoidInvoices.ToString, Tools.Options.ToString, OptionVisible)


                Case SU.Forms.APInvoiceTransfer.ToString
                    ' The invoice transfer tool is touched only when the AP transfer path setting
                    ' reads back non-empty. Otherwise its visibility is left as it was, though
                    ' OptionVisible is still returned.
                    If _BusLayer.SystemDataRead(SU.SystemFields.AP.IvTransferPath.ToString, SU.LookUpValues.Modules.AP) <> String.Empty Then
                        ToolShow(barMenu, Tools.InvoiceTransfer.ToString, Tools.Options.ToString, OptionVisible)
                    End If


                Case SU.Forms.Vendor1099s.ToString
                    ToolShow(barMenu, Tools.Vendor1099s.ToString, Tools.GovernmentReporting.ToString, OptionVisible)

                Case Else
                    ' Returning here skips the final Return, so an unhandled name gives False
                    ' whatever OptionVisible was.
                    Return False
            End Select

        Catch eShowForm As Exception
            LogError(eShowForm, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

        Return OptionVisible

    End Function

#End Region

    ''' <summary>
    ''' Opens the invoice or purchase order batch entry form. When ShowLoadedForm returns True no
    ''' form is built, and frmData reaches ShowForm as Nothing, which also happens for a key with no
    ''' case. A new form gets DataEntry permission for the AP module before it is shown.
    ''' </summary>
    Protected Overrides Sub DataEntryOpts(ByVal ToolKey As String)

        Dim frmData As frmMaint = Nothing

        Try

            Select Case ToolKey
                Case Tools.Invoices.ToString
                    ' The loaded-form check uses the batch form's own name, while the permission
                    ' is looked up under the Invoices form entry.
                    If Not ShowLoadedForm(SU.Forms.frmApInvoiceBatch.ToString) Then
                        frmData = New frmApInvoiceBatch
                        frmData.FormPermission = GetFormPermission(SU.Forms.Invoices, SU.LookUpValues.Modules.AP, SU.FormTypes.DataEntry)
                    End If
                Case Tools.PurchaseOrders.ToString
                    If Not ShowLoadedForm(SU.Forms.frmApPurchaseOrderBatch.ToString) Then
                        frmData = New frmApPurchaseOrderBatch
                        frmData.FormPermission = GetFormPermission(SU.Forms.PurchaseOrders, SU.LookUpValues.Modules.AP, SU.FormTypes.DataEntry)
                    End If
            End Select

            ShowForm(frmData)

        Catch eDeOpts As Exception
            LogError(eDeOpts, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    Protected Overrides Sub Remote(ByVal ToolKey As String)

        Try


            Select Case ToolKey
                Case Tools.Export.ToString
                    Exit Sub

                Case Tools.ImportPurchaseOrders.ToString
                    Exit Sub

                Case Tools.ImportRequisitions.ToString

            End Select

        Catch eRemote As Exception
            LogError(eRemote, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Opens one step of the AP check cycle. Every step except CreateDirectDeposit and Backup calls
    ''' CloseCheckForms before building its form, so those steps replace any open form from the
    ''' cycle list. Permission is set here only for the selection batch and backup forms.
    ''' </summary>
    Protected Overrides Sub CheckCycle(ByVal ToolKey As String)

        Dim frmCheck As frmMaint = Nothing

        Try

            Select Case ToolKey

                Case Tools.SelectInvoicesToPay.ToString
                    ' AndAlso stops at the first form found loaded, so a new selection batch is
                    ' made only when neither the SelectInvoicesToPay nor the ApInvoiceSelection
                    ' form is open.
                    If Not ShowLoadedForm(SU.Forms.SelectInvoicesToPay.ToString) _
                    AndAlso Not ShowLoadedForm(SU.Forms.ApInvoiceSelection.ToString) Then
                        ' Closing comes after the loaded check, so a cycle form that is already
                        ' open is shown rather than closed and rebuilt.
                        CloseCheckForms()
                        frmCheck = New frmApInvoicesSelectBatch
                        frmCheck.FormPermission = GetFormPermission(SU.Forms.SelectInvoicesToPay, SU.LookUpValues.Modules.AP, SU.FormTypes.Batch)
                    End If

                Case Tools.Checks.ToString
                    If Not ShowLoadedForm(SU.Forms.Checks.ToString) Then
                        CloseCheckForms()
                        frmCheck = New frmApCheckPrint
                    End If

                Case Tools.DirectDepositStubs.ToString
                    If Not ShowLoadedForm(SU.Forms.DirectDepositStubs.ToString) Then
                        CloseCheckForms()
                        frmCheck = New frmApDirectDepositStubs
                    End If

                Case Tools.EmailDirectDepositStubs.ToString
                    If Not ShowLoadedForm(SU.Forms.EmailDirectDepositStubs.ToString) Then
                        CloseCheckForms()
                        frmCheck = New frmApEmailDirectDeposit
                    End If

                Case Tools.CreateDirectDeposit.ToString
                    ' This shares the APDirectDeposit form name with RecreateDirectDeposit, so if
                    ' either one is loaded that form is shown and no create form is made.
                    If Not ShowLoadedForm(SU.Forms.APDirectDeposit.ToString) Then
                        frmCheck = New frmApDirectDeposit
                        frmCheck.Module = SU.LookUpValues.Modules.AP
                    End If

                Case Tools.AutoPayStubs.ToString
                    If Not ShowLoadedForm(SU.Forms.APAutoPayStubs.ToString) Then
                        CloseCheckForms()
                        frmCheck = New frmApAutoPayStubs
                    End If

                Case Tools.Backup.ToString
                    If Not ShowLoadedForm(SU.Forms.Backup.ToString) Then
                        frmCheck = New frmSuBackup
                        ' Database administrators open backup with Approve permission. Everyone
                        ' else gets this menu's own FormPermission.
                        If SystemSettings.DatabaseAdministrator Then
                            frmCheck.FormPermission = SU.LookUpValues.PermissionTypes.Approve
                        Else
                            frmCheck.FormPermission = FormPermission
                        End If
                        ' Labels the backup with a fixed AP check cycle comment through the
                        ' frmSuBackup cast.
                        CType(frmCheck, frmSuBackup).BackupComment = "AP Check Cycle Backup"
                    End If

                Case Tools.UpdateChecks.ToString
                    If Not ShowLoadedForm(SU.Forms.UpdateChecks.ToString) Then
                        CloseCheckForms()
                        frmCheck = New frmApChecksUpdate
                    End If

            End Select

            ShowForm(frmCheck)

        Catch eChkCycle As Exception
            LogError(eChkCycle, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Closes six check-cycle forms by name through CloseLoadedForm, in list order. An exception
    ''' ends the loop and is discarded without logging, so any names after the failing one are not
    ''' closed in that call.
    ''' </summary>
    Private Sub CloseCheckForms()

        Dim FormName As String

        Try

            For Each FormName In New String() {SU.Forms.SelectInvoicesToPay.ToString, SU.Forms.ApInvoiceSelection.ToString, SU.Forms.Checks.ToString, SU.Forms.APAutoPayStubs.ToString, SU.Forms.DirectDepositStubs.ToString, SU.Forms.EmailDirectDepositStubs.ToString}
                CloseLoadedForm(FormName)
            Next

        Catch eCCycleForms As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens one of the four check maintenance forms. Unlike the sibling handlers, it calls Show
    ''' directly and does its own Nothing check. An already-loaded form or an unmatched key builds
    ''' nothing new.
    ''' </summary>
    Protected Overrides Sub CheckOptions(ByVal Toolkey As String)

        Dim frmMaintenance As frmMaint = Nothing

        Try

            Select Case Toolkey
                Case Tools.ChecksFileMaintenance.ToString
                    If Not ShowLoadedForm(SU.Forms.APChecks.ToString) Then frmMaintenance = New frmApChecks

                Case Tools.RenumberChecks.ToString
                    If Not ShowLoadedForm(SU.Forms.APRenumberChecks.ToString) Then frmMaintenance = New frmApRenumberChecks

                Case Tools.ReplaceReprintChecks.ToString
                    If Not ShowLoadedForm(SU.Forms.APReprintCheck.ToString) Then frmMaintenance = New frmApReprintCheck

                Case Tools.VoidChecks.ToString
                    If Not ShowLoadedForm(SU.Forms.APVoidChecks.ToString) Then frmMaintenance = New frmApVoidChecks

            End Select

            If Not frmMaintenance Is Nothing Then frmMaintenance.Show()

        Catch eChkOptions As Exception
            LogError(eChkOptions, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Opens direct deposit setup forms, or frmApDirectDeposit in recreate mode, through the same
    ''' loaded-form guard and ShowForm.
    ''' </summary>
    Protected Overrides Sub DirectDepositOptions(ByVal ToolKey As String)

        Dim frmDirectDeposit As frmMaint = Nothing

        Try

            Select Case ToolKey

                Case Tools.CheckingAccounts.ToString
                    If Not ShowLoadedForm(SU.Forms.APCheckingAccounts.ToString) Then frmDirectDeposit = New frmApCheckingAccounts

                Case Tools.DirectDepositBanks.ToString
                    If Not ShowLoadedForm(SU.Forms.APDirectDepositBanks.ToString) Then frmDirectDeposit = New frmApDirectDepositBanks

                Case Tools.DirectDepositDebitRecords.ToString
                    If Not ShowLoadedForm(SU.Forms.APDirectDepositDebitRecords.ToString) Then frmDirectDeposit = New frmApDirectDepositDebitRecords

                Case Tools.DirectDepositPrenotification.ToString
                    If Not ShowLoadedForm(SU.Forms.APDirectDepositPrenote.ToString) Then frmDirectDeposit = New frmApDirectDepositPrenote

                Case Tools.RecreateDirectDeposit.ToString
                    If Not ShowLoadedForm(SU.Forms.APDirectDeposit.ToString) Then
                        frmDirectDeposit = New frmApDirectDeposit
                        ' Setting Posted to True is what separates recreation from the CheckCycle
                        ' create path, which opens the same class and sets Module instead.
                        CType(frmDirectDeposit, frmApDirectDeposit).Posted = True
                    End If

            End Select

            ShowForm(frmDirectDeposit)

        Catch eDirDep As Exception
            LogError(eDirDep, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Opens AP setup and master-file forms, one per tool key. Each is guarded by the same form
    ''' name that ChildFormVisible maps to that tool, so the tool that is shown and the form that is
    ''' opened stay paired.
    ''' </summary>
    Protected Overrides Sub MaintenanceOpts(ByVal ToolKey As String)

        Dim frmMaintenance As frmMaint = Nothing

        Try

            Select Case ToolKey

                Case Tools.BoardReportSetup.ToString
                    If Not ShowLoadedForm(SU.Forms.APBoardReportSetup.ToString) Then frmMaintenance = New frmApBoardReportSetup

                Case Tools.CheckSetup.ToString
                    If Not ShowLoadedForm(SU.Forms.APCheckSetup.ToString) Then frmMaintenance = New frmApCheckSetup

                Case Tools.CostCenters.ToString
                    If Not ShowLoadedForm(SU.Forms.APCostCenters.ToString) Then frmMaintenance = New frmApCostCenters

                Case Tools.CustomFields.ToString
                    ' The CustomFields tool opens the comment types form, matching its
                    ' APCommentTypes mapping in ChildFormVisible.
                    If Not ShowLoadedForm(SU.Forms.APCommentTypes.ToString) Then frmMaintenance = New frmApCommentTypes

                Case Tools.DirectDepositPrenotification.ToString

                Case Tools.LabelSetup.ToString
                    If Not ShowLoadedForm(SU.Forms.APLabelSetup.ToString) Then frmMaintenance = New frmApLabelSetup

                Case Tools.POFormatSetup.ToString
                    If Not ShowLoadedForm(SU.Forms.APPurchaseOrderFormat.ToString) Then frmMaintenance = New frmApPurchaseOrderFormat

                Case Tools.ShipToAddress.ToString
                    If Not ShowLoadedForm(SU.Forms.APShipTo.ToString) Then frmMaintenance = New frmApShipTo

                Case Tools.SystemFile.ToString
                    If Not ShowLoadedForm(SU.Forms.APSystem.ToString) Then frmMaintenance = New frmApSystem

                Case Tools.VendorGroups.ToString
                    If Not ShowLoadedForm(SU.Forms.APVendorGroups.ToString) Then frmMaintenance = New frmApVendorGroups

                Case Tools.Vendors.ToString
                    If Not ShowLoadedForm(SU.Forms.APVendors.ToString) Then frmMaintenance = New frmApVendors

                Case Tools.VoucherJacketSetup.ToString
                    If Not ShowLoadedForm(SU.Forms.APVoucherJacketSetup.ToString) Then frmMaintenance = New frmApVoucherJacketSetup

            End Select

            ShowForm(frmMaintenance)

        Catch eMaintanence As Exception
            LogError(eMaintanence, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the purchase order, inquiry, invoice void and transfer option forms, with the usual
    ''' loaded-form guard and ShowForm.
    ''' </summary>
    Protected Overrides Sub Options(ByVal ToolKey As String)

        Dim frmOptions As frmMaint = Nothing

        Try

            Select Case ToolKey
                Case Tools.ClearOutstandingPOs.ToString
                    If Not ShowLoadedForm(SU.Forms.APPOClear.ToString) Then frmOptions = New frmApPoClear

                Case Tools.EmailPurchaseOrders.ToString
                    If Not ShowLoadedForm(SU.Forms.APEmailPurchaseOrders.ToString) Then frmOptions = New frmApEmailPurchaseOrders

                Case Tools.ExpenseOutstandingPayables.ToString
                    ' A new expense batch is built only when neither its own form nor the expense
                    ' selection form is loaded, and it is given Batch permission for the AP
                    ' module.
                    If Not ShowLoadedForm(SU.Forms.APExpenseOutstandingPayables.ToString) _
                    AndAlso Not ShowLoadedForm(SU.Forms.ApInvoiceExpenseSelection.ToString) Then
                        frmOptions = New frmApInvExpBatch
                        frmOptions.FormPermission = GetFormPermission(SU.Forms.APExpenseOutstandingPayables, SU.LookUpValues.Modules.AP, SU.FormTypes.Batch)
                    End If

                Case Tools.InvoiceTransfer.ToString
                    If Not ShowLoadedForm(SU.Forms.APInvoiceTransfer.ToString) Then frmOptions = New frmApInvoiceTransfer

                Case Tools.PurchaseOrderInquiry.ToString
                    If Not ShowLoadedForm(SU.Forms.APPOInquiry.ToString) Then frmOptions = New frmApPoInquiry

                Case Tools.RenumberPurchaseOrders.ToString
                    If Not ShowLoadedForm(SU.Forms.APPORenumber.ToString) Then frmOptions = New frmApPoRenumber

                Case Tools.VendorInquiry.ToString
                    If Not ShowLoadedForm(SU.Forms.APInquiry.ToString) Then frmOptions = New frmApInquiry

                Case Tools.VoidInvoices.ToString
                    If Not ShowLoadedForm(SU.Forms.APInvoicesVoid.ToString) Then frmOptions = New frmApInvoicesVoid

            End Select

            ShowForm(frmOptions)

        Catch eOpts As Exception
            LogError(eOpts, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Opens requisition forms by tool key. Each form name is the one ChildFormVisible maps to the
    ''' same tool under Requisitions.
    ''' </summary>
    Protected Overrides Sub RequisitionOpts(ByVal ToolKey As String)

        Dim frmOptions As frmMaint = Nothing

        Try

            Select Case ToolKey

                Case Tools.CancelOutstandingReqs.ToString
                    If Not ShowLoadedForm(SU.Forms.APCancelReqs.ToString) Then frmOptions = New frmApCancelReqs

                Case Tools.RenumberRequisitions.ToString
                    If Not ShowLoadedForm(SU.Forms.APRequisitionRenumber.ToString) Then frmOptions = New frmApRequisitionRenumber

                Case Tools.RequisitionEntry.ToString
                    If Not ShowLoadedForm(SU.Forms.APRequisitionEntry.ToString) Then frmOptions = New frmApRequisitionEntry

                ' This is the form that the AlertsLoad FORMKEY tag refers to.
                Case Tools.RequisitionApproval.ToString
                    If Not ShowLoadedForm(SU.Forms.APRequisitionApproval.ToString) Then frmOptions = New frmApRequisitionApproval

                Case Tools.RequisitionInquiry.ToString
                    If Not ShowLoadedForm(SU.Forms.APRequisitionInquiry.ToString) Then frmOptions = New frmApRequisitionInquiry

                Case Tools.RequisitionOptions.ToString
                    If Not ShowLoadedForm(SU.Forms.APRequisitionOptions.ToString) Then frmOptions = New frmApRequisitionOptions

                Case Tools.RequisitionStatus.ToString
                    If Not ShowLoadedForm(SU.Forms.APRequisitionStatus.ToString) Then frmOptions = New frmApRequisitionStatus

            End Select

            ShowForm(frmOptions)

        Catch eReqOpts As Exception
            LogError(eReqOpts, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Receives the click event args rather than a key and switches on e.Tool.Key. The 1099 form is
    ''' created only when neither the 1099 form nor the W-9 import form is loaded.
    ''' </summary>
    Protected Overrides Sub GovernmentReportingOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Dim frmGovRpt As frmMaint = Nothing

        Try

            Select Case e.Tool.Key
                Case Tools.Vendor1099s.ToString
                    If Not ShowLoadedForm(SU.Forms.Vendor1099s.ToString) _
                    AndAlso Not ShowLoadedForm(SU.Forms.ApImportW9s.ToString) Then frmGovRpt = New frmAp1099s
            End Select

            ShowForm(frmGovRpt)

        Catch eGovRpt As Exception
            LogError(eGovRpt, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Picks a batch, then opens the report list for it. The tool's Tag text selects the pre-check
    ''' search over open Select Invoices to Pay batches; any other Tag text takes the AP check batch
    ''' search. After a search returns Advanced, the chosen batch key is saved as a default, the
    ''' category key is looked up, and a fresh report list opens. A None result shows the branch's
    ''' warning, and other results do nothing.
    ''' </summary>
    Protected Overrides Sub ReportList(ByVal Tool As Infragistics.Win.UltraWinToolbars.ToolBase)

        Dim ErrorMessage As String
        Dim busPayrollLayer As Business.Payroll
        Dim busSearch As Business.Search
        Dim paramsSearch() As SqlClient.SqlParameter
        Dim ParameterDefaultField As Business.dsSavedSettings.Fields
        Dim ParameterType As SU.RwParameterTypes
        Dim SearchCaption As String
        Dim intCategoryKey As Integer
        Dim drSearch As DataRow
        Dim dsSavedSetting As Business.dsSavedSettings
        Dim frmReportList As frmSuReportList

        Try

            busSearch = New Business.Search
            busPayrollLayer = New Business.Payroll
            paramsSearch = Nothing

            ' The Tag's text is read directly, so the tool needs a Tag set. Under Option Compare
            ' Text the match ignores case.
            If Tool.InstanceProps.Tag.ToString = "Pre-Check Reports (AP)" Then
                ' ReDim sizes by upper bound, so (3) holds four parameters here and (2) below
                ' holds three.
                ReDim paramsSearch(3)
                paramsSearch(0) = New SqlClient.SqlParameter("@" & SU.Fields.BatchType.ToString, SU.LookUpValues.BatchTypes.SelectInvoicesToPay.ToString)
                paramsSearch(1) = New SqlClient.SqlParameter("@" & SU.Fields.BatchTypeKey.ToString, SU.LookUpValues.BatchTypes.SelectInvoicesToPay)
                paramsSearch(2) = New SqlClient.SqlParameter("@" & SU.Fields.BatchCompleted.ToString, False)
                ' Only the pre-check search adds @ParentBatchKeyIsNull, set to False.
                paramsSearch(3) = New SqlClient.SqlParameter("@ParentBatchKeyIsNull", False)

                SearchCaption = "Select Invoice to Pay Batch Search"
                ErrorMessage = "You must create a ""Select Invoice to Pay"" batch before continuing."
                ParameterDefaultField = Business.dsSavedSettings.Fields.ApSelectBatch
                ParameterType = SU.RwParameterTypes.BatchSearch
            Else
                ReDim paramsSearch(2)
                paramsSearch(0) = New SqlClient.SqlParameter("@" & SU.Fields.BatchType.ToString, SU.LookUpValues.BatchTypes.ApCheck.ToString)
                paramsSearch(1) = New SqlClient.SqlParameter("@" & SU.Fields.BatchTypeKey.ToString, SU.LookUpValues.BatchTypes.ApCheck)
                paramsSearch(2) = New SqlClient.SqlParameter("@" & SU.Fields.BatchCompleted.ToString, False)

                ErrorMessage = "You must create an ""Accounts Payable Check"" batch before continuing."
                SearchCaption = "Accounts Payable Check Batch Search"
                ParameterDefaultField = Business.dsSavedSettings.Fields.ApCheckBatch
                ParameterType = SU.RwParameterTypes.CheckSearch
            End If

            ' Runs the base search procedure keyed on BatchKey with the branch's caption and
            ' parameters, passing the Payroll business layer and the help namespace. Its
            ' SearchSelection result decides what follows.
            Select Case busSearch.SearchShow(SU.Procedures.Search.Base.ToString, SearchCaption, Nothing, True, False, False, SU.Fields.BatchKey, , paramsSearch, Nothing, Nothing, busPayrollLayer, Nothing, HelpNamespace)
                Case NortaNix.SearchSelection.Advanced

                    drSearch = busSearch.SearchDataRow

                    ' Save current batch key to default setting
                    dsSavedSetting = New Business.dsSavedSettings
                    ' The chosen batch key is stored under ApSelectBatch for pre-check or
                    ' ApCheckBatch for post-check. ReportParametersSet later reads these same
                    ' fields back as report defaults, so these field choices must stay paired.
                    dsSavedSetting.SaveSetting(ParameterDefaultField, drSearch(SU.Fields.BatchKey.ToString))
                    dsSavedSetting.Dispose()

                    ' The category key is whatever IntegerValue makes of ReportCategoryGet for a
                    ' description equal to the Tag text. That is the same text that chose the
                    ' branch above.
                    intCategoryKey = EVDERELNumbers.IntegerValue(busPayrollLayer.ExecuteScalar(SU.Procedures.LookUp.ReportCategoryGet.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Description", Tool.InstanceProps.Tag.ToString)}))

                    ' A report list that is already open is closed first, so a new one is built
                    ' with the batch just selected.
                    CloseLoadedForm(SU.Forms.frmSuReportList.ToString)
                    If Not ShowLoadedForm(SU.Forms.frmSuReportList.ToString) Then
                        frmReportList = New frmSuReportList

                        ' The report list gets the batch's BatchId, not its BatchKey, as the
                        ' parameter value, and BatchId is named as the id field to match.
                        frmReportList.ParameterValue = drSearch(SU.Fields.BatchId.ToString)
                        frmReportList.ParameterType = ParameterType
                        frmReportList.IdFieldName = SU.Fields.BatchId

                        ' These three parameters filter the report list by the looked-up category,
                        ' the branch's parameter type and the current user.
                        frmReportList.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CategoryKey", intCategoryKey), _
                                                                                        New SqlClient.SqlParameter("@ParameterTypeKey", ParameterType), _
                                                                                        New SqlClient.SqlParameter("@UserKey", SystemSettings.CurrentUserKey)}
                        frmReportList.Show()
                    End If

                Case NortaNix.SearchSelection.None
                    ' Shown when the search returns None. It tells the user which batch type has
                    ' to exist before reports can run.
                    MessageBox.Show(ErrorMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select

        Catch eRptList As Exception
            LogError(eRptList, Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub

#End Region

End Class
