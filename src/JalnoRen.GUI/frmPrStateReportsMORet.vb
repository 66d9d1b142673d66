' Builds three fixed-width text exports (annual base, career ladder and monthly EMERS) from one
' stored procedure that takes the report type as a parameter. The three menu tools each pass a
' report type and default file name to a save dialog. The chosen path then goes to ReportToDisk,
' which fills one 398-character template with header fields and overlays each employee row on a
' copy of it. The fiscal year end written into every record comes from the ending month. It is
' recomputed on data load and each time that month box validates, so the file uses whatever the
' fiscal year box holds at export time.
Option Strict On
Imports EVDEREL
Imports NortaNix
Imports JalnoRen.SasControls
Imports System.IO
Imports System.Text.RegularExpressions
Imports JalnoRen.Business
Imports System.Reflection

<System.CLSCompliant(False)> Public Class frmPrStateReportsMORet
    Inherits frmPrStateReports

    Private Enum ReportTypes
        BASE
        CAREER
        EMERS
    End Enum

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        ' In the designer, return early so the business layers are not set up.
        If DesignMode Then
            Return
        End If
        SetBusinessLayers(False, True, False, False, True, False, False)
    End Sub
    ''' <summary>
    ''' Shows and captions the three export tools and the options tool before the base load runs. It
    ''' then seeds the ending month from the selected month and derives the fiscal year from it. The
    ''' Finally block records the loaded flag and clears the busy state even when a step throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.CreateReportFile2.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Annual Base File"
            barMenu.Tools(frmMaint.Tools.CreateReportFile2.ToString).SharedProps.Caption = "Create Career Ladder File"
            barMenu.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Caption = "Create Monthly EMERS File"
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate(txtEndingMonth, SU.Fields.SelectedMonth)
            FiscalYearEnd()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each of the three overrides maps one menu tool to a report type and a suggested file name.
    ''' </summary>
    Protected Overrides Sub CreateReportFile()
        CreateReportFileName(ReportTypes.BASE, "ANNBASE.txt")
    End Sub

    Protected Overrides Sub CreateReportFile2()
        CreateReportFileName(ReportTypes.CAREER, "CARLADD.txt")
    End Sub

    Protected Overrides Sub CreateReportFile3()
        CreateReportFileName(ReportTypes.EMERS, "EMERS.txt")
    End Sub

    ''' <summary>
    ''' If the user cancels the dialog, no query runs and no file is written.
    ''' </summary>
    Private Sub CreateReportFileName(ByVal ReportType As ReportTypes, ByVal FileName As String)
        With Me.dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            .FileName = FileName
            If .ShowDialog() = DialogResult.OK Then
                ReportToDisk(dlgReportToDisk.FileName, ReportType)
            End If
        End With
    End Sub

    Private Sub ReportToDisk(ByVal ReportFile As String, ByVal ReportType As ReportTypes)
        Dim swFileAscii As StreamWriter = Nothing
        Try
            Dim ds As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.rpt_StateMORet.ToString, _
                        "@ReportType", ReportType.ToString)
            Dim dvData As New DataView(ds.Tables(0))
            ' With no rows, nothing is created; the Finally block still clears the busy state and
            ' finds no writer to close.
            If dvData.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Return
            End If
            FormBusy(True, "Creating report file...")
            ' Creates or empties the target file and releases the handle before the writer opens
            ' it, so permission and IO failures show up in the matching catch blocks below.
            Dim fs As FileStream = File.Create(ReportFile)
            fs.Close()
            dvData.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString
            swFileAscii = New StreamWriter(ReportFile)
            ' The template holds the header fields shared by every record. Strings are immutable,
            ' so each row's SubstringInsert starts from this unchanged copy. Positions run
            ' contiguously: name parts at 1-20, 21-32 and 33-44, digits at 45-53, then the
            ' district at 54.
            Dim recate As String = New String(" "c, 398)
            recate = SubstringInsert(recate, 54, 3, txtDistrictNumber.TextBoxText)
            recate = SubstringInsert(recate, 140, 4, txtFiscalYearEnd.TextBoxText)
            Select Case ReportType
                Case ReportTypes.BASE
                    recate = SubstringInsert(recate, 148, 1, "A")
                Case Else
                    ' Career and EMERS headers carry the default months zero-padded to two digits,
                    ' for example 9 becomes 09. They also carry the ending month's date and its
                    ' end-of-month date as yyyyMMdd at 124 and 132.
                    recate = SubstringInsert(recate, 103, 2, PadLeft(txtDefaultMonths.TextBoxText, 2, "0"c))
                    recate = SubstringInsert(recate, 124, 8, DateValue(txtEndingMonth.TextBoxText).ToString("yyyyMMdd"))
                    recate = SubstringInsert(recate, 132, 8, EndOfMonth(txtEndingMonth.TextBoxText).ToString("yyyyMMdd"))
                    If ReportType = ReportTypes.EMERS Then
                        recate = SubstringInsert(recate, 144, 1, "N")
                    Else
                        ' Career files zero-fill 92-102. EMERS rows later overwrite that span with
                        ' board-paid health, and base files leave it blank.
                        recate = SubstringInsert(recate, 92, 11, "".PadLeft(11, "0"c))
                        recate = SubstringInsert(recate, 144, 1, "Y")
                    End If
                    ' Position 145 stays a space unless the final checkbox is ticked.
                    If chkFinal.Checked Then
                        recate = SubstringInsert(recate, 145, 1, "Y")
                    End If
            End Select
            Dim rowv As DataRowView
            ' Rows come out in the last-name, first-name order set on the view, one line per row.
            For Each rowv In dvData
                Dim recData As String = SubstringInsert(recate, 1, 20, rowv.Item(SU.Fields.LastName.ToString))
                recData = SubstringInsert(recData, 21, 12, rowv.Item(SU.Fields.FirstName.ToString))
                recData = SubstringInsert(recData, 33, 12, rowv.Item(SU.Fields.Middle.ToString))
                ' Strips every non-digit, so a value written as ddd-dd-dddd becomes nine digits
                ' and fits the nine-character field.
                recData = SubstringInsert(recData, 45, 9, Regex.Replace(StringValue(rowv.Row, SU.Fields.SSN.ToString), "[^0-9]", ""))
                recData = SubstringInsert(recData, 57, 1, rowv.Item("RetirementSystem"))

                Select Case ReportType
                    Case ReportTypes.BASE
                        recData = SubstringInsert(recData, 59, 11, ZeroFill(rowv.Row, "AnnualSalary", 11))
                    Case ReportTypes.EMERS
                        recData = SubstringInsert(recData, 59, 11, ZeroFill(rowv.Row, "GrossSalary", 11))
                        recData = SubstringInsert(recData, 70, 11, ZeroFill(rowv.Row, "RetirementSalary", 11))
                        recData = SubstringInsert(recData, 81, 11, ZeroFill(rowv.Row, "RetirementWithheld", 11))
                        recData = SubstringInsert(recData, 92, 11, ZeroFill(rowv.Row, "BoardPaidHealth", 11))
                    Case ReportTypes.CAREER
                        recData = SubstringInsert(recData, 59, 11, ZeroFill(rowv.Row, "CareerLadderGross", 11))
                        ' Career files write CareerLadderGross into both the 59 and 70 amount
                        ' fields.
                        recData = SubstringInsert(recData, 70, 11, ZeroFill(rowv.Row, "CareerLadderGross", 11))
                        recData = SubstringInsert(recData, 81, 11, ZeroFill(rowv.Row, "CareerLadder", 11))
                End Select
                Select Case ReportType
                    Case ReportTypes.CAREER, ReportTypes.EMERS
                        recData = SubstringInsert(recData, 58, 1, rowv.Item("PartTime"))
                        ' A positive months-worked value replaces the header default at 103; zero
                        ' or less keeps the default months.
                        If IntegerValue(rowv.Row, "MonthsWorked") > 0 Then
                            recData = SubstringInsert(recData, 103, 2, PadLeft(rowv.Item("MonthsWorked").ToString, 2, "0"c))
                        End If
                        recData = SubstringInsert(recData, 105, 3, rowv.Item("PositionCode"))
                        ' A null hire date leaves 108-115 as spaces.
                        If rowv.Item(SU.Fields.EmplHireDate.ToString) IsNot DBNull.Value Then
                            recData = SubstringInsert(recData, 108, 8, DateValue(rowv.Item(SU.Fields.EmplHireDate.ToString)).ToString("yyyyMMdd"))
                        End If
                        recData = SubstringInsert(recData, 146, 1, rowv.Item("FinalPay"))
                End Select
                swFileAscii.WriteLine(recData)
            Next
            FormBusy(False, ReportFile & " created.")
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
            ' The writer is closed in Finally, so buffered lines are flushed even when a later row
            ' throws.
            If swFileAscii IsNot Nothing Then
                swFileAscii.Close()
            End If
        End Try
    End Sub

    Private Sub txtEndingMonth_TextBoxValidated(ByVal sender As Object, _
                ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtEndingMonth.TextBoxValidated
        FiscalYearEnd()
    End Sub

    ''' <summary>
    ''' Fiscal years end after June. An ending month of September gives the following year, while
    ''' March gives the same year.
    ''' </summary>
    Private Sub FiscalYearEnd()
        Try
            ' Text that is not a date leaves the fiscal year box unchanged.
            If IsDate(txtEndingMonth.TextBoxText) Then
                Dim FYend As Integer = DateValue(txtEndingMonth.TextBoxText).Year
                If DateValue(txtEndingMonth.TextBoxText).Month > 6 Then
                    FYend += 1
                End If
                txtFiscalYearEnd.NewData(CType(FYend, Object), ValidationCodes.NONE)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
