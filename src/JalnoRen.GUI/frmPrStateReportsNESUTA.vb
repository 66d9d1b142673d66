' Builds a fixed-width quarterly wage text file from an employee wage query, on top of the shared
' state-report form. The Create Report File tool opens a save dialog, and CreateSutaFile writes
' the file from the grid's table. That table comes from CreateReportGrid, which runs the query,
' keeps only digits in social security numbers, sorts by last then first name, and binds the
' result to grdReportData. colReportColumns is filled once on first use. The grid and the file
' read the same column keys, so a column renamed in one place must be renamed in both.
Option Compare Text

Imports NortaNix
Imports EVDEREL

<CLSCompliant(False)> _
Public Class frmPrStateReportsNESUTA
    Inherits JalnoRen.GUI.frmPrStateReports

    ''' <summary>
    ''' Column definitions keyed by field name, shared by grid building and column display; Add
    ''' throws on a duplicate key, so it is filled only while empty.
    ''' </summary>
    Protected colReportColumns As New Dictionary(Of String, ReportColumns)

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The designer raises Load too, and no business layers should be set up then.
        If Me.DesignMode Then
            Exit Sub
        End If
        SetBusinessLayers(False, False, False, False, True, True, True)
    End Sub

    ''' <summary>
    ''' The Create Report File tool is shown before the base load runs. The Finally block records
    ''' the load flag and clears the busy state even if a step fails.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate(txtEndingQuarter, SU.Fields.QuarterEndingDate)
        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        SaveAdditionalUnemployment(e)
    End Sub

    ''' <summary>
    ''' Cancelling the dialog writes nothing.
    ''' </summary>
    Protected Overrides Sub CreateReportFile()
        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "ASCII text file|*.txt"
            .FilterIndex = 1
            .FileName = "UIWAGE.TXT"

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                CreateSutaFile(.FileName)
            End If
        End With
    End Sub

    Private Sub CreateSutaFile(ByVal FileName As String)
        ' On the view/edit tab the grid already holds data the user may have edited, so it is
        ' exported as is; from any other tab the grid is rebuilt from the query first.
        If tcReport.SelectedTab.Key <> tpViewEditData.Tab.Key Then
            If Not CreateReportGrid() Then Exit Sub
        End If
        ' An empty grid stops here, before any file is created or overwritten.
        If grdReportData.DataView.Count = 0 Then
            MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
            Exit Sub
        End If

        Dim sw As System.IO.StreamWriter = Nothing

        Try
            Dim fs As System.IO.FileStream
            Dim TotalRecords As Integer
            Dim TotalPay As Decimal
            Dim strLine As String
            Dim strHead As String

            FormBusy(True, "Creating report file...")

            ' Creates or truncates the file, then closes the stream so the writer can open the
            ' same path.
            fs = System.IO.File.Create(FileName)
            fs.Close()
            sw = New System.IO.StreamWriter(FileName)

            ' A new view over the grid's table fixes the file order to last name then first name,
            ' whatever sort the grid is showing.
            Dim dv As New DataView(grdReportData.DataView.Table)
            dv.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString

            ' The first line is 275 blanks with the "E" marker, the fixed literals and the
            ' employer account number (prefixed with "00") placed at their positions.
            strLine = New String(" "c, 275)
            strLine = EVDERELStrings.SubstringInsert(strLine, 1, 1, "E")
            strLine = EVDERELStrings.SubstringInsert(strLine, 159, 1, "S")
            strLine = EVDERELStrings.SubstringInsert(strLine, 168, 1, "B")
            strLine = EVDERELStrings.SubstringInsert(strLine, 169, 2, "31")
            strLine = EVDERELStrings.SubstringInsert(strLine, 176, 12, "00" & txtEmployerAccountNumber.TextBoxText)
            sw.WriteLine(strLine.ToString)

            ' Template for every employee line. SubstringInsert's result is assigned to strLine,
            ' not strHead, so one row's fields never carry into the next.
            strHead = New String(" "c, 275)
            strHead = EVDERELStrings.SubstringInsert(strHead, 1, 1, "S")
            strHead = EVDERELStrings.SubstringInsert(strHead, 124, 2, "31")
            ' Puts month and two-digit year as four characters; a non-date in txtEndingQuarter
            ' throws, and the general Catch logs it.
            strHead = EVDERELStrings.SubstringInsert(strHead, 128, 4, CDate(txtEndingQuarter.TextBoxText).ToString("MMyy"))
            strHead = EVDERELStrings.SubstringInsert(strHead, 183, 2, "NE")

            TotalRecords = 0
            TotalPay = 0
            For Each rowDetail As DataRowView In dv
                ' Non-digits are removed again, because grid edits may have brought them back;
                ' "123-45-6789" becomes "123456789".
                strLine = EVDERELStrings.SubstringInsert(strHead, 2, 9, _
                    System.Text.RegularExpressions.Regex.Replace(EVDERELStrings.StringValue(rowDetail.Row, SU.Fields.SocialSecurityNumber.ToString), "[^0-9]", ""))
                strLine = EVDERELStrings.SubstringInsert(strLine, 11, _
                                                     27, _
                                                     EVDERELStrings.PadRight(EVDERELStrings.StringValue(rowDetail.Row, SU.Fields.LastName.ToString) & " " & _
                                                     EVDERELStrings.StringValue(rowDetail.Row, SU.Fields.FirstName.ToString) & " " & _
                                                     EVDERELStrings.StringValue(rowDetail.Row, SU.Fields.MiddleName.ToString), 27))
                strLine = EVDERELStrings.SubstringInsert(strLine, 132, 9, EVDERELNumbers.ZeroFill(rowDetail.Row, "QuarterWages", 9))
                sw.WriteLine(strLine.ToString)
                TotalRecords += 1
                ' The total adds the decimal wage value itself, not the zero-filled text written
                ' to the line.
                TotalPay = TotalPay + EVDERELNumbers.DecimalValue(rowDetail.Row, "QuarterWages")
            Next

            ' The closing "T" line carries the record count and the wage total.
            strLine = New String(" "c, 275)
            strLine = EVDERELStrings.SubstringInsert(strLine, 1, 1, "T")
            ' "###" formats 12 as "12", which is padded to "0000012"; zero formats as empty and
            ' pads to "0000000".
            strLine = EVDERELStrings.SubstringInsert(strLine, 2, 7, EVDERELStrings.PadLeft(TotalRecords.ToString("###"), 7, "0"c))
            strLine = EVDERELStrings.SubstringInsert(strLine, 35, 13, EVDERELNumbers.ZeroFill(TotalPay, 13))
            sw.WriteLine(strLine.ToString)

            FormBusy(False, FileName & " created.")
        Catch ex As System.Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As System.UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As System.IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state left by an early failure, and always closes the writer so the
            ' file is released.
            If FormIsBusy() Then FormBusy(False)
            If sw IsNot Nothing Then
                sw.Close()
                sw.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Only the social security column gets a caption and a length of 9; the others give a type
    ''' alone.
    ''' </summary>
    Private Sub SetReportColumns()
        Try
            colReportColumns.Add(SU.Fields.SocialSecurityNumber.ToString, _
                                 New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 9))

            colReportColumns.Add(SU.Fields.LastName.ToString, New ReportColumns(GetType(String)))
            colReportColumns.Add(SU.Fields.FirstName.ToString, New ReportColumns(GetType(String)))
            colReportColumns.Add(SU.Fields.MiddleName.ToString, New ReportColumns(GetType(String)))

            colReportColumns.Add("QuarterWages", New ReportColumns(GetType(Decimal)))

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub ViewEditData()
        If CreateReportGrid() Then
            ResetGridColumns(grdReportData, colReportColumns, ResetGridColumnsOption.Display)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after the grid is bound; on an exception it logs and returns the Boolean
    ''' default, False.
    ''' </summary>
    Private Function CreateReportGrid() As Boolean

        Try
            FormBusy(True, "Creating report file...")

            Dim ds As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.PrStateReportsNESUTA.ToString)

            ' Filled on the first call only. If filling fails partway, the count is no longer
            ' zero, so it is not retried.
            If colReportColumns.Count = 0 Then SetReportColumns()

            Dim dt As New DataTable("SutaReport")

            SetTableColumns(dt, colReportColumns)

            Dim dv As New DataView(ds.Tables(0))
            dv.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString
            For Each rowDetail As DataRowView In dv

                Dim newRow As DataRow
                newRow = dt.NewRow
                ' Keeps only the digits of the stored number, so the grid shows and edits the
                ' nine-digit form.
                newRow.Item(SU.Fields.SocialSecurityNumber.ToString) = _
                    System.Text.RegularExpressions.Regex.Replace(EVDERELStrings.StringValue(rowDetail.Row, _
                    SU.Fields.SocialSecurityNumber.ToString), "[^0-9]", "")
                newRow.Item(SU.Fields.FirstName.ToString) = EVDERELStrings.StringValue(rowDetail.Row, SU.Fields.FirstName.ToString)
                newRow.Item(SU.Fields.LastName.ToString) = EVDERELStrings.StringValue(rowDetail.Row, SU.Fields.LastName.ToString)
                newRow.Item(SU.Fields.MiddleName.ToString) = EVDERELStrings.StringValue(rowDetail.Row, SU.Fields.MiddleName.ToString)

                ' Wages are copied unchanged; formatting happens when the file is written.
                newRow("QuarterWages") = rowDetail("QuarterWages")

                dt.Rows.Add(newRow)
            Next
            grdReportData.DataView = dt.DefaultView
            grdReportData.ColumnFormat()
            Return True
        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try

    End Function

End Class
