' Adds reporting-period options and a fixed-width text export to the base state report form for a
' work comp by class report. The load handler picks the business layers, and FormLoadedDataView
' sets tool visibility from the stored enterprise state. SetReferenceTables fills the select-by
' list with four period names. SaveAdditional turns the chosen period and the ending date into a
' start and end date on the saved row. Report tools and file creation first pass through TestDate;
' ReportToDisk then writes one "C" header line and one "D" line per data row. Option Compare Text
' makes the string tests and Select Case branches below case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Text
Imports System.Security.Permissions
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions
Imports JalnoRen.TRS.BusinessLayer
Imports SasBaseClasses
Imports SasBaseClasses.Extensions
Imports JalnoRen.SasControls
Imports JalnoRen.Database
Imports SasBaseClasses.SessionService
Imports SasBaseClasses.Dictionary
Imports JalnoRen.GUI.SASBaseClasses.Schema
Imports NortaNix
Imports EVDEREL

<CLSCompliant(False)> _
Public Class frmPrStateReportsWorkCompByClass
    Inherits JalnoRen.GUI.frmPrStateReports

    Private Sub frmPrStateReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Returns before any business layer is set up when the form is opened in the designer.
        If DesignMode Then Return


        SetBusinessLayers(False, False, False, False, True, True, False)

    End Sub

    ''' <summary>
    '''  From the base class
    ''' </summary>
    ''' <param name="FormDataIsLoaded"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            '****You are dealing with the maintenance data table. You are free to use block variables.****


            If BusLayer.SystemDataRead(SU.SystemFields.SU.State.ToString, SU.LookUpValues.Modules.Enterprise) = "ND" Then
                ' Both tools are shown only when the stored enterprise state reads "ND" (any case,
                ' given Option Compare Text); otherwise Options is hidden and CreateReportFile
                ' keeps whatever visibility it already had.
                barMenu.Tools(Tools.CreateReportFile.ToString).SharedProps.Visible = True
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
            Else
                barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
            End If


            ' Visibility is set before the base load runs, and the ending date is filled only
            ' after the base has loaded the data view.
            MyBase.FormLoadedDataView(FormDataIsLoaded)


            ReportDate(txtEndingDate, SU.Fields.ReportDate)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs on success and on a logged error, so the loaded flag is always recorded and the
            ' busy state cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")

        End Try
    End Sub
    ''' <summary>
    ''' Derives the period range from the ending date on the row being saved, only for the report
    ''' options tab, before the row is stored.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        Dim StartCalendarDate As Date
        Dim StartFiscalDate As Date
        Dim FiscalMonth As Integer


        If e.DataGroup = tpReportOptions.Tab.Key Then


#Region "Setting beginning dates and ending dates"

            ' A fiscal month that cannot be read as an integer goes through IntegerValue, so the
            ' fiscal start depends on that helper's fallback.
            FiscalMonth = EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SU.SystemFields.SU.FiscalMonth.ToString, SU.LookUpValues.Modules.Enterprise))
            StartFiscalDate = EVDERELDates.FirstOfFiscalYear(FiscalMonth, EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.EndingDate.ToString, True, False))
            StartCalendarDate = EVDERELDates.FirstOfCalendar(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.EndingDate.ToString, True, False))
            ' Both limit fields receive start dates: the calendar-year start and the fiscal-year
            ' start. TestDate later compares the saved period start against LimitBeginningDate.
            e.SelectedDataRow(SU.Fields.LimitBeginningDate.ToString) = StartCalendarDate
            e.SelectedDataRow(SU.Fields.LimitEndingDate.ToString) = StartFiscalDate

            ' DeductionDate holds the period start and WebAddress the period end; a select-by
            ' value that matches none of the four cases leaves both fields unchanged.
            Select Case CType(txtSelectBy.TextBoxText, String)
                Case "Month"
                    e.SelectedDataRow(SU.Fields.DeductionDate.ToString) = EVDERELDates.FirstOfMonth(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.EndingDate.ToString, True, False))  'Set beginning date field
                    e.SelectedDataRow(SU.Fields.WebAddress.ToString) = EVDERELDates.EndOfMonth(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.EndingDate.ToString, True, False))    'Set ending date field
                Case "Quarter"
                    e.SelectedDataRow(SU.Fields.DeductionDate.ToString) = EVDERELDates.FirstOfQuarter(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.EndingDate.ToString, True, False))   'Set beginning date field
                    e.SelectedDataRow(SU.Fields.WebAddress.ToString) = EVDERELDates.EndOfQuarter(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.EndingDate.ToString, True, False)) 'Set ending date field
                Case "Calendar"
                    e.SelectedDataRow(SU.Fields.DeductionDate.ToString) = StartCalendarDate  'Set beginning date field
                    e.SelectedDataRow(SU.Fields.WebAddress.ToString) = EVDERELDates.EndOfCalendar(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.EndingDate.ToString, True, False)) 'Set ending date field
                Case "Fiscal"
                    e.SelectedDataRow(SU.Fields.DeductionDate.ToString) = StartFiscalDate    'Set beginning date field
                    ' One year after the fiscal start, minus one day, so the range covers exactly
                    ' one fiscal year and ends the day before the next fiscal start.
                    e.SelectedDataRow(SU.Fields.WebAddress.ToString) = StartFiscalDate.AddYears(1).AddDays(-1) 'Set ending date field
            End Select

#End Region

        End If
    End Sub

    Protected Overrides Sub SetReferenceTables()
        Dim dtReporting As DataTable

        Try

            ' The four names must match the Select Case strings in SaveAdditional and TestDate
            ' exactly (case aside), or no branch is taken.
            dtReporting = New DataTable("ReportingPeriod")
            dtReporting.Columns.Add(New DataColumn("ReportingPeriod", GetType(String)))
            dtReporting.Rows.Add(New Object() {"Month"})
            dtReporting.Rows.Add(New Object() {"Quarter"})
            dtReporting.Rows.Add(New Object() {"Calendar"})
            dtReporting.Rows.Add(New Object() {"Fiscal"})

            With txtSelectBy
                .ValueMember = "ReportingPeriod"
                .DisplayMember = "ReportingPeriod"
                ' The key field is the control's own data field, so the chosen name itself is what
                ' gets stored.
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(dtReporting)
                .ColumnHide("OptionID", True)
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub


    Protected Overrides Sub ReportOpts(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Print forms and report list go straight to the base handler; every other tool first
        ' saves (Cancel aborts) and then must pass TestDate.
        Select Case e.Tool.Key
            Case Tools.PrintForms.ToString, Tools.ReportList.ToString
            Case Else
                If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
                If Not TestDate() Then Exit Sub
        End Select


        MyBase.ReportOpts(e)
    End Sub

    Protected Overrides Sub CreateReportFile()


        ' The date check runs before the dialog, so a declined warning means no file prompt
        ' appears.
        If Not TestDate() Then Exit Sub

        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            ' The suggested file name is the employer account number plus ".txt".
            .FileName = txtEmployerAccountNumber.TextBoxText & ".txt"

            If .ShowDialog = DialogResult.OK Then ReportToDisk(.FileName)
        End With
    End Sub

    Private Function TestDate() As Boolean
        Dim dr As DataRow
        Dim Msg As String

        Try


            ' Only Calendar and Fiscal periods are checked; Month, Quarter and anything else
            ' return True.
            Select Case CType(txtSelectBy.TextBoxText, String)
                Case "Calendar", "Fiscal"

                    dr = BusLayer.GetDataRow(SU.Procedures.Select.PrStateReportControl.ToString)
                    ' With no saved control row, or a row whose LimitBeginningDate is null,
                    ' options were never saved, so the check fails with a status message.
                    If dr Is Nothing OrElse dr("LimitBeginningDate") Is DBNull.Value Then
                        StatusMessage("Nothing to report.", True, "Please save report options.")
                        Return False
                    End If

                    ' A nonzero comparison between the saved period start and the saved
                    ' calendar-year start triggers a Yes/No prompt; answering No fails the check,
                    ' and Yes lets it pass.
                    If EVDERELDates.DateCompare(dr(SU.Fields.DeductionDate.ToString), dr("LimitBeginningDate")) <> 0 Then
                        Msg = "The limit range in the taxes file shows "
                        If CType(txtSelectBy.TextBoxText, String) = "Calendar" Then
                            Msg &= "fiscal and the reporting period on the report is calendar"
                        Else
                            Msg &= "calendar and the reporting period on the report is fiscal"
                        End If
                        If MessageBox.Show(Msg & ". Do you want to continue?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = DialogResult.No Then
                            Return False
                        End If
                    End If

                Case Else
            End Select

            Return True

        Catch ex As Exception
            ' Any exception during the check is swallowed and counts as a failed check, so the
            ' caller simply stops.
            Return False
        End Try

    End Function


    Private Sub ReportToDisk(ByVal FileName As String)

        Dim sw As StreamWriter = Nothing
        Dim ds As DataSet
        Dim dv As DataView
        Dim fs As FileStream
        Dim sBuffer As String
        Dim drv As DataRowView


        Try
            ' An empty first table shows a message and returns before the file is created, so no
            ' existing file is touched.
            ds = BusLayer.GetDataSet(SU.Procedures.Select.PrStateReportsWorkCompByClass.ToString)

            If ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            FormBusy(True, "Creating report file...")

            ' Creating the file first makes permission and path errors surface here, where the
            ' catch blocks below turn them into messages.
            fs = File.Create(FileName)
            fs.Close()

            sw = New System.IO.StreamWriter(FileName)

            'We need the first record
            sBuffer = New String(" "c, 276)
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 1, 1, "C")  'type of record
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 2, 7, EVDERELStrings.PadRight(txtEmployerAccountNumber.TextBoxText, 7)) 'EmployerIdTax
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 67, 60, EVDERELStrings.PadRight(BusLayer.SystemDataRead(SU.SystemFields.SU.Address1.ToString, SU.LookUpValues.Modules.Enterprise), 60)) 'Address 1
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 127, 30, EVDERELStrings.PadRight(BusLayer.SystemDataRead(SU.SystemFields.SU.Address2.ToString, SU.LookUpValues.Modules.Enterprise), 30)) 'Address 2
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 157, 30, EVDERELStrings.PadRight(BusLayer.SystemDataRead(SU.SystemFields.SU.Address3.ToString, SU.LookUpValues.Modules.Enterprise), 30)) 'Address 3
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 187, 27, EVDERELStrings.PadRight(BusLayer.SystemDataRead(SU.SystemFields.SU.City.ToString, SU.LookUpValues.Modules.Enterprise), 27))
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 214, 2, EVDERELStrings.PadRight(BusLayer.SystemDataRead(SU.SystemFields.SU.State.ToString, SU.LookUpValues.Modules.Enterprise), 2))
            ' Non-digits are stripped, so a ZIP written with a hyphen fills the nine columns with
            ' digits only.
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 216, 9, EVDERELStrings.PadRight(Regex.Replace(BusLayer.SystemDataRead(SU.SystemFields.SU.ZipCode.ToString, SU.LookUpValues.Modules.Enterprise), "[^0-9]", ""), 9)) 'Zipcode, digits only
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 225, 20, EVDERELStrings.PadRight(txtContact.TextBoxText, 20))
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 245, 10, EVDERELStrings.PadRight(BusLayer.SystemDataRead(SU.SystemFields.SU.FederalEmploymentType.ToString, SU.LookUpValues.Modules.Enterprise), 10))
            ' The period start and end come from the form's edit row as saved by SaveAdditional,
            ' formatted as six-digit MMddyy.
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 255, 6, EVDERELDates.Format(dcMainDataControl.EditDataRow(SU.Fields.DeductionDate.ToString), "MMddyy"))
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 261, 6, EVDERELDates.Format(dcMainDataControl.EditDataRow(SU.Fields.WebAddress.ToString), "MMddyy"))
            ' Written last, so "ND" replaces columns 171-172, which lie inside the Address 3 span
            ' of 157-186.
            sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 171, 2, "ND")
            sw.WriteLine(sBuffer)

            dv = New DataView(ds.Tables(0))
            ' Sorting by worker class code makes the detail lines come out in class order rather
            ' than query order.
            dv.Sort = SU.Fields.WorkerClassCode.ToString


            For Each drv In dv

                sBuffer = New String(" "c, 276)
                sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 1, 1, "D")  'type of record
                sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 2, 7, EVDERELStrings.PadRight(txtEmployerAccountNumber.TextBoxText, 7))   'Employer Account Number
                ' Detail layout: rate in 9-13, LongDescription in 14-22, class code in 23-52, and
                ' gross wages zero-filled in 53-66.
                sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 9, 5, EVDERELStrings.PadRight(EVDERELStrings.StringValue(drv.Row, SU.Fields.Rate.ToString), 5))   'Rate
                sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 14, 9, EVDERELStrings.PadRight(EVDERELStrings.StringValue(drv.Row, SU.Fields.LongDescription.ToString), 9))  'Other
                sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 23, 30, EVDERELStrings.PadRight(EVDERELStrings.StringValue(drv.Row, SU.Fields.WorkerClassCode.ToString), 30))  'Worker class code
                sBuffer = EVDERELStrings.SubstringInsert(sBuffer, 53, 14, EVDERELNumbers.ZeroFill(drv.Row, "GrossWages", 14)) 'Gross wages
                sw.WriteLine(sBuffer)

            Next

            ' Closing here flushes the file before the success message; the Finally close repeats
            ' it, which StreamWriter allows.
            sw.Close()
            FormBusy(False, FileName & " created.")

        Catch ex As System.Security.SecurityException
            ' Security and access failures share one rights message; other IO errors show their
            ' own text, and anything else is logged.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Clears the busy state on every path, including the early exits and the caught
            ' failures.
            FormBusy(False)
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub
End Class
