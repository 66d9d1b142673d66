' Previews an ActiveReports report in a viewer whose toolbar gains a portrait/landscape drop-down
' and an email button, and offers export, find, ruler and email actions. ShowDlg is the entry
' point. It stores the report in _ActiveReport, builds the toolbar items, restores the saved
' window layout through SizeMe, and then RunReport binds the document to the viewer and runs it.
' Changing the orientation reruns the same report object, and emailing runs it again into a PDF.
' _Closing is set once closing begins; from then on error logging is silenced and FormClose does
' nothing. _FormMoved decides whether FormClosed saves the layout.
Imports DataDynamics.ActiveReports
Imports System.Text.RegularExpressions
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.ARControl
Imports DataDynamics.ActiveReports.DataSources
Imports DataDynamics.ActiveReports.Toolbar
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports NortaNix
Public Class frmRwViewer
  ''' <summary>
  ''' The report being previewed. ShowDlg sets it, orientation changes and the PDF export rerun it,
  ''' and FormClosing disposes it and sets it to Nothing.
  ''' </summary>
  Private _ActiveReport As ActiveReport
  ''' <summary>
  ''' Set by FormClose and FormClosing. Once it is true, LogError returns without logging and
  ''' ShowDlg's catch blocks exit early.
  ''' </summary>
  Private _Closing As Boolean
  Private _ReportName As String
  Private _HelpNameSpace As String
  Private _DisableEmail As Boolean
  ''' <summary>
  ''' Move and Resize set this, and SizeMe clears it after restoring the layout; FormClosed saves
  ''' the layout only while it is true.
  ''' </summary>
  Private _FormMoved As Boolean = False

  ''' <summary>
  ''' Shows the form modelessly with Me.Show and returns once the first run finishes. When the
  ''' report is Nothing, a message appears and the form is never shown. The orientation combo is a
  ''' local, so later code reaches it only as the event sender.
  ''' </summary>
  Public Sub ShowDlg(oActiveReport As ActiveReport, strReportName As String)
    Dim bError As Boolean
    Dim cmbOrientation As New ComboBox
    Try
      If oActiveReport Is Nothing Then
        MessageBox.Show("No report data found.", "No Report", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Exit Sub
      End If
      _ReportName = strReportName
      sb.Text = "Processing Report"
      ' Show, Refresh and DoEvents paint the form and the "Processing Report" status before the
      ' slow steps begin.
      Me.Show()
      Me.Cursor = Cursors.WaitCursor
      Me.Refresh()
      Application.DoEvents()
      If SystemSettings.GodMode Then
        WriteOutDebugFiles(oActiveReport, True)
        DisplayReportSQL(oActiveReport, True)
      End If
      ' This must be set before CreateAndSetOrientationComboBox, which reads
      ' _ActiveReport.PageSettings.
      _ActiveReport = oActiveReport
      ' Both helpers insert at toolbar index 4. The final order is email button (4), separator
      ' (5), orientation combo (6), separator (7).
      CreateAndSetOrientationComboBox(cmbOrientation)
      CreateEmailButton()
      ' Zoom becomes 1.05 when any text box's DataField contains both "Account" and
      ' "PlusDescription".
      If ContainsAccountPlusDescription(oActiveReport) Then arViewer.ReportViewer.Zoom = 1.05F
      ' The saved size and position are applied before the report runs, so the form has its final
      ' layout while pages are generated.
      SizeMe()
      Me.Text = "Print Preview - " & _ReportName
      RunReport(cmbOrientation)
    Catch ex As ReportException
      If _Closing Then Exit Sub
      Dim strError As String = ex.Message
      'A very ugly hack to handle a spurious error that otherwise shows up in the debug
      strError = strError.Replace("Control Script failed for control txtPrintDate , Source==System.DateTime.Now, Additional Information: ", "")
      sb.Text = "Report Failed"
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, strError)
      bError = True
    Catch ex As Exception
      If _Closing Then Exit Sub
      Dim strError As String = ex.Message
      'A very ugly hack to handle a spurious error that otherwise shows up in the debug
      strError = strError.Replace("Control Script failed for control txtPrintDate , Source==System.DateTime.Now, Additional Information: ", "")
      sb.Text = "Report Failed"
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, strError)
      ' The no-data message is logged but leaves bError False, so an empty report keeps the viewer
      ' open.
      If ex.Message <> "Invalid attempt to read when no data is present." Then bError = True
    Finally
      sb.Text = "Ready"
      Me.Cursor = Cursors.Default
      ' FormClose sets _Closing, which makes LogError ignore any later errors from this window.
      If bError Then FormClose()
      ' Any failure while re-enabling the combo is ignored.
      Try
        cmbOrientation.Enabled = True
      Catch ex As Exception

      End Try
    End Try
  End Sub

  ''' <summary>
  ''' Disables the orientation combo, Export and Find while the report runs, and restores them in
  ''' Finally. The disabled combo also makes cmbOrientation_SelectedIndexChanged ignore selection
  ''' changes during a run.
  ''' </summary>
  Private Sub RunReport(cmb As ComboBox)
    Try
      sb.Text = "Processing Report"
      Me.Cursor = Cursors.WaitCursor
      cmb.Enabled = False
      mnuFileExport.Enabled = False
      mnuViewFind.Enabled = False
      ' The viewer is bound to the report's Document before Run, so it shows the pages this run
      ' produces.
      arViewer.Document = _ActiveReport.Document
      _ActiveReport.Run(True)
    Catch ex As Exception
      ' The exception goes back to the caller, where ShowDlg or the orientation handler logs it.
      Throw ex
    Finally
      ' Any error while restoring the status, cursor or controls is ignored.
      Try
        sb.Text = "Ready"
        Me.Cursor = Cursors.Default
        cmb.Enabled = True
        mnuFileExport.Enabled = True
        mnuViewFind.Enabled = True
      Catch ex As Exception

      End Try
    End Try
  End Sub

  ''' <summary>
  ''' Hosts the combo inside a 100x21 toolbar PlaceHolder and selects the report's current
  ''' orientation. Any other orientation value leaves the combo with no selection.
  ''' </summary>
  Private Sub CreateAndSetOrientationComboBox(cmb As ComboBox)
    ' adding portait/landscape as a drop down list since no other way to affect this
    Dim ph As New DataDynamics.ActiveReports.Toolbar.PlaceHolder

    ph.Size = New System.Drawing.Size(100, 21)
    cmb.DropDownStyle = ComboBoxStyle.DropDownList
    ' The handler is attached before Text is set below, so setting Text raises
    ' SelectedIndexChanged. The handler finds the orientation already matches and exits without
    ' rerunning.
    AddHandler cmb.SelectedIndexChanged, AddressOf cmbOrientation_SelectedIndexChanged

    cmb.Items.Add("Portrait")
    cmb.Items.Add("Landscape")
    cmb.Size = New System.Drawing.Size(100, 21)
    ph.Control.Controls.Add(cmb)
    ph.Id = 333

    ' CreateEmailButton later inserts at these same indices, which shifts the PlaceHolder and this
    ' separator two places right.
    arViewer.Toolbar.Tools.Insert(4, ph)
    arViewer.Toolbar.Tools.Insert(5, New DataDynamics.ActiveReports.Toolbar.Separator())

    Select Case _ActiveReport.PageSettings.Orientation
      Case PageOrientation.Portrait
        cmb.Text = "Portrait"
      Case PageOrientation.Landscape
        cmb.Text = "Landscape"
    End Select

  End Sub

  ''' <summary>
  ''' Changes the page orientation, calls AdjustReportWidth, then reruns the report. Picking the
  ''' orientation already in effect does nothing. A failure is logged and shown in the status bar,
  ''' but the form stays open.
  ''' </summary>
  Private Sub cmbOrientation_SelectedIndexChanged(sender As Object, e As EventArgs)
    Dim cmb As ComboBox = Nothing

    cmb = DirectCast(sender, ComboBox)
    If Not cmb.Enabled Then Exit Sub

    Try
      Select Case cmb.Text
        Case "Portrait"
          If _ActiveReport.PageSettings.Orientation = PageOrientation.Portrait Then
            Exit Sub
          End If
          _ActiveReport.PageSettings.Orientation = PageOrientation.Portrait
        Case "Landscape"
          If _ActiveReport.PageSettings.Orientation = PageOrientation.Landscape Then
            Exit Sub
          End If
          _ActiveReport.PageSettings.Orientation = PageOrientation.Landscape
      End Select
      AdjustReportWidth(_ActiveReport)
      RunReport(cmb)
    Catch ex1 As Exception
      sb.Text = "Report Failed"
      LogError(ex1, System.Reflection.MethodBase.GetCurrentMethod().Name, ex1.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Appends the icon to the toolbar image list with Silver as the transparent color, and points
  ''' the button at that last index. DisableEmail is read only here, so it must be set before
  ''' ShowDlg.
  ''' </summary>
  Private Sub CreateEmailButton()
    Dim img As System.Drawing.Bitmap = My.Resources.EmailBlack
    Dim btn As New DataDynamics.ActiveReports.Toolbar.Button

    btn.Id = 555
    btn.ToolTip = "Email"

    If DisableEmail Then btn.Enabled = False
    arViewer.Toolbar.Images.Images.Add(img, Color.Silver)
    btn.ImageIndex = arViewer.Toolbar.Images.Images.Count - 1
    arViewer.Toolbar.Tools.Insert(4, btn)
    arViewer.Toolbar.Tools.Insert(5, New DataDynamics.ActiveReports.Toolbar.Separator())
  End Sub

  ''' <summary>
  ''' Id 555 is the email button from CreateEmailButton. Emailing starts only after the user answers
  ''' OK to the confirmation.
  ''' </summary>
  Private Sub arViewer_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles arViewer.ToolClick
    If e.Tool.Id = 555 Then
      If MessageBox.Show("The full report will be emailed to all selected recipients.  Do you want to continue?", SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
        EmailReport()
      End If
    End If
  End Sub


  ''' <summary>
  ''' Asks for recipients in a modal selection form. If that form reports Executed, the method
  ''' exports the report to PDF, builds one address row per communication, and opens the email form
  ''' modelessly. The email form deletes the attachment afterwards.
  ''' </summary>
  Private Sub EmailReport()
    Try
      Dim oBusiness As IBusiness
      Dim oEmployeeSelection As JalnoRen.GUI.frmRwEmployeeSelection
      Dim oEmailOptionsDataSet As dsEmailOptions
      Dim oRecipients, oComms As DataView
      Dim oEmail As frmSuEmail
      Dim strAttachment As String

      Me.Cursor = Cursors.WaitCursor
      oBusiness = New ReportWriter
      oEmployeeSelection = New JalnoRen.GUI.frmRwEmployeeSelection
      oEmployeeSelection.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Administrator
      oEmployeeSelection.ShowDialog(Me)
      If oEmployeeSelection.Executed Then

        ' Non-alphanumeric characters are stripped from the file name. For example, "Budget
        ' Report 2" becomes "BudgetReport2.pdf" under LocalApplicationData\JalnoRen\School
        ' Accounting System SQL.
        strAttachment = IO.Path.Combine(IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData), "JalnoRen\School Accounting System SQL"), Regex.Replace(_ReportName, "[^A-Za-z0-9]", "") & ".pdf")
        ' RunReportToPDF runs the report again before exporting, so the attachment uses the
        ' current orientation.
        RunReportToPDF(strAttachment)

        'Get recipient options
        oEmailOptionsDataSet = New dsEmailOptions
        oRecipients = oEmployeeSelection.SelectedDataView
        ' Only rows with Selected = 1 are kept, so each remaining row is one chosen employee.
        oRecipients.RowFilter = NortaNix.SU.Fields.Selected.ToString & "=1"
        For Each drvRecipient As DataRowView In oRecipients
          oComms = oBusiness.GetDataView(NortaNix.SU.Procedures.Select.Communication.ToString, New SqlClient.SqlParameter("@EntityKey", drvRecipient(SU.Fields.EntityKey.ToString)), New SqlClient.SqlParameter("@OtherCommunication", True))
          ' An employee with no communication rows still gets one row with an empty address. One
          ' employee with none plus one with two addresses gives three rows.
          If oComms.Count = 0 Then
            oEmailOptionsDataSet.RecipientsAddRow("", drvRecipient(SU.Fields.LastName.ToString).ToString & ", " & drvRecipient(SU.Fields.FirstName.ToString).ToString, "", "")
          Else
            For Each drvComms As DataRowView In oComms
              oEmailOptionsDataSet.RecipientsAddRow("", drvRecipient(SU.Fields.LastName.ToString).ToString & ", " & drvRecipient(SU.Fields.FirstName.ToString).ToString, EVDEREL.EVDERELStrings.StringValue(drvComms.Row, SU.Fields.NonFormatCommunication.ToString), "")
            Next
          End If
        Next

        'Set up form
        oEmail = New frmSuEmail
        oEmail.EmailOptionsDataSet = oEmailOptionsDataSet
        oEmail.EmailSubject = _ReportName
        oEmail.EmailMessage = "Attached is the " & _ReportName
        oEmail.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Administrator
        oEmail.DeleteAttachments = True
        oEmail.Module = NortaNix.SU.LookUpValues.Modules.Accounting
        oEmail.ReportAttachment = strAttachment
        oEmail.EmailFromUser = True

        Me.Cursor = Cursors.Default
        Me.TopMost = False

        oEmail.Show(Me)

      End If
      oEmployeeSelection.Dispose()
    Catch ex As Exception
      ' Errors are logged with empty notes. The Finally block restores the cursor in every case.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' The report is run synchronously before export, so the Document holds every page when PdfExport
  ''' writes the file.
  ''' </summary>
  Private Sub RunReportToPDF(strExportFile As String)
    Dim export As New DataDynamics.ActiveReports.Export.Pdf.PdfExport

    _ActiveReport.Run()
    export.Export(_ActiveReport.Document, strExportFile)
  End Sub


  ''' <summary>
  ''' Only controls in the main report's own sections are checked. DataField
  ''' "AccountPlusDescription" matches, while "AccountNumber" does not, and the Contains test is
  ''' case-sensitive. Any exception returns False, which keeps the default zoom.
  ''' </summary>
  Private Function ContainsAccountPlusDescription(oActiveReport As ActiveReport) As Boolean
    Try

      For Each oSection As Section In oActiveReport.Sections
        For Each ctl As ARControl In oSection.Controls
          If TypeOf ctl Is DataDynamics.ActiveReports.TextBox Then
            Dim txt As DataDynamics.ActiveReports.TextBox = DirectCast(ctl, DataDynamics.ActiveReports.TextBox)
            If txt.DataField IsNot Nothing AndAlso txt.DataField.Contains("Account") AndAlso txt.DataField.Contains("PlusDescription") Then Return True
          End If
        Next
      Next
      Return False
    Catch ex As Exception
      Return False
    End Try

  End Function

  Private Sub frmRwViewer_Move(sender As Object, e As System.EventArgs) Handles Me.Move
    If Me.DesignMode Then Exit Sub
    _FormMoved = True
  End Sub

  ''' <summary>
  ''' The layout is saved only if the form was moved or resized after SizeMe and is not minimized
  ''' when it closes.
  ''' </summary>
  Private Sub frmRwViewer_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    If Me.DesignMode Then Exit Sub
    If _FormMoved And Not Me.WindowState = FormWindowState.Minimized Then SizeSave()
  End Sub

  Private Sub frmRwViewer_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
    If Me.DesignMode Then Exit Sub
    _FormMoved = True
  End Sub

  Private Sub frmRwViewer_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Each statement still runs if an earlier one fails, for instance when _ActiveReport was never
    ' set.
    On Error Resume Next
    ' This is set first, so errors raised by cancelling an unfinished run are not logged.
    _Closing = True
    ' A report that is still running is cancelled and stopped before its document and the viewer
    ' are disposed.
    If _ActiveReport.State <> DataDynamics.ActiveReports.ActiveReport.ReportState.Completed Then
      _ActiveReport.Cancel()
      _ActiveReport.Stop()
    End If

    arViewer.Document.Dispose()
    arViewer.Dispose()
    arViewer = Nothing
    _ActiveReport.Document.Dispose()
    _ActiveReport.Dispose()
    _ActiveReport = Nothing

  End Sub
  ''' <summary>
  ''' Browsable(False) hides this property from the designer's property grid. The value is only
  ''' stored in _HelpNameSpace.
  ''' </summary>
  <System.ComponentModel.DefaultValue("")> _
  <System.ComponentModel.Description("The path to the help file")> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Category("Help")> _
  Public Property HelpNamespace() As String
    Get
      Return _HelpNameSpace
    End Get
    Set(ByVal value As String)
      _HelpNameSpace = value
    End Set
  End Property

  ''' <summary>
  ''' The value takes effect only when CreateEmailButton runs inside ShowDlg; setting it later does
  ''' not change the button.
  ''' </summary>
  Public Property DisableEmail() As Boolean
    Get
      DisableEmail = _DisableEmail
    End Get
    Set(value As Boolean)
      _DisableEmail = value
    End Set
  End Property

  ''' <summary>
  ''' Collects the main report's data source text under "--Main Report" and appends one "--Subreport
  ''' name" block per SubReport control. Only the main report's sections are scanned, so subreports
  ''' nested inside subreports are skipped.
  ''' </summary>
  Private Sub DisplayReportSQL(oActiveReport As ActiveReport, bIncludeSubReports As Boolean)
    Dim sqlDisplay As String

    'Main Report
    sqlDisplay = "--Main Report" & Environment.NewLine
    sqlDisplay &= Me.SQLDisplay(oActiveReport)
    If bIncludeSubReports Then
      For i As Integer = 0 To oActiveReport.Sections.Count - 1
        For j As Integer = 0 To oActiveReport.Sections(i).Controls.Count - 1
          If TypeOf oActiveReport.Sections(i).Controls(j) Is SubReport Then
            Dim sr As SubReport = DirectCast(oActiveReport.Sections(i).Controls(j), SubReport)
            sqlDisplay &= Environment.NewLine & Environment.NewLine
            sqlDisplay &= "--Subreport " & sr.Name & Environment.NewLine
            sqlDisplay &= Me.SQLDisplay(sr.Report)
          End If
        Next
      Next
    End If
    ShowDebugForm(sqlDisplay, False)
  End Sub

  ''' <summary>
  ''' With no DataMember, the data source is treated as an SqlDBDataSource and its SQL is returned.
  ''' With a DataMember and a DataSet source, the first table's column names are listed, e.g.
  ''' "Columns: Id Name ". Any other case returns "Unknown datasource".
  ''' </summary>
  Private Function SQLDisplay(oActiveReport As ActiveReport) As String
    Dim strDisplay As String
    If oActiveReport.DataMember Is Nothing Then
      ' it's a regular query
      Dim oSql As SqlDBDataSource
      oSql = oActiveReport.DataSource
      strDisplay = oSql.SQL
      Return strDisplay
    Else
      If TypeOf oActiveReport.DataSource Is DataSet Then
        Dim ds As DataSet

        strDisplay = "Columns: "
        ds = oActiveReport.DataSource
        For Each dc As DataColumn In ds.Tables(0).Columns
          strDisplay = strDisplay & dc.ColumnName & " "
        Next
        Return strDisplay
      End If
    End If
    Return "Unknown datasource"
  End Function

  ''' <summary>
  ''' Writes the main layout as Report_Main and numbers subreports in the order they are found. The
  ''' first SubReport control, whatever its section, becomes Report_Sub_1.
  ''' </summary>
  Private Sub WriteOutDebugFiles(oActiveReport As ActiveReport, bIncludeSubReports As Boolean)
    ' for using the activereports design tool to debug
    WriteOutMultipleFiles(oActiveReport, "Report_Main")
    If bIncludeSubReports Then
      Dim subReportCount As Integer = 1
      For i As Integer = 0 To oActiveReport.Sections.Count - 1
        Dim sec As Section = oActiveReport.Sections(i)
        For j As Integer = 0 To sec.Controls.Count - 1
          Dim ctl As ARControl = sec.Controls(j)
          If TypeOf ctl Is SubReport Then
            Dim rw As SubReport = DirectCast(ctl, SubReport)
            WriteOutMultipleFiles(rw.Report, "Report_Sub_" & subReportCount)
            subReportCount = subReportCount + 1
          End If
        Next
      Next
    End If
  End Sub

  ''' <summary>
  ''' Saves the layout of a clone taken from clsRwReportBase.ActiveReportClone, not of the report
  ''' that is running. The base name "Report_Sub_2" becomes C:\Report_Sub_2.rpx, written as indented
  ''' XML. Failures appear in a message box instead of going through LogError.
  ''' </summary>
  Private Sub WriteOutMultipleFiles(oActiveReportOriginal As ActiveReport, strReportBaseName As String)
    Try
      Dim clonedReport As ActiveReport
      Dim rep As New JalnoRen.Business.clsRwReportBase
      rep.ActiveReport = oActiveReportOriginal
      clonedReport = rep.ActiveReportClone
      Dim settings As System.Xml.XmlWriterSettings
      Dim strDebugFile As String = "C:\" & strReportBaseName
      strDebugFile = strDebugFile & ".rpx"
      settings = New System.Xml.XmlWriterSettings

      settings.Indent = True
      Using xw As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(strDebugFile, settings)
        clonedReport.SaveLayout(xw)
      End Using
    Catch ex As Exception
      MessageBox.Show("WriteOutMultipleFiles" & Environment.NewLine & Environment.NewLine & ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' The menu check mark is read back from the viewer so the two always match.
  ''' </summary>
  Private Sub mnuViewRuler_Click(sender As Object, e As EventArgs) Handles mnuViewRuler.Click
    Try
      arViewer.ReportViewer.RulerVisible = Not arViewer.ReportViewer.RulerVisible
      mnuViewRuler.Checked = arViewer.ReportViewer.RulerVisible
    Catch ex As ReportException
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' The export form receives the viewer's current document, so it exports the pages from the
  ''' latest run.
  ''' </summary>
  Private Sub mnuFileExport_Click(sender As Object, e As EventArgs) Handles mnuFileExport.Click
    Try
      Dim exports As New frmRwExport
      exports.ReportDocument = arViewer.Document
      exports.ReportName = _ReportName
      exports.ShowDialog(Me)
      exports.Dispose()
    Catch ex As ReportException
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub mnuFileExit_Click(sender As Object, e As EventArgs) Handles mnuFileExit.Click
    Try
      FormClose()
    Catch ex As ReportException
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  Private Sub mnuViewFind_Click(sender As Object, e As EventArgs) Handles mnuViewFind.Click
    Try
      arViewer.ShowFindDialog()
    Catch ex As ReportException
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Returns at once if closing has already begun, so repeated calls from ShowDlg's Finally or the
  ''' Exit menu close the form only once. It clears SystemSettings.LoadingForm only when that refers
  ''' to this form.
  ''' </summary>
  Private Sub FormClose()
    If _Closing Then Exit Sub
    Try
      'If this screen came from the main screen then remove it from the loading form list
      If SystemSettings.LoadingForm Is Me Then
        SystemSettings.LoadingForm = Nothing
      End If
      _Closing = True
      ' Left enabled: Mono drops the close of a disabled form.
      Me.Close()
    Catch ex1 As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Nothing is logged in design mode or after closing has begun.
  ''' </summary>
  Private Sub LogError(ex As Exception, ErrorSubroutine As String, AdditionalNotes As String)
    If Me.DesignMode Then Exit Sub
    If _Closing Then Exit Sub
    NortaNix.ExceptionHandling.LogException(ex, ErrorSubroutine, AdditionalNotes)
  End Sub
  ''' <summary>
  ''' Centres the form within the bounds of its current screen. A 1920-wide screen at the origin
  ''' with an 800-wide form gives Left = (1920 - 800) / 2 = 560. Only SystemException is caught.
  ''' </summary>
  Protected Sub CenterForm()
    Try

      'This code sets the forms position to the center of the screen
      '-------------------------------------------------------------
      Me.Left = Screen.GetBounds(Me).Left + (Screen.GetBounds(Me).Width - Me.Width) / 2
      Me.Top = Screen.GetBounds(Me).Top + (Screen.GetBounds(Me).Height - Me.Height) / 2
      '-------------------------------------------------------------
    Catch ex1 As SystemException

    End Try
  End Sub
  ''' <summary>
  ''' Loads the saved layout for this form's Name. With no saved row, the form opens Normal and
  ''' centred, and a size under 100 in either dimension is reset to 800x600. A saved Maximized state
  ''' first centres the form and then maximizes it; otherwise the saved bounds are applied. Any
  ''' exception leaves the current bounds unchanged.
  ''' </summary>
  Protected Overridable Sub SizeMe()
    Try
      Dim oBus As New SasBusiness
      Dim oDS As DataSet = oBus.ScreenSettings(Me.Name)
      oBus.Dispose()

      Dim tblScreen As DataTable
      tblScreen = oDS.Tables(0)
      If tblScreen Is Nothing OrElse tblScreen.Rows.Count = 0 Then
        Me.WindowState = FormWindowState.Normal
        'Make sure we didn't lose the form somehow
        If Me.Width < 100 Or Me.Height < 100 Then
          Me.Width = 800
          Me.Height = 600
        End If
        CenterForm()
      Else
        If CInt(tblScreen.Rows(0)(SU.Fields.WindowState.ToString)) = FormWindowState.Maximized Then
          CenterForm()
          Me.WindowState = FormWindowState.Maximized
        Else
          Me.Left = CInt(tblScreen.Rows(0)(SU.Fields.LocationX.ToString))
          Me.Top = CInt(tblScreen.Rows(0)(SU.Fields.LocationY.ToString))
          Me.Width = CInt(tblScreen.Rows(0)(SU.Fields.Width.ToString))
          Me.Height = CInt(tblScreen.Rows(0)(SU.Fields.Height.ToString))
        End If
      End If
      ' Setting the bounds above raises Move and Resize, so the flag is cleared here. Clamping
      ' below can set it again.
      _FormMoved = False
      ' Clamps a non-maximized window so its top-left corner and its size fit the current screen.
      If Not Me.WindowState = FormWindowState.Maximized Then
        If Me.Left < Screen.GetBounds(Me).Left Then
          Me.Left = Screen.GetBounds(Me).Left
        End If
        If Me.Top < Screen.GetBounds(Me).Top Then
          Me.Top = Screen.GetBounds(Me).Top
        End If
        If Me.Width > Screen.GetBounds(Me).Width Then
          Me.Width = Screen.GetBounds(Me).Width
        End If
        If Me.Height > Screen.GetBounds(Me).Height Then
          Me.Height = Screen.GetBounds(Me).Height
        End If
        ' If the window runs past the screen edge it is moved to the screen's left or top edge.
        ' For example, Left 1500 plus Width 800 on a 1920 wide screen at the origin gives Left = 0.
        If Me.Width + Me.Left > Screen.GetBounds(Me).Right Then
          Me.Left = Screen.GetBounds(Me).Left
        End If
        If Me.Height + Me.Top > Screen.GetBounds(Me).Bottom Then
          Me.Top = Screen.GetBounds(Me).Top
        End If
      End If
    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Passes the form itself to ScreenSettings for storage. Any error is ignored, so closing the
  ''' form never fails here.
  ''' </summary>
  Protected Overridable Sub SizeSave()
    Dim oBus As JalnoRen.Business.SasBusiness
    Try
      oBus = New JalnoRen.Business.SasBusiness

      oBus.ScreenSettings(Me)
      oBus.Dispose()
    Catch ex As Exception

    End Try
  End Sub

End Class
