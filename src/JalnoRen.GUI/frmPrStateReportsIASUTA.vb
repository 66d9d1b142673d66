' Builds a state unemployment wage report for the quarter, shows it in an editable grid and
' exports it to CSV. CreateReportGrid reads the first table of a stored-procedure dataset and
' copies each employee into a new table sorted by last and first name, padding and truncating
' fields as it goes. It fills colReportColumns on first use, and the grid and export both rely on
' that column layout. CreateReportFile asks for a path, then CreateSutaFile writes the grid's
' table, starting a new numbered file every 9999 rows. Option Compare Text makes string equality
' tests here case-insensitive.
Option Compare Text
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports System.IO
Imports EVDEREL.EVDERELControls
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELNumbers
Imports JalnoRen.Data

Partial Public Class frmPrStateReportsIASUTA
	Inherits frmPrStateReports

#Region "Form Data "
	''' <summary>
	''' Column layout keyed by column name. SetTableColumns and ResetGridColumns both read it, so it
	''' must be filled before either runs.
	''' </summary>
	Protected colReportColumns As New Dictionary(Of String, ReportColumns)
#End Region
#Region " Form Events "

	Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If DesignMode Then Return
		Me.SetBusinessLayers(False, False, False, False, True, True, True)

	End Sub

	Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
		Try
			' Shows the export and options tools. This happens before the base load so they are
			' visible even if the base call throws.
			barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
			barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ' Fills the ending-quarter box. CreateReportGrid later turns its text into the Quarter
            ' default value.
            ReportDate(Me.txtEndingQuarter, SU.Fields.ProcessDate_TSheets)
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		Finally
			Me.bolFormDataIsLoaded = FormDataIsLoaded 'must be set at the end of this procedure
			Me.FormBusy(False, "")
		End Try
	End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        SaveAdditionalUnemployment(e)
    End Sub

    Protected Overrides Sub CreateReportFile()
        ' The dialog only picks the path. Cancelling writes nothing, and CreateSutaFile reads the
        ' chosen FileName.
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "Comma Separated Values|*.csv"
            .FilterIndex = 1
            .FileName = "WageReport.csv"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                CreateSutaFile()
            End If
        End With
    End Sub

    Private Sub CreateSutaFile()
        ' On the view/edit tab the grid already holds the user's edited rows, so they are exported
        ' as they are. Otherwise the grid is rebuilt, and a failed build returns False and stops
        ' the export.
        If Not Me.tcReport.SelectedTab.Key = tpViewEditData.Tab.Key Then
            If Not CreateReportGrid() Then Return
        End If
        If Me.grdReportData.DataView.Count = 0 Then
            MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
            Return
        End If
        ' ToLower makes the check accept ".CSV". The checked suffix is also why the split-file
        ' name can safely drop the last four characters.
        If Not dlgReportToDisk.FileName.ToLower.EndsWith(".csv") Then
            MessageBox.Show("Invalid file extension.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim sw As StreamWriter = Nothing
        Try
            FormBusy(True, "Creating report file...")
            ' Creating and closing the file first empties it, and any access error reaches the
            ' catches below before any rows are written.
            Dim sec As IO.FileStream = IO.File.Create(dlgReportToDisk.FileName)
            sec.Close()
            sw = New IO.StreamWriter(dlgReportToDisk.FileName)
            ' A fresh view over the grid's table re-sorts it by last and first name, whatever sort
            ' the user applied in the grid.
            Dim dvwSutaData As New DataView(grdReportData.DataView.Table)
            dvwSutaData.Sort = Fields.LastName_Employee_HR_Table.ToString & "," & _
            Fields.FirstName_Employee_HR_Table.ToString
            ' The account number from system settings becomes the third field of every line, next
            ' to each row's own padded copy in the second field.
            Dim strAcctNum As String = mBusLayer.SystemDataRead(SystemFields.EmployerAccountNumber.ToString, SU.LookUpValues.Modules.Taxes)
            Dim intReportCount As Integer = 0
            Dim intReportNumber As Integer = 1
            For Each drvRow As DataRowView In dvwSutaData
                intReportCount += 1
                If intReportCount > 9999 Then
                    sw.Close()
                    intReportNumber += 1
                    ' Removes ".csv" and appends the file number before the extension again.
                    sec = IO.File.Create(dlgReportToDisk.FileName.Substring(0, dlgReportToDisk.FileName.Length - 4) & intReportNumber.ToString & ".csv")
                    sec.Close()
                    sw = New IO.StreamWriter(sec.Name)
                    intReportCount = 1
                End If
                ' Line layout: sequence number within the file, 8-digit employer number, system
                ' account number, quarter, SSN, last, first and middle names, quarter gross, then
                ' the 4-digit reporting unit.
                Dim strValues As String = intReportCount.ToString & "," & _
                PadLeft(StringValue(drvRow.Row, "EmployerAccountNumber"), 8, "0"c) & "," & _
                strAcctNum & "," & _
                StringValue(drvRow.Row, "Quarter") & "," & _
                StringValue(drvRow.Row, Fields.SocialSecurityNumber_Employees_TAXMODULE_Table.ToString) & "," & _
                StringValue(drvRow.Row, Fields.LastName_Employee_HR_Table.ToString) & "," & _
                StringValue(drvRow.Row, Fields.FirstName_Employee_HR_Table.ToString) & "," & _
                StringValue(drvRow.Row, Fields.MiddleInitial_EmployeeTable_HR_Table.ToString) & "," & _
                DecimalValue(drvRow.Row, "QuarterGross") & "," & _
                PadLeft(StringValue(drvRow.Row, "ReportingUnit"), 4, "0"c)
                sw.WriteLine(strValues.ToString)
            Next
            sw.Close()
            ' A count above 1 means the rows were split, so the message reports the number of
            ' files instead of a path.
            If intReportNumber = 1 Then
                FormBusy(False, dlgReportToDisk.FileName & " created.")
            Else
                FormBusy(False, intReportNumber.ToString & " wage reports created.")
            End If
        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Return
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Return
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
            Return
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            ' Closes the writer on the exception paths. Closing an already closed StreamWriter has
            ' no effect.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub

	Private Sub txtDefault_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtDefault.TextBoxValidated
		Try
			' Empty text is left alone. Otherwise the unit is zero-padded, so "7" becomes "0007",
			' and "0" becomes "0000", which is flagged with Code0000 and marks the form data
			' invalid.
			If Not txtDefault.TextBoxText = "" Then
				Dim strUnit As String = EVDEREL.EVDERELStrings.PadLeft(txtDefault.TextBoxText, 4, "0"c)
				Dim vcCode As ValidationCodes = e.ValidateCode
				If strUnit = "0000" Then
					vcCode = ValidationCodes.Code0000
					Me.dcMainDataControl.DataValid = False
				End If
				txtDefault.NewData(strUnit, vcCode)
			End If
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub

#End Region
#Region " Procedures Global To Form "

#Region " Set Report Columns "
	''' <summary>
	''' The final widths (8, 5, 9, 30, 15, 1, 4) match the pad and truncate lengths used when rows
	''' are built and exported. This runs only when the dictionary is empty, because Add throws on a
	''' duplicate key.
	''' </summary>
	Private Sub SetReportColumns()
		Try
			colReportColumns.Add("EmployerAccountNumber", New ReportColumns("", GetType(System.String), True, True, Nothing, 8))
			colReportColumns.Add("Quarter", New ReportColumns("", GetType(System.String), True, True, Nothing, 5))
			colReportColumns.Add(SU.Fields.SocialSecurityNumber_Employees_TAXMODULE_Table.ToString, New ReportColumns("Social Security Number", GetType(System.String), True, True, Nothing, 9))
            colReportColumns.Add(SU.Fields.LastName_Employee_HR_Table.ToString, New ReportColumns("", GetType(System.String), True, True, Nothing, 30))
            colReportColumns.Add(SU.Fields.FirstName_Employee_HR_Table.ToString, New ReportColumns("", GetType(System.String), True, True, Nothing, 15))
			colReportColumns.Add(SU.Fields.MiddleInitial_EmployeeTable_HR_Table.ToString, New ReportColumns("Middle Initial", GetType(System.String), True, True, Nothing, 1))
			colReportColumns.Add("QuarterGross", New ReportColumns(GetType(System.Decimal)))
			colReportColumns.Add("ReportingUnit", New ReportColumns("", GetType(System.String), True, True, Nothing, 4))
		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try
	End Sub
#End Region

#End Region
#Region " Overridden Functions "

#Region " View Edit Data "
	Protected Overrides Sub ViewEditData()
        If CreateReportGrid() Then
            ResetGridColumns(grdReportData, colReportColumns, frmPrStateReports.ResetGridColumnsOption.Display)
        End If
    End Sub

	''' <summary>
	''' Returns True after the grid is bound. If anything throws, the error is logged and the
	''' function falls through to its default False.
	''' </summary>
	Private Function CreateReportGrid() As Boolean
		Try
			FormBusy(True, "Creating report file...")
			Dim dts As DataSet = BusLayer.GetDataSet(Procedures.Select.PrStateReportsIASUTA.ToString)
			If colReportColumns.Count = 0 Then
				SetReportColumns()
			End If

			Dim dtReport As New DataTable("SutaReport")
			SetTableColumns(dtReport, colReportColumns)
			' The loop never sets these two columns, so every new row takes these defaults: the
			' zero-padded employer number and the quarter code.
			dtReport.Columns("EmployerAccountNumber").DefaultValue = _
			 PadLeft(Me.txtEmployerAccountNumber.TextBoxText, 8, "0"c)
			' With YearStart 0, an ending date of 5/15/2023 gives "20232", which fills the
			' five-character Quarter width.
			dtReport.Columns("Quarter").DefaultValue = FormatQuarter(DateValue(Me.txtEndingQuarter.TextBoxText), 0)
			Dim dv As New DataView(dts.Tables(0))
            dv.Sort = Fields.LastName_Employee_HR_Table.ToString & "," & _
            Fields.FirstName_Employee_HR_Table.ToString
            For Each drvRow As DataRowView In dv
				Dim drwRow As DataRow = dtReport.NewRow
                ' Names are cut to the column widths of 15, 30 and 1 so that exported fields never
                ' run past them.
                drwRow(SU.Fields.SocialSecurityNumber_Employees_TAXMODULE_Table.ToString) = FormatSSN(drvRow(SU.Fields.SocialSecurityNumber_Employees_TAXMODULE_Table.ToString))
                drwRow(SU.Fields.FirstName_Employee_HR_Table.ToString) = EVDEREL.EVDERELStrings.Left(StringValue(drvRow.Row, SU.Fields.FirstName_Employee_HR_Table.ToString), 15)
                drwRow(SU.Fields.LastName_Employee_HR_Table.ToString) = EVDEREL.EVDERELStrings.Left(StringValue(drvRow.Row, SU.Fields.LastName_Employee_HR_Table.ToString), 30)
                drwRow(SU.Fields.MiddleInitial_EmployeeTable_HR_Table.ToString) = EVDEREL.EVDERELStrings.Left(StringValue(drvRow.Row, SU.Fields.MiddleInitial_EmployeeTable_HR_Table.ToString), 1)
				' Quarter gross is copied unchanged, with no rounding or formatting.
				drwRow("QuarterGross") = drvRow("QuarterGross")
				drwRow("ReportingUnit") = PadLeft(StringValue(drvRow.Row, "ReportingUnit"), 4, "0"c)

                dtReport.Rows.Add(drwRow)
            Next
			Me.grdReportData.DataView = dtReport.DefaultView
			Me.grdReportData.ColumnFormat()
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Function
#End Region
#End Region
    ''' <summary>
    ''' Returns the year text starting at index YearStart, followed by the quarter digit. August
    ''' 2024 gives "20243" with YearStart 0 and "243" with YearStart 2. A YearStart past the year's
    ''' length makes Substring throw.
    ''' </summary>
    Protected Function FormatQuarter(ByVal datevalue As Date, ByVal YearStart As Integer) As String
        Select Case datevalue.Month
            Case 1, 2, 3
                Return datevalue.Year.ToString.Substring(YearStart) & "1"
            Case 4, 5, 6
                Return datevalue.Year.ToString.Substring(YearStart) & "2"
            Case 7, 8, 9
                Return datevalue.Year.ToString.Substring(YearStart) & "3"
            Case Else ' 10, 11, 12
                Return datevalue.Year.ToString.Substring(YearStart) & "4"
        End Select

    End Function
End Class
