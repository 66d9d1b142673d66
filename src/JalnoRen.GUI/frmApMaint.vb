' Shared accounts-payable maintenance form that sets up toolbars and helpers for many AP screens.
' On load it makes sure a business-layer object exists, shapes the toolbar for the screen
' identified by the form's Name, and then hands that object to the main data control.
' ChildFormVisible shows or hides the menu tool that belongs to a child option form as it appears
' or goes away. The helper routines seed a new record's detail grid with a vendor's account
' numbers, open or retarget a chart-of-accounts inquiry, and move a row's percentage between two
' cells when a check cell is toggled. Option Compare Text makes every string comparison here
' case-insensitive, including each Select Case on form names.
Option Compare Text
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Business
Imports NortaNix
<CLSCompliant(False)> _
Partial Public Class frmApMaint

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#Region " Form Events "

	''' <summary>
	''' Sets up the business layer and toolbar when the form loads; any error is logged and not
	''' rethrown, so the form still opens with whatever setup finished before the failure.
	''' </summary>
	Private Sub frmApMaint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Hosting the form in the designer also raises Load, and this guard keeps that from
		' creating a business object or touching toolbar tools.
		If Me.DesignMode Then Exit Sub
		Try

			' A caller may have assigned BusLayer before the form loaded; a default
			' AccountsPayable object is created only when none was supplied, so a supplied one is
			' never replaced.
			If BusLayer Is Nothing Then
				BusLayer = New AccountsPayable
			End If
			' The toolbar is configured before the data control receives BusLayer, so the data
			' control only ever sees the object that was settled above.
			ToolBarSettings()
			Me.dcMainDataControl.BusLayer = BusLayer

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try

	End Sub

	''' <summary>
	''' Starts from the designer's default toolbar and changes only the tools and toolbars listed
	''' for this screen's Name. Any screen not named in a case keeps the defaults.
	''' </summary>
	Private Sub ToolBarSettings()
		' Tools and toolbars are looked up by key. If a key is missing, the lookup throws, the
		' error is logged, and the rest of that case's settings are skipped.
		Try
			' barMenu is recorded as the main menu bar before any of its tools are changed below.
			mainMenuBar = barMenu
			' The print-grid tool can only be switched on here. When ShowPrintGrid is False, the
			' designer's visibility stays as it is.
			If ShowPrintGrid Then
				Me.barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
			End If

			' Name is the form's own name. The first case that matches wins, and with text
			' comparison a name such as "FRMAPADJUSTINVOICE" still matches the frmApAdjustInvoice
			' case.
			Select Case Name
				Case SU.Forms.frmApVendorMaint.ToString, SU.Forms.frmApInvoiceMaint.ToString, SU.Forms.frmApVendorDetail.ToString
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApAdjustInvoice.ToString
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False

				' This range case matches any name that sorts, in text order, between
				' frmApInvoiceApproval and that name with "zzzz" appended. For example,
				' "frmApInvoiceApprovalB" falls inside the range, so screens named with suffixes
				' after the base name share these settings.
				Case SU.Forms.frmApInvoiceApproval.ToString To SU.Forms.frmApInvoiceApproval.ToString & "zzzz"
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Generate.ToString).SharedProps.Visible = True
					' The Generate and Copy tools are reused here under screen-specific captions,
					' not given new tools.
					Me.barMenu.Tools(Tools.Generate.ToString).SharedProps.Caption = "Regenerate"
					Me.barMenu.Tools(Tools.Copy.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Copy.ToString).SharedProps.Caption = "Copy Totals to State"
					Me.barMenu.Tools(Tools.Email.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.PrinterSetup.ToString).SharedProps.Visible = True

				Case SU.Forms.frmApInvoiceList.ToString
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False

				Case SU.Forms.frmApCheckWriting.ToString, SU.Forms.frmApRegister.ToString, SU.Forms.frmApManualChecks.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.StartCheckRegisterOver.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.PrinterSetup.ToString).SharedProps.Visible = True

				Case SU.Forms.frmApCheckProcessing.ToString, SU.Forms.frmApCafeInv.ToString, SU.Forms.frmApCancelReqs.ToString, _
				  SU.Forms.frmApChecksUpdate.ToString, SU.Forms.frmApInvoiceCopy.ToString, SU.Forms.frmApInvoicesVoid.ToString, _
				  SU.Forms.frmApInvoiceTransfer.ToString, SU.Forms.frmApPoClear.ToString, SU.Forms.frmApPoRenumber.ToString, _
				  SU.Forms.frmApPurchaseOrderCopy.ToString, SU.Forms.frmApRequisitionRenumber.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True

				Case SU.Forms.frmApPurchaseOrderFormat.ToString
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True

				Case SU.Forms.frmApCostCenterMaint.ToString
					Me.barMenu.Tools(Tools.Combine.ToString).SharedProps.Caption = "Combine Cost Centers..."

				Case SU.Forms.frmApClearOldChecks.ToString
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

				Case SU.Forms.frmApAuthorization.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
					Me.barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApComputer1099.ToString
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = True
					Me.barMenu.Tools(Tools.ToPrinter.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.ToScreen.ToString).SharedProps.Visible = False

					Me.barMenu.Tools(Tools.Email.ToString).SharedProps.Visible = True

				Case SU.Forms.frmApVendorInquiry.ToString, SU.Forms.frmApPurchaseOrderInquiry.ToString, SU.Forms.frmApCoaDistribution.ToString
					Me.barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApRequisitionApproval.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApRequisitionList.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApPurchaseOrderList.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApVendorGeneration.ToString
					Me.barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.DisplayZeroPos.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Generate.ToString).SharedProps.Caption = "Generate Cafeteria Compensation Invoices..."
					Me.barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Invoices..."
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.SetScreenPreferences.ToString).SharedProps.Caption = "Set Screen Preferences (Header)..."
					Me.barMenu.Tools(Tools.ToPrinter.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.ToScreen.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.ReportCancel.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.CheckWritingSoftware.ToString).SharedProps.Visible = True
					' Moves the run-report toolbar to the first docked row at column 3, beside the
					' other toolbars on this screen.
					Me.barMenu.Toolbars(ToolBars.mnuRunReport.ToString).DockedRow = 0
					Me.barMenu.Toolbars(ToolBars.mnuRunReport.ToString).DockedColumn = 3

				Case SU.Forms.frmApNegotiationAuthorization.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

				Case SU.Forms.frmApNegotiationGeneration.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApNegotiationList.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApVendorList.ToString, SU.Forms.frmApCheckList.ToString
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False

				Case SU.Forms.frmApRenumberPurchaseOrders.ToString, SU.Forms.frmApRequisitionGrid.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApVendorGroupMaint.ToString
					Me.barMenu.Tools(Tools.ChangeBatchOptions.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.DeleteBatch.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Purchase Orders..."
					' ToolInstances(0) is the first placement of the Import tool. Marking it first
					' in its group draws a separator before it.
					Me.barMenu.Tools(Tools.Import.ToString).SharedProps.ToolInstances(0).InstanceProps.IsFirstInGroup = True

					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.SetScreenPreferences.ToString).SharedProps.Caption = "Set Screen Preferences (Header)..."
					Me.barMenu.Tools(Tools.Requisitions.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.CombineDetailLines.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.SelectRequisitionsMultiple.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.SelectRequisitionsSingle.ToString).SharedProps.Visible = True

				Case SU.Forms.frmApPurchaseOrderMaint.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Save.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApPoDetailGridSearch.ToString
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Tools(Tools.Edit.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.First.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Previous.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Next.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Last.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApPurchaseOrderDetailMaint.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					' Cancel is hidden only for users with write rights. Read-only users keep
					' Cancel visible.
					If Not ReadOnlyRights Then
						Me.barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False
					End If

				Case SU.Forms.frmApVendorGroupProcess.ToString
					Me.barMenu.Tools(Tools.SetScreenPreferences.ToString).SharedProps.Caption = "Set Screen Preferences (Header)..."
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
					Me.barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Submit.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Unsubmitted.ToString).SharedProps.Visible = True
					' RepeatBar is cast to a toolbar so it can be docked at column 3, after the
					' process toolbar at column 2.
					CType(Me.RepeatBar, Infragistics.Win.UltraWinToolbars.UltraToolbar).DockedColumn = 3
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).DockedColumn = 2

				Case SU.Forms.frmApVendorGroupGenerate.ToString
					Me.barMenu.Tools(Tools.Edit.ToString).SharedProps.Visible = True
					Me.barMenu.Tools(Tools.Execute.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.ProcessCancel.ToString).SharedProps.Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False

				Case SU.Forms.frmApVendorProcess.ToString, SU.Forms.frmApInvoicePay.ToString, SU.Forms.frmApInvoiceVoid.ToString, SU.Forms.frmApInvoiceHold.ToString
					Me.barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
					Me.barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
					Me.barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False

				Case SU.Forms.frmApVendorExport.ToString, SU.Forms.frmApVendorImport.ToString
					' The Combine and Convert tools only get new captions here. ChildFormVisible
					' decides whether they are shown.
					Me.barMenu.Tools(Tools.Combine.ToString).SharedProps.Caption = "Combine IDs..."
					Me.barMenu.Tools(Tools.Convert.ToString).SharedProps.Caption = "Convert IDs to Alpha..."

			End Select

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try

	End Sub

	''' <summary>
	''' Called with a child option form's name and whether that form is being shown. It toggles the
	''' matching tool on this form's menu. FormName is the child form, while Name used further down
	''' is this form.
	''' </summary>
	Protected Overloads Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)

		Try
			Select Case FormName
				Case SU.Forms.frmApAdjustInvoice.ToString
					Me.barMenu.Tools(Tools.Adjust1099Amounts.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApPostEntries.ToString
					Me.barMenu.Tools(Tools.PostEntries.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApInvoiceList.ToString
					Me.barMenu.Tools(Tools.Generate.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApVendorInquiry.ToString
					Me.barMenu.Tools(Tools.VendorInquiry.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApPurchaseOrderList.ToString
					Me.barMenu.Tools(Tools.Copy.ToString).SharedProps.Visible = OptionVisible
					' The separator before Copy is set only when the tool is shown, and it is left
					' unchanged when the tool is hidden.
					If OptionVisible Then Me.barMenu.Tools(Tools.Copy.ToString).SharedProps.ToolInstances(0).InstanceProps.IsFirstInGroup = True

				Case SU.Forms.frmApPurchaseOrderMaint.ToString
					Me.barMenu.Tools(Tools.Copy.ToString).SharedProps.Visible = OptionVisible
					Me.barMenu.Tools(Tools.Copy.ToString).SharedProps.Caption = "Copy Purchase Order..."
					If OptionVisible Then
						Me.barMenu.Tools(Tools.Copy.ToString).SharedProps.ToolInstances(0).InstanceProps.IsFirstInGroup = True
						' Copy takes over as the start of the group, and Import's separator is
						' cleared so the two tools are not split by a second separator.
						Me.barMenu.Tools(Tools.Import.ToString).SharedProps.ToolInstances(0).InstanceProps.IsFirstInGroup = False
					End If

				Case SU.Forms.frmApPurchaseOrderInquiry.ToString
					Me.barMenu.Tools(Tools.PurchaseOrderInquiry.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApRenumberPurchaseOrders.ToString
					Me.barMenu.Tools(Tools.RenumberPurchaseOrders.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApVendorCombine.ToString, SU.Forms.frmApCoaCombine.ToString
					Me.barMenu.Tools(Tools.Combine.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApVendorConversion.ToString
					Me.barMenu.Tools(Tools.Convert.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApPrint1099s.ToString
					Me.barMenu.Toolbars(ToolBars.mnuRunReport.ToString).Visible = OptionVisible
					' The printer and screen tools stay hidden even when the report toolbar is
					' shown. Only the toolbar itself and Email follow OptionVisible.
					Me.barMenu.Tools(Tools.ToPrinter.ToString).SharedProps.Visible = False
					Me.barMenu.Tools(Tools.ToScreen.ToString).SharedProps.Visible = False

					Me.barMenu.Tools(Tools.Email.ToString).SharedProps.Visible = OptionVisible
					' OptionVisible is cleared so the Options check after this Select does not
					' turn Options on for this child form.
					OptionVisible = False

				Case SU.Forms.frmApInvoiceImport.ToString
					Me.barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = OptionVisible

				Case SU.Forms.frmApScreenPreferences.ToString
					Me.barMenu.Tools(Tools.SetScreenPreferences.ToString).SharedProps.Visible = OptionVisible
					' The second screen-preferences tool applies only when this form is one of the
					' three header-and-detail screens listed.
					Select Case Name
						Case SU.Forms.frmApVendorGroupProcess.ToString, SU.Forms.frmApVendorGroupMaint.ToString, SU.Forms.frmApVendorGeneration.ToString
							Me.barMenu.Tools(Tools.SetScreenPreferences2.ToString).SharedProps.Visible = OptionVisible
					End Select

			End Select
			' Showing any other child form forces Options visible. Hiding a child form never hides
			' Options again.
			If OptionVisible Then Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try

	End Sub

#End Region

#Region " Procedures and Functions "

	''' <summary>
	''' Fills the detail grid with the account numbers returned for the vendor and processing month.
	''' This runs only for a new record whose grid is still empty, so it never duplicates lines that
	''' are loaded or already entered.
	''' </summary>
	Protected Sub SetVendorCoaNumbers(ByVal grdDetail As SasControls.SuGrid, ByVal txtVendorKey As SasControls.SuControlParent, ByVal ProcessingMonth As Date)
		Try
			If dcMainDataControl.DataIsNew And grdDetail.Rows.Count = 0 Then
				' Param(1) declares a two-element array, one element for each stored procedure
				' parameter.
				Dim Param(1) As System.Data.SqlClient.SqlParameter
				Param(0) = New System.Data.SqlClient.SqlParameter("@VendorKey", txtVendorKey.PrimaryKeyValue)
				Param(1) = New System.Data.SqlClient.SqlParameter("@ProcessingMonth", ProcessingMonth)
				Dim dsResults As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.gl20_GetVendorCoaNumbers.ToString, Param)
				' A result with zero rows leaves the grid untouched, and the focus and scroll
				' steps below are skipped.
				If dsResults IsNot Nothing AndAlso dsResults.Tables IsNot Nothing AndAlso dsResults.Tables(0).Rows.Count <> 0 Then
					For Each rowValue As DataRow In dsResults.Tables(0).Rows
						Dim NewRow As DataRow = grdDetail.DataView.Table.NewRow
						' Percent, Active0, GridKey and TagScanItem are optional columns. IndexOf
						' returns -1 when a column is missing, so each grid only gets the defaults
						' it has columns for.
						If NewRow.Table.Columns.IndexOf(SU.Fields.Percent.ToString) >= 0 Then NewRow(SU.Fields.Percent.ToString) = 0
						If NewRow.Table.Columns.IndexOf(SU.Fields.Active0.ToString) >= 0 Then
							NewRow(SU.Fields.Active0.ToString) = True
							' DefaultValue is written without its own check, so any table that has
							' Active0 must also have a DefaultValue column.
							NewRow(SU.Fields.DefaultValue.ToString) = True
						End If
						If NewRow.Table.Columns.IndexOf(SU.Fields.GridKey.ToString) >= 0 Then
							' NewRowKey is decremented before each use, so every added row gets a
							' fresh key below the previous one. For example, starting from 0,
							' three rows receive -1, -2 and -3.
							grdDetail.NewRowKey -= 1
							NewRow(SU.Fields.GridKey.ToString) = grdDetail.NewRowKey
						End If
						If NewRow.Table.Columns.IndexOf(SU.Fields.TagScanItem.ToString) >= 0 Then
							NewRow(SU.Fields.TagScanItem.ToString) = True
						End If

						' Formatted, CoaKey and Description are copied without checks, so both the
						' result table and the grid table must have these columns.
						NewRow(SU.Fields.Formatted.ToString) = rowValue(SU.Fields.Formatted.ToString)
						NewRow(SU.Fields.CoaKey.ToString) = rowValue(SU.Fields.CoaKey.ToString)
						NewRow(SU.Fields.Description.ToString) = rowValue(SU.Fields.Description.ToString)

						grdDetail.DataView.Table.Rows.Add(NewRow)
					Next rowValue
					' After all rows are added, the grid is validated, scrolled to the top and its
					' first cell made active, so entry begins on the first seeded line.
					grdDetail.Validate(NortaNix.SearchSelection.None)
					grdDetail.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Top)
					grdDetail.ActivateCell(0)
				End If
			End If

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Opens a chart-of-accounts inquiry for one account. A zero key means no account was chosen
	''' and does nothing.
	''' </summary>
	Protected Sub CoaInquiry(ByVal CoaKey As Integer, ByVal ProcessingMonth As Date)
		Try
			If CoaKey = 0 Then Exit Sub

			Dim frmInquiry As System.Windows.Forms.Form
			frmInquiry = GetLoadedForm(SU.Forms.frmGlChartOfAccounts.ToString)
			' An already loaded chart form is reused and pointed at the new account, so only one
			' inquiry window is open at a time.
			If frmInquiry IsNot Nothing Then
				CType(frmInquiry, frmGlChartOfAccounts).InquireAnotherAccount(CoaKey, ProcessingMonth)
			Else
				Dim frm As New frmGlChartOfAccounts
				' The inquiry key and fiscal year end are assigned before Show is called.
				frm.InquiryCoaKey = CoaKey
				frm.InquiryFiscalYearEnd = ProcessingMonth
				frm.Show()
			End If

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

	''' <summary>
	''' Called when a check cell in a row changes. It parks or restores the row's percentage between
	''' PERCENTAGE and PERCENTAGE_ORG. Unlike the other routines, this one has no Try block, so
	''' errors reach the caller.
	''' </summary>
	Protected Overrides Sub CellChangeSelected(ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell)
		If EVDEREL.EVDERELMisc.ToBoolean(cell.Text) Then
			' On check, the saved value is restored only if PERCENTAGE is 0, so a percentage the
			' user typed is never overwritten.
			If EVDEREL.EVDERELNumbers.DecimalValue(cell.Row.Cells(SU.Fields.PERCENTAGE.ToString).Value) = 0 Then
				cell.Row.Cells(SU.Fields.PERCENTAGE.ToString).Value = cell.Row.Cells(SU.Fields.PERCENTAGE_ORG.ToString).Value
				cell.Row.Cells(SU.Fields.PERCENTAGE_ORG.ToString).Value = 0
				' Row.Update commits the changed cells to the grid's data source right away.
				cell.Row.Update()
			End If
		ElseIf EVDEREL.EVDERELNumbers.DecimalValue(cell.Row.Cells(SU.Fields.PERCENTAGE_ORG.ToString).Value) = 0 Then
			cell.Row.Cells(SU.Fields.PERCENTAGE_ORG.ToString).Value = cell.Row.Cells(SU.Fields.PERCENTAGE.ToString).Value
			cell.Row.Cells(SU.Fields.PERCENTAGE.ToString).Value = 0
			cell.Row.Update()
		End If
	End Sub

#End Region
End Class
