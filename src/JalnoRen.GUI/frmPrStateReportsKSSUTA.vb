' Builds a fixed-width, 512-character-per-line text export of quarterly state unemployment wage
' data, along with the maintenance form that views and edits that data. ViewEditData loads the
' report DataSet into dsReport and binds its employee table to the grid. CreateReportFile asks for
' a file name and passes it to CreateSutaFile. CreateSutaFile reuses dsReport when the grid's data
' is loaded, or fetches the DataSet itself. It then writes two employer header lines followed by
' one line per employee, sorted by last and first name. Option Compare Text makes the string
' comparisons below case-insensitive, including the DataGroup key check.
Option Compare Text

Imports system.io
Imports System.Text.RegularExpressions
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmPrStateReportsKSSUTA
    Inherits JalnoRen.GUI.frmPrStateReports

    ''' <summary>
    ''' Shared by ViewEditData and CreateSutaFile. Tables(0) row 0 holds the employer and quarter
    ''' fields, and Tables(1) holds one row per employee. It stays Nothing until one of those two
    ''' methods loads it.
    ''' </summary>
    Private dsReport As DataSet = Nothing

    ''' <summary>
    ''' Designer loads skip the business-layer setup.
    ''' </summary>
    Private Sub frmPrStateReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then
            Exit Sub
        End If

        SetBusinessLayers(False, False, False, False, True, True, True)
    End Sub

    ''' <summary>
    ''' The Finally records the loaded flag and clears the busy state even when the base view or the
    ''' quarter display throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            'Since the SaveReportDataAdditional sub sets the .Visible property of 
            'toSaveReportData to false, add the code to show it again
            'Also show the create report file button
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True

            MyBase.FormLoadedDataView(FormDataIsLoaded)

            ReportDate(txtEndingQuarter, SU.Fields.EndingQuarter)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Prefills the new record's mailing address from system setup. Base AddNewAdditional runs in
    ''' Finally, so it still runs when a setup read fails.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            'The 'NewWoz is added by the time the Maintenance form is placed on top
            'of the list form.  This will populate the new record with default data.
            txtDeliveryAddress.TextBoxText = BusLayer.SystemDataRead(SU.SystemFields.SU.MailAddress.ToString, SU.LookUpValues.Modules.SystemSetup)
            txtCity.TextBoxText = BusLayer.SystemDataRead(SU.SystemFields.SU.City.ToString, SU.LookUpValues.Modules.SystemSetup)
            txtState.TextBoxText = BusLayer.SystemDataRead(SU.SystemFields.SU.State.ToString, SU.LookUpValues.Modules.SystemSetup)
            txtZipCode.TextBoxText = BusLayer.SystemDataRead(SU.SystemFields.SU.ZipCode.ToString, SU.LookUpValues.Modules.SystemSetup)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            MyBase.AddNewAdditional(e)
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        SaveAdditionalUnemployment(e)
    End Sub

    ''' <summary>
    ''' The file name is only a suggestion. Cancelling the dialog writes nothing.
    ''' </summary>
    Protected Overrides Sub CreateReportFile()
        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
            .FilterIndex = 1

            .FileName = "KS_SUTA.TXT"

            If .ShowDialog() = DialogResult.OK Then
                CreateSutaFile(.FileName)
            End If
        End With
    End Sub

    Private Sub CreateSutaFile(ByVal FileName As String)
        Dim fs As StreamWriter = Nothing
        Dim dr As DataRow, dv As DataView, bf As FileStream
        Dim strFieldStorage As String, strBaseLine As String
        Dim drvRow As DataRowView, strEmployeeSsn As String
        Dim strFirstName As String, strLastName As String

        ' The DataSet from ViewEditData is reused only while the grid's data group is the
        ' view/edit tab. Otherwise a fresh copy is fetched so the export never depends on the grid
        ' having been opened.
        Try

            'Check to see if report data was loaded for viewing in grid
            If dcMainDataControl.DataGroup <> tpViewEditData.Tab.Key Then
                'If it wasn't loaded, then load it now
                dsReport = BusLayer.GetDataSet(SU.Procedures.Select.PrStateReportsGet.ToString)
            End If

            'Check one spot for report data used for export demo.
            If dsReport.Tables(1).Rows.Count = 0 Then
                ' Only the employee table is checked. Stopping here happens before any file is
                ' created, so no empty file is left behind.
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            'Show the form busy
            Me.FormBusy(True, "Creating report file...")

            'Create the actual file here
            bf = File.Create(FileName)
            ' Creating and closing the file first means permission and path errors reach the catch
            ' blocks below before any record is built.
            bf.Close()

            'Initialize application workspace variables.
            dr = dsReport.Tables(0).Rows(0)
            ' This StreamWriter overwrites the file, and each WriteLine adds a line terminator
            ' after the 512 characters.
            fs = New StreamWriter(FileName)

            'Insert the first 'R' line
            strBaseLine = Space(512)
            ' Each record starts as 512 spaces with fields overlaid at fixed positions, so unused
            ' positions stay blank. The employer id is reduced to digits, so "12-3456789" becomes
            ' the nine characters "123456789".
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 1, 2, "RA")
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 3, 9, Regex.Replace(BusLayer.SystemDataRead(SU.SystemFields.SU.EmployerUnemploymentId.ToString, SU.LookUpValues.Modules.SystemSetup), "[^0-9]", ""))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 38, 57, SystemSettings.CustomerName)
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 117, 22, EVDEREL.EVDERELStrings.StringValue(dr, "DeliveryAddress"))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 139, 22, EVDEREL.EVDERELStrings.StringValue(dr, "City"))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 161, 21, EVDEREL.EVDERELStrings.StringValue(dr, "State"))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 163, 9, Regex.Replace(EVDEREL.EVDERELStrings.StringValue(dr, "ZipCode"), "[^0-9]", ""))
            ' Substring(37, 134) is zero-based, so it copies the 134 characters already placed
            ' from position 38 through 171 (name, address, city, state, zip). These are repeated
            ' starting at position 217.
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 217, 134, strBaseLine.ToString.Substring(37, 134))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 396, 27, EVDEREL.EVDERELStrings.StringValue(dr, "Contact"))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 423, 15, Regex.Replace(EVDEREL.EVDERELStrings.StringValue(dr, "ContactPhoneNumber"), "[^0-9]", ""))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 438, 5, EVDEREL.EVDERELStrings.StringValue(dr, "ContactPhoneExtension"))
            ' The "RE" record below repeats the employer identity, but most fields sit two
            ' positions further right than in "RA".
            fs.WriteLine(strBaseLine)

            'Insert the second 'R' line
            strBaseLine = Space(512)
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 1, 2, "RE")
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 8, 9, Regex.Replace(BusLayer.SystemDataRead(SU.SystemFields.SU.EmployerUnemploymentId.ToString, SU.LookUpValues.Modules.SystemSetup), "[^0-9]", ""))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 40, 57, SystemSettings.CustomerName)
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 119, 22, EVDEREL.EVDERELStrings.StringValue(dr, "DeliveryAddress"))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 141, 22, EVDEREL.EVDERELStrings.StringValue(dr, "City"))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 163, 21, EVDEREL.EVDERELStrings.StringValue(dr, "State"))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 165, 9, Regex.Replace(EVDEREL.EVDERELStrings.StringValue(dr, "ZipCode"), "[^0-9]", ""))
            fs.WriteLine(strBaseLine)

            'Create the dataview for the employee information.
            dv = New DataView(dsReport.Tables(1))
            ' Same sort as the grid in ViewEditData, so the file lists employees in the order they
            ' were reviewed.
            dv.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString

            'Insert the 'S' line
            strBaseLine = Space(512)
            ' The "RS" template is never written by itself. The quarter, as a six-character
            ' month-and-year, and the state account number are set once here, and each employee
            ' line is built on top of this template.
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 1, 2, "RS")
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 197, 6, EVDEREL.EVDERELDates.DateValue(dr, "EndingQuarter", True, False).ToString("MMyyyy"))
            strBaseLine = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 248, 6, EVDEREL.EVDERELStrings.StringValue(dr, "StateEmployerAccountNumber"))

            'Remember that if the P_CheckMaster stored procedure is updated and 
            'added to the Select_PrStateReports stored procedure, the employee social 
            'security number needs to be decrypted before it can be printed.
            For Each drvRow In dv
                ' Non-digits are removed from the SSN, and a blank SSN becomes nine zeros so the
                ' field is never left empty.
                strEmployeeSsn = Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.EmployeeSocSecNo.ToString), "[^0-9]", "")
                If strEmployeeSsn = "" Then
                    strEmployeeSsn = New String("0"c, 9)
                End If

                ' Missing names get the placeholders "NLN" and "NFN" rather than blanks.
                strLastName = EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.LastName.ToString)
                If strLastName = "" Then
                    strLastName = "NLN"
                End If

                strFirstName = EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.FirstName.ToString)
                If strFirstName = "" Then
                    strFirstName = "NFN"
                End If

                'Add employee data to report file string
                strFieldStorage = EVDEREL.EVDERELStrings.SubstringInsert(strBaseLine, 10, 9, strEmployeeSsn)
                ' Each employee line starts again from strBaseLine, so no field from the previous
                ' employee can carry over into the next line.
                strFieldStorage = EVDEREL.EVDERELStrings.SubstringInsert(strFieldStorage, 19, 15, strFirstName)
                strFieldStorage = EVDEREL.EVDERELStrings.SubstringInsert(strFieldStorage, 49, 20, strLastName)
                ' Both wage amounts fill 11-character fields at positions 203 and 214.
                strFieldStorage = EVDEREL.EVDERELStrings.SubstringInsert(strFieldStorage, 203, 11, EVDEREL.EVDERELNumbers.ZeroFill(EVDEREL.EVDERELNumbers.DecimalValue(drvRow.Row, "QuarterGross"), 11))
                strFieldStorage = EVDEREL.EVDERELStrings.SubstringInsert(strFieldStorage, 214, 11, EVDEREL.EVDERELNumbers.ZeroFill(EVDEREL.EVDERELNumbers.DecimalValue(drvRow.Row, "TaxableGross"), 11))
                ' The three month flags take single characters at positions 338 to 340.
                strFieldStorage = EVDEREL.EVDERELStrings.SubstringInsert(strFieldStorage, 338, 1, FormatBoolean(drvRow.Item("Month1")))
                strFieldStorage = EVDEREL.EVDERELStrings.SubstringInsert(strFieldStorage, 339, 1, FormatBoolean(drvRow.Item("Month2")))
                strFieldStorage = EVDEREL.EVDERELStrings.SubstringInsert(strFieldStorage, 340, 1, FormatBoolean(drvRow.Item("Month3")))

                'Write the employee line to disk
                fs.WriteLine(strFieldStorage)
            Next drvRow

            ' Closing here flushes the file before the success message. The Finally closes fs
            ' again, which has no further effect on an already closed StreamWriter, and still
            ' releases the file if the loop throws.
            fs.Close()

            FormBusy(False, FileName & " created.")

        Catch ex As System.Security.SecurityException
            ' Security and access failures share one message. IOException shows its own message,
            ' and anything else is logged. Exit Sub still runs the Finally.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Exit Sub
        Catch ex As System.UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Exit Sub
        Catch ex As IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
            Exit Sub
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the DataSet on every call, which is what lets CreateSutaFile reuse dsReport while
    ''' this tab's data is showing.
    ''' </summary>
    Protected Overrides Sub ViewEditData()
        Dim dv As DataView

        'Load an application workspace variable with data.
        dsReport = BusLayer.GetDataSet(SU.Procedures.Select.PrStateReportsGet.ToString)

        'Populate the datagrid with the information in the applicaiton workspace
        'variable.
        dv = New DataView(dsReport.Tables(1))
        dv.Sort = SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString
        grdReportData.DataView = dv
    End Sub

End Class
