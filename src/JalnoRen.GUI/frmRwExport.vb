' Shows a dialog where the user picks an export format and target file for an ActiveReports
' document, then writes the document to disk. On load it builds an in-memory table of six formats,
' selects PDF, and proposes a path from the report name under a per-user folder setting or the
' application's startup folder. SetExportComponent keeps _ExportComponent matched to the selected
' extension and shows it in a property grid; the file-name and file-type handlers keep the path's
' extension and the selected format in step in both directions. Execute either only validates the
' folder and closes, or calls ExportReport, which gets the document, runs the matching exporter,
' logs user activity and can open the result. ReportName and ReportDocument or ActiveReport must
' be set before the form loads.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Export
Imports DataDynamics.ActiveReports.Export.Html
Imports DataDynamics.ActiveReports.Export.Pdf
Imports DataDynamics.ActiveReports.Export.Rtf
Imports DataDynamics.ActiveReports.Export.Text
Imports DataDynamics.ActiveReports.Export.Tiff
Imports DataDynamics.ActiveReports.Export.Xls
Imports System.Data
Imports System.Reflection
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Security
Imports System.IO
Imports System.Text.RegularExpressions
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix
Imports SasBaseClasses
Public Class frmRwExport
    Inherits SasBaseClasses.frmMiscBase

    ''' <summary>
    ''' Steers Execute: GetExportOptions only checks the folder and closes, leaving the chosen path
    ''' in ReportName and the configured exporter in place; No and RunReport both export at once.
    ''' </summary>
    Enum ReportOnly
        No
        GetExportOptions
        RunReport
    End Enum
    ''' <summary>
    ''' Typed Object so one field can hold any of the six exporters; ExportReport casts it by the
    ''' selected extension, so it must always be the type SetExportComponent created for that
    ''' extension.
    ''' </summary>
    Private _ExportComponent As Object = Nothing
    ''' <summary>
    ''' GetDocument uses this only when no ActiveReport was supplied.
    ''' </summary>
    Private _ReportDoc As Document = Nothing
    Private _ActiveReport As ActiveReport = Nothing
    ''' <summary>
    ''' Holds the report title until Execute, which overwrites it with the full target path that
    ''' ExportReport writes to.
    ''' </summary>
    Private _ReportName As String = ""
    Private _ReportOnlyOption As ReportOnly = ReportOnly.No
    Private _OpenAfterSave As Boolean = True
    ''' <summary>
    ''' Lets FormClosing tell a close after Execute apart from any other close, which is treated as
    ''' a cancel.
    ''' </summary>
    Private _ExecuteClicked As Boolean = False


    Public Property OpenAfterSave() As Boolean
        Get
            Return _OpenAfterSave
        End Get
        Set(ByVal Value As Boolean)
            _OpenAfterSave = Value
        End Set
    End Property

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            Dim drwSettings As DataRow
            Dim strFileName As String
            Dim strFilePath As String
            Dim dtExportFormats As DataTable

            ' The business object is needed here only to read the current user's settings row.
            BusLayer = New Business.ReportWriter
            chkOpenAfterSave.Checked = OpenAfterSave
            ' FilterIndex must equal the 1-based position of the same format in dlgSaveFile.Filter
            ' below, so adding a format means adding it to both in the same order.
            dtExportFormats = New DataTable("ExportFormats")
            dtExportFormats.Columns.Add(New DataColumn("FileType", GetType(String)))
            dtExportFormats.Columns.Add(New DataColumn("FileExtension", GetType(String)))
            dtExportFormats.Columns.Add(New DataColumn("FilterIndex", GetType(Integer)))
            dtExportFormats.Rows.Add("ASCII Text", "txt", 1)
            dtExportFormats.Rows.Add("HTML Document", "html", 2)
            dtExportFormats.Rows.Add("Portable Document Format", "pdf", 3)
            dtExportFormats.Rows.Add("Rich Text Format", "rtf", 4)
            dtExportFormats.Rows.Add("Excel Spreadsheet", "xls", 5)
            dtExportFormats.Rows.Add("Tagged Image File Format", "tiff", 6)

            txtFileType.ValueMember = "FileExtension"
            txtFileType.DisplayMember = "FileType"
            txtFileType.SearchDataView = dtExportFormats.DefaultView
            ' PDF is the default, matching the ".pdf" suffix given to the proposed file name.
            txtFileType.PrimaryKeyValue = "pdf"
            txtFileType.ColumnHide("FilterIndex", True)
            dlgSaveFile.Filter = "ASCII Text (*.txt)|*.txt|HTML Document (*.html)|*.html|Portable Document Format (*.pdf)|*.pdf|Rich Text Format (*.rtf)|*.rtf|Excel Spreadsheet (*.xls)|*.xls|Tagged Image File Format (*.tiff)|*.tiff"

            ' Strips every character but ASCII letters and digits, e.g. "Sales & Returns 2"
            ' becomes "SalesReturns2.pdf"; an empty report name gives ".pdf".
            strFileName = Regex.Replace(_ReportName, "[^A-Za-z0-9]", "") & ".pdf"
            drwSettings = BusLayer.GetDataRow(SU.Procedures.Select.systemSettingSelectByUser.ToString(), "@UserKey", SystemSettings.CurrentUserKey)
            strFilePath = EVDEREL.EVDERELStrings.StringValue(drwSettings, SU.Fields.systemSetting_1821.ToString)
            ' An empty folder setting falls back to the folder the application started from.
            If EVDEREL.EVDERELStrings.Length(strFilePath) = 0 Then strFilePath = Application.StartupPath()
            txtFileName.TextBoxText = strFilePath & "\" & strFileName

            ' Creates the PDF exporter now so ExportReport has a component even if the user never
            ' changes the file type.
            SetExportComponent()
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs even when loading failed, so the form never stays busy.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub

    Friend WriteOnly Property ActiveReport() As ActiveReport
        Set(ByVal Value As ActiveReport)
            _ActiveReport = Value
        End Set
    End Property

    Friend WriteOnly Property ReportDocument() As Document
        Set(ByVal Value As Document)
            _ReportDoc = Value
        End Set
    End Property

    Friend Property ReportName() As String
        Set(ByVal Value As String)
            _ReportName = Value
        End Set
        Get
            Return _ReportName
        End Get
    End Property

    Friend WriteOnly Property ReportOnlyOption() As ReportOnly
        Set(ByVal Value As ReportOnly)
            _ReportOnlyOption = Value
        End Set
    End Property

    Private Sub frmRwExport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' ExportReport reads FormIsClosing so that declining an overwrite during close marks the
        ' form as canceled.
        FormIsClosing = True
        If Not _ExecuteClicked Then FormCanceled = True
    End Sub

    Protected Overrides Sub Execute()
        Dim strDirectory As String

        ' From here on the report name field holds the full target path, not the title.
        _ReportName = txtFileName.TextBoxText
        If _ReportOnlyOption = ReportOnly.GetExportOptions Then
            strDirectory = Path.GetDirectoryName(_ReportName)
            If Not My.Computer.FileSystem.DirectoryExists(strDirectory) Then
                MessageBox.Show("Folder """ & strDirectory & """ does not exist.", "Invalid Folder", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Set before closing so FormClosing does not flag the dialog as canceled.
            _ExecuteClicked = True
            FormClose(False)
        Else
            _ExecuteClicked = True
            ExportReport()
        End If
    End Sub

    Friend Sub ExportReport()
        Dim bolOpenFile As Boolean = False
        Dim datExportDate As Date?
        Dim bolDeleted As Boolean?
        Dim suaUserActivity As SasBusiness
        Dim dctReportDoc As Document
        Dim strDirectory As String

        Try
            ' These guards leave without a message; because Exit Sub inside the Try skips the code
            ' after it, the form also stays open.
            If _ExportComponent Is Nothing Then Exit Sub
            If _ReportName = "" Then Exit Sub
            If Me.FormCanceled Then Exit Sub

            '** check file path
            strDirectory = Path.GetDirectoryName(_ReportName)
            If Not My.Computer.FileSystem.DirectoryExists(strDirectory) Then
                MessageBox.Show("Folder """ & strDirectory & """ does not exist.", "Invalid Folder", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            '** check file name
            If System.IO.File.Exists(_ReportName) Then
                ' No is the default button, so pressing Enter keeps the existing file.
                If DialogResult.No = MessageBox.Show("File """ & _ReportName & """ already exists." & Environment.NewLine & Environment.NewLine & "Do you want to replace it?", "Replace Existing File?", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) Then
                    If FormIsClosing Then FormCanceled = True
                    Exit Sub
                End If
            End If

            FormBusy(True, "Exporting report...")

            ' Returns Nothing if running the report threw; the error was already shown there.
            dctReportDoc = GetDocument()

            '** export the report
            Select Case EVDEREL.EVDERELStrings.ToString(txtFileType.PrimaryKeyValue)
                Case "txt"
                    If Not chkSuppressCarriageReturns.Checked Then
                        DirectCast(_ExportComponent, TextExport).Export(dctReportDoc, _ReportName)

                    Else
                        ' Temp file is the target path with "temp" appended, e.g. "C:\Out\a.txt"
                        ' becomes "C:\Out\a.txttemp", so it sits beside the target.
                        Dim strFileName As String = _ReportName & "temp"
                        Dim txtExport As TextExport

                        '** export report to temp file
                        txtExport = DirectCast(_ExportComponent, TextExport)
                        txtExport.Export(dctReportDoc, strFileName)

                        '** read temp file to remove carraige returns
                        Dim strFileContents As String
                        Using srdFile As StreamReader = New StreamReader(strFileName)
                            strFileContents = srdFile.ReadToEnd()
                        End Using

                        '** replace carriage returns
                        strFileContents = EVDEREL.EVDERELStrings.Replace(strFileContents, Environment.NewLine, txtExport.TextDelimiter)
                        If EVDEREL.EVDERELStrings.Right(strFileContents, txtExport.TextDelimiter.Length) = txtExport.TextDelimiter Then
                            strFileContents = EVDEREL.EVDERELStrings.Left(strFileContents, strFileContents.Length - txtExport.TextDelimiter.Length)
                        End If

                        '** write the file without carriage returns
                        Using swtFile As StreamWriter = File.CreateText(_ReportName)
                            swtFile.Write(strFileContents)
                        End Using
                        File.Delete(strFileName)
                    End If

                Case "pdf"
                    DirectCast(_ExportComponent, PdfExport).Export(dctReportDoc, _ReportName)

                Case "rtf"
                    DirectCast(_ExportComponent, RtfExport).Export(dctReportDoc, _ReportName)

                Case "xls"
                    DirectCast(_ExportComponent, XlsExport).Export(dctReportDoc, _ReportName)

                Case "html"
                    DirectCast(_ExportComponent, HtmlExport).Export(dctReportDoc, _ReportName)

                Case "tiff"
                    DirectCast(_ExportComponent, TiffExport).Export(dctReportDoc, _ReportName)

            End Select
            ' Clears any cancel flag so a successful export is not reported back as canceled.
            Me.FormCanceled = False

            If chkOpenAfterSave.Checked Then
                ' Opening is deferred until after this Try so a failure to open cannot be mistaken
                ' for a failed export.
                bolOpenFile = True
            Else
                MessageBox.Show("Report has been exported.", "Report Exported", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            '** save user activity breadcrumb
            suaUserActivity = New SasBusiness
            ' Records a user-activity entry with the current user, the current time and the target
            ' folder.
            suaUserActivity.suUserActivitySave(SystemSettings.CurrentUserKey, Date.Now, datExportDate, Nothing, False, bolDeleted, bolDeleted, strDirectory)
        Catch eSecure As SecurityException
            '** unable to write to this location
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch eUnauthAccess As UnauthorizedAccessException
            ' Same message as a SecurityException: both mean the folder or file cannot be written
            ' by this user.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch eIO As System.IO.IOException
            ' Shows the system's own message, e.g. when the target file is locked by another
            ' program.
            MessageBox.Show(eIO.Message, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch eOOM As OutOfMemoryException
            ' Large documents can exhaust memory during export; the message suggests less data or
            ' another format.
            MessageBox.Show("This report is too large to export. Either run the report with less data or try a different file format.", "Out of Memory Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch eRport As DataDynamics.ActiveReports.ReportException
            '** There was an error exporting the report
            MessageBox.Show(Me, "An error occured during the export." & Environment.NewLine & Environment.NewLine & eRport.Message, "Export Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            ' Anything else is logged rather than shown.
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            suaUserActivity = Nothing
            ' Always clears the busy state, including after the guarded early exits.
            FormBusy(False, "")
        End Try

        Try
            If bolOpenFile Then
                Dim prcStartProcess As Process
                Dim startInfo As ProcessStartInfo

                prcStartProcess = New Process()
                startInfo = New ProcessStartInfo(_ReportName)
                ' Shell execution lets a document path open in the program associated with its
                ' extension.
                startInfo.UseShellExecute = True
                startInfo.WindowStyle = ProcessWindowStyle.Normal
                prcStartProcess.StartInfo = startInfo
                prcStartProcess.Start()
            End If
        Catch exStart As Exception
            MessageBox.Show("Report has been exported, but unable to open.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Not reached after the guarded Exit Sub paths above, but reached after a caught export
        ' error.
        If SystemSettings.AutoCloseReportPrintingOptions Then FormClose(False)
    End Sub

    ''' <summary>
    ''' Disables the form and shows a wait cursor, then returns the supplied ActiveReport's document
    ''' after running it again, or the preset Document; on failure it shows the full exception text
    ''' and returns Nothing.
    ''' </summary>
    Private Function GetDocument() As DataDynamics.ActiveReports.Document.Document
        Try
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            If _ActiveReport IsNot Nothing Then
                '** when user events need to fired, run the report within a active report
                _ActiveReport.Run()
                Return _ActiveReport.Document
            Else
                Return _ReportDoc
            End If

        Catch exRunReport As Exception
            MessageBox.Show(exRunReport.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GetDocument = Nothing
        End Try
    End Function

    ''' <summary>
    ''' When the format changes, rewrites the path's extension: "C:\Out\Sales.pdf" with xls chosen
    ''' drops the 3-character "pdf" and gives "C:\Out\Sales.xls"; an extension longer than 4
    ''' characters, e.g. "Sales.final", is kept and ".xls" appended.
    ''' </summary>
    Private Sub txtFileType_TextBoxValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileType.TextBoxValidated
        Dim strExportExtension As String
        Dim strSelectedExtension As String

        If SetExportComponent() Then
            ' GetFileExtension may itself append the selected extension, in which case both match
            ' and nothing else changes.
            strSelectedExtension = GetFileExtension()
            strExportExtension = EVDEREL.EVDERELStrings.ToString(txtFileType.PrimaryKeyValue)
            If strSelectedExtension <> strExportExtension Then
                If strSelectedExtension.Length <= 4 Then
                    '** replace export extension when different than file name extension
                    txtFileName.TextBoxText = txtFileName.TextBoxText.Substring(0, txtFileName.TextBoxText.Length - strSelectedExtension.Length) & strExportExtension
                    TextExtensionCheck(strExportExtension)
                Else
                    txtFileName.TextBoxText = txtFileName.TextBoxText & "." & strExportExtension
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a new exporter for the selected extension on each call, so options edited in the
    ''' grid for the previous one are discarded; returns False for an unknown extension and also
    ''' after a logged exception, since the function then ends without a return value.
    ''' </summary>
    Private Function SetExportComponent() As Boolean
        Dim strExportExtension As String

        Try
            strExportExtension = EVDEREL.EVDERELStrings.ToString(txtFileType.PrimaryKeyValue)
            Select Case strExportExtension
                Case "txt"
                    _ExportComponent = New TextExport
                Case "pdf"
                    _ExportComponent = New PdfExport
                Case "rtf"
                    _ExportComponent = New RtfExport
                Case "xls"
                    _ExportComponent = New XlsExport
                Case "html"
                    _ExportComponent = New HtmlExport
                Case "tiff"
                    _ExportComponent = New TiffExport
                Case Else
                    Return False
            End Select
            ' The grid edits this same instance, so option changes carry into ExportReport.
            Me.pgExport.SelectedObject = _ExportComponent
            Return True
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Opens the save dialog seeded with the current path and format; the chosen file is picked up
    ''' in dlgSaveFile_FileOk.
    ''' </summary>
    Private Sub txtFileName_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtFileName.SearchClick
        Try
            dlgSaveFile.FileName = txtFileName.TextBoxText
            dlgSaveFile.AddExtension = True
            ' Overwrite is asked about later in ExportReport, so the dialog does not ask twice.
            dlgSaveFile.OverwritePrompt = False
            If txtFileType.PrimaryKeyValue IsNot DBNull.Value Then
                dlgSaveFile.DefaultExt = EVDEREL.EVDERELStrings.ToString(txtFileType.PrimaryKeyValue)
                ' Reads FilterIndex from the selected format's row so the dialog's filter matches
                ' the current type.
                dlgSaveFile.FilterIndex = EVDEREL.EVDERELNumbers.IntegerValue(txtFileType.SearchDataRow(), "FilterIndex")
            End If
            dlgSaveFile.ShowDialog()
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtFileName_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFileName.TextBoxValidated
        ' Lets a typed extension such as ".rtf" switch the selected format.
        SetFileExtension()
    End Sub

    Private Sub dlgSaveFile_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgSaveFile.FileOk
        Try
            ' A string greater than "" is any non-empty name.
            If dlgSaveFile.FileName > "" Then
                txtFileName.TextBoxText = dlgSaveFile.FileName
                SetFileExtension()
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text after the last dot in the path, and may change the path itself:
    ''' "C:\Out\Sales." gets "pdf" appended and "C:\Out\Sales" gets ".pdf", both returning the
    ''' selected extension.
    ''' </summary>
    Private Function GetFileExtension() As String
        Dim intDotLocation As Integer
        Dim strFileExtension As String

        Try
            intDotLocation = EVDEREL.EVDERELStrings.LastIndexOf(txtFileName.TextBoxText, "."c)
            strFileExtension = EVDEREL.EVDERELStrings.ToString(txtFileType.PrimaryKeyValue)
            If intDotLocation = txtFileName.TextBoxText.Length - 1 Then
                '** if dot is at end of filename
                txtFileName.TextBoxText = txtFileName.TextBoxText & strFileExtension
                Return strFileExtension
            ElseIf intDotLocation < 0 Then
                '** if there isn't a extension
                txtFileName.TextBoxText = txtFileName.TextBoxText & "." & strFileExtension
                Return strFileExtension
            Else
                ' The dot may lie in a folder name, e.g. "C:\v1.2\Sales" returns "2\Sales", which
                ' callers treat as an unknown extension.
                Return txtFileName.TextBoxText.Substring(intDotLocation + 1)
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Works opposite to the file-type handler: a known extension in the path selects that format
    ''' and a new exporter, e.g. "Sales.rtf" switches to rich text, while an unknown one gets the
    ''' selected extension appended, e.g. "Sales.doc" becomes "Sales.doc.pdf".
    ''' </summary>
    Private Sub SetFileExtension()
        Dim strExportExtension As String
        Dim strSelectedExtension As String
        Dim dtvCheck As DataView

        Try
            strExportExtension = EVDEREL.EVDERELStrings.ToString(txtFileType.PrimaryKeyValue)
            strSelectedExtension = GetFileExtension()

            If strSelectedExtension <> strExportExtension Then
                ' A separate view on the underlying table, so filtering does not disturb the view
                ' bound to the format picker.
                dtvCheck = New DataView(txtFileType.SearchDataView.Table)
                ' Doubling single quotes keeps the filter expression valid for names containing an
                ' apostrophe.
                dtvCheck.RowFilter = "FileExtension = '" & strSelectedExtension.Replace("'", "''") & "'"
                If dtvCheck.Count > 0 Then
                    '** a known extension
                    txtFileType.PrimaryKeyValue = strSelectedExtension
                    TextExtensionCheck(strSelectedExtension)
                    SetExportComponent()
                Else
                    '** unkown extension, so append export extension
                    txtFileName.TextBoxText = txtFileName.TextBoxText & "." & strExportExtension
                End If
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub TextExtensionCheck(ByVal strExt As String)
        ' Only text export reads the suppress option; when hidden it keeps its checked state but
        ' ExportReport ignores it.
        chkSuppressCarriageReturns.Visible = strExt = "txt"
    End Sub

End Class
