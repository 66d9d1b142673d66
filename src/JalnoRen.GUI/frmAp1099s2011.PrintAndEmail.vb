' Handles printing and emailing 1099 forms from the print tab: tab changes show the matching
' toolbars, and RunReport checks the settings, saves, and then either prints or previews, or
' emails. Printing works out the page count per recipient and then uses Print1099VendorSelection
' as a cursor, splitting the Printed vendors into batches that each stay within 200 pages. Each
' batch opens its own frmRwRunReport. Emailing exports one PDF per vendor and collects their
' tax-form contacts into a frmSuEmail dataset. _PrintingForms is True only while RunReport runs,
' and ReportParametersSet reads it to decide whether to replace FormKey.
Option Compare Text
Imports JalnoRen.Business
Imports JalnoRen.SasControls.DocumentNav
Imports Infragistics.Win.UltraWinEditors
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL
Imports System.IO
Partial Public Class frmAp1099s2011
    Inherits frmApMaint

    ''' <summary>
    ''' Sets which toolbars and record tools are visible for the 1099 list, file and print tabs. Any
    ''' exception from a toolbar lookup is discarded so that MyBase.SelectedTabChanged still runs.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        Try
            Select Case DirectCast(e, Infragistics.Win.UltraWinTabControl.TabEventArgs).Tab.Key
                Case tp1099s.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuNavigation.ToString).Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    RecordToolsVisible(True)
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
                Case tpFile.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuNavigation.ToString).Visible = False
                    RecordToolsVisible(False)
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(frmMaint.Tools.ProcessCancel.ToString).SharedProps.Visible = False
                Case tpPrint.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    RecordToolsVisible(False)
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = True
                    barMenu.Tools(frmMaint.Tools.ReportCancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
            End Select
        Catch ex As Exception
        End Try
        MyBase.SelectedTabChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Find, Delete and SaveAndClear always change visibility together.
    ''' </summary>
    Private Sub RecordToolsVisible(ByVal Visible As Boolean)
        Try
            barMenu.Tools(frmMaint.Tools.Find.ToString).SharedProps.Visible = Visible
            barMenu.Tools(frmMaint.Tools.Delete.ToString).SharedProps.Visible = Visible
            barMenu.Tools(frmMaint.Tools.SaveAndClear.ToString).SharedProps.Visible = Visible
        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds the formatted EIN, the report date, its year, the system tax form set and a fixed
    ''' address label to the base report parameters. RunReport and Email1099s call this while
    ''' _PrintingForms is True, so FormKey is replaced only when the base class calls it at other
    ''' times.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        Try
            MyBase.ReportParametersSet(ReportDefaults)
            ReportDefaults.SetValues(SU.RwParameterTypes.FEDID, EVDERELStrings.FormatEIN(_EIN))
            ReportDefaults.SetValues(SU.RwParameterTypes.DisplayDate, _ReportDate)
            ReportDefaults.SetValues(SU.RwParameterTypes.Year, _ReportDate.Year)
            ReportDefaults.SetValues(SU.RwParameterTypes.SystemTaxFormSet, EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SU.SystemFields.AP.TaxFormSet.ToString, SU.LookUpValues.Modules.SystemTaxSet)))
            ReportDefaults.SetValues(SU.RwParameterTypes.TaxFormAddress, "Tax Form Address")
            If Not _PrintingForms Then
                ReportDefaults.FormKey = 115
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Preprinted forms fix the copy counts and the instruction backer, so those controls are
    ''' locked while the box is checked. Print1099sScreen applies the same rule when it loads.
    ''' </summary>
    Private Sub chkPreprintedForms_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkPreprintedForms.CheckStateChangedByUser
        GroupControlsEditable(grpCopies, Not chkPreprintedForms.Checked, False, chkPreprintedForms.Checked)
        ControlEditable(chkPrintInstructions, Not chkPreprintedForms.Checked, False, chkPreprintedForms.Checked)
    End Sub
    ''' <summary>
    ''' Returns False when no report is chosen, when blank forms are requested with zero copies of
    ''' every kind, or when emailing with a report that has no 'Vendor ID' parameter. An exception
    ''' is logged, and the function then returns its default of False.
    ''' </summary>
    Private Function ValidateReport(ByVal ToolKey As String) As Boolean
        Try
            If EVDERELNumbers.IntegerValue(txtReport.PrimaryKeyValue) = 0 Then
                txtReport.ValidationChange("Invalid data", SasControls.ValidationCodes.InValid)
                Return False
            End If
            If Not chkPreprintedForms.Checked AndAlso _
                    txtCopy2.TextBoxValue = 0 AndAlso txtCopyB.TextBoxValue = 0 AndAlso txtCopyC.TextBoxValue = 0 Then
                StatusMessage("There are no copies selected.", True)
                Return False
            End If
            ' Option Compare Text makes this tool key comparison case-insensitive.
            If ToolKey = frmMaint.Tools.Email.ToString Then
                Dim dvReports As DataView = BusLayer.GetDataView(SU.Procedures.Search.rwReportParameters.ToString, "@" & SU.Fields.Module.ToString, txtReport.PrimaryKeyValue)
                ' Email1099s reruns the report once per vendor, filtered on the vendor ID, so the
                ' chosen report must accept that parameter.
                dvReports.RowFilter = SU.Fields.Description.ToString & "='Vendor ID'"
                If dvReports.Count = 0 Then
                    StatusMessage("This report does not have a parameter for Vendor ID.", True)
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Prints, previews or emails the forms. _PrintingForms is set before any ReportParametersSet
    ''' call, and the Finally block resets it even when the method exits early.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Dim intTotal As Integer
            Dim decPages As Decimal
            Dim rwD As NortaNix.ReportDefaults
            Dim frm As frmRwRunReport
            _PrintingForms = True
            Select Case e.Tool.Key
                Case frmMaint.Tools.ToScreen.ToString, frmMaint.Tools.ToPrinter.ToString
                    If Not ValidateReport(e.Tool.Key) Then Exit Sub
                    If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
                    ' Pages per recipient feed the 200-page batch limit. ToScreen keeps 0, so the
                    ' limit never applies to it.
                    decPages = 0
                    If e.Tool.Key = frmMaint.Tools.ToPrinter.ToString Then
                        If chkPreprintedForms.Checked Then
                            If txtReport.TextBoxText.ToLower.Contains("pressure seal") Then
                                decPages = 1
                            Else
                                ' A preprinted form that isn't pressure seal counts as half a
                                ' page, so two recipients share a sheet.
                                decPages = 0.5D
                            End If
                        Else
                            If txtReport.TextBoxText.ToLower.Contains("pressure seal") Then
                                decPages = 1
                            Else
                                ' Blank paper fits two copies per page. For example, copy 2, B and
                                ' C set to 1 each gives 3 / 2 = 1.5, and with instructions this
                                ' becomes Ceiling(1.5) + 1 = 3 pages.
                                decPages = (txtCopy2.TextBoxValue + txtCopyB.TextBoxValue + txtCopyC.TextBoxValue) / 2
                            End If
                            If chkPrintInstructions.Checked Then
                                decPages = Math.Ceiling(decPages) + 1
                            End If
                        End If
                    End If
                    rwD = New NortaNix.ReportDefaults(Me.FormKey)
                    ReportParametersSet(rwD)
                    ' intTotal is the start index passed into Print1099VendorSelection. On return
                    ' it holds the index of the first vendor left over, or 0 when everything fits
                    ' in the current batch.
                    intTotal = 0
                    If Not Print1099VendorSelection(rwD, decPages, intTotal) Then Exit Sub
                    ' Each pass shows one report window for the current batch. The loop stops once
                    ' a batch ends with no vendors left, and rwD is reused with its ReportCriteria
                    ' overwritten each time.
                    Do
                        frm = New frmRwRunReport
                        frm.Checks = True
                        frm.FormPermission = FormPermission
                        frm.ParentKey = EVDERELNumbers.IntegerValue(txtReport.PrimaryKeyValue)
                        frm.LeftMargin = CSng(txtMarginLeft.TextBoxValue)
                        frm.TopMargin = CSng(txtMarginTop.TextBoxValue)
                        frm.DisplayedOptionalFields = DisplayedOptionalFields(chkPreprintedForms.Checked)
                        frm.PrintDialog = PrintDlg
                        frm.DisableEmail = True
                        ' The BACKER section is left out unless instructions are wanted on blank
                        ' paper.
                        If (Not chkPrintInstructions.Checked) OrElse chkPreprintedForms.Checked Then frm.SectionToSuppress = "BACKER"
                        If chkPreprintedForms.Checked Then frm.DropAllImages = True
                        If e.Tool.Key = frmMaint.Tools.ToPrinter.ToString Then
                            frm.RunReportOnly = frmRwRunReport.ReportOnly.ToPrinter
                        Else
                            frm.RunReportOnly = frmRwRunReport.ReportOnly.ToScreen
                        End If
                        frm.ReportDefaults = rwD
                        frm.Show()
                        If intTotal = 0 Then Exit Sub
                        If Not Print1099VendorSelection(rwD, decPages, intTotal) Then Exit Sub
                    Loop
                Case frmMaint.Tools.Email.ToString
                    If Not ValidateReport(e.Tool.Key) Then Exit Sub
                    ' Email always uses blank-form output with the instructions, so both settings
                    ' are checked before saving.
                    If chkPreprintedForms.Checked Then
                        StatusMessage("Email cannot use preprinted forms.", True)
                        Exit Sub
                    End If
                    If Not chkPrintInstructions.Checked Then
                        StatusMessage("Print Instructions for Recipient must be selected to email.", True)
                        Exit Sub
                    End If
                    If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
                    Email1099s()
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            _PrintingForms = False
        End Try
    End Sub
    ''' <summary>
    ''' Builds one password-protected PDF for each emailed vendor, queues a recipient row for each
    ''' tax-form contact, then hands everything to frmSuEmail. Only vendors with both Printed and
    ''' TaxFormsEmail set are included.
    ''' </summary>
    Private Sub Email1099s()
        Dim daData As DataView
        Dim dsOptions As dsEmailOptions
        Try
            FormBusy(True, "Generating Emails...")
            daData = New DataView(dcPrint.EditDataSet.Tables(SU.Tables.us1099Vendors.ToString))
            dsOptions = New dsEmailOptions
            daData.RowFilter = SU.Fields.Printed.ToString & "= true And TaxFormsEmail = True"
            ''*************Filter checks
            Dim strMin As String = MinimumAmountFilter(txtMinimum)

            If strMin > "" Then
                ' The minimum filter contains an "or", so it is wrapped in parentheses so that it
                ' cannot override the Printed and TaxFormsEmail conditions.
                daData.RowFilter &= " and (" & strMin & ")"
            End If

            If daData.Count > 0 Then
                daData.Sort = SU.Fields.VendorName.ToString
                Dim rwD As New NortaNix.ReportDefaults(Me.FormKey)
                ReportParametersSet(rwD)
                Dim blnRestarting As Boolean = False
                ' One report form serves every vendor. The first vendor fully configures it and
                ' shows it, and each later vendor only restarts it filtered on that vendor's ID,
                ' writing to a new ExportFile.
                Dim fmRun As New frmRwRunReport
                For Each drv As DataRowView In daData
                    ' Each file is named "1099" plus the vendor ID under the user's local
                    ' application data folder. frmSuEmail is told to delete the attachments
                    ' afterwards.
                    Dim strFile As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), _
                        "JalnoRen\School Accounting System SQL"), _
                        "1099" & drv(SU.Fields.VendorID.ToString).ToString & ".pdf")
                    Dim drE As DataRow
                    fmRun.ExportFile = strFile
                    drE = BusLayer.GetDataRow(SU.Procedures.Select.Entity.ToString, "@Key", drv(SU.Fields.EntityKey.ToString))
                    ' The PDF password is taken from the vendor entity's federal ID, using
                    ' EVDERELStrings.Substring with 3.
                    fmRun.PdfPassword = EVDERELStrings.Substring(EVDERELStrings.StringValue(drE, SU.Fields.FederalID.ToString), 3)
                    If blnRestarting Then
                        fmRun.RestartReport("[vapVendors].[VendorID]", "'" & drv(SU.Fields.VendorID.ToString).ToString & "'")
                    Else
                        blnRestarting = True
                        fmRun.Checks = True
                        fmRun.FormPermission = FormPermission
                        fmRun.ParentKey = EVDERELNumbers.IntegerValue(txtReport.PrimaryKeyValue)
                        fmRun.RunReportOnly = frmRwRunReport.ReportOnly.PDF_File
                        rwD.SetValues(SU.RwParameterTypes.ReportCriteria, drv(SU.Fields.VendorName.ToString).ToString)
                        fmRun.ReportDefaults = rwD
                        fmRun.DisplayedOptionalFields = DisplayedOptionalFields(False)
                        If (Not chkPrintInstructions.Checked) OrElse chkPreprintedForms.Checked Then fmRun.SectionToSuppress = "BACKER"
                        fmRun.Restarting = True
                        fmRun.Show()
                    End If
                    ' Cancelling the report form at any vendor stops the whole run, and no email
                    ' form is opened.
                    If fmRun.FormCanceled Then
                        Exit Sub
                    Else
                        ' Only entity contacts flagged for tax forms receive the email. Each one
                        ' gets a row with the vendor's PDF and LastName and the contact's address,
                        ' so a vendor with no such contacts gets a PDF but no recipient.
                        Dim dvRecip As DataView = BusLayer.GetDataView(SU.Procedures.Select.EntityContacts.ToString, _
                            New SqlClient.SqlParameter("@EntityKey", drv(SU.Fields.EntityKey.ToString)), _
                                New SqlClient.SqlParameter("@TaxForms", True))
                        For Each dcV As DataRowView In dvRecip
                            dsOptions.RecipientsAddRow(strFile, EVDERELStrings.StringValue(drv.Row, SU.Fields.LastName.ToString), _
                                EVDERELStrings.StringValue(dcV.Row, SU.Fields.EmailAddress.ToString), "")
                        Next
                    End If
                Next
                ' Busy is cleared before the email form opens, and the Finally block clears it
                ' again for every other exit path.
                FormBusy(False)
                Dim frmEmail As New frmSuEmail
                frmEmail.EmailOptionsDataSet = dsOptions
                SubFormPermission(frmEmail)
                frmEmail.DeleteAttachments = True
                frmEmail.Module = Me.Module
                frmEmail.Show(Me)
            Else
                If FormIsBusy() Then FormBusy(False)
                StatusMessage("There are no Vendors selected.", True)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub
    ''' <summary>
    ''' Sets ReportCriteria to the next batch of Printed vendor names, sorted by LastName, so that
    ''' each batch stays within 200 pages. intStart comes in as the first row of the batch and goes
    ''' back as the first row of the next batch, or 0 when none is left. Returns False when no
    ''' vendors match or an error occurs.
    ''' </summary>
    Private Function Print1099VendorSelection(ByRef ReportDefaults As NortaNix.ReportDefaults, ByVal PagesPerRecipient As Decimal, ByRef intStart As Integer) As Boolean
        Try
            Dim dv = New DataView(dcPrint.EditDataSet.Tables(SU.Tables.us1099Vendors.ToString))
            ' The count is taken before the filter, so a later difference shows that some rows
            ' were excluded.
            Dim intRecords As Integer = dv.Count
            dv.RowFilter = SU.Fields.Printed.ToString & "= true "
            ''*************Filter checks
            Dim strMin As String = MinimumAmountFilter(txtMinimum)

            If strMin > "" Then
                dv.RowFilter &= " and (" & strMin & ")"
            End If

            Dim intTemp As Integer = intStart
            intStart = 0
            If dv.Count > 0 Then
                Dim intRow As Integer
                Dim strValue As New System.Text.StringBuilder
                Dim strCriteria As New System.Text.StringBuilder
                ' If every row is included and the total is within 200 pages, no ReportCriteria is
                ' set and the report runs over the whole dataset.
                If dv.Count < intRecords OrElse dv.Count * PagesPerRecipient > 200 Then
                    dv.Sort = SU.Fields.LastName.ToString
                    Dim intValue As Integer
                    strValue = New System.Text.StringBuilder
                    For intRow = intTemp To dv.Count - 1
                        intValue = intValue + 1
                        ' With 1.5 pages each, 133 recipients make 199.5 pages, and the 134th
                        ' would make 201. That row's index is returned as the next start, and the
                        ' count for this batch stays at 133.
                        If intValue * PagesPerRecipient > 200 Then
                            intValue = intValue - 1
                            intStart = intRow
                            Exit For
                        End If
                        EVDERELStrings.StringBuilderAppend(strValue, "", ",", "'" & dv(intRow)(SU.Fields.VendorName.ToString).ToString & "'")
                    Next
                    strCriteria = New System.Text.StringBuilder(intValue.ToString & " Records Selected")
                    ReportDefaults.SetValues(SU.RwParameterTypes.ReportCriteria, strValue.ToString, strCriteria.ToString, Nothing)
                End If
                Return True
            Else
                StatusMessage("There are no Vendors selected.", True)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Loads the vendors for BatchKey into the print tab, applies the preprinted locking rule, and
    ''' filters the grid by the minimum amount. It stops if no dataset comes back.
    ''' </summary>
    Private Sub Print1099sScreen()
        Try
            dcPrint.DataEdit(BusLayer.GetDataSet(SU.Procedures.Select.ap1099Vendors.ToString, "@BatchKey", BatchKey))
            If dcPrint.EditDataSet Is Nothing Then Exit Sub
            ScreenSaveEdit(False)
            GroupControlsEditable(grpCopies, Not chkPreprintedForms.Checked, False, chkPreprintedForms.Checked)
            ControlEditable(chkPrintInstructions, Not chkPreprintedForms.Checked, False, chkPreprintedForms.Checked)
            ' Margins are read from the report only when both boxes are empty, so margins the user
            ' has already entered are kept.
            If txtMarginLeft.TextBoxText = "" AndAlso txtMarginTop.TextBoxText = "" Then
                GetReportMargins()
            End If
            grdVendors.DataView.RowFilter = MinimumAmountFilter(txtMinimum)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <remarks>To have the report margins set the print and export file margins.</remarks>
    Private Sub txtReport_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtReport.TextBoxValidated
        GetReportMargins()
    End Sub
    ''' <summary>
    ''' The grid is refiltered as soon as a new minimum is entered. Printing and emailing apply the
    ''' same filter again on their own.
    ''' </summary>
    Private Sub txtMinimum_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtMinimum.TextBoxValidated
        grdVendors.DataView.RowFilter = MinimumAmountFilter(txtMinimum)
    End Sub
    ''' <summary>
    ''' Builds a DataView filter that keeps vendors paid at least the minimum, or those with a
    ''' positive Subject1099 value. For example, a minimum of 600 gives "AmountPaid &gt;=600 or
    ''' Subject1099&gt;0". Zero or a negative value returns "", and callers treat that as no filter.
    ''' </summary>
    Private Function MinimumAmountFilter(ByVal suEntry1 As SasControls.SuControlParent) As String
        If suEntry1.TextBoxValue > 0 Then
            Dim strT As String = SU.Fields.AmountPaid.ToString & " >=" & suEntry1.TextBoxValue.ToString & _
                " or " & SU.Fields.Subject1099.ToString & ">0"
            Return strT
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Copies the selected report's page margins into the margin boxes as valid data. Nothing
    ''' changes when no report key is chosen.
    ''' </summary>
    Private Sub GetReportMargins()
        Try
            Dim intReportKey As Integer = EVDERELNumbers.IntegerValue(txtReport.PrimaryKeyValue)
            If intReportKey > 0 Then
                Dim rpt1099 As New clsRwReport(intReportKey)
                txtMarginLeft.NewData(rpt1099.ActiveReport.PageSettings.Margins.Left, SasControls.ValidationCodes.Valid)
                txtMarginTop.NewData(rpt1099.ActiveReport.PageSettings.Margins.Top, SasControls.ValidationCodes.Valid)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the grid's column filters and resets the Printed selection column to False.
    ''' </summary>
    Private Sub tsbClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbClearAll.Click
        grdVendors.ColumnFiltersClear(0)
        grdVendors.SelectUnselectAll(SU.Fields.Printed.ToString, False, False, False, False)
    End Sub
    ''' <summary>
    ''' Gives the report one optional-field flag, "EverythingElse", which is shown only on blank
    ''' paper.
    ''' </summary>
    Private Function DisplayedOptionalFields(ByVal Preprinted As Boolean) As Dictionary(Of String, Boolean)
        Dim dct As New Dictionary(Of String, Boolean)
        Try
            dct.Add("EverythingElse", Not Preprinted)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return dct
    End Function

    ''' <summary>
    ''' Reads the 1099 form's report field settings and hides txtFederalID when its entry has report
    ''' field key 614, then runs the base handling. Name matching is case-insensitive under Option
    ''' Compare Text.
    ''' </summary>
    Protected Overrides Sub FormInformationAdditional(ByVal ds As System.Data.DataSet)
        Try
            ''Use this to hide a control.
            Dim dsForm As DataSet = BusLayer.FormInformation(SU.Forms._1099s.ToString, True)
            Dim dv = New DataView(dsForm.Tables(SU.Tables.usReportFields.ToString))
            For Each drv As DataRowView In dv
                Dim intKey As Integer = EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.ReportFieldName.ToString)
                Dim strName As String = EVDERELStrings.StringValue(drv.Row, SU.Fields.FieldName.ToString)
                Select Case strName
                    Case txtFederalID.Name
                        If intKey = 614 Then txtFederalID.Visible = False
                End Select
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        MyBase.FormInformationAdditional(ds)
    End Sub

End Class
