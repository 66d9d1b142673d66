' Loads, edits, prints, saves and exports an annual state report through the GeneralLedger
' business layer, which fills the sprAR control and the _Pages array. After the base form loads
' its data, the form sets the district number, builds the Actual/Budget amount dropdowns and sets
' the report date. In the Edit tab, choosing a report and an amount calls MO_AREdit, and SetPages
' then rebuilds the page tools from _Pages. Printing, saving and report-file creation all pass
' sprAR back to the business layer. Option Compare Text makes the =, <> and Select Case string
' tests in this file case-insensitive, so "budget" matches "Budget".
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports System.Reflection
Imports JalnoRen.SasControls.SuGrid
Imports JalnoRen.SasControls
Imports SU = NortaNix.SU

#End Region

Public Class frmGlStateReportsMO
#Region " Windows Form Designer generated code "

    Inherits frmGlStateReports

#End Region

#Region " Form Load Methods "
    Private Sub frmGlStateReportsMO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs only at run time, so the business-layer setup and toolbar changes are kept out of
        ' the designer.
        If Me.DesignMode Then Exit Sub
        Me.SetBusinessLayers(True, True, False, False)
        barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Visible = True
        barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
        _DisplayOptions = True
        txtReportFund.Visible = False 'For now.
    End Sub


    ''' <summary>
    ''' The base call runs first because every step after it reads dcMainDataControl.EditDataRow or
    ''' control data that the base loads.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)

            ReadDistricts()
            ReferenceTable()
            ' ReferenceTable seeds txtText1 through NewData, so the changed flag is cleared
            ' afterwards and loading the form does not count as an edit.
            dcMainDataControl.DataIsChanged = False
            ReportDate()

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs even when a step above throws, so the loaded flag is still recorded and the
            ' busy state is released.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

#End Region

#Region " Read Methods "

    ''' <summary>
    ''' Chr(45) is the hyphen, so a stored code such as "12-345" becomes "12345" before it is
    ''' compared and checked against the control's MaxLength.
    ''' </summary>
    Private Function ReadDistricts() As Boolean
        Dim strDistrictNumber As String = EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, SU.Fields.DistrictCode.ToString).Replace(Chr(45), "")

        ' Replaces the text only when it differs, so a value that is already shown keeps its
        ' current validation code.
        If Not strDistrictNumber = txtDistrictNumber.TextBoxText Then txtDistrictNumber.NewData(strDistrictNumber, ValidationCodes.UNVALIDATED)
        ' Any stripped code whose length is not exactly MaxLength is flagged INVALID. This catches
        ' a short code as well as an empty one.
        If txtDistrictNumber.TextBoxText.Length <> txtDistrictNumber.MaxLength Then
            txtDistrictNumber.ValidationChange("Invalid Data", ValidationCodes.INVALID)
        End If

    End Function
#End Region

#Region " Reference Tables "

    ''' <summary>
    ''' Both columns hold the same word, so the stored value and the displayed text are identical.
    ''' txtAmountToEdit offers only Actual and Budget and starts with no value.
    ''' </summary>
    Private Sub ReferenceTable()
        Dim dtAmount As New DataTable("AmountsForReport")
        dtAmount.Columns.Add("Text1", GetType(System.String))
        dtAmount.Columns.Add("AmountsForReport", GetType(System.String))
        dtAmount.Rows.Add(New Object() {"Actual", "Actual"})
        dtAmount.Rows.Add(New Object() {"Budget", "Budget"})
        SetAmountsDropdown("", txtAmountToEdit, dtAmount)

        ' The copy keeps "Both" out of dtAmount. Only txtText1 offers it, and txtText1 is preset
        ' from the saved Text1 field.
        Dim dtBoth As DataTable = dtAmount.Copy
        dtBoth.Rows.Add(New Object() {"Both", "Both"})
        Dim strText1 As String = EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, SU.Fields.Text1.ToString)
        SetAmountsDropdown(strText1, txtText1, dtBoth)

    End Sub

    ''' <summary>
    ''' An empty strText1 leaves the control's current entry untouched. Otherwise the value is
    ''' loaded as UNVALIDATED and checked later by the control.
    ''' </summary>
    Private Sub SetAmountsDropdown(ByVal strText1 As String, ByVal suComboEntry1 As SasControls.SuComboEntry, ByVal dtAmounts As DataTable)
        With suComboEntry1
            .KeyFieldName = SU.Fields.Text1
            .DisplayMember = "AmountsForReport"
            .ValueMember = "Text1"
            .SearchDataView = New DataView(dtAmounts)
            .ColumnHide(.KeyFieldName.ToString, True)
            ' The list is sorted by display text, so the entries appear as Actual, Both, Budget.
            .ColumnSort(New NortaNix.ColumnSort() {New NortaNix.ColumnSort(.TextFieldName.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)})
            If strText1 <> "" Then .NewData(strText1, ValidationCodes.UNVALIDATED)
        End With
    End Sub


#End Region

#Region " Combo Controls "

    Private Sub txtAmountToEdit_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmountToEdit.TextBoxGotFocus
        EditReportOptions_TextBoxGotFocus(sender, e)
    End Sub

    ''' <summary>
    ''' Each validation of the amount combo reloads the report, so switching between Actual and
    ''' Budget redraws sprAR.
    ''' </summary>
    Private Sub txtAmountToEdit_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtAmountToEdit.TextBoxValidated
        EditReport()
    End Sub

#End Region

#Region " Edit Methods "

    Protected Overrides Sub EditReport()
        Try

            ' The edit panel is hidden until both a report and an amount are chosen, because
            ' MO_AREdit needs both.
            If txtStateReportNameKey.TextBoxText = "" OrElse txtAmountToEdit.TextBoxText = "" Then
                splEdit.Panel2Collapsed = True
            Else

                FormBusy(True, "Loading Report...")

                Dim strReportName As String = EVDEREL.EVDERELStrings.StringValue(txtStateReportNameKey.SearchDataRow, SU.Fields.Text2.ToString)
                Dim intReportKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(txtStateReportNameKey.SearchDataRow, SU.Fields.StateReportKey.ToString)
                Dim strFiscalYear As String = EVDEREL.EVDERELStrings.StringValue(txtFiscalYear.SearchDataRow, SU.Fields.AcctYear.ToString)
                Dim intFiscalYearKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(txtFiscalYear.SearchDataRow, SU.Fields.AcctYearKey.ToString)
                ' Any value other than "Budget" loads actual amounts.
                Dim bolBudget As Boolean = txtAmountToEdit.TextBoxText = "Budget"

                ' _Pages is reset to a single element before MO_AREdit fills it together with
                ' sprAR.
                ReDim _Pages(0)
                Dim udrResults As NortaNix.UpdateResults = DirectCast(Me.BusLayer, JalnoRen.Business.GeneralLedger).MO_AREdit(Me.sprAR, strFiscalYear, strReportName, bolBudget, intReportKey, intFiscalYearKey, _Pages)
                With udrResults
                    If .ErrorNumber <> 0 Then
                        ' The busy state is cleared before the error message is shown. The Finally
                        ' block then skips this step, because FormIsBusy is already false.
                        FormBusy(False)
                        StatusMessage("Error loading report.", True, .ResultMessage)
                    Else
                        ' SetPages also removes the page tools of the previous report.
                        SetPages(_Pages)

                        splEdit.Panel2Collapsed = False
                        If sprAR.Visible Then
                            sprAR.Focus()
                        End If

                    End If
                End With
            End If


            ' These run whether the load succeeded, failed or was skipped. They mark the selectors
            ' valid and clear the changed flag, so showing a report is not treated as an unsaved
            ' edit.
            txtStateReportNameKey.ValidCode = ValidationCodes.VALID
            txtReportFund.ValidCode = ValidationCodes.VALID
            txtAmountToEdit.ValidCode = ValidationCodes.VALID
            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False, "")
        End Try
    End Sub

#End Region

#Region " SelectTabChanged "

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        MyBase.SelectedTabChanged(sender, e)


        Select Case e.Tab.Key
            ' Only a single amount can be edited. A stored "Actual" or "Budget" is carried into
            ' the combo, while "Both" or an empty value clears it.
            Case tpEdit.Tab.Key
                Dim strText1 As String = EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, SU.Fields.Text1.ToString)
                Select Case strText1
                    Case "Actual", "Budget"
                        txtAmountToEdit.NewData(strText1, ValidationCodes.UNVALIDATED)

                    Case Else
                        txtAmountToEdit.NewData()
                End Select
        End Select
    End Sub

#End Region

#Region " Missing Tab "

    Protected Overrides Sub Missing()
        Try
            ' Rows are selected by report date, report key and fiscal-year key. If the query
            ' throws, the error is logged and the grid keeps its previous view.
            Dim dvMissing As DataView = Me.BusLayer.GetDataView(SU.Procedures.Select.MO_ARMissing.ToString, New SqlParameter() {New SqlParameter("@FiscalYearEnd", _ReportDate), _
                                                                           New SqlParameter("@StateReportKey", _StateReportKey),
                                                                           New SqlParameter("@StateReportYearKey", txtFiscalYear.SearchDataRowField(SU.Fields.AcctYearKey.ToString, False))})
            ' Keeps only rows where at least one of the two amounts is nonzero. A row with Budget
            ' 0 and Actual 5 stays, and a row with both 0 is dropped.
            dvMissing.RowFilter = "Budget<>0  or Actual <>0"
            grdMissing.DataView = dvMissing
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

#End Region

#Region " Load Report "

    ''' <summary>
    ''' Loads the SasReports based on the information contained in a DataRow
    ''' </summary>
    ''' <param name="ReportDataRow">DataRow</param>
    Protected Overrides Sub LoadAndPrintReport(ByVal ReportDataRow As DataRow)


        ' The amount combo decides how many passes run. "Actual" prints only actual amounts,
        ' "Budget" prints only budget amounts, and "Both" or an empty value prints actual first
        ' and then budget, each with the same title.
        Try
            ' _Pages is reset once here and then handed to both MO_AREdit calls below.
            ReDim _Pages(0)

            Dim strReportName As String = EVDEREL.EVDERELStrings.StringValue(ReportDataRow, SU.Fields.Text2.ToString)
            Dim strFiscalYear As String = EVDEREL.EVDERELStrings.StringValue(txtFiscalYear.SearchDataRow, SU.Fields.AcctYear.ToString)
            Dim intReportKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ReportDataRow, SU.Fields.StateReportKey.ToString)
            Dim intFiscalYearKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(txtFiscalYear.SearchDataRow, SU.Fields.AcctYearKey.ToString)
            Dim udrResults As NortaNix.UpdateResults

            If Not txtAmountToEdit.TextBoxText = "Budget" Then
                udrResults = DirectCast(Me.BusLayer, JalnoRen.Business.GeneralLedger).MO_AREdit(Me.sprAR, strFiscalYear, strReportName, False, intReportKey, intFiscalYearKey, _Pages)
                If udrResults.ErrorNumber <> 0 Then
                    StatusMessage("Error loading report.", True, udrResults.ResultMessage)
                    ' A failed actual pass ends the method, so the budget pass is not attempted
                    ' either.
                    Exit Sub
                End If
                PrintPages(EVDEREL.EVDERELStrings.StringValue(ReportDataRow, SU.Fields.StateReportTitle.ToString))
            End If


            If Not txtAmountToEdit.TextBoxText = "Actual" Then
                udrResults = DirectCast(Me.BusLayer, JalnoRen.Business.GeneralLedger).MO_AREdit(Me.sprAR, strFiscalYear, strReportName, True, intReportKey, intFiscalYearKey, _Pages)
                If udrResults.ErrorNumber <> 0 Then
                    StatusMessage("Error loading report.", True, udrResults.ResultMessage)
                    Exit Sub
                End If
                PrintPages(EVDEREL.EVDERELStrings.StringValue(ReportDataRow, SU.Fields.StateReportTitle.ToString))
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

#End Region

#Region " Save Methods "
    ''' <summary>
    '''Saves the Missouri Annual Report
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        ' Only the Edit tab saves the sprAR contents through StateReportsSave. Every other data
        ' group uses the base save.
        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                Dim bolBudget As Boolean = txtAmountToEdit.TextBoxText.ToUpper = "BUDGET"
                Dim udrResults As NortaNix.UpdateResults = DirectCast(BusLayer, JalnoRen.Business.GeneralLedger).StateReportsSave(Me, _StateReportKey, txtFiscalYear.SearchDataRow, txtStateReportNameKey.SearchDataRow, Nothing, sprAR, bolBudget)
                If udrResults.ErrorNumber = 0 Then
                    MyBase.StatusMessage("Report is saved.")
                    dcMainDataControl.DataIsChanged = False
                    ' On success the changed flag is cleared and OK is returned. On failure Cancel
                    ' is returned, so the caller can tell whether the save went through.
                    Return DialogResult.OK
                Else
                    SaveDone(udrResults.ErrorNumber, "Error saving report.", udrResults.ResultMessage)
                    Return DialogResult.Cancel
                End If
            Case Else
                Return MyBase.DataSave(Clear)
        End Select
    End Function

    ''' <summary>
    '''Creates Report Files for submission of state reports.
    ''' </summary>
    Protected Overrides Sub CreateReportFile()
        Try
            Dim dvReports As New DataView
            ' ReportsSelected fills dvReports with the chosen reports. If it returns false, no
            ' file is created.
            If Not ReportsSelected("CreateReportFile", dvReports) Then Exit Sub
            dvReports.Sort = SU.Fields.StateReportType.ToString
            ' A "Both" setting cannot go into a single file, so the user is asked to pick one
            ' amount. Closing the dialog without a choice returns an empty option and stops the
            ' export.
            Dim bolBudget As Boolean = txtText1.TextBoxText = "Budget"

            If txtText1.TextBoxText = "Both" Then
                Dim dlgBudget As New SasControls.suCustomDialog2
                dlgBudget.FormMessage = "Select amounts to report."
                Dim Labels() As String = {"Actual", "Budget"}
                dlgBudget.FormButtons = Labels
                dlgBudget.FormText = "Create Report File"
                dlgBudget.ShowDialog()
                Dim strBudget As String = dlgBudget.OptionSelected
                dlgBudget.Dispose()
                If strBudget = "" Then Exit Sub
                bolBudget = strBudget = "Budget"
            End If

            With dlgSave
                .Title = "Create Report File"
                .DefaultExt = "csv"

                .Filter = "text file|*.txt|All Files|*.*"
                .FilterIndex = 1
                ' The suggested file name comes from the StateReportType that StringValue reads
                ' from the sorted view. Type "B" gives support.txt, and any other type, for
                ' example "1", gives rptfund1.txt.
                Select Case EVDEREL.EVDERELStrings.StringValue(dvReports, SU.Fields.StateReportType.ToString)
                    Case "B"
                        .FileName = "support.txt"
                    Case Else
                        .FileName = "rptfund" & EVDEREL.EVDERELStrings.StringValue(dvReports, SU.Fields.StateReportType.ToString) & ".txt"
                End Select

                If .ShowDialog = DialogResult.OK Then
                    FormBusy(True, "Creating Annual Report File...")
                    ' The busy state is set only around the business-layer call. If the call
                    ' throws, the Finally block still clears it.
                    Dim udrResults As NortaNix.UpdateResults = DirectCast(BusLayer, JalnoRen.Business.GeneralLedger).MO_CreateFile(dcMainDataControl.EditDataSet, txtFiscalYear.SearchDataRow, dvReports, dlgSave.FileName, bolBudget, sprAR)
                    FormBusy(False, "")
                    If udrResults.ErrorNumber = 0 Then
                        StatusMessage("Annual report file(s) created.")
                    Else
                        StatusMessage("Error creating annual report file(s).", True, udrResults.ResultMessage)
                    End If
                End If
            End With
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False, "")
        End Try
    End Sub

#End Region

End Class
