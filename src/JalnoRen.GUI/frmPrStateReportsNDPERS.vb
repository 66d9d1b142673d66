' Builds a tilde-delimited retirement contribution file for one district and ending month, on top
' of the shared state-report form. Loading the form shows the create-file and options tools, picks
' business layers and passes the ending-month box with a term-start field to the base ReportDate.
' The create-file action asks for a path and hands it to ReportToDisk. ReportToDisk reads the
' report data set, writes one summary record from the second table and then one record per detail
' row. The default-plan box draws its choices from a fixed two-row table built in memory.
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL

<CLSCompliant(False)> _
Public Class frmPrStateReportsNDPERS
    Inherits frmPrStateReports

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True

            ' Layers are chosen before the base load runs, so that load works with this selection
            ' in place.
            MyBase.SetBusinessLayers(False, True, False, False, True, False, False)
            MyBase.FormLoadedDataView(FormDataIsLoaded)

            MyBase.ReportDate(txtEndingMonth, SU.Fields.PRRPT_TERM_START)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The Finally block runs even when loading throws, so the loaded flag is always
            ' recorded and the form is always taken out of busy mode.
            MyBase.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub
    Protected Overrides Sub CreateReportFile()
        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "Text Files|*.txt|All Files|*.*"
            .FilterIndex = 1
            ' Suggested name: district 123 with an ending month in March gives
            ' Retirement_123_03_YYYY.txt, where YYYY is the year typed.
            .FileName = "Retirement_" & txtDistrictNumber.TextBoxText & "_" & EVDERELDates.DateValue(txtEndingMonth.TextBoxText, True).ToString("MM_yyyy") & ".txt"
            If .ShowDialog = DialogResult.OK Then
                ReportToDisk(.FileName)
            End If
        End With
    End Sub

    Private Sub ReportToDisk(ByVal FileName As String)
        Dim swOutFile As System.IO.StreamWriter = Nothing
        Dim dsReport As DataSet
        Dim dvDetail As DataView
        Dim fsOutFile As System.IO.FileStream
        Dim strRegisterColumns As String
        Dim dr As DataRow
        Dim drvRow As DataRowView

        Try
            ' Table 0 holds the detail rows and table 1 the totals. The export stops with a
            ' message when table 0 is empty, so table 1 is only read when there is detail to
            ' write.
            dsReport = BusLayer.GetDataSet(SU.Procedures.[Select].PrStateFederalReport.ToString)
            With dsReport.Tables(0)
                If .Rows.Count = 0 Then
                    MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                    Exit Sub
                End If
            End With

            FormBusy(True, "Creating report file...")
            ' Creates or empties the file and releases its handle at once, so the StreamWriter can
            ' open it next.
            fsOutFile = System.IO.File.Create(FileName)
            fsOutFile.Close()

            swOutFile = New System.IO.StreamWriter(FileName)

            dr = dsReport.Tables(1).Rows(0)
            With dr
                ' Type 1 record fields in order: row count, district, a literal 1, salary and
                ' contributions, and the month as MMyyyy. The "###0.00" format keeps two decimals
                ' with no grouping separator, so 1234.5 is written as 1234.50.
                strRegisterColumns = "1~" & .Item("Count").ToString & "~" & txtDistrictNumber.TextBoxText & "~1~" & EVDERELNumbers.DecimalValue(dr, "Salary").ToString("###0.00") & _
                                     "~" & EVDERELNumbers.DecimalValue(dr, "Contributions").ToString("###0.00") & "~" & EVDERELDates.DateValue(txtEndingMonth.TextBoxText, True).ToString("MMyyyy")

                swOutFile.WriteLine(strRegisterColumns)

            End With

            dvDetail = New DataView(dsReport.Tables(0))
            ' Rows are ordered by last name, then first name, then group code, so the detail order
            ' in the file does not depend on query order.
            dvDetail.Sort = SU.Fields.PREMP_EMPLOYEE_LAST_NAME.ToString & "," & SU.Fields.PREMP_EMPLOYEE_FIRST_NAME.ToString & "," & SU.Fields.PR_CUR_GROUP_CODE.ToString

            For Each drvRow In dvDetail
                ' Type 2 record: the "~~" leaves an empty field after the month, followed by a
                ' literal 1, the plan code and seven amounts, all in the same two-decimal format.
                strRegisterColumns = "2~" & txtDistrictNumber.TextBoxText & "~" & EVDERELStrings.StringValue(drvRow.Row, SU.Fields.PR_CUR_GROUP_CODE.ToString) & "~" & _
                                     EVDERELStrings.StringValue(drvRow.Row, SU.Fields.PREMP_EMPLOYEE_LAST_NAME.ToString) & _
                                     "~" & EVDERELStrings.StringValue(drvRow.Row, SU.Fields.PREMP_EMPLOYEE_FIRST_NAME.ToString) & "~" & EVDERELDates.DateValue(txtEndingMonth.TextBoxText, True).ToString("MMyyyy") & "~~1~" & EVDERELStrings.StringValue(drvRow.Row, "PlanCode") & "~" & _
                                     EVDERELNumbers.DecimalValue(drvRow.Row, "EmployeeAfterTax").ToString("###0.00") & "~" & EVDERELNumbers.DecimalValue(drvRow.Row, "EmployeePreTax").ToString("###0.00") & "~" & _
                                     EVDERELNumbers.DecimalValue(drvRow.Row, "EmployerPickup").ToString("###0.00") & "~" & EVDERELNumbers.DecimalValue(drvRow.Row, "EmployerShare").ToString("###0.00") & "~" & _
                                     EVDERELNumbers.DecimalValue(drvRow.Row, "EmployerRHIC").ToString("###0.00") & "~" & EVDERELNumbers.DecimalValue(drvRow.Row, "EmployeeRHIC").ToString("###0.00") & "~" & _
                                     EVDERELNumbers.DecimalValue(drvRow.Row, "EligibleWages").ToString("###0.00")

                swOutFile.WriteLine(strRegisterColumns)

            Next

            ' Closing here flushes the file before the success message. The Finally block closes
            ' the writer again, which is harmless after a close and matters when an error skipped
            ' this line.
            swOutFile.Close()

            FormBusy(False, FileName & " created.")

        Catch ex As System.Security.SecurityException
            ' Permission and I/O failures get a message for the user. Any other failure is logged
            ' instead.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As System.IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            If Not swOutFile Is Nothing Then
                swOutFile.Close()
            End If
        End Try
    End Sub
    Protected Overrides Sub SetReferenceTables()
        Dim dtPlanCodes As DataTable

        Try
            ' Both value and display use Code, so the box shows the plan code itself. Its key and
            ' text fields point at the box's own data field.
            dtPlanCodes = New DataTable("PlanCode")
            dtPlanCodes.Columns.Add(New DataColumn("Code", GetType(String)))
            dtPlanCodes.Columns.Add(New DataColumn("Description", GetType(String)))
            dtPlanCodes.Rows.Add("MAIN", "Main Defined Benefit")
            dtPlanCodes.Rows.Add("DICM", "Defined Contribution")
            dtPlanCodes.AcceptChanges()

            With Me.txtDefaultPlan
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .KeyFieldName = .DataFieldName
                .TextFieldName = .DataFieldName
                .SearchDataView = New DataView(dtPlanCodes)
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
