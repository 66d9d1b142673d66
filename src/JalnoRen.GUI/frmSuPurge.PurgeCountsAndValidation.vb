' Keeps the purge form's record counts in step with the user's choices and checks the fund
' fiscal-year grid before anything moves on. Each section's checkbox handler toggles its entry
' control and asks for a count, and each entry's Validated handler asks again. The count goes
' through PurgeCount or TrainingRecords, which both call the PurgeCount stored procedure through
' BusLayer with a nullable @ProcessingMonth and a table name. Results go to a label through
' RecordCount, or straight into the training grid. Option Compare Text makes every string
' comparison here case-insensitive, including the fund key comparison in ValidateDone and the
' empty-text checks.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix


Partial Public Class frmSuPurge
    Inherits frmSuMaint

#Region " Control Events "
    ''' <summary>
    ''' Every checkbox handler below follows this shape: it passes the checkbox state to
    ''' ControlEditable twice and its inverse once for the paired entry, then recounts. The count
    ''' runs on uncheck too, so the label is refreshed either way.
    ''' </summary>
    Private Sub chkApPurchaseOrders_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkApPurchaseOrders.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtApPurchaseOrderMonth, chkApPurchaseOrders.Checked, chkApPurchaseOrders.Checked, Not chkApPurchaseOrders.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.apPurchaseOrder.ToString, txtApPurchaseOrderMonth, lblApPurchaseOrders, "Total Purchase Orders")
        ' Purchase orders and requisitions share one month entry, so a single date change updates
        ' two labels. Each call builds its own parameters and swallows its own failure, so one
        ' failing does not block the other.
        PurgeCount(SU.Tables.apRequisition.ToString, txtApPurchaseOrderMonth, lblApRequisition, "Total Requisitions")
    End Sub

    ''' <summary>
    ''' Recounting after validation makes the label follow each date the user commits, not only
    ''' checkbox changes.
    ''' </summary>
    Private Sub txtApPurchaseOrderMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtApPurchaseOrderMonth.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.apPurchaseOrder.ToString, txtApPurchaseOrderMonth, lblApPurchaseOrders, "Total Purchase Orders")
        PurgeCount(SU.Tables.apRequisition.ToString, txtApPurchaseOrderMonth, lblApRequisition, "Total Requisitions")
    End Sub

    Private Sub chkPrW2s_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkPrW2s.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtPrW2Date, chkPrW2s.Checked, chkPrW2s.Checked, Not chkPrW2s.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.prW2.ToString, txtPrW2Date, lblPrW2Count, "Total W2s")
    End Sub

    Private Sub txtPrW2Date_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPrW2Date.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.prW2.ToString, txtPrW2Date, lblPrW2Count, "Total W2s")
    End Sub

    Private Sub chkPrRecords_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkPrRecords.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtPrProcessingMonth, chkPrRecords.Checked, chkPrRecords.Checked, Not chkPrRecords.Checked)

        ' The purge option combo is switched on and off with the month entry. The count below uses
        ' only the month, so changing the option does not recount.
        ControlEditable(txtPrPurgeOption, chkPrRecords.Checked, chkPrRecords.Checked, Not chkPrRecords.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.prProcessingMonths.ToString, txtPrProcessingMonth, lblPrRecords, "Total Entries")
    End Sub

    Private Sub txtPrProcessingMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPrProcessingMonth.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.prProcessingMonths.ToString, txtPrProcessingMonth, lblPrRecords, "Total Entries")
    End Sub

    Private Sub chkPrPPE_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkPrPPE.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtPrPPEMonth, chkPrPPE.Checked, chkPrPPE.Checked, Not chkPrPPE.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.prProjectsPayPeriod.ToString, txtPrPPEMonth, lblPrPPECount, "Total Entries")
    End Sub

    Private Sub txtPrPPEMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPrPPEMonth.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.prProjectsPayPeriod.ToString, txtPrPPEMonth, lblPrPPECount, "Total Entries")
    End Sub

    Private Sub chkPrDedAdj_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkPrDedAdj.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtPrDedAdjMonth, chkPrDedAdj.Checked, chkPrDedAdj.Checked, Not chkPrDedAdj.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.prDeductAdjustment.ToString, txtPrDedAdjMonth, lblPrDedAdjCount, "Total Entries")
    End Sub

    Private Sub txtPrDedAdjMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPrDedAdjMonth.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.prDeductAdjustment.ToString, txtPrDedAdjMonth, lblPrDedAdjCount, "Total Entries")
    End Sub

    Private Sub chkPrTC_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkPrTC.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtPrTCMonth, chkPrTC.Checked, chkPrTC.Checked, Not chkPrTC.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.prTimeCardHours.ToString, txtPrTCMonth, lblPrTCCount, "Total Entries")
    End Sub

    Private Sub txtPrTCMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPrTCMonth.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.prTimeCardHours.ToString, txtPrTCMonth, lblPrTCCount, "Total Entries")
    End Sub

    Private Sub chkPrWages_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkPrWages.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtPrFiscalYearEnd, chkPrWages.Checked, chkPrWages.Checked, Not chkPrWages.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.prWage.ToString, txtPrFiscalYearEnd, lblPrWagesCount, "Total Entries")
    End Sub

    Private Sub txtPrFiscalYearEnd_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPrFiscalYearEnd.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.prWage.ToString, txtPrFiscalYearEnd, lblPrWagesCount, "Total Entries")
    End Sub

    Private Sub chkHRBenefits_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHRBenefits.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtHrBenefitsDate, chkHRBenefits.Checked, chkHRBenefits.Checked, Not chkHRBenefits.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.hrEmployeeBenefits.ToString, txtHrBenefitsDate, lblHrBenefitCount, "Inactive Benefits")
    End Sub

    Private Sub txtHrBenefitsDate_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtHrBenefitsDate.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.hrEmployeeBenefits.ToString, txtHrBenefitsDate, lblHrBenefitCount, "Inactive Benefits")
    End Sub

    Private Sub chkHRChecklists_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHRChecklists.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtHrChkLstDate, chkHRChecklists.Checked, chkHRChecklists.Checked, Not chkHRChecklists.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.hrCheckoutChecklist.ToString, txtHrChkLstDate, lblHrChecklistCount, "Total Entries")
    End Sub

    Private Sub txtHrChkLstDate_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtHrChkLstDate.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.hrCheckoutChecklist.ToString, txtHrChkLstDate, lblHrChecklistCount, "Total Entries")
    End Sub

    Private Sub chkHrTraining_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHrTraining.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtHrTrainingDate, chkHrTraining.Checked, chkHrTraining.Checked, Not chkHrTraining.Checked)

        ' The training grid is enabled only while the section is checked. It is still refilled
        ' when unchecked, because TrainingRecords runs either way.
        grdTrainingEvents.Enabled = chkHrTraining.Checked

        ' Calculate the count
        TrainingRecords()
    End Sub

    Private Sub txtHrTrainingDate_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtHrTrainingDate.TextBoxValidated
        ' Calculate the count
        TrainingRecords()
    End Sub

    ''' <summary>
    ''' Works like PurgeCount but loads every returned row into the training grid through
    ''' GetDataView, instead of taking one row for a label. The table name is a literal here rather
    ''' than an SU.Tables value.
    ''' </summary>
    Private Sub TrainingRecords()
        Try
            ' Pass the ProcessingMonth parameter with the selected date or null
            Dim p(1) As SqlClient.SqlParameter
            p(0) = New SqlClient.SqlParameter("@ProcessingMonth", DBNull.Value)
            p(1) = New SqlClient.SqlParameter("@TableName", "thrTrainingEvents")

            With txtHrTrainingDate
                ' An empty entry leaves @ProcessingMonth as DBNull, so the procedure is called
                ' with a null month.
                If .TextBoxText <> "" Then
                    p(0).Value = .DateValue
                End If
            End With

            ' Any failure, such as a half-typed date making DateValue throw, is caught below and
            ' leaves the grid showing its previous rows.
            grdTrainingEvents.DataView = BusLayer.GetDataView(SU.Procedures.PurgeCount.ToString, p)
        Catch ex As Exception
            ' ignore because the user is not completed and the procedure failed
        End Try
    End Sub

    Private Sub chkNgPackage_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkNgPackage.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtNgPackageYear, chkNgPackage.Checked, chkNgPackage.Checked, Not chkNgPackage.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.ngPackage.ToString, txtNgPackageYear, lblNgPackageCount, "Total Packages")
    End Sub

    Private Sub txtNgPackageYear_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtNgPackageYear.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.ngPackage.ToString, txtNgPackageYear, lblNgPackageCount, "Total Packages")
    End Sub

    Private Sub chkFADisposed_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkFADisposed.CheckStateChangedByUser
        ' Set the controls status
        ControlEditable(txtFaDisposedMonth, chkFADisposed.Checked, chkFADisposed.Checked, Not chkFADisposed.Checked)

        ' Calculate the count
        PurgeCount(SU.Tables.faAsset.ToString, txtFaDisposedMonth, lblFaAssetCount, "Total Disposed Assets")
    End Sub

    Private Sub txtFaDisposedMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtFaDisposedMonth.TextBoxValidated
        ' Calculate the count
        PurgeCount(SU.Tables.faAsset.ToString, txtFaDisposedMonth, lblFaAssetCount, "Total Disposed Assets")
    End Sub

    ''' <summary>
    ''' The date overload is chosen by overload resolution whenever the entry passed is declared as
    ''' SuDateEntry. It sends two parameters and fills one label through RecordCount from the single
    ''' row returned.
    ''' </summary>
    Private Sub PurgeCount(ByVal TableName As String, ByVal suEntry1 As SuDateEntry, _
                    ByVal lbl As Label, ByVal LabelText As String)
        Try
            ' Pass the ProcessingMonth parameter with the selected date or null
            Dim p(1) As SqlClient.SqlParameter
            p(0) = New SqlClient.SqlParameter("@ProcessingMonth", DBNull.Value)
            p(1) = New SqlClient.SqlParameter("@TableName", TableName)

            With suEntry1
                ' With blank text, @ProcessingMonth is sent as DBNull. Otherwise it is sent as the
                ' entry's DateValue.
                If .TextBoxText <> "" Then
                    p(0).Value = .DateValue
                End If
            End With

            ' If the procedure or RecordCount throws, the catch below leaves the label text
            ' unchanged.
            RecordCount(lbl, BusLayer.GetDataRow(SU.Procedures.PurgeCount.ToString, p), LabelText)
        Catch ex As Exception
            ' ignore because the user is not completed and the procedure failed
        End Try
    End Sub

    Private Sub PurgeCount(ByVal TableName As String, ByVal suEntry1 As SuComboEntry, _
            ByVal lbl As Label, ByVal LabelText As String)

        Try
            ' Looks confusing, but it ends up passing the ProcessingMonth parameter  
            ' with the selected date or null and the FiscalYearEnd parameter with a null value
            Dim p(2) As SqlClient.SqlParameter
            p(0) = New SqlClient.SqlParameter("@ProcessingMonth", DBNull.Value)
            p(1) = New SqlClient.SqlParameter("@FiscalYearEnd", DBNull.Value)
            p(2) = New SqlClient.SqlParameter("@TableName", TableName)

            With suEntry1
                If .TextBoxText <> "" Then
                    ' In suSelect mode the text is a choice from a list, and its value is sent as
                    ' a fiscal year. For example, a selected value of 2023 gives @FiscalYearEnd =
                    ' 2023 and @ProcessingMonth = null. In any other mode the entry is treated as
                    ' a date.
                    If .EditType = EditTypes.suSelect Then
                        ' If TextBoxValue is not numeric, Convert.ToInt32 throws, the catch
                        ' swallows it, and the label keeps its last count.
                        p(1).Value = Convert.ToInt32(.TextBoxValue)
                    Else
                        p(0).Value = .DateValue
                    End If
                End If
            End With

            RecordCount(lbl, BusLayer.GetDataRow(SU.Procedures.PurgeCount.ToString, p), LabelText)
        Catch ex As Exception
            ' ignore because the user is not completed and the procedure failed
        End Try
    End Sub

    Private Sub tcMain_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcMain.SelectedTabChanged
        Try
            ' The grid tools shown must match the tabs PrintGrid can handle. GL, PR and HR offer
            ' print only, Progress offers print, export and options, and every other tab hides all
            ' three.
            Select Case e.Tab.Key
                Case tpGL.Tab.Key, tpPR.Tab.Key, tpHR.Tab.Key
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                Case tpProgress.Tab.Key
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                Case Else
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            End Select
        Catch ex As Exception
            ' Ignore because of errors possible in design time.
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling here keeps the user on the current tab until dcMainDataControl validates. That
    ''' includes the ValidateDone check on the GL tab.
    ''' </summary>
    Private Sub tcMain_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tcMain.SelectedTabChanging
        If dcMainDataControl.DataValidate() = False Then
            Me.StatusMessage("Data failed validation.", True)
            e.Cancel = True
        Else
            ' On success the status message is cleared, so an earlier failure message does not
            ' stay on screen.
            Me.StatusMessage("")
        End If
    End Sub
#End Region

#Region " Form Events "
    ''' <summary>
    ''' Rejects a fund's fiscal year choices when a newer year is marked for purge option key 4 and
    ''' the next older year of the same fund is not. Years must be given key 4 from the oldest year
    ''' forward. Any exception here is swallowed, so DataValid keeps whatever value it already had.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)
        Try
            ' The check runs only while the GL tab is selected. With no tab selected, nothing is
            ' checked.
            If Not tcMain.SelectedTab Is Nothing Then
                If tcMain.SelectedTab.Key = tpGL.Tab.Key Then
                    ' A new DataView over the grid's table has its own sort, so reordering rows
                    ' here does not change the order the grid shows.
                    Dim v As New DataView(grdFundFiscalYears.DataView.Table)
                    ' Sorting by fund ascending and fiscal year descending puts each fund's rows
                    ' together with its newest year first, which the loop below relies on.
                    v.Sort = SU.Fields.FundKey.ToString & "," & SU.Fields.FiscalYear.ToString & " desc"

                    Dim FundKey As String = ""
                    Dim YearsPurged As Boolean = False
                    ' Rows arrive grouped by fund, newest year first within each fund. Example:
                    ' 2021 key 4, 2020 key 4, 2019 key 1 fails at 2019. 2021 key 1, 2020 key 4,
                    ' 2019 key 4 passes.
                    For Each drv As DataRowView In v
                        ' A new fund starts the check over. The first, newest row only records
                        ' whether it has key 4.
                        If FundKey <> drv(SU.Fields.FundKey.ToString).ToString Then
                            FundKey = drv(SU.Fields.FundKey.ToString).ToString
                            YearsPurged = EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, "PurgeOptionKey") = 4
                        Else
                            If YearsPurged Then
                                If EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, "PurgeOptionKey") <> 4 Then
                                    ' Later year selected but earlier year not.
                                    grdFundFiscalYears.HeaderMessage("Cannot delete only later years.", True)
                                    ' The loop stops at the first offending fund, so only one
                                    ' header message is shown even if several funds break the
                                    ' rule.
                                    dcMainDataControl.DataValid = False
                                    Exit For
                                End If
                            End If

                            ' Tracks the row just read, so each year is compared only with the
                            ' next newer year of its fund.
                            YearsPurged = EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, "PurgeOptionKey") = 4
                        End If
                    Next

                End If
            End If

        Catch ex As Exception

        End Try


    End Sub
#End Region

    ''' <summary>
    ''' Adding the Process and Results columns a second time would throw a duplicate-name exception,
    ''' which the catch only logs. Each form instance therefore builds these columns once.
    ''' </summary>
    Private Sub SetReferenceTables()
        Try
            ' Build ProgressTable columns
            _ProgressTable.Columns.Add("Process")
            _ProgressTable.Columns.Add("Results")

            Dim dt As New DataTable

            ' Make the purge option table
            dt = New DataTable("PurgeOptions")
            dt.Columns.Add(New DataColumn("Code", GetType(Integer)))
            dt.Columns.Add(New DataColumn("PurgeOption", GetType(String)))
            ' Codes come from the PurgeOptions enum and are stored in an Integer column. The
            ' combos and the grid drop-down pass back these enum numbers, not the display text.
            dt.Rows.Add(frmSuPurge.PurgeOptions.MonthSummary, "Month Summary")
            dt.Rows.Add(frmSuPurge.PurgeOptions.QuarterSummary, "Quarter Summary")
            dt.Rows.Add(frmSuPurge.PurgeOptions.YearSummary, "Year Summary")
            dt.Rows.Add(frmSuPurge.PurgeOptions.DeleteRecords, "Delete Records")
            ' AcceptChanges marks the four rows as unchanged, so the lookup table holds no pending
            ' edits.
            dt.AcceptChanges()

            With txtApInvoicePurgeOption
                .ValueMember = "Code"
                .DisplayMember = "PurgeOption"
                ' DefaultView returns the same DataView instance each time, so both purge option
                ' combos share one view of the table.
                .SearchDataView = dt.DefaultView
                .ColumnHide("Code", True)
            End With

            With txtPrPurgeOption
                .ValueMember = "Code"
                .DisplayMember = "PurgeOption"
                .SearchDataView = dt.DefaultView
                .ColumnHide("Code", True)
            End With

            ' The grid drop-down gets its own view, sorted by display text, so its list reads
            ' Delete Records, Month Summary, Quarter Summary, Year Summary. The combos keep
            ' insertion order.
            Dim v As New DataView(dt, "", "PurgeOption", DataViewRowState.CurrentRows)
            Dim gdd As suGridDropDown
            gdd = grdFundFiscalYears.DropDownControl(Nothing, 0, "Code", "PurgeOption", 14, v, "PurgeOption", False)
            ' The drop-down is stored under the key PurgeOption in the grid's drop-down
            ' collection.
            grdFundFiscalYears.DropDownCollection("PurgeOption") = gdd
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region " Printing "
    ''' <summary>
    ''' Chooses which grids to print from the selected tab, matching the tabs where
    ''' tcMain_SelectedTabChanged shows the print tool. On any other tab nothing is printed.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim TabKey As String = tcMain.SelectedTab.Key

        If TabKey = tpGL.Tab.Key Then
            Dim grds(1) As SasControls.SuGrid
            ' On the GL tab both grids go to one print call, with fiscal years first and funds
            ' second, in array order.
            grds(0) = grdFundFiscalYears
            grds(1) = grdFunds
            PrintGrid(grds)
        ElseIf TabKey = tpPR.Tab.Key Then
            Dim grds(0) As SasControls.SuGrid
            grds(0) = grdPrEmployees
            PrintGrid(grds)
        ElseIf TabKey = tpHR.Tab.Key Then
            Dim grds(0) As SasControls.SuGrid
            grds(0) = grdTrainingEvents
            PrintGrid(grds)
        ElseIf TabKey = tpProgress.Tab.Key Then
            Dim grds(0) As SasControls.SuGrid
            grds(0) = grdPurgeProcess
            PrintGrid(grds)
        End If
    End Sub
#End Region
End Class
