' Builds a monthly state wage report from payroll data and exports it as a CSV file with one row
' per employee. It inherits from frmPrStateReports and overrides its hooks. Loading shows the
' report-file and options tools and fills the ending-month box. Saving the options tab stores a
' begin and end date derived from the report date. CreateReportFile asks for a path, and
' CreateWCFile writes the file from the rptMapPrState data view, sorted by last name then first
' name.
Option Compare Text
Imports JalnoRen
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.SasControls
Imports System.IO
Imports System.Text.RegularExpressions

Public Class frmPrStateReportsWYWC
    Inherits frmPrStateReports

#Region "Form Code"

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips business-layer setup in the designer, where there is no data connection to bind.
        If Me.DesignMode Then Return

        SetBusinessLayers(True, False, False, False, True, True, False)
    End Sub

#End Region

#Region "Form Specific Code"

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' The base form hides these tools, so this report turns the file export and options
            ' tools back on before the base view loads.
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True

            MyBase.FormLoadedDataView(FormDataIsLoaded)

            ReportDate(txtEndingMonth, Fields.DateStamp)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally so the loaded flag is recorded and the busy state cleared even when
            ' the base load or ReportDate throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        ' Only a save from the report options tab sets the range. EndDate is the EndOfMonth of the
        ' same ReportDate that BeginDate is derived from.
        If e.DataGroup = tpReportOptions.Tab.Key Then
            e.SelectedDataRow(Fields.BeginDate.ToString()) = EVDERELDates.FirstOfCalendar(EVDERELDates.DateValue(e.SelectedDataRow, Fields.ReportDate.ToString(), True, False))
            e.SelectedDataRow(Fields.EndDate.ToString()) = EVDERELDates.EndOfMonth(EVDERELDates.DateValue(e.SelectedDataRow, Fields.ReportDate.ToString(), True, False))
        End If
    End Sub

    Protected Overrides Sub CreateReportFile()
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "Comma Separated Values|*.csv"
            .FilterIndex = 1
            ' The suggested file name is the employer account number, and the export only runs
            ' when the user confirms with OK.
            .FileName = Me.txtEmployerAccountNumber.TextBoxText & ".csv"

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                CreateWCFile(.FileName)
            End If
        End With
    End Sub

    Private Sub CreateWCFile(ByVal strFileName As String)

        Dim dv As DataView
        Dim sw As StreamWriter = Nothing
        Dim file As System.IO.FileStream

        dv = BusLayer.GetDataView(SU.Procedures.Select.rptMapPrState.ToString())

        ' An empty view stops here, before any file is created or the busy state is set.
        If dv.Count = 0 Then
            MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
            Return
        End If

        ' A name typed without the extension gets ".csv" added.
        If Not strFileName.ToLower().EndsWith(".csv") Then
            strFileName = strFileName + ".csv"
        End If

        Try
            FormBusy(True, "Creating report file...")

            ' Creates or truncates the file and closes it at once, so the StreamWriter can open
            ' the same path; a rights or path failure here lands in the matching Catch below.
            file = System.IO.File.Create(strFileName)
            file.Close()

            sw = New StreamWriter(strFileName)
            ' Sorting the view by last name then first name sets the order of the rows written
            ' below.
            dv.Sort = Fields.LastName.ToString() + "," + Fields.FirstName.ToString()

            sw.WriteLine("SSN,Last Name,First Name,Tips," & _
                         "Total Wages,Type,Class Code,Hire Date,Total Hours,Corporate Officer,YTD")

            For Each dvr As DataRowView In dv
                ' Fields are written in header order, a name holding a comma quoted. The SSN keeps digits only, e.g.
                ' "123-45-6789" becomes "123456789". Wages use "###.00", so 1234.5 gives "1234.50"
                ' and 0 gives ".00". Hours use "#0", so 37.5 rounds to "38". Tips, Type, Corporate
                ' Officer and YTD are constants, and the class code is the same on every row.
                sw.WriteLine(Regex.Replace(EVDERELStrings.StringValue(dvr.Row, Fields.SocialSecurNumber.ToString()), "[^0-9]", "") & "," & _
                             CsvField(EVDERELStrings.StringValue(dvr.Row, Fields.LastName.ToString())) & "," & _
                             CsvField(EVDERELStrings.StringValue(dvr.Row, Fields.FirstName.ToString())) & "," & _
                             "0," & _
                             EVDERELNumbers.DecimalValue(dvr.Row, "MTDGross").ToString("###.00") & "," & _
                             "W," & _
                             txtWorkCompClass.TextBoxText & "," & _
                             EVDERELDates.Format(dvr("HireDateLatest"), "MM/dd/yyyy") & "," & _
                             EVDERELNumbers.DecimalValue(dvr.Row, "HoursWorked").ToString("#0") & "," & _
                             "N,0")
            Next

            ' Shows the created path as the status text. The Finally then calls FormBusy(False)
            ' again, so the busy state is cleared on every path.
            FormBusy(False, strFileName + " created.")

        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)

            ' The writer is closed only if it was opened, which also flushes the buffered rows to
            ' disk.
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try
    End Sub

    Protected Overrides Sub FilterHoursGrid()
        Try
            'Filter hours grid for dates within the month
            grdHoursWorked.ColumnFilterAdd(Fields.CheckDate.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, _
                                            EVDERELDates.Format(txtEndingMonth.TextBoxText, "MM/dd/yyyy"), True)
            ' The two CheckDate filters make a half-open window: on or after the ending-month
            ' value and before the same day one month later. When the box holds the first of a
            ' month, only checks dated in that month stay visible.
            grdHoursWorked.ColumnFilterAdd(Fields.CheckDate.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.LessThan, _
                                           EVDERELDates.Format(EVDERELDates.DateValue(txtEndingMonth.TextBoxText).AddMonths(1), "MM/dd/yyyy"), False)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region
End Class
