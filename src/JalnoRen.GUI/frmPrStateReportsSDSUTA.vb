Option Compare Text

Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports EVDEREL
Imports NortaNix
Imports System.IO
Imports System.Security
Imports System.Text.RegularExpressions

''' <summary>
''' South Dakota quarterly unemployment report. It builds an editable grid of each employee's
''' quarterly gross and taxable wages and writes it as a fixed-width ASCII file.
''' </summary>
Public Class frmPrStateReportsSDSUTA
   Inherits frmPrStateReports

#Region "Class variables"
  Protected colReportColumns As New Dictionary(Of String, ReportColumns)
#End Region

#Region "Form Events"
  Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) _
                       Handles MyBase.Load
    ' Do not allow the form to load in designer
    If Me.DesignMode Then Exit Sub
    'Instantiate the required business layers
    SetBusinessLayers(False, False, False, False, True, True, True)
  End Sub

#End Region


#Region "Form Methods"
  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    Try
      ' The form does allow report file creation
      barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True

      ' This will form a connection to the BL
      MyBase.FormLoadedDataView(FormDataIsLoaded)

      ReportDate(txtEndingQuarter, SU.Fields.PrQuarterEndingDate)
    Catch objException As Exception
      ' Process an exception if found.
      LogError(objException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      ' Set in Finally so the load state is recorded even when the setup above fails.
      bolFormDataIsLoaded = FormDataIsLoaded
      FormBusy(False, "")
    End Try
  End Sub

  Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
    'Save additional information for Unemployment records
    SaveAdditionalUnemployment(e)
  End Sub

  Protected Overrides Sub CreateReportFile()
    With dlgReportToDisk
      .DefaultExt = "asc"
      .Filter = "ASCII text file|*.asc"
      .FilterIndex = 1
      .FileName = "E_S_FILE.ASC"
      If .ShowDialog = Windows.Forms.DialogResult.OK Then
        ' Create the SUTA file.
        CreateSutaFile(.FileName)
      End If
    End With
  End Sub

  Private Sub CreateSutaFile(ByVal FileName As String)
    ' Check if all data is ready to use. If not it is collected and the grid is filled
    If tcReport.SelectedTab.Key <> tpViewEditData.Tab.Key Then
      ' The grid is rebuilt from the database only when the view/edit tab is not showing. On that
      ' tab the file is written from the grid as it stands, so edits made there reach the file.
      If Not CreateReportGrid() Then
        ' An error was encountered when creating the report. The error has already been shown.
        Exit Sub
      End If
    End If

    ' If no recods then don't create file
    If grdReportData.DataView.Count = 0 Then
      ' Nothing is written, not even the header, when the grid has no rows.
      MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
      Exit Sub
    End If

    Dim strWriter As StreamWriter = Nothing
    Try
      ' Show busy cursor and status message
      FormBusy(True, "Creating report file...")

      ' Create a zero length file first
      Dim newFileStream As FileStream = File.Create(FileName)
      ' Close file stream
      newFileStream.Close()

      ' Open the file to write the report
      strWriter = New StreamWriter(FileName)

      ' The data view contains all records - pick-up only those records that should go to this file
      Dim davData As New DataView(grdReportData.DataView.Table)

      ' Sort the data for convenience 
      davData.Sort = SU.Fields.EmployeeLastName.ToString & "," & SU.Fields.EmployeeFirstName.ToString
      ' Write header record 
      Dim strHeader As String = New String(" "c, 85)
      'RecordType (E)
      strHeader = EVDERELStrings.SubstringInsert(strHeader, 1, 1, "E")
      'ReportMonth and ReportYear
      strHeader = EVDERELStrings.SubstringInsert(strHeader, 2, 4, CDate(txtEndingQuarter.TextBoxText).ToString("MMyy"))
      'Employer Account Number
      strHeader = EVDERELStrings.SubstringInsert(strHeader, 6, 6, txtEmployerAccountNumber.TextBoxText)
      'Empoyer FID number
      strHeader = EVDERELStrings.SubstringInsert(strHeader, 12, 9, Regex.Replace(mBusLayer.SystemDataRead(SU.SystemFields.SU.SU32_EmployerFID.ToString, SU.LookUpValues.Modules.Payroll), "[^0-9]", ""))
      'Employer Name
      strHeader = EVDERELStrings.SubstringInsert(strHeader, 21, 35, SystemSettings.CustomerName)
      'Report Type
      strHeader = EVDERELStrings.SubstringInsert(strHeader, 74, 2, "46")

      ' Header layout, 85 columns: 1 type E, 2-5 ending quarter as MMyy (a quarter ending in March
      ' gives 03 then two year digits), 6-11 account number, 12-20 FID digits only, 21-55 customer
      ' name, 74-75 "46".
      strWriter.WriteLine(strHeader.ToString)

      ' Format the line template with the common data
      Dim strLine As New String(" "c, 85)
      ' strLine is the template shared by every employee record. Each record is built into
      ' strHeader from it and strLine is never reassigned, so no field carries over from one
      ' employee to the next.
      strLine = EVDERELStrings.SubstringInsert(strLine, 1, 1, "S")
      strLine = EVDERELStrings.SubstringInsert(strLine, 74, 2, "46")
      ' Record layout, 85 columns: 1 type S, 2-10 SSN, 11-30 last name, 31-40 first name, 41
      ' middle initial, 56-64 gross, 65-73 taxable wages, 74-75 "46", 76-81 employer account
      ' number, which its entry control holds to six digits.
      strLine = EVDERELStrings.SubstringInsert(strLine, 76, 6, txtEmployerAccountNumber.TextBoxText)

      ' Now run through the data and gather the records
      For Each drvEmp As DataRowView In davData
        ' Format the unit record
        strHeader = EVDERELStrings.SubstringInsert(strLine, 2, 9, Regex.Replace(EVDERELStrings.StringValue(drvEmp.Row, SU.Fields.EmployeeSSN.ToString), "[^0-9]", ""))
        strHeader = EVDERELStrings.SubstringInsert(strHeader, 11, 20, EVDERELStrings.StringValue(drvEmp.Row, SU.Fields.EmployeeLastName.ToString))
        strHeader = EVDERELStrings.SubstringInsert(strHeader, 31, 10, EVDERELStrings.StringValue(drvEmp.Row, SU.Fields.EmployeeFirstName.ToString))
        strHeader = EVDERELStrings.SubstringInsert(strHeader, 41, 1, EVDERELStrings.StringValue(drvEmp.Row, SU.Fields.EmployeeMI.ToString))
        strHeader = EVDERELStrings.SubstringInsert(strHeader, 56, 9, EVDERELNumbers.ZeroFill(drvEmp.Row, "QuarterGross", 9))
        strHeader = EVDERELStrings.SubstringInsert(strHeader, 65, 9, EVDERELNumbers.ZeroFill(drvEmp.Row, "TaxableWages", 9))

        ' Write it to file
        strWriter.WriteLine(strHeader.ToString)

      Next

      ' Turn off Busy status on form
      FormBusy(False, FileName & " created.")

    Catch objSecurity As SecurityException
      MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
    Catch objAccess As UnauthorizedAccessException
      MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
    Catch objIO As IOException
      ' Other I/O errors, such as a file in use, show the system's own message.
      MessageBox.Show(objIO.Message, SystemSettings.ApplicationTitle)
    Catch objException As Exception
      ' Process an exception if found.
      LogError(objException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      ' On success the busy state is already off with the "created" message. This only clears it
      ' after a failure.
      If FormIsBusy() Then FormBusy(False)
      ' The writer is closed even after an error, so the file is released but may hold only the
      ' lines written before it.
      If Not strWriter Is Nothing Then
        ' Close file
        strWriter.Close()
        strWriter.Dispose()
      End If
    End Try

  End Sub

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Sets the columns to be viewed by the users in the Report Grid
  ''' </summary>
  ''' <remarks>
  ''' </remarks>
  ''' --------------------------------------------------------------------------------
  Private Sub SetReportColumns()
    Try
      'If column formats are provided here the column format will
      'be applied when the grid is displayed
      colReportColumns.Add(SU.Fields.EmployeeSSN.ToString, _
         New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 9))
      colReportColumns.Add(SU.Fields.EmployeeLastName.ToString, _
         New ReportColumns("", GetType(String), True, True, Nothing, 20))
      colReportColumns.Add(SU.Fields.EmployeeFirstName.ToString, _
         New ReportColumns("", GetType(String), True, True, Nothing, 10))
      colReportColumns.Add(SU.Fields.EmployeeMI.ToString, _
         New ReportColumns("Middle Initial", GetType(String), True, True, Nothing, 1))
      ' These keys must match the column names in the dataset from selPrPaycodesDeductLimits and
      ' the names that ZeroFill reads when the file is written.
      colReportColumns.Add("QuarterGross", New ReportColumns(GetType(Decimal)))
      colReportColumns.Add("TaxableWages", New ReportColumns(GetType(Decimal)))

    Catch objException As Exception
      ' Process an exception if found.
      LogError(objException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub


  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Fills the report grid with the selected employees and sets its columns
  ''' </summary>
  ''' <remarks>
  ''' </remarks>
  ''' --------------------------------------------------------------------------------
  Protected Overrides Sub ViewEditData()
    ' Columns are reset only when the grid build succeeded.
    If CreateReportGrid() Then
      'Sets the columns of the grid
      ResetGridColumns(grdReportData, colReportColumns, frmPrStateReports.ResetGridColumnsOption.Display)
    End If
  End Sub

  ''' <summary>
  ''' Returns False after an exception is logged, because the function then ends without a Return.
  ''' Callers stop on False.
  ''' </summary>
  Private Function CreateReportGrid() As Boolean
    Try
      ' Show busy cursor and status message
      FormBusy(True, "Creating report file...")

      'This gets the selected employees for the report 
      Dim dstEmp As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.selPrPaycodesDeductLimits.ToString)

      ' Dictionary.Add throws on a duplicate key, so the columns are added on the first build only
      ' and reused afterwards.
      If colReportColumns.Count = 0 Then
        ' If not done already fill columns that needs to be shown
        SetReportColumns()
      End If

      ' Create a datatable that will contain the data from the report
      Dim tblReport As New DataTable("SutaReport")
      ' Add the columns to this report datatable
      ' Columns are defined in the colReportColumns dictionary.
      SetTableColumns(tblReport, colReportColumns)

      ' Now create a dataview of all employees and sort it for convenience
      Dim davData As New DataView(dstEmp.Tables(0))
      davData.Sort = SU.Fields.EmployeeLastName.ToString & "," & SU.Fields.EmployeeFirstName.ToString

      ' Now run through the employees and gather the data.
      For Each drvEmp As DataRowView In davData
        ' Add a new report row
        Dim drwReport As DataRow = tblReport.NewRow()

        ' Set the fields
        drwReport.Item(SU.Fields.EmployeeSSN.ToString) = Regex.Replace(EVDERELStrings.StringValue(drvEmp.Row, SU.Fields.EmployeeSSN.ToString), "[^0-9]", "")
        ' Names are cut to 10, 20 and 1 characters so they fit the first name, last name and
        ' middle initial fields of the record at columns 31, 11 and 41.
        drwReport.Item(SU.Fields.EmployeeFirstName.ToString) = EVDERELStrings.Left(EVDERELStrings.StringValue(drvEmp.Row, SU.Fields.EmployeeFirstName.ToString), 10)
        drwReport.Item(SU.Fields.EmployeeLastName.ToString) = EVDERELStrings.Left(EVDERELStrings.StringValue(drvEmp.Row, SU.Fields.EmployeeLastName.ToString), 20)
        drwReport.Item(SU.Fields.EmployeeMI.ToString) = EVDERELStrings.Left((EVDERELStrings.StringValue(drvEmp.Row, SU.Fields.EmployeeMI.ToString)), 1)
        drwReport.Item("QuarterGross") = drvEmp.Item("QuarterGross")
        drwReport.Item("TaxableWages") = drvEmp.Item("TaxableWages")
        'add row to report
        tblReport.Rows.Add(drwReport)
      Next
      'Fill the report data to grid
      grdReportData.DataView = tblReport.DefaultView
      grdReportData.ColumnFormat()
      Return True

    Catch objException As Exception
      ' Process an exception if found.
      LogError(objException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      ' Turn off busy status.
      FormBusy(False, "")
    End Try
  End Function
#End Region

End Class
