' Exports retirement quarterly totals to a fixed-width text file and offers a process that strips
' a digit from retirement member numbers. Once the base form has loaded its data, the report and
' options tools are shown and the ending month is filled. CreateReportFile asks the user for a
' path, then ReportToDisk reads a two-table dataset. The first table's employee rows are written
' in name order, and the second table's single row supplies the totals record.
' ModuleSpecificOptions saves pending edits and asks for confirmation before running the stored
' procedure. Option Compare Text makes string comparisons in this file case-insensitive, including
' the tool key match.
Option Compare Text

Imports NortaNix

<CLSCompliant(False)> _
Public Class frmPrStateReportsSDRet
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Form Events "

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skipping in design mode keeps the designer from calling into the business layers when
        ' the form is opened for editing.
        If DesignMode Then Exit Sub
        SetBusinessLayers(False, True, False, False, True, False, False)
    End Sub
#End Region

#Region "Form Functions"

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' These two tools are made visible before the base handler runs, so the report and
            ' options commands appear once the data view is set up.
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate(txtEndingMonth, NortaNix.SU.Fields.PayPeriodEndingDate1704)
            txtPmtDate.NewData()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' The Finally block records the loaded flag and clears the busy state even when a step
            ' above throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub CreateReportFile()
        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "Text (ascii text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            ' The default name is "u" plus the employer number, so employer 1234567 gives
            ' u1234567.txt.
            .FileName = "u" & txtEmployerNumber.TextBoxText & ".txt"
            If .ShowDialog = DialogResult.OK Then
                ReportToDisk(.FileName)
            End If
        End With
    End Sub

    Private Sub ReportToDisk(ByVal FileName As String)
        Dim aFile As IO.TextWriter = Nothing
        Try
            Dim rowHeading As DataRow
            Dim ds As DataSet = BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.SDRetQuarterlyTotals.ToString, _
                "SystemLogin", SystemSettings.SystemLogin)
            ' With no rows, the method returns before the file is created. The Finally block still
            ' runs, and because aFile is Nothing nothing is closed.
            If EVDEREL.EVDERELData.RowCount(ds) = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If
            FormBusy(True, "Creating report file...")
            ' Sorting on the combined name column sets the order in which detail records are
            ' written.
            Dim dvEmployee As New DataView(ds.Tables(0), "", "NameLastFirstMiddleLegalBusiness", DataViewRowState.CurrentRows)
            aFile = IO.File.CreateText(FileName)
            ' Each record starts from a 200-space template. Fields are placed by start and width
            ' and sit back to back: the employer number fills 1–7, the month fills 8–11, and the
            ' number field starts at 12.
            Dim strLineStart As String = New String(" "c, 200)
            strLineStart = EVDEREL.EVDERELStrings.SubstringInsert(strLineStart, 1, 7, txtEmployerNumber.TextBoxText)
            ' The ending month becomes a two-digit year followed by a two-digit month. If the text
            ' is not a date, CDate throws and the general handler logs the error.
            strLineStart = EVDEREL.EVDERELStrings.SubstringInsert(strLineStart, 8, 4, CDate(txtEndingMonth.TextBoxText).ToString("yyMM"))
            ' Nine zeros at 95–103 are shared by every detail record and the totals record.
            strLineStart = EVDEREL.EVDERELStrings.SubstringInsert(strLineStart, 95, 9, "".PadRight(9, "0"c))
            Dim strDetailLine As String
            For Each row As DataRowView In dvEmployee
                ' Non-digits are stripped before insertion, so a value like 12-34 is written as
                ' 1234.
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strLineStart, 12, 9, _
                    System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(row.Row, _
                    NortaNix.SU.Fields.SecurityNumber968.ToString), "[^0-9]", ""))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 21, 35, _
                    row("NameLastFirstMiddleLegalBusiness"))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 56, 2, _
                    row("SDRetirementType"))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 58, 1, _
                    row("SDRetirementStatus"))
                ' Amounts are zero-filled to a width of 9. The same four positions (59, 68, 77,
                ' 86) are reused later for the totals.
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 59, 9, EVDEREL.EVDERELNumbers.ZeroFill(row.Row, _
                    "RetirementGross", 9))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 68, 9, EVDEREL.EVDERELNumbers.ZeroFill(row.Row, _
                    "EmployeeRetirement", 9))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 77, 9, EVDEREL.EVDERELNumbers.ZeroFill(row.Row, _
                    "SpouseOption", 9))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 86, 9, EVDEREL.EVDERELNumbers.ZeroFill(row.Row, _
                    "PriorServiceTotal", 9))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 106, 25, _
                    row(NortaNix.SU.Fields.LastName79.ToString))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 131, 25, _
                    row(NortaNix.SU.Fields.FirstName80.ToString))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 156, 20, _
                    row(NortaNix.SU.Fields.MiddleName465.ToString))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 176, 2, _
                    row(NortaNix.SU.Fields.ReportSuffix2052.ToString))
                strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 178, 9, _
                    System.Text.RegularExpressions.Regex.Replace( _
                    EVDEREL.EVDERELStrings.StringValue(row.Row, _
                    NortaNix.SU.Fields.ReportFileSuffix2431.ToString), "[^0-9]", ""))
                ' Write adds no line break, so records follow one another directly in the file.
                aFile.Write(strDetailLine)
            Next
            ' The totals come from the first row of the second table. If that table is empty, the
            ' general handler logs the error, and the records already written stay in the file
            ' after it is closed.
            rowHeading = ds.Tables(1).Rows(0)
            ' The totals record starts again from the shared template, so it keeps the employer
            ' number, month and zeros but none of the employee fields.
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strLineStart, 21, 35, _
                rowHeading(NortaNix.SU.SystemFields.SU.Last.ToString))
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 59, 9, EVDEREL.EVDERELNumbers.ZeroFill(rowHeading, _
                    "TotalRetirementGross", 9))
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 68, 9, EVDEREL.EVDERELNumbers.ZeroFill(rowHeading, _
                    "TotalEmployeeRetirement", 9))
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 77, 9, EVDEREL.EVDERELNumbers.ZeroFill(rowHeading, _
                    "TotalSpouseOption", 9))
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 86, 9, EVDEREL.EVDERELNumbers.ZeroFill(rowHeading, _
                    "TotalPriorServicePurchases", 9))
            ' A "T" at position 105 marks this as the totals record. The positions that follow
            ' reuse the employee name slots for the fields of the heading row.
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 105, 1, "T")
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 106, 25, _
                rowHeading(NortaNix.SU.SystemFields.SU.First.ToString))
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 131, 25, _
                rowHeading(NortaNix.SU.SystemFields.SU.Middle.ToString))
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 156, 20, _
                rowHeading(NortaNix.SU.SystemFields.SU.StreetAddress.ToString))
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 176, 2, _
                rowHeading(NortaNix.SU.SystemFields.SU.City.ToString))
            strDetailLine = EVDEREL.EVDERELStrings.SubstringInsert(strDetailLine, 178, 5, _
                rowHeading(NortaNix.SU.SystemFields.SU.ZipCode.ToString))
            aFile.Write(strDetailLine)
            FormBusy(False, FileName & " created.")
        Catch ex As System.Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' The busy state is cleared and the writer is closed whether or not writing succeeded.
            FormBusy(False)
            If Not aFile Is Nothing Then
                aFile.Close()
                aFile.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds an in-memory lookup with two payment methods. AcceptChanges marks the added rows as
    ''' unchanged.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Dim dtPayrollMethods As New DataTable("PaymentMethods")
        dtPayrollMethods.Columns.Add(New DataColumn("PaymentMethod", GetType(System.String)))
        dtPayrollMethods.Rows.Add(New Object() {"ACH"})
        dtPayrollMethods.Rows.Add(New Object() {"Check"})
        dtPayrollMethods.AcceptChanges()
        With txtPmytMethod
            ' The key field is the bound data field itself, so the stored value is the method
            ' text, such as ACH.
            .KeyFieldName = .DataFieldName
            .ValueMember = "PaymentMethod"
            .DisplayMember = "PaymentMethod"
            .SearchDataView = dtPayrollMethods.DefaultView
        End With
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' Under Option Compare Text, this key match ignores case.
            Select Case e.Tool.Key
                Case frmMaint.Tools.RemoveThirdDigit.ToString
                    ' Pending edits are saved first. If the user cancels the save, the
                    ' confirmation prompt is never shown.
                    If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
                    If MessageBox.Show("Do you want to remove the third digit from the retirement member number" & _
                        " for all employees?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question) = DialogResult.Yes Then
                        RemoveThirdDigit()
                    End If
                Case Else
                    ' Any other tool key falls through to the base form's handler.
                    MyBase.ModuleSpecificOptions(e)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs the stored procedure with the current user's key. An ErrorNumber of zero is reported as
    ''' success; any other value shows an error status with the procedure's result message.
    ''' </summary>
    Private Sub RemoveThirdDigit()
        Try
            Dim udpResults As UpdateResults = BusLayer.ExecuteStoredProcedure( _
                NortaNix.SU.Procedures.Process.RemoveThirdDigitUserSuppliedSSN.ToString, _
                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
            If udpResults.ErrorNumber = 0 Then
                StatusMessage("Update successful.")
            Else
                StatusMessage("Error running process.", True, udpResults.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
