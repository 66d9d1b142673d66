Option Compare Text

Imports Infragistics.Win.UltraWinGrid 'UG...
Imports Infragistics.Win.UltraWinToolbars 'UTB...
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports DataDynamics.ActiveReports.DataSources
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.ToolBar.ToolbarControls
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports SU = NortaNix.SU
Imports JalnoRen.Interfaces
Imports System.Text.RegularExpressions
Imports System.IO

''' <summary>
''' Form that gathers run-time choices for a stored report (selection number, variables, parameter
''' filters, sub-report filters, sorts, optional fields, sub-heading and print flags) and then runs
''' the report. It runs the report to the screen, a printer, an export, the queue, a PDF file or
''' email. It works interactively, or unattended when RunReportOnly is set, in which case it hides
''' itself, runs once and closes. String comparisons with = and &lt;&gt; in this class ignore case
''' because of Option Compare Text, but String methods such as Contains and StartsWith do not.
''' </summary>
Public Class frmRwRunReport
#Region "Public Enumeration"
    ''' <summary>
    ''' Chooses how the form behaves once its controls are loaded. No shows the options screen and
    ''' waits for the user. Every other value makes LoadControls hide the form and pass the value's
    ''' name to RunReport(String). The names ToPrinter and ToScreen are matched there against the
    ''' Tools keys of the same name, and PDF_File and Export against these names, so renaming a
    ''' member changes which branch runs.
    ''' </summary>
    Public Enum ReportOnly
        No = 0
        ToPrinter = 1
        ToScreen = 2
        PDF_File = 3
        Export = 4
    End Enum
#End Region

#Region "Private variables"
    ''' <summary>
    ''' Working report that clsRwPrepare alters on each run. RunReport prints or exports its
    ''' ActiveReport and then resets it from _ReportClone.
    ''' </summary>
    Private _Report As clsRwReport = Nothing
    ''' <summary>
    ''' Holds an unaltered copy of the report layout. After each run, ActiveReportClone is taken
    ''' from it so that the next run starts from the original design and not from the one the
    ''' previous run changed.
    ''' </summary>
    Private _ReportClone As clsRwReport = Nothing
    Private _ReportSelections As clsRwSelections = Nothing
    Private _ViewGroupDetails As clsRwViewGroupDetails = Nothing
    Private _Formulas As clsRwFormulas = Nothing
    Private _Variables As clsRwVariables = Nothing
    Private _SystemFields As clsRwSystemFields = Nothing
    ''' <summary>
    ''' Dataset that backs the variables, group sections, optional fields and sub-report lists.
    ''' LoadControls replaces it with the one built from the current report layout.
    ''' </summary>
    Private _RunReportSelections As New dsRunReportSelections
    Private _ContainsPageHeader As Boolean = True
    Private _ContainsDecimalFields As Boolean = False
    ''' <summary>
    ''' WHERE text built from the main parameter grid at run time and passed to AlterReport.
    ''' CreateWhereClause(Nothing) rebuilds it on every run.
    ''' </summary>
    Private _strWhereMainParamInput As String = Nothing
    ''' <summary>
    ''' Vertical position where the stacked grids begin, computed by LoadControls. Zero means the
    ''' layout has not been computed yet, and SetControlLocations then does nothing.
    ''' </summary>
    Private _intGridsTop As Integer = 0
    Private _ReportDefaults As NortaNix.ReportDefaults
    Private _RunReportOnly As ReportOnly = ReportOnly.No
    Private _VoidReport As Boolean = False
    Private _ExportFile As String
    Private _ExportForm As frmRwExport
    ''' <summary>
    ''' First visible input control in the stacked layout, which gets focus in interactive mode. It
    ''' is only set while still Nothing, so the first control placed keeps it.
    ''' </summary>
    Private _TopControl As Windows.Forms.Control = Nothing
    ''' <summary>
    ''' One generated parameter grid per sub-report, keyed by the sub-report's ReportKey. The key
    ''' check in LoadControls stops a second grid being created when LoadControls runs again.
    ''' RunReport uses the same key to find each sub-report's grid when it builds that sub-report's
    ''' WHERE clause.
    ''' </summary>
    Private _colSubReportGrids As New Dictionary(Of Integer, SuGrid)
    Private _ViewSwap As Dictionary(Of String, String) = Nothing
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' When True, LoadControls validates the report's fields before showing options. It asks
    ''' whether to view the errors (which closes the form), run anyway, or cancel (which also closes
    ''' the form).
    ''' </summary>
    Public Property TestForErrors As Boolean = False
    Public Property SubHeading As String = ""
    ''' <summary>
    ''' Caption of a group section whose page summary, page break and suppress flags are switched
    ''' off before the report runs. Only the first section with that caption is changed.
    ''' </summary>
    Public Property SectionToSuppress As String = ""
    ''' <summary>
    ''' When True, unattended runs print negative numbers normally, even if the system setting asks
    ''' for red.
    ''' </summary>
    Public Property Checks As Boolean = False
    Public Property CopyWatermarkFlag As Boolean = False
    Public Property DropAllImages As Boolean = False
    ''' <summary>
    ''' Optional overrides applied to the prepared report's page margins. A left margin is followed
    ''' by AdjustReportWidth; a top margin is set on its own.
    ''' </summary>
    Public Property LeftMargin As Nullable(Of Single) = Nothing
    Public Property TopMargin As Nullable(Of Single) = Nothing
    ''' <summary>
    ''' Column name in vprEmployeeSorts that replaces the NoSortGroupID and NoSortGroupDescription
    ''' placeholder sort fields. For example, a value of Department turns both into
    ''' [vprEmployeeSorts].[Department].
    ''' </summary>
    Public Property EmployeeSortGroup As String = ""
    ''' <summary>
    ''' Forces the Displayed flag of optional fields, keyed by the bracket-free identifier after the
    ''' colon in a field's caption. The key EverythingElse applies to any field with no exact key.
    ''' Fields that match neither key keep their stored flag.
    ''' </summary>
    Friend Property DisplayedOptionalFields As Dictionary(Of String, Boolean) = Nothing
    Public Property DirectDataset As DataSet = Nothing
    Public Property BatchSize As Integer = Nothing
    ''' <summary>
    ''' When not empty, every PDF this form writes, from RunReport or RestartReport, is encrypted
    ''' with this as the user password.
    ''' </summary>
    Public Property PdfPassword As String = ""
    ''' <summary>
    ''' Disables the Email tool. Load also sets it to True when no email server is configured, and
    ''' RunReport passes it on to the screen viewer so that the viewer also leaves email off.
    ''' </summary>
    Public Property DisableEmail As Boolean = False
    ''' <summary>
    ''' Its PrinterSettings are the ones used when the report is sent to the printer.
    ''' </summary>
    Friend WriteOnly Property PrintDialog() As System.Windows.Forms.PrintDialog
        Set(ByVal value As System.Windows.Forms.PrintDialog)
            PrintDlg = value
        End Set
    End Property


    ''' <summary>
    ''' Setting the report also builds _ReportClone from it, so the reset after each run restores
    ''' this report's original layout.
    ''' </summary>
    WriteOnly Property Report() As clsRwReport
        Set(ByVal Value As clsRwReport)
            _Report = Value
            _ReportClone = New clsRwReport
            _ReportClone.ActiveReport = _Report.ActiveReportClone
        End Set
    End Property
    WriteOnly Property ViewGroupDetails() As clsRwViewGroupDetails
        Set(ByVal Value As clsRwViewGroupDetails)
            _ViewGroupDetails = Value
        End Set
    End Property
    WriteOnly Property Formulas() As clsRwFormulas
        Set(ByVal Value As clsRwFormulas)
            _Formulas = Value
        End Set
    End Property
    WriteOnly Property Variables() As clsRwVariables
        Set(ByVal Value As clsRwVariables)
            _Variables = Value
        End Set
    End Property
    WriteOnly Property SystemFields() As clsRwSystemFields
        Set(ByVal Value As clsRwSystemFields)
            _SystemFields = Value
        End Set
    End Property
    WriteOnly Property ReportDefaults() As NortaNix.ReportDefaults
        Set(ByVal Value As NortaNix.ReportDefaults)
            _ReportDefaults = Value
        End Set
    End Property
    ''' <summary>
    ''' Must be set before the form loads, because Load and LoadControls decide between the
    ''' interactive and the unattended path from it.
    ''' </summary>
    WriteOnly Property RunReportOnly() As ReportOnly
        Set(ByVal Value As ReportOnly)
            _RunReportOnly = Value
        End Set
    End Property
    ''' <summary>
    ''' Target path for PDF_File runs and for RestartReport. EmailReport overwrites it with its own
    ''' file path.
    ''' </summary>
    WriteOnly Property ExportFile() As String
        Set(ByVal Value As String)
            _ExportFile = Value
        End Set
    End Property
    ''' <summary>
    ''' Export form that handles ReportOnly.Export runs. It is given the prepared report and told to
    ''' export.
    ''' </summary>
    WriteOnly Property ExportForm() As frmRwExport
        Set(ByVal Value As frmRwExport)
            _ExportForm = Value
        End Set
    End Property
    ''' <summary>
    ''' Passed straight to AlterReport when the report is prepared.
    ''' </summary>
    WriteOnly Property VoidReport() As Boolean
        Set(ByVal Value As Boolean)
            _VoidReport = Value
        End Set
    End Property
#End Region

#Region "Private properties"
    ''' <summary>
    ''' Selection number chosen in the selection box, converted with IntegerValue. Callers treat 0
    ''' as no usable selection.
    ''' </summary>
    Private ReadOnly Property UserReportSelection() As Integer
        Get
            Return EVDEREL.EVDERELNumbers.IntegerValue(txtReportSelection.PrimaryKeyValue)
        End Get
    End Property
#End Region

#Region "Control events"
    ''' <summary>
    ''' In interactive mode, restores a minimized window and starts the red-negatives box from the
    ''' system setting. In unattended mode, loads the data at once. In both modes it then turns
    ''' email off if it is disabled or no email server is configured.
    ''' </summary>
    Private Sub frmRwRunReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not Me.DesignMode Then
                Me.FormBusy(True, "Loading...")
                Me.SetBusinessLayer(Me.panInner)

                If _RunReportOnly = ReportOnly.No Then
                    If Me.WindowState = FormWindowState.Minimized Then
                        Me.WindowState = FormWindowState.Normal
                    End If
                    chkNegatives.Checked = NortaNix.SystemSettings.PrintNegativeNumbersInRed
                Else
                    ' Unattended runs never wait for the user, so the data is loaded here and not
                    ' through the normal interactive flow.
                    FormLoadedDataView(True)
                End If

                ' Writing True back into DisableEmail lets RunReport pass the same state to the
                ' screen viewer.
                If DisableEmail OrElse BusLayer.SystemDataRead(SU.SystemFields.SU.EmailServer.ToString, SU.LookUpValues.Modules.BaseModule) = "" Then
                    barMenu.Tools.Item(Tools.Email.ToString).SharedProps.Enabled = False
                    DisableEmail = True
                End If
            End If

        Catch sysExc As SystemException
            LogError(sysExc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            Me.FormBusy(False)
        End Try
    End Sub
#End Region

#Region "Base class overrides"
    Protected Overrides Function GetFormPermissions() As Boolean
        FormPermission = SU.LookUpValues.PermissionTypes.RwReportPrintingOptions
        Return True
    End Function
    ''' <summary>
    ''' Runs only once: the Finally block stores the argument in bolFormDataIsLoaded even when the
    ''' body exits early or throws. It creates the report from ParentKey when the caller supplied
    ''' none, and may first show a mailing-label search. It then builds the parameters for the main
    ''' select and calls DataFind, which fills the EditDataSet tables that LoadControls reads.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim intMailingLabelKey As Integer
            Dim drwMailingLabel As DataRow

            ' Exit Try still runs the Finally block, which stores the flag again.
            If bolFormDataIsLoaded Then Exit Try

            ' The report was not injected through the Report property, so it is loaded by key. The
            ' clone is built from it so that runs can reset its layout.
            If _Report Is Nothing Then
                _Report = New clsRwReport(Me.ParentKey)
                If _ReportClone Is Nothing Then
                    _ReportClone = New clsRwReport
                End If
                _ReportClone.ActiveReport = _Report.ActiveReportClone
            End If

            ' And evaluates all three tests. Contains is case-sensitive, so only names containing
            ' exactly "Mailing Labels" go through the search.
            If _Report.ReportName.Contains("Mailing Labels") And _Report.StandardReport And _
              _RunReportOnly = ReportOnly.No Then
                FormBusy(True, "Search loading...")
                drwMailingLabel = Nothing
                ' Keeps the key the form was opened with. @MailingLabelKey below therefore carries
                ' the original key even after the search switches ParentKey to another report.
                intMailingLabelKey = Me.ParentKey
                Select Case _
                  SearchScreen("Mailing Labels Search", False, SU.Procedures.Search.rptBobMailingLabelGet.ToString, New SqlClient.SqlParameter() _
                  {New SqlClient.SqlParameter("@" & SU.Fields.ReportSelectionGroupKey.ToString, _Report.ViewGroupKey), _
                  New SqlClient.SqlParameter("@" & SU.Fields.DisplayAddress.ToString, 1)}, drwMailingLabel)
                    Case NortaNix.SearchSelection.FormCancel
                        Me.FormCanceled = True
                        FormClose(False)
                    ' The chosen row's ReportKey becomes the report to run, and both the report
                    ' and its clone are rebuilt so that later resets use the new layout.
                    Case NortaNix.SearchSelection.AddNew
                        'Get the active key so we can redisplay the form.
                        Me.ParentKey = EVDEREL.EVDERELNumbers.IntegerValue(drwMailingLabel, SU.Fields.ReportKey.ToString)
                        _Report = New clsRwReport(Me.ParentKey)
                        _ReportClone = New clsRwReport
                        _ReportClone.ActiveReport = _Report.ActiveReportClone
                End Select
                ' The mailing-label path adds @MailingLabelKey; the other path sends the same
                ' parameters without it.
                SelectParameters = New SqlClient.SqlParameter() _
                                  {New SqlClient.SqlParameter("@ReportKey", Me.ParentKey), _
                                   New SqlClient.SqlParameter("@FormKey", _ReportDefaults.FormKey), _
                                   New SqlClient.SqlParameter("@CategoryKey", _ReportDefaults.CategoryKey), _
                                   New SqlClient.SqlParameter("@MailingLabelKey", intMailingLabelKey), _
                                   New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
            Else
                SelectParameters = New SqlClient.SqlParameter() _
                                  {New SqlClient.SqlParameter("@ReportKey", Me.ParentKey), _
                                   New SqlClient.SqlParameter("@FormKey", _ReportDefaults.FormKey), _
                                   New SqlClient.SqlParameter("@CategoryKey", _ReportDefaults.CategoryKey), _
                                   New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
            End If

            ' Fills the data control. Its EditDataSet supplies the user, selection and parameter
            ' tables that LoadControls reads.
            Me.dcMainDataControl.DataFind()
        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function
#End Region

#Region "LoadControls"
    ''' <summary>
    ''' When True, unattended runs leave the form open and a successful RunReport keeps the prepared
    ''' report instead of resetting it. RestartReport relies on this to re-run the altered report
    ''' with a different WHERE value.
    ''' </summary>
    Public Property Restarting As Boolean = False

    ''' <summary>
    ''' Builds every options control from the report and the loaded data, in a fixed order. Image
    ''' validation and the favorites tools come first, then variables, the main and sub-report
    ''' parameter grids, sorts, optional fields and the selection box, then validation, visibility
    ''' of the sub-heading and negatives groups, and layout. In unattended mode it then runs the
    ''' report directly. Any exception is logged and the form stays as far as it got.
    ''' </summary>
    Private Sub LoadControls()
        Try

            Dim intLastGridPosition As Integer
            Dim intReportSelectionNumber As Integer
            Dim dctReportSections As DataView
            Dim ucrImageResults As NortaNix.UpdateResults

            ' Unattended runs hide the form. The report's images are checked repeatedly until they
            ' pass or the user picks Continue. Cancel closes the form and stops, and any other
            ' answer, such as Retry, validates again.
            If _RunReportOnly <> ReportOnly.No Then
                Me.Hide()

                ucrImageResults = ValidateImageControl(_Report.ActiveReport)
                While ucrImageResults.ErrorNumber <> 0
                    NortaNix.SystemSettings.LoadingForm = Nothing

                    Using frmMessage As New suCustomDialog2
                    frmMessage.FormMessage = ucrImageResults.ResultMessage
                    frmMessage.FormButtons = {"Retry", "Cancel", "Continue"}
                    frmMessage.FormText = NortaNix.SystemSettings.ApplicationTitle.ToString
                    frmMessage.TopMost = True
                    frmMessage.ShowDialog()

                    Select Case frmMessage.OptionSelected
                        Case "Cancel"
                            Me.FormCanceled = True
                            FormClose(False)
                            Exit Sub
                        Case "Continue"
                            Exit While
                    End Select
                    End Using

                    ucrImageResults = ValidateImageControl(_Report.ActiveReport)
                End While
            Else
                ' The favorites tools appear only when the user row allows updates. A true
                ' ReportKey in that row shows the Favorite tool, otherwise FavoriteNot is shown,
                ' and RunReport swaps the two each time one succeeds.
                If EVDEREL.EVDERELMisc.BooleanValue(Me.dcMainDataControl.EditDataSet, SU.Tables.tblRwReportUsers.ToString, SU.Fields.UpdateAllowed.ToString) Then
                    If EVDEREL.EVDERELMisc.BooleanValue(Me.dcMainDataControl.EditDataSet, SU.Tables.tblRwReportUsers.ToString, SU.Fields.ReportKey.ToString) Then
                        mainMenuBar.Tools.Item(Tools.Favorite.ToString).SharedProps.Visible = True
                    Else
                        mainMenuBar.Tools.Item(Tools.FavoriteNot.ToString).SharedProps.Visible = True
                    End If
                End If
            End If

            panInner.Visible = True

            ' Six-pixel top margin. Each control placed below adds its height plus the same
            ' six-pixel gap.
            intLastGridPosition = 6
            intReportSelectionNumber = 0

            ' Collaborators the caller did not inject are created from the report's view group and
            ' report keys.
            If _Formulas Is Nothing Then
                _Formulas = New clsRwFormulas(_Report.ViewGroupKey)
            End If

            If _Variables Is Nothing Then
                _Variables = New clsRwVariables
            End If

            If _ReportSelections Is Nothing Then
                _ReportSelections = New clsRwSelections(_Report.ReportKey)
            End If

            ' Derives the variables, group sections, optional fields and sub-reports lists from
            ' the report layout and its selections.
            Dim clsRwRunReportFields As New clsRwRunReportFields(_Report.ActiveReport, _ReportSelections, _Formulas, _Variables)
            _RunReportSelections = clsRwRunReportFields.RunReportSelections

            Me.Text = "Report Printing Options - " & _Report.ReportName

            ' Variables of visible sub-reports are merged after the main report's. A name that
            ' already exists keeps the main report's row.
            Dim dtSubreportVariables As DataTable = LoadSubreportVariables()
            grdVariables.DataView = New DataView(_RunReportSelections.Variables)
            MergeVariables(grdVariables.DataView.Table, dtSubreportVariables)

            'Look for defaults in the current user preferences to populate the variable grid.
            For Each drwVariable As DataRowView In grdVariables.DataView
                ' Only variables linked to a saved parameter selection take a value from the
                ' user's defaults. Others keep whatever the selections dataset gave them.
                If drwVariable.Item(SU.Fields.ReportParameterSelectionKey.ToString) IsNot DBNull.Value Then
                    drwVariable.Item(dsRunReportSelections.Fields.Value.ToString) = _
                      _ReportDefaults.ParameterValue(drwVariable.Item(SU.Fields.ReportParameterSelectionKey.ToString).ToString)
                End If
            Next

            ' Separate view over the main parameter table. Its RowFilter is changed below to
            ' check, by name, whether the main grid already has a sub-report's parameter.
            Dim dctReportParameters As New DataView(grdReportParameters.DataView.Table)
            LoadReportParameters(dctReportParameters)

            ' Each sub-report with parameters gets its own grid, built once. Parameters that the
            ' main grid also has are marked not Selected and filtered out, so the user enters them
            ' once in the main grid. For example, if the main grid holds [Emp].[ID] and the
            ' sub-report holds [Emp].[ID] and [Pay].[Code], only [Pay].[Code] shows.
            ' CreateSubReportWhereClause later takes the hidden ones' values from the main grid.
            For Each drwSubReport As dsRunReportSelections.SubReportsRow In _RunReportSelections.SubReports
                Dim dtsSubReportParameters As DataSet = _
                    Me.BusLayer.GetDataSet(SU.Procedures.[Select].rptBobGridGet.ToString, _
                    "@" & SU.Fields.ReportKey.ToString, drwSubReport.ReportKey)

                If EVDEREL.EVDERELData.RowCount(dtsSubReportParameters) > 0 AndAlso _
                  Not _colSubReportGrids.ContainsKey(drwSubReport.ReportKey) Then
                    Dim dctSubReportParameters As New DataView(dtsSubReportParameters.Tables(0))

                    For Each drwReportParameter As DataRowView In dctSubReportParameters
                        dctReportParameters.RowFilter = SU.Fields.ReportParameterName.ToString & _
                          " = '" & EVDEREL.EVDERELStrings.StringValue(drwReportParameter.Row, SU.Fields.ReportParameterName.ToString) & "'"
                        If dctReportParameters.Count > 0 Then
                            drwReportParameter.Item(SU.Fields.Selected.ToString) = False
                        Else
                            drwReportParameter.Item(SU.Fields.Selected.ToString) = True
                        End If
                    Next
                    dctSubReportParameters.RowFilter = SU.Fields.Selected.ToString & " = True"

                    Dim grdSubReportParameters As New SuGrid
                    ' The new grid shares the main grid's parent, location and size.
                    ' SetControlLocations later gives it its real Top and height.
                    Me.grdReportParameters.Parent.Controls.Add(grdSubReportParameters)
                    With grdSubReportParameters
                        ' All sub-report grids share the main grid's button handler. The handler
                        ' recognizes them by the SubReportGrid name prefix, and reads Tag as the
                        ' sub-report's view group key and ValidationInformation as its ReportKey.
                        AddHandler .ButtonClicked, AddressOf grdReportParameters_ButtonClicked
                        .Name = "SubReportGrid" & drwSubReport.ReportKey.ToString
                        .BatchKey = drwSubReport.ReportKey
                        .AllowUserSort = False
                        .Anchor = (Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Left Or Windows.Forms.AnchorStyles.Right)
                        .DataTableName = SU.Tables.tblReportParameters
                        .GridStyle = SuGrid.GridStyles.Header
                        .HeadersVisible = False
                        .ImageList = imgList
                        .Location = grdReportParameters.Location
                        .SearchPerform = False
                        .Size = grdReportParameters.Size
                        .SuDataControl = Me.dcMainDataControl
                        .TabIndex = 2
                        .Tag = drwSubReport.ViewGroupKey
                        .Text = drwSubReport.ReportName & " Parameters"
                        .ValidationInformation = drwSubReport.ReportKey
                        ' A grid whose parameters are all shared with the main grid stays hidden.
                        .Visible = dctSubReportParameters.Count > 0
                        .BusLayer = BusLayer
                        .DataView = dctSubReportParameters
                    End With
                    _colSubReportGrids.Add(drwSubReport.ReportKey, grdSubReportParameters)
                    LoadReportParameters(dctSubReportParameters)
                End If
            Next

            _RunReportSelections.HasZeroSection(_RunReportSelections.GroupSections)

            dctReportSections = New DataView(_RunReportSelections.GroupSections)
            ' Group sections are listed in ColumnSort order. The same view is shown in the sorts
            ' grid below, after its edits.
            dctReportSections.Sort = dsRunReportSelections.Fields.ColumnSort.ToString

            If _EmployeeSortGroup <> "" Then
                Try
                    ' Only the two placeholder sort fields are selected, and each is rewritten to
                    ' point at the chosen employee sort column. Errors are ignored, and the
                    ' Finally block always removes the filter so the grid shows every section
                    ' again.
                    dctReportSections.RowFilter = SU.Fields.SortField.ToString & " in ('[vprEmployeeSorts].[NoSortGroupID]', '[vprEmployeeSorts].[NoSortGroupDescription]')"

                    For Each drwSection As DataRowView In dctReportSections
                        drwSection.Item(SU.Fields.SortField.ToString) = "[vprEmployeeSorts].[" & _EmployeeSortGroup & "]"
                    Next
                Catch exc As Exception

                Finally
                    dctReportSections.RowFilter = ""
                End Try

            End If

            If Me.SectionToSuppress <> "" Then
                ' Caption match through a RowFilter. Only the first matching section is changed,
                ' and the filter is cleared afterwards.
                dctReportSections.RowFilter = SU.Fields.SectionCaption.ToString & "='" & Me.SectionToSuppress & "'"
                If dctReportSections.Count > 0 Then
                    dctReportSections(0).Item(SU.Fields.DisplayPageSummary.ToString) = False
                    dctReportSections(0).Item(SU.Fields.PageBreakAfter.ToString) = False
                    dctReportSections(0).Item(SU.Fields.SuppressAt.ToString) = False
                End If
                dctReportSections.RowFilter = ""
            End If

            grdSorts.DataView = dctReportSections
            _RunReportSelections.SortFieldsAddRows()

            grdOptionalFields.DataView = New DataView(_RunReportSelections.OptionalFields)
            ' Captions are split on ':' and need at least two parts. For example, "Employee:
            ' [Name]" gives the key Name after the brackets are removed and it is trimmed. An
            ' exact key wins over EverythingElse.
            If DisplayedOptionalFields IsNot Nothing Then
                For Each drwField As DataRowView In grdOptionalFields.DataView
                    Dim strFieldElements() As String = _
                         EVDEREL.EVDERELStrings.StringValue(drwField.Row, "Caption").Split(New Char() {":"c}, StringSplitOptions.RemoveEmptyEntries)
                    If strFieldElements.GetUpperBound(0) > 0 Then
                        Dim strIdentifier As String = strFieldElements(1).Replace("[", "").Replace("]", "").Trim

                        If DisplayedOptionalFields.ContainsKey(strIdentifier) Then
                            drwField.Item("Displayed") = DisplayedOptionalFields(strIdentifier)
                        ElseIf DisplayedOptionalFields.ContainsKey("EverythingElse") Then
                            drwField.Item("Displayed") = DisplayedOptionalFields("EverythingElse")
                        End If
                    End If

                Next
            End If

            ' The selection group is used only when the report has selection rows. The number
            ' comes from the first non-zero of these, in order: the user's default, the report
            ' row, the mailing-label row, and finally the lowest ReportSelectionNumber in the
            ' selection table.
            If Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.tblRwReportSelection.ToString).Rows.Count > 0 Then
                txtReportSelection.SearchDataView = New DataView(Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.tblRwReportSelection.ToString))
                grpReportSelection.Visible = True
                intReportSelectionNumber = _ReportDefaults.ReportSelectionNumber
                If intReportSelectionNumber = 0 Then
                    intReportSelectionNumber = EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.EditDataSet, SU.Tables.tblReportsBob.ToString, SU.Fields.ReportSelectionNumber.ToString)
                    If intReportSelectionNumber = 0 Then
                        intReportSelectionNumber = EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.EditDataSet, SU.Tables.tblMailingLabels.ToString, SU.Fields.ReportSelectionNumber.ToString)
                        If intReportSelectionNumber = 0 Then
                            ' Sorting by ReportSelectionNumber makes item 0 the lowest-numbered
                            ' selection.
                            Dim dctReportSelection As New DataView(txtReportSelection.SearchDataView.Table)
                            dctReportSelection.Sort = SU.Fields.ReportSelectionNumber.ToString
                            intReportSelectionNumber = EVDEREL.EVDERELNumbers.IntegerValue(dctReportSelection.Item(0).Row, SU.Fields.ReportSelectionNumber.ToString)
                        End If
                    End If
                End If
                txtReportSelection.NewData(DBNull.Value, intReportSelectionNumber)
                ' Shows only the rows for this selection, plus rows marked 0, in every grid. Each
                ' grid is filtered before SetControlLocations sizes it from its visible row count.
                GridFilter(intReportSelectionNumber)
                ' The grids start below the selection group: its height plus another six-pixel
                ' gap.
                intLastGridPosition = intLastGridPosition + grpReportSelection.Height + 6

                _TopControl = grpReportSelection
            End If

            ' Stored so that later layouts, after a selection change or a settings retrieval,
            ' stack the grids from the same starting point.
            _intGridsTop = intLastGridPosition

            If Me.TestForErrors Then
                Dim oValidateFields As New clsRwValidateFields(_Report.ViewGroupKey)
                ' Validation runs against the active layout. ErrorsExist then decides whether the
                ' user is prompted.
                oValidateFields.ValidateReportFields(_Report.ActiveReport, _Report.ReportType, False, _
                                                     True, True, False, False, True)
                If oValidateFields.ErrorsExist Then
                    Select Case MessageBox.Show("Report errors detected. View the errors?" & Environment.NewLine & Environment.NewLine & _
                                                "Otherwise, click No to run the report. (Doing so may take longer, result in [?] fields, or it may not run at all.)", _
                                                "Report Errors", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                        ' Yes shows the errors and closes the form without running; Cancel just
                        ' closes. No falls through and the report runs with the errors.
                        Case Windows.Forms.DialogResult.Yes
                            oValidateFields.DisplayErrors()
                            Me.FormClose(False)
                            Exit Sub
                        Case Windows.Forms.DialogResult.Cancel
                            Me.FormClose(False)
                            Exit Sub
                    End Select
                End If

            End If

            ' Shown only when some text box in the layout is a SubHeading field; the same test
            ' that SubHeadingValue uses when queuing.
            grpSubHeading.Visible = DisplaySubHeading()
            _ContainsPageHeader = _Report.ContainsPageHeader
            _ContainsDecimalFields = _Report.ContainsDecimalFields(True)

            ' The group appears if either option applies, and each checkbox shows only for its own
            ' case.
            If _ContainsPageHeader Or _ContainsDecimalFields Then
                grpNegatives.Visible = True
                chkIncludePageHeader.Visible = _ContainsPageHeader
                chkNegatives.Visible = _ContainsDecimalFields
            End If

            SetControlLocations()

            ' Unattended modes take the sub-heading from the property and turn red negatives off
            ' for Checks. They run the report, then close unless Restarting is set. Interactive
            ' mode only moves focus to the first visible input.
            Select Case _RunReportOnly
                Case ReportOnly.ToPrinter, ReportOnly.ToScreen, _
                     ReportOnly.PDF_File, ReportOnly.Export
                    txtSubHeading.NewData(_SubHeading)
                    chkNegatives.Checked = NortaNix.SystemSettings.PrintNegativeNumbersInRed And Not _Checks
                    RunReport(_RunReportOnly.ToString)
                    If Not _Restarting Then
                        Me.FormClose(False)
                    End If

                Case Else
                    If _TopControl IsNot Nothing Then
                        If _TopControl.Visible Then
                            _TopControl.Focus()
                        End If
                    End If
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Stacks the controls top to bottom in a fixed order: variables, main parameters, visible
    ''' sub-report grids, sub-heading, negatives, sorts and optional fields. A shared running top is
    ''' advanced by each control's height plus six. It exits at once when _intGridsTop is still 0.
    ''' </summary>
    Private Sub SetControlLocations()
        Dim intTop As Integer
        Try
            intTop = _intGridsTop

            If intTop = 0 Then
                Exit Sub
            End If

            GridLocation(grdVariables, intTop)
            GridLocation(grdReportParameters, intTop)

            For Each kvSubGrid As KeyValuePair(Of Integer, SuGrid) In _colSubReportGrids
                ' Only sub-report grids that are currently visible are placed here. Hidden ones
                ' are not sized again.
                If kvSubGrid.Value.Visible Then
                    GridLocation(kvSubGrid.Value, intTop)
                End If
            Next

            If grpSubHeading.Visible Then
                grpSubHeading.Top = intTop
                intTop = intTop + grpSubHeading.Height + 6
                If _TopControl Is Nothing Then
                    _TopControl = Me.txtSubHeading
                End If
            End If

            If grpNegatives.Visible Then
                grpNegatives.Top = intTop
                intTop = intTop + grpNegatives.Height + 6
                If _TopControl Is Nothing Then
                    _TopControl = Me.chkIncludePageHeader
                End If
            End If

            GridLocation(grdSorts, intTop)
            GridLocation(grdOptionalFields, intTop)
        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Sizes a grid to its filtered row count plus two row heights and places it at intTop, which
    ''' it advances through ByRef. For example, with 3 visible rows of height 20 the grid gets a
    ''' height of 100, and the next control starts 106 lower. A grid with no visible rows is hidden
    ''' and intTop is unchanged.
    ''' </summary>
    Private Sub GridLocation(ByVal grd As SuGrid, ByRef intTop As Integer)
        Try
            If grd.DataView.Count > 0 Then
                If grd.Rows.Count > 0 Then
                    grd.Height = ((grd.DataView.Count + 2) * grd.Rows(0).Height)
                Else
                    ' Before the grid has created any rows, the checkbox height stands in for the
                    ' row height.
                    grd.Height = ((grd.DataView.Count + 2) * chkNegatives.Height)
                End If
                grd.Top = intTop
                grd.Visible = True
                intTop = intTop + grd.Height + 6
                If _TopControl Is Nothing Then
                    _TopControl = grd
                End If
            Else
                grd.Visible = False
            End If
        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Applies one selection number to every grid. Sub-report grids must keep Selected = True in
    ''' the filter, because this replaces the filter set in LoadControls and shared parameters would
    ''' otherwise reappear. The sorts grid gets a fresh filtered view from the selections dataset.
    ''' </summary>
    Private Sub GridFilter(ByVal intReportSelectionNumber As Integer)
        GridFilter(grdVariables, intReportSelectionNumber.ToString, "")
        GridFilter(grdReportParameters, intReportSelectionNumber.ToString, "")
        For Each kvSubReportGrid As KeyValuePair(Of Integer, SuGrid) In _colSubReportGrids
            GridFilter(kvSubReportGrid.Value, intReportSelectionNumber.ToString, " And " & SU.Fields.Selected.ToString & " = True")
        Next
        GridFilter(grdOptionalFields, intReportSelectionNumber.ToString, "")

        grdSorts.DataView = _RunReportSelections.FilterReportSelections(_RunReportSelections.GroupSections, intReportSelectionNumber)
    End Sub
    ''' <summary>
    ''' Rows with ReportSelectionNumber 0 belong to every selection. For example, selection 3 gives
    ''' the filter "ReportSelectionNumber In(0,3)" plus any extra text. Tables with no rows are left
    ''' unfiltered.
    ''' </summary>
    Private Sub GridFilter(ByVal grd As SuGrid, ByVal ReportSelectionNumber As String, ByVal ExtraFilter As String)
        Try
            If grd.DataView.Table.Rows.Count > 0 Then
                grd.DataView.RowFilter = SU.Fields.ReportSelectionNumber.ToString & " In(0," & ReportSelectionNumber & ")" & ExtraFilter
            End If
            grd.ActiveRowScrollRegion.Scroll(RowScrollAction.Bottom)
        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region
#Region "Form Control Events"
    ''' <summary>
    ''' If the user empties the box after a valid choice, the previous text and its number are
    ''' restored. A non-zero number is remembered, then the grids are filtered again and laid out
    ''' again. If nothing valid is left, the grids are not touched.
    ''' </summary>
    Private Sub txtReportSelection_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtReportSelection.TextBoxValidated
        Dim intReportSelectionNumber As Integer

        intReportSelectionNumber = UserReportSelection

        If intReportSelectionNumber = 0 AndAlso _
          txtReportSelection.TextBoxText = "" AndAlso _
          txtReportSelection.PreviousText <> "" Then
            txtReportSelection.TextBoxText = txtReportSelection.PreviousText
            intReportSelectionNumber = UserReportSelection
            txtReportSelection.NewData(DBNull.Value, intReportSelectionNumber)
        End If

        If intReportSelectionNumber <> 0 Then
            txtReportSelection.PreviousText = txtReportSelection.TextBoxText
            GridFilter(intReportSelectionNumber)
            SetControlLocations()
        End If
    End Sub
    ''' <summary>
    ''' For a Select button click, builds a query listing the distinct values of the clicked
    ''' parameter's field, plus its configured extra columns. The query is limited by every other
    ''' current selection and shown in frmSelect, and the user's choice is written back into the
    ''' row's description and SQL selection cells.
    ''' </summary>
    Private Sub grdReportParameters_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdReportParameters.ButtonClicked
        Try
            Select Case e.Operation
                Case SasControls.ButtonPressed.Select
                    FormBusy(True)
                    ' The parameter name, such as [Emp].[ID], becomes Emp.ID. Splitting on '.'
                    ' needs at least two parts, because element 1 is read below.
                    Dim strField As String = e.Row.Cells(SU.Fields.ReportParameterName.ToString).Text.Replace("[", "").Replace("]", "")
                    Dim clsFields As New clsRwViewFields(True)
                    Dim strWhere As String = ""
                    Dim strFldElements() As String = strField.Split(CChar("."))
                    clsFields.Add(strFldElements(0), strFldElements(1), NortaNix.SU.RWDataTypes.None)
                    ' Formula fields are given an alias and no null filter. Other fields get an Is
                    ' Not Null condition so that blank values are not listed.
                    If strField.IndexOf("Formulas.") >= 0 Then
                        strField = "[Formulas].[" & strFldElements(1) & "] As " & strFldElements(1)
                    Else
                        strWhere = strField & " Is Not Null"
                    End If

                    Dim frmSelect As New JalnoRen.Business.frmSelect
                    With frmSelect
                        .LoadAsync = True
                        .SelectedColumnKey = strFldElements(1)
                        Select Case e.Row.Cells(SU.Fields.ColumnType.ToString).Text
                            ' Date and numeric values are listed newest or largest first.
                            Case NortaNix.SU.RWDataTypes.Date.ToString, NortaNix.SU.RWDataTypes.Numeric.ToString
                                .GridColumnSorts = {New NortaNix.ColumnSort(strFldElements(1), Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}
                        End Select
                    End With
                    Dim dctReportParameters As New DataView
                    ' Extra columns for a sub-report parameter come from a stored procedure keyed
                    ' by ReportParameterKey. Main-grid parameters filter the loaded selections
                    ' table by the same key.
                    If CType(sender, SuGrid).Name.StartsWith("SubReportGrid") Then
                        dctReportParameters = Me.BusLayer.GetDataView(SU.Procedures.Search.spEvderelSubreportParametersGet.ToString, _
                                                                              "@ReportParameterKey", _
                                                                              e.Row.Cells(SU.Fields.ReportParameterKey.ToString).Value)
                    Else
                        dctReportParameters.Table = Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.tblReportParameterSelections.ToString)
                        dctReportParameters.RowFilter = SU.Fields.ReportParameterKey.ToString & "=" & e.Row.Cells(SU.Fields.ReportParameterKey.ToString).Text
                    End If
                    dctReportParameters.Sort = SU.Fields.ColumnSort.ToString

                    ' Each extra column is added both to the query builder's fields and to the
                    ' select list. A qualified name such as Dept.Name is used as it is. A bare
                    ' name takes the parameter's table, so with parameter Emp.ID the bare name
                    ' Name becomes Emp.Name.
                    For Each drwReportParameter As DataRowView In dctReportParameters
                        Dim strReportParameterElement As String = drwReportParameter.Item(SU.Fields.ReportedParameterField.ToString).ToString
                        If strReportParameterElement.IndexOf(".") >= 0 Then
                            Dim strReportParameterFields() As String = _
                                drwReportParameter.Item(SU.Fields.ReportedParameterField.ToString).ToString.Split(CChar("."))
                            clsFields.Add(strReportParameterFields(0), strReportParameterFields(1), NortaNix.SU.RWDataTypes.None)
                            strField = strField & ", " & strReportParameterElement
                        Else
                            clsFields.Add(strFldElements(0), strReportParameterElement, NortaNix.SU.RWDataTypes.None)
                            strField = strField & ", " & strFldElements(0) & "." & strReportParameterElement
                        End If
                    Next

                    Dim clsQueryBuilderData As New clsRwQueryBuilderData(False)
                    Dim intReportSelection As Integer
                    Dim strSelectWhere As String = ""
                    Dim strSelectionWhere As String

                    intReportSelection = UserReportSelection

                    ' The sub-report path builds its WHERE from both the main grid and its own
                    ' grid, and builds the query against the sub-report's own definition. The main
                    ' run selections are passed only when the sub-report uses the same view group
                    ' as the main report.
                    If CType(sender, SuGrid).Name.StartsWith("SubReportGrid") Then
                        Dim intSubreportViewGroupKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(CType(sender, SuGrid).Tag)

                        strSelectionWhere = CreateSubReportWhereClause(CType(sender, SuGrid), e.Row)
                        strSelectionWhere = AddWhere(strSelectionWhere, strWhere)
                        Dim clsSubReport As New JalnoRen.Business.clsRwReport(EVDEREL.EVDERELNumbers.IntegerValue(CType(sender, SuGrid).ValidationInformation))
                        Dim clsSubreportSelectFields As New clsRwViewFields(True)
                        clsSubreportSelectFields.Add(strField)
                        If intSubreportViewGroupKey = _Report.ViewGroupKey Then
                            strSelectWhere = clsQueryBuilderData.NewSQL(clsSubreportSelectFields, clsSubReport, Nothing, _
                                                                        _RunReportSelections, _ReportSelections, _
                                                                        strSelectionWhere, intReportSelection, Nothing, _
                                                                        Nothing, Nothing, _Variables, True, _ViewSwap)
                        Else
                            strSelectWhere = clsQueryBuilderData.NewSQL(clsSubreportSelectFields, clsSubReport, Nothing, _
                                                                        Nothing, Nothing, _
                                                                        strSelectionWhere, intReportSelection, Nothing, _
                                                                        Nothing, Nothing, _Variables, True, _ViewSwap)
                        End If
                    Else
                        'Find "Where" statements from other expressions.
                        strSelectionWhere = CreateWhereClause(e.Row)
                        ' Passing the clicked row makes CreateWhereClause leave out that row's own
                        ' condition, so the list is not limited by the choice being edited.
                        strSelectionWhere = AddWhere(strSelectionWhere, strWhere)
                        strSelectWhere = clsQueryBuilderData.NewSQL(clsFields, _Report, _Formulas, _
                                                                    _RunReportSelections, _ReportSelections, _
                                                                    strSelectionWhere, intReportSelection, _ViewGroupDetails, _
                                                                    Nothing, Nothing, _Variables, True, _ViewSwap)
                    End If

                    Dim strRowWhere As String
                    ' The row's current choice becomes a Selected bit column, so values already
                    ' chosen come back checked. For example, a choice of "[Emp].[ID] in (1,2)"
                    ' gives Select Distinct Cast((case when [Emp].[ID] in (1,2) then 1 else 0 end)
                    ' as Bit) Selected, Emp.ID, followed by the text NewSQL returned.
                    strRowWhere = RowWhereClause(e.Row, False)
                    If strRowWhere > "" Then
                        clsQueryBuilderData.SQLString = "Select Distinct  Cast((case when " & strRowWhere & " then 1 else 0 end) as Bit) Selected," & strField & strSelectWhere
                    Else
                        clsQueryBuilderData.SQLString = "Select Distinct Cast(0 as Bit) Selected, " & strField & strSelectWhere
                    End If

                    frmSelect.SqlString = clsQueryBuilderData.SQLString
                    frmSelect.BusLayer = Me.mBusLayer
                    frmSelect.FormText = "Select " & e.Row.Cells(SU.Fields.Caption.ToString).Text
                    frmSelect.ShowDialog(Me)
                    ' Cancel leaves the row as it was. On OK the From and To values are cleared,
                    ' so the list result alone defines the filter.
                    If frmSelect.FormCanceled Then
                    Else
                        e.Row.Cells(SU.Fields.UserFrom.ToString).Value = DBNull.Value
                        e.Row.Cells(SU.Fields.UserTo.ToString).Value = DBNull.Value
                        ' Choosing all values, or none, stores no SQL selection and the "All
                        ' Records Selected" marker, which RowWhereClause treats as no restriction.
                        If frmSelect.SelectAll Or frmSelect.SelectList = "" Then
                            e.Row.Cells(SU.Fields.UserDescription.ToString).Value = "All Records Selected"
                            e.Row.Cells(SU.Fields.SqlSelection.ToString).Value = DBNull.Value
                        Else
                            e.Row.Cells(SU.Fields.UserDescription.ToString).Value = frmSelect.SelectFormattedList
                            e.Row.Cells(SU.Fields.SqlSelection.ToString).Value = frmSelect.SelectList
                        End If
                    End If
                    frmSelect.Dispose()
            End Select


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)

        End Try
    End Sub
    ''' <summary>
    ''' Combines the main grid's rows into one WHERE clause in two passes. Rows without the Brackets
    ''' flag come first, then the flagged rows, which RowWhereClause wraps in SUM. Within each pass,
    ''' rows whose ReportedFieldNumber reads 0 are joined with AND, and each higher number forms one
    ''' OR group that is ANDed on. Groups are taken in ascending number order. SelectedRow is left
    ''' out, or replaced in an OR group; pass Nothing to include every row.
    ''' </summary>
    Private Function CreateWhereClause(ByVal SelectedRow As UltraGridRow) As String
        Dim strReturnWhere As String = ""

        Try
            Dim intPass As Integer
            Dim dctSelections As DataView
            Dim bolDoOrGroup As Boolean

            intPass = 0
            Do
                ' The view lists the non-null field numbers in ascending order. It is rebuilt for
                ' each pass so that the walk through the groups starts again from the lowest
                ' number.
                dctSelections = New DataView(grdReportParameters.DataView.Table, _
                                             SU.Fields.ReportedFieldNumber.ToString & " is not null", _
                                             SU.Fields.ReportedFieldNumber.ToString, _
                                             DataViewRowState.CurrentRows)
                Dim intNextReportedFieldNumber As Integer = 0
                Do
                    bolDoOrGroup = False

                    For Each grdRow As UltraGridRow In grdReportParameters.Rows
                        If EVDEREL.EVDERELNumbers.IntegerValue(grdRow.Cells(SU.Fields.ReportedFieldNumber.ToString).Value) = intNextReportedFieldNumber Then
                            ' Rows whose Brackets flag does not match the pass are skipped. Plain
                            ' conditions are therefore all written before the SUM conditions.
                            If EVDEREL.EVDERELMisc.ToBoolean(grdRow.Cells(SU.Fields.Brackets.ToString).Value) = (intPass <> 0) Then
                                ' The clicked row is left out. Inside an OR group it becomes Like
                                ' '%' instead, so the group still matches any non-null value and
                                ' does not narrow the list being built.
                                If grdRow Is SelectedRow Then
                                    'If we are doing an Or clause
                                    'we already did an And clause.
                                    If intNextReportedFieldNumber > 0 Then
                                        strReturnWhere = AddOrClause(strReturnWhere, _
                                                                     AddBrackets(grdRow.Cells(SU.Fields.ReportParameterName.ToString).Text) & " Like '%' ", _
                                                                     bolDoOrGroup)
                                    End If
                                Else
                                    If intNextReportedFieldNumber = 0 Then
                                        strReturnWhere = AddWhere(strReturnWhere, RowWhereClause(grdRow, False))
                                    Else
                                        ' Example: row A (group 0) gives "([A] in (1,2))". Rows B
                                        ' and C (group 5) then make it "([A] in (1,2)) And (([B] =
                                        ' 3) OR ([C] in (4,5))", and the closing parenthesis below
                                        ' completes the group.
                                        strReturnWhere = AddOrClause(strReturnWhere, RowWhereClause(grdRow, True), bolDoOrGroup)
                                    End If
                                End If
                            End If
                        End If

                    Next

                    If bolDoOrGroup Then
                        strReturnWhere = strReturnWhere & ")"
                    End If
                    ' IntegerValue reads the lowest remaining number in the sorted view, and the
                    ' filter then moves past it. The loop ends once the group for the last number
                    ' has been written.
                    If dctSelections.Count = 0 Then Exit Do
                    intNextReportedFieldNumber = EVDEREL.EVDERELNumbers.IntegerValue(dctSelections, SU.Fields.ReportedFieldNumber.ToString)
                    dctSelections.RowFilter = SU.Fields.ReportedFieldNumber.ToString & " > " & _
                                              intNextReportedFieldNumber.ToString
                Loop
                intPass = intPass + 1
            Loop While intPass <= 1

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            CreateWhereClause = strReturnWhere
        End Try

    End Function
    ''' <summary>
    ''' Builds a sub-report's WHERE clause in the same two passes and the same AND and OR group
    ''' structure as CreateWhereClause, but from two sources. Shared parameters, which are hidden in
    ''' the sub-report grid, take their condition from the main-grid row of the same name. The
    ''' sub-report's own rows follow. Group numbers are taken from the main grid first, and from the
    ''' sub-report grid once the main grid has none left.
    ''' </summary>
    Private Function CreateSubReportWhereClause(ByVal grd As SuGrid, ByVal SelectedRow As UltraGridRow) As String
        Dim strReturnWhere As String = ""

        Try
            Dim intPass As Integer
            Dim dctMainGridSelections As DataView
            Dim dctSubReportGridSelections As DataView
            Dim dctSubReportSelections As DataView
            Dim bolDoOrGroup As Boolean

            intPass = 0
            Do
                dctSubReportGridSelections = New DataView(grd.DataView.Table)
                dctMainGridSelections = New DataView(grdReportParameters.DataView.Table, _
                                             SU.Fields.ReportedFieldNumber.ToString & " is not null", _
                                             SU.Fields.ReportedFieldNumber.ToString, _
                                             DataViewRowState.CurrentRows)
                dctSubReportSelections = New DataView(grd.DataView.Table, _
                                             SU.Fields.ReportedFieldNumber.ToString & " is not null", _
                                             SU.Fields.ReportedFieldNumber.ToString, _
                                             DataViewRowState.CurrentRows)
                Dim intNextReportedFieldNumber As Integer = 0
                ' Selected = False marks the parameters that LoadControls found in the main grid
                ' and hid in this grid.
                dctSubReportGridSelections.RowFilter = NortaNix.SU.Fields.Selected.ToString & " = False"
                Do
                    bolDoOrGroup = False

                    For Each drwSubreportGrid As DataRowView In dctSubReportGridSelections
                        ' Finds the main-grid row with the same parameter name. Only that first
                        ' match is used, and only when its field number belongs to the group now
                        ' being built.
                        For Each grdRow As UltraGridRow In grdReportParameters.Rows
                            If Not grdRow.Cells(SU.Fields.ReportParameterName.ToString).Text = EVDEREL.EVDERELStrings.StringValue(drwSubreportGrid.Row, SU.Fields.ReportParameterName.ToString) Then
                                Continue For
                            End If
                            If EVDEREL.EVDERELNumbers.IntegerValue(grdRow.Cells(SU.Fields.ReportedFieldNumber.ToString).Value) <> intNextReportedFieldNumber Then
                                Exit For
                            End If
                            If EVDEREL.EVDERELMisc.ToBoolean(grdRow.Cells(SU.Fields.Brackets.ToString).Value) = (intPass <> 0) Then
                                If intNextReportedFieldNumber = 0 Then
                                    strReturnWhere = AddWhere(strReturnWhere, RowWhereClause(grdRow, False))
                                Else
                                    strReturnWhere = AddOrClause(strReturnWhere, RowWhereClause(grdRow, True), bolDoOrGroup)
                                End If
                            End If
                            Exit For
                        Next
                    Next

                    For Each grdRow As UltraGridRow In grd.Rows
                        If EVDEREL.EVDERELNumbers.IntegerValue(grdRow.Cells(SU.Fields.ReportedFieldNumber.ToString).Value) = intNextReportedFieldNumber Then
                            If EVDEREL.EVDERELMisc.ToBoolean(grdRow.Cells(SU.Fields.Brackets.ToString).Value) = (intPass <> 0) Then
                                If grdRow Is SelectedRow Then
                                    'If we are doing an Or clause
                                    'we already did an And clause.
                                    If intNextReportedFieldNumber > 0 Then
                                        strReturnWhere = AddOrClause(strReturnWhere, _
                                                                     AddBrackets(grdRow.Cells(SU.Fields.ReportParameterName.ToString).Text) & " Like '%' ", _
                                                                     bolDoOrGroup)
                                    End If
                                Else
                                    If intNextReportedFieldNumber = 0 Then
                                        strReturnWhere = AddWhere(strReturnWhere, RowWhereClause(grdRow, False))
                                    Else
                                        strReturnWhere = AddOrClause(strReturnWhere, RowWhereClause(grdRow, True), bolDoOrGroup)
                                    End If
                                End If
                            End If
                        End If
                    Next

                    If bolDoOrGroup Then
                        strReturnWhere = strReturnWhere & ")"
                    End If

                    If dctMainGridSelections.Count = 0 And dctSubReportSelections.Count = 0 Then
                        Exit Do
                    End If

                    ' When the main grid has no further number, IntegerValue gives 0 and the
                    ' sub-report grid's next number is used. Both views are then moved past the
                    ' chosen number.
                    intNextReportedFieldNumber = EVDEREL.EVDERELNumbers.IntegerValue(dctMainGridSelections, SU.Fields.ReportedFieldNumber.ToString)
                    If intNextReportedFieldNumber = 0 Then intNextReportedFieldNumber = EVDEREL.EVDERELNumbers.IntegerValue(dctSubReportSelections, SU.Fields.ReportedFieldNumber.ToString)
                    dctMainGridSelections.RowFilter = SU.Fields.ReportedFieldNumber.ToString & " > " & _
                                              intNextReportedFieldNumber.ToString
                    dctSubReportSelections.RowFilter = SU.Fields.ReportedFieldNumber.ToString & " > " & _
                                              intNextReportedFieldNumber.ToString
                Loop
                intPass = intPass + 1
            Loop While intPass <= 1

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            CreateSubReportWhereClause = strReturnWhere
        End Try

    End Function
    ''' <summary>
    ''' Turns one parameter row into a single condition. Order of precedence: "All Records
    ''' Selected", then no choice at all, then a picked list, then a From/To range. Picked lists are
    ''' inserted as text, unchanged, so any quoting must already be in the stored values.
    ''' </summary>
    Private Function RowWhereClause(ByVal row As UltraGridRow, ByVal DoOrGroup As Boolean) As String
        Dim strReturnWhere As String = ""
        Try
            Dim strField As String
            Dim bolSum As Boolean
            Dim strFrom, strTo As String

            strField = AddBrackets(row.Cells(SU.Fields.ReportParameterName.ToString).Text)
            If row.Cells(SU.Fields.UserDescription.ToString).Text = "All Records Selected" Then
                ' "All Records Selected" gives no condition, except inside an OR group on a
                ' numbered row, where Like '%' keeps the group meaningful. The comparison ignores
                ' case.
                If DoOrGroup AndAlso row.Cells(SU.Fields.ReportedFieldNumber.ToString).Value IsNot DBNull.Value Then
                    strReturnWhere = strField & " Like '%' "
                End If
                Exit Try
            ElseIf row.Cells(SU.Fields.SqlSelection.ToString).Text = "" And _
              row.Cells(SU.Fields.UserFrom.ToString).Text = "" And _
              row.Cells(SU.Fields.UserTo.ToString).Text = "" Then
                Exit Try
            End If
            ' A picked list containing a comma becomes an IN list. For example, "4,5" gives "[C]
            ' in (4,5)", while a single value gives "[C] = 4".
            If row.Cells(SU.Fields.SqlSelection.ToString).Text > "" Then
                If row.Cells(SU.Fields.SqlSelection.ToString).Text.Contains(",") Then
                    strReturnWhere = strField & " in (" & _
                      row.Cells(SU.Fields.SqlSelection.ToString).Text & ")"
                Else
                    strReturnWhere = strField & " = " & _
                      row.Cells(SU.Fields.SqlSelection.ToString).Text
                End If

                Exit Try
            Else
                ' When the user did not enter a bound, SelectString can supply the row's
                ' DefaultValue instead.
                strFrom = EVDEREL.EVDERELStrings.SelectString(row.Cells(SU.Fields.UserFrom.ToString).Text, row.Cells(SU.Fields.DefaultValue.ToString).Text)
                strTo = EVDEREL.EVDERELStrings.SelectString(row.Cells(SU.Fields.UserTo.ToString).Text, row.Cells(SU.Fields.DefaultValue.ToString).Text)
            End If

            ' Brackets marks a row whose condition applies to SUM of the field.
            bolSum = CBool(row.Cells(SU.Fields.Brackets.ToString).Value)
            If bolSum Then
                strField = "SUM(" & strField & ")"
            End If

            ' The wildcard test looks only at what the user typed in From, so a default value
            ' never turns the condition into Like.
            If row.Cells(SU.Fields.UserFrom.ToString).Text.LastIndexOfAny(New Char() {CChar("%"), CChar("_")}) >= 0 Then
                strReturnWhere = strField & " Like " & strFrom
            ElseIf strFrom = strTo Then
                strReturnWhere = strField & "=" & strFrom
            ElseIf strTo = "" Then
                strReturnWhere = strField & ">=" & strFrom
            ElseIf strFrom = "" Then
                strReturnWhere = strField & "<=" & strTo
            Else
                ' For example, From 100 and To 200 on Pay.Amount give "[Pay].[Amount] Between 100
                ' And 200". If both bounds are equal the result is "=", and a bound on one side
                ' only gives ">=" or "<=".
                strReturnWhere = strField & " Between " & strFrom & " And " & strTo
            End If

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            RowWhereClause = strReturnWhere
        End Try
    End Function
    ''' <summary>
    ''' Emp.Name becomes [Emp].[Name], and Name becomes [Name]. Names that already contain "].[",
    ''' and empty names, are returned unchanged.
    ''' </summary>
    Private Function AddBrackets(ByVal FieldName As String) As String
        If FieldName <> "" AndAlso Not FieldName.Contains("].[") Then
            FieldName = "[" & FieldName.Replace(".", "].[") & "]"
        End If

        Return FieldName
    End Function
    ''' <summary>
    ''' The first non-empty condition in a group opens it with "((", because an empty old clause
    ''' means this group starts the WHERE. Later ones add " OR (...)". If earlier groups exist, the
    ''' first one adds " And ((...)". bolBegin is set to True after every call, and the caller
    ''' appends the closing ")" when it is set.
    ''' </summary>
    Private Function AddOrClause(ByVal strOldWhere As String, ByVal strNewSelect As String, ByRef bolBegin As Boolean) As String
        If strNewSelect = "" Then
            AddOrClause = strOldWhere
        ElseIf strOldWhere = "" Then
            AddOrClause = "((" & strNewSelect & ")"
        ElseIf bolBegin Then
            AddOrClause = strOldWhere & " OR (" & strNewSelect & ")"
        Else
            AddOrClause = strOldWhere & " And ((" & strNewSelect & ")"
        End If

        bolBegin = True

    End Function
    ''' <summary>
    ''' Wraps each condition in parentheses and joins them with And. For example, "a" gives "(a)",
    ''' and adding "b" gives "(a) And (b)". An empty new condition leaves the clause unchanged.
    ''' </summary>
    Private Function AddWhere(ByVal strOldWhere As String, ByVal strNewSelect As String) As String
        If strNewSelect = "" Then
            Return strOldWhere
        ElseIf strOldWhere = "" Then
            Return "(" & strNewSelect & ")"
        Else
            Return strOldWhere & " And (" & strNewSelect & ")"
        End If

    End Function
    ''' <summary>
    ''' A new record with no report key has nothing to load.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        If ParentKey > 0 Then
            LoadControls()
        End If
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        LoadControls()
    End Sub
    ''' <summary>
    ''' Copies the user's saved bounds, list and description into every row linked to a saved
    ''' parameter selection. A row left with no description, From or To is marked "All Records
    ''' Selected", the same state that ClearGrid sets.
    ''' </summary>
    Private Sub LoadReportParameters(ByVal GridDataView As DataView)
        For Each drwReportParameter As DataRowView In GridDataView
            If drwReportParameter.Item(SU.Fields.ReportParameterSelectionKey.ToString) IsNot DBNull.Value Then
                drwReportParameter.Item(SU.Fields.UserFrom.ToString) = _
                       _ReportDefaults.SelectFrom(drwReportParameter.Item(SU.Fields.ReportParameterSelectionKey.ToString).ToString)
                drwReportParameter.Item(SU.Fields.UserTo.ToString) = _
                     _ReportDefaults.SelectTo(drwReportParameter.Item(SU.Fields.ReportParameterSelectionKey.ToString).ToString)
                drwReportParameter.Item(SU.Fields.SqlSelection.ToString) = _
                     _ReportDefaults.SqlString(drwReportParameter.Item(SU.Fields.ReportParameterSelectionKey.ToString).ToString)
                drwReportParameter.Item(SU.Fields.UserDescription.ToString) = _
                     _ReportDefaults.DisplayString(drwReportParameter.Item(SU.Fields.ReportParameterSelectionKey.ToString).ToString)
                If EVDEREL.EVDERELStrings.StringValue(drwReportParameter.Row, SU.Fields.UserDescription.ToString) = "" AndAlso _
                  EVDEREL.EVDERELStrings.StringValue(drwReportParameter.Row, SU.Fields.UserFrom.ToString) = "" AndAlso _
                  EVDEREL.EVDERELStrings.StringValue(drwReportParameter.Row, SU.Fields.UserTo.ToString) = "" Then
                    drwReportParameter.Item(SU.Fields.UserDescription.ToString) = "All Records Selected"
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Scans visible sections for visible sub-report controls and loads each one's report,
    ''' selections and formulas to collect its variables. The first table found is used directly and
    ''' later ones are merged into it. Returns Nothing when no such sub-report exists, which
    ''' MergeVariables ignores.
    ''' </summary>
    Private Function LoadSubreportVariables() As DataTable
        Dim dtVariables As DataTable = Nothing

        Try
            For intSectionIndex As Integer = 0 To _Report.ActiveReport.Sections.Count - 1
                Dim arsSection As DataDynamics.ActiveReports.Section = _Report.ActiveReport.Sections(intSectionIndex)

                If arsSection.Visible Then
                    For intControlIndex As Integer = 0 To arsSection.Controls.Count - 1
                        Dim arControl As ARControl = arsSection.Controls(intControlIndex)

                        If arControl.Visible AndAlso TypeOf (arControl) Is DataDynamics.ActiveReports.SubReport Then
                            Dim clsSubReport As New clsRwARSubreport(CType(arControl, DataDynamics.ActiveReports.SubReport), -1, Nothing)
                            Dim clsRwReport As New clsRwReport(clsSubReport.SubreportKey)

                            ' A ReportKey of 0 means the control points at no stored report.
                            ' Hiding it changes the working layout that will be run.
                            If clsRwReport.ReportKey = 0 Then
                                'No associated report.  Make the online subreport control invisible.
                                arControl.Visible = False
                            Else
                                Dim clsRwSelections As New clsRwSelections(clsRwReport.ReportKey)
                                Dim clsRwFormulas As New clsRwFormulas(clsRwReport.ViewGroupKey)
                                Dim clsRwRunReportFields As New clsRwRunReportFields(clsRwReport.ActiveReport, clsRwSelections, clsRwFormulas, _Variables)

                                If dtVariables Is Nothing Then
                                    dtVariables = clsRwRunReportFields.RunReportSelections.Variables
                                Else
                                    MergeVariables(dtVariables, clsRwRunReportFields.RunReportSelections.Variables)
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

        Return dtVariables
    End Function
    ''' <summary>
    ''' Appends only those rows whose VariableName is not yet in MainDataTable, copying all their
    ''' columns. With duplicate names, the first row added wins.
    ''' </summary>
    Private Sub MergeVariables(ByRef MainDataTable As DataTable, ByVal TableToAdd As DataTable)
        Try
            If TableToAdd IsNot Nothing Then
                For Each drwNewVariable As DataRow In TableToAdd.Rows
                    Dim dctCheckExists As New DataView(MainDataTable)
                    dctCheckExists.RowFilter = SU.Fields.VariableName.ToString & "='" & drwNewVariable(SU.Fields.VariableName.ToString).ToString & "'"

                    If dctCheckExists.Count = 0 Then
                        Dim drwNewRow As DataRow = MainDataTable.NewRow()
                        EVDEREL.EVDERELData.CopyDataRow(drwNewVariable, drwNewRow)
                        MainDataTable.Rows.Add(drwNewRow)
                    End If
                Next
            End If
        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case Tools.CopyChoices.ToString
                CopyChoices()
            Case Tools.ClearParameters.ToString
                ClearParameters()
            Case Tools.SaveSettings.ToString
                SaveSettings()
            Case Tools.RetrieveSettings.ToString
                RetrieveSettings()
        End Select
    End Sub
    ''' <summary>
    ''' Resets every variable value and every parameter row, including rows hidden by the current
    ''' selection filter. A pending cell edit is cancelled first so that it is not written back over
    ''' the cleared values.
    ''' </summary>
    Private Sub ClearParameters()
        Try
            If grdVariables.DataView IsNot Nothing Then
                If grdVariables.ActiveCell IsNot Nothing Then
                    grdVariables.ActiveCell.CancelUpdate()
                End If

                For Each drwVariable As DataRow In grdVariables.DataView.Table.Rows
                    drwVariable.Item(dsRunReportSelections.Fields.Value.ToString) = DBNull.Value
                Next

                grdVariables.Refresh()
            End If

            ClearGrid(grdReportParameters)

            For Each kvSubReportGrd As KeyValuePair(Of Integer, SuGrid) In _colSubReportGrids
                ClearGrid(kvSubReportGrd.Value)
            Next

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Puts every row of the grid's table, hidden rows included, into the "All Records Selected"
    ''' state with no list and no bounds. RowWhereClause then adds no condition for those rows.
    ''' </summary>
    Private Sub ClearGrid(ByVal grd As SuGrid)
        If grd.DataView IsNot Nothing Then
            If grd.ActiveCell IsNot Nothing Then
                grd.ActiveCell.CancelUpdate()
            End If

            For Each drwParameter As DataRow In grd.DataView.Table.Rows
                drwParameter.Item(SU.Fields.SqlSelection.ToString) = DBNull.Value
                drwParameter.Item(SU.Fields.UserDescription.ToString) = "All Records Selected"
                drwParameter.Item(SU.Fields.UserFrom.ToString) = DBNull.Value
                drwParameter.Item(SU.Fields.UserTo.ToString) = DBNull.Value
            Next
        End If
    End Sub
    ''' <summary>
    ''' True when any text box in any section, visible or not, has the SubHeading data type.
    ''' </summary>
    Private Function DisplaySubHeading() As Boolean

        For intSectionIndex As Integer = 0 To _Report.ActiveReport.Sections.Count - 1
            Dim arsSection As DataDynamics.ActiveReports.Section = _Report.ActiveReport.Sections(intSectionIndex)

            For intControlIndex As Integer = 0 To arsSection.Controls.Count - 1
                If TypeOf (arsSection.Controls(intControlIndex)) Is DataDynamics.ActiveReports.TextBox Then
                    Dim clsControl As New clsRwARTextBox(CType(arsSection.Controls(intControlIndex), DataDynamics.ActiveReports.TextBox), Nothing)
                    If clsControl.DataType = SU.RWDataTypes.SubHeading Then
                        Return True
                    End If
                End If
            Next
        Next

        Return False
    End Function

    ''' <summary>
    ''' Writes a readable summary of the current choices into the sub-heading box. It starts with
    ''' the selection name, then each variable with a displayable value, then each grid's choices,
    ''' each followed by "; ". The final "; " is removed. For example: "Payroll; Period 3;
    ''' Department Sales".
    ''' </summary>
    Private Sub CopyChoices()
        Try
            Dim strSubHeading As String = ""

            If grpReportSelection.Visible Then
                strSubHeading = txtReportSelection.TextBoxText & "; "
            End If

            If grdVariables.Visible Then
                For Each drwVariable As DataRowView In grdVariables.DataView
                    Dim strWork As String = EVDEREL.EVDERELData.DisplayData(drwVariable.Item(dsRunReportSelections.Fields.Value.ToString), _
                                                                       drwVariable.Item(dsRunReportSelections.Fields.DataTypeID.ToString).ToString)
                    If strWork > "" Then
                        strSubHeading = strSubHeading & _
                          drwVariable.Item(dsRunReportSelections.Fields.VariableName.ToString).ToString & _
                          " " & strWork & _
                          "; "
                    End If
                Next
            End If

            CopyGridChoices(grdReportParameters, strSubHeading)

            For Each kvSubReportGrid As KeyValuePair(Of Integer, SuGrid) In _colSubReportGrids
                CopyGridChoices(kvSubReportGrid.Value, strSubHeading)
            Next

            If strSubHeading > "" Then
                strSubHeading = strSubHeading.Substring(0, strSubHeading.Length - 2)
            End If

            txtSubHeading.Text = strSubHeading

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Appends one entry for each displayed row that has a real choice, using its description when
    ''' there is one. Otherwise it uses From, then "To" and the To value only when the two differ,
    ''' ignoring case. For example, From A and To M on Dept give "Dept A To M; ". Rows with "All
    ''' Records Selected" or no bounds are skipped.
    ''' </summary>
    Private Sub CopyGridChoices(ByVal grd As SuGrid, ByRef strSubHeading As String)
        If grd.Visible Then
            For Each grdRow As UltraGridRow In grd.Rows
                If Not grdRow.Hidden Then
                    Dim strSelection As String = grdRow.Cells(SU.Fields.UserDescription.ToString).Text

                    If strSelection = "All Records Selected" Then Continue For
                    If strSelection > "" Then
                        strSubHeading = strSubHeading & _
                                        grdRow.Cells(SU.Fields.Caption.ToString).Text & _
                                        " " & strSelection & _
                                        "; "
                    Else
                        Dim strFrom As String = grdRow.Cells(SU.Fields.UserFrom.ToString).Text
                        Dim strTo As String = grdRow.Cells(SU.Fields.UserTo.ToString).Text

                        If strFrom = "" And strTo = "" Then Continue For
                        strSubHeading = strSubHeading & grdRow.Cells(SU.Fields.Caption.ToString).Text
                        If strFrom > "" Then strSubHeading = strSubHeading & " " & strFrom
                        If strTo > "" And strFrom.ToLower <> strTo.ToLower Then strSubHeading = strSubHeading & " To " & strTo
                        strSubHeading = strSubHeading & "; "
                    End If

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Screen, printer, export and queue all go through RunReport(String), then the form may close
    ''' automatically. Email asks for confirmation first. The two favorite tools swap visibility
    ''' only when the update succeeds.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case Tools.ToScreen.ToString, Tools.ToPrinter.ToString, Tools.ExportReport.ToString, Tools.Queue.ToString
                RunReport(e.Tool.Key)
                If NortaNix.SystemSettings.AutoCloseReportPrintingOptions Then
                    FormClose(False)
                End If
            Case Tools.Email.ToString
                If MessageBox.Show("The full report will be emailed to all selected recipients.  Do you want to continue?", _
                                     NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                    EmailReport()
                End If
            Case Tools.ReportCancel.ToString
                Me.Close()
            Case Tools.Favorite.ToString
                If UserFavorite(False) Then
                    e.Tool.SharedProps.Visible = False
                    mainMenuBar.Tools.Item(Tools.FavoriteNot.ToString).SharedProps.Visible = True
                End If
            Case Tools.FavoriteNot.ToString
                If UserFavorite(True) Then
                    e.Tool.SharedProps.Visible = False
                    mainMenuBar.Tools.Item(Tools.Favorite.ToString).SharedProps.Visible = True
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Sends the favorite flag for this report and user, with the chosen selection key when the
    ''' selection box is visible and set. Returns True only when the stored procedure reports error
    ''' 0; any exception leaves it False.
    ''' </summary>
    Private Function UserFavorite(ByVal Favorite As Boolean) As Boolean
        Dim salParams() As SqlClient.SqlParameter
        Dim ucrResults As NortaNix.UpdateResults
        Dim blnReturn As Boolean

        Try
            salParams = New SqlClient.SqlParameter() _
                          {New SqlClient.SqlParameter("@" & SU.Fields.ReportKey.ToString, Me.ParentKey), _
                           New SqlClient.SqlParameter("@" & SU.Fields.ReportSelectionDescription.ToString, DBNull.Value), _
                           New SqlClient.SqlParameter("@Favorite", Favorite), _
                           New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
            If txtReportSelection.Visible AndAlso txtReportSelection.PrimaryKeyValue IsNot DBNull.Value Then
                salParams(1).Value = txtReportSelection.PrimaryKeyValue
            End If

            ucrResults = Me.BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.rptBobReportUserProcess.ToString, salParams)
            Me.SaveDone(ucrResults, "User favorites have been updated.", "Error updating user favorites.")
            blnReturn = ucrResults.ErrorNumber = 0
        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

        Return blnReturn
    End Function
    ''' <summary>
    ''' Lets the user pick employees, then writes the report as a PDF under local application data.
    ''' The file name is the report name with non-alphanumeric characters removed, so "Pay Stub #2"
    ''' becomes PayStub2.pdf. If the file exists, an email form opens with it attached. Whatever
    ''' happens, the Finally block may close this form if automatic closing is set.
    ''' </summary>
    Private Sub EmailReport()
        Try
            FormBusy(True)
            Dim frmSelection As New frmRwEmployeeSelection
            frmSelection.FormPermission = Me.FormPermission
            frmSelection.ShowDialog(Me)
            If frmSelection.Executed Then
                _ExportFile = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), _
                                                      "JalnoRen\School Accounting System SQL"), _
                                         Regex.Replace(_Report.ReportName, "[^A-Za-z0-9]", "") & ".pdf")
                RunReport(ReportOnly.PDF_File.ToString)
                Dim inputFileInfo As FileInfo = New FileInfo(_ExportFile)
                If inputFileInfo.Exists Then
                    Dim dsEmailOptions As New dsEmailOptions
                    Dim dctEmployeeSelection As DataView = frmSelection.SelectedDataView

                    dctEmployeeSelection.RowFilter = SU.Fields.UserSelected.ToString & "=1"
                    For Each drwEmployee As DataRowView In dctEmployeeSelection
                        Dim dctEmployeeEmail As DataView = BusLayer.GetDataView(SU.Procedures.[Select].spEmsEntityCommunicationsGet.ToString, _
                                                            New SqlClient.SqlParameter("@EntityKey", drwEmployee.Item(SU.Fields.EntityKey.ToString)), _
                                                            New SqlClient.SqlParameter("@OtherCommunication", True))
                        ' An employee with no communication record still gets a row, with a blank
                        ' address, so that they appear in the recipient list.
                        If dctEmployeeEmail.Count = 0 Then
                            dsEmailOptions.RecipientsAddRow("", _
                                                            drwEmployee.Item(SU.Fields.AlphaFirstName.ToString).ToString & ", " & _
                                                            drwEmployee.Item(SU.Fields.Person.ToString).ToString, "", "")
                        Else
                            For Each drwCommunication As DataRowView In dctEmployeeEmail
                                dsEmailOptions.RecipientsAddRow("", _
                                                                drwEmployee.Item(SU.Fields.AlphaFirstName.ToString).ToString & ", " & _
                                                                drwEmployee.Item(SU.Fields.Person.ToString).ToString, EVDEREL.EVDERELStrings.StringValue(drwCommunication.Row, SU.Fields.AddressFormat.ToString), "")
                            Next
                        End If
                    Next

                    Dim frmEmail As New frmSuEmail
                    frmEmail.EmailOptionsDataSet = dsEmailOptions
                    frmEmail.EmailSubject = _Report.ReportName
                    frmEmail.EmailMessage = "Attached is the " & _Report.ReportName
                    SubFormPermission(frmEmail)
                    frmEmail.DeleteAttachments = True
                    frmEmail.Module = [Module]
                    frmEmail.ReportAttachment = _ExportFile
                    frmEmail.EmailFromUser = True
                    FormBusy(False)
                    ' The email form is shown modeless, so this form stops being topmost to avoid
                    ' covering it.
                    Me.TopMost = False
                    frmEmail.Show()
                End If
            End If
            frmSelection.Dispose()

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If FormIsBusy() Then FormBusy(False)
            If NortaNix.SystemSettings.AutoCloseReportPrintingOptions Then
                FormClose(False)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Re-runs the report already prepared by a run made with Restarting set, after replacing one
    ''' value in its SQL WHERE, and exports it to _ExportFile as a PDF. The SQL must split into
    ''' exactly two parts on " WHERE ", matched with case. Otherwise, or if FieldName is not found,
    ''' the report runs again unchanged.
    ''' </summary>
    Public Sub RestartReport(ByVal FieldName As String, _
                             ByVal FieldValue As String)
        Try
            Dim pdfExporter As New PdfExport
            If PdfPassword <> "" Then
                pdfExporter.Security.Encrypt = True
                pdfExporter.Security.UserPassword = PdfPassword
            End If
            Dim sqlDataSource As SqlDBDataSource = CType(_Report.ActiveReport.DataSource, SqlDBDataSource)
            Dim separatingString As String() = {" WHERE "}
            Dim strPeices As String() = sqlDataSource.SQL.Split(separatingString, StringSplitOptions.RemoveEmptyEntries)
            If strPeices.GetUpperBound(0) = 1 Then
                Dim intPieceLocation As Integer = strPeices(1).IndexOf(FieldName)
                If intPieceLocation >= 0 Then
                    ' Replaces everything between the first "=" after the field name and the next
                    ' ")". For example, "([Emp].[ID] = 5) And ..." with the value 7 becomes
                    ' "([Emp].[ID] = 7) And ...".
                    Dim intEquals As Integer = strPeices(1).IndexOf("=", intPieceLocation)
                    Dim intParenth As Integer = strPeices(1).IndexOf(")", intEquals)
                    sqlDataSource.SQL = strPeices(0) & " WHERE " & strPeices(1).Substring(0, intEquals + 1) & " " & FieldValue & strPeices(1).Substring(intParenth)
                End If
            End If
            _Report.ActiveReport.Run()
            pdfExporter.Export(_Report.ActiveReport.Document, _ExportFile)
            System.Windows.Forms.Application.DoEvents()
        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. It saves sort edits, builds the main and sub-report WHERE clauses with no
    ''' row left out, prepares the report, applies margin overrides and sends the result to the
    ''' target chosen by ToolKey. ToolKey accepts Tools names and the ReportOnly names PDF_File and
    ''' Export. The layout is then reset from the clone, except after success with Restarting set.
    ''' </summary>
    Private Overloads Sub RunReport(ByVal ToolKey As String)
        Dim intReportSelectionNumber As Integer
        Dim clsBobPrepare As clsRwPrepare
        Dim rprResponse As ReportPrepareResponse

        Try
            FormBusy(True, "Preparing Report...")
            _RunReportSelections.SortFieldsUpdate()

            _strWhereMainParamInput = CreateWhereClause(Nothing)

            For Each drwSubReport As dsRunReportSelections.SubReportsRow In _RunReportSelections.SubReports
                If _colSubReportGrids.ContainsKey(drwSubReport.ReportKey) Then
                    ' Sub-reports with no parameter grid get an empty clause, so a clause from an
                    ' earlier run is not reused.
                    drwSubReport.WhereClause = CreateSubReportWhereClause(_colSubReportGrids(drwSubReport.ReportKey), Nothing)
                Else
                    drwSubReport.WhereClause = ""
                End If
            Next

            intReportSelectionNumber = UserReportSelection

            ' Red negatives and the page header are applied only when the report has decimal
            ' fields or a page header, and the matching box is checked.
            clsBobPrepare = New clsRwPrepare(_Report, _RunReportSelections, _
                                       intReportSelectionNumber, _
                                       txtSubHeading.Text, _
                                       _ContainsDecimalFields And chkNegatives.Checked, _
                                       _ContainsPageHeader And chkIncludePageHeader.Checked, _
                                       _CopyWatermarkFlag, _
                                       NortaNix.SystemSettings.GodMode, _
                                       _ReportSelections, _
                                       _ViewGroupDetails, _
                                       _Formulas, _
                                       _Variables, _
                                       _SystemFields, _
                                       _DropAllImages)
            clsBobPrepare.DirectDataset = Me.DirectDataset

            ' The output branches below use _Report.ActiveReport as altered here. This is why the
            ' layout is reset from the clone afterwards.
            rprResponse = clsBobPrepare.AlterReport(_strWhereMainParamInput, , _VoidReport, , _ViewSwap)

            ' Margins are applied to the prepared report. A new left margin is followed by
            ' AdjustReportWidth.
            If _LeftMargin.HasValue Then
                _Report.ActiveReport.PageSettings.Margins.Left = _LeftMargin.Value
                AdjustReportWidth(_Report.ActiveReport)
            End If

            If _TopMargin.HasValue Then
                _Report.ActiveReport.PageSettings.Margins.Top = _TopMargin.Value
            End If

            Select Case rprResponse
                Case ReportPrepareResponse.Success

                    Select Case ToolKey
                        Case Tools.ToScreen.ToString
                            'Show report on screen.
                            Dim frmReportViewer As New frmRwViewer
                            frmReportViewer.DisableEmail = Me.DisableEmail
                            frmReportViewer.HelpNamespace = Me.HelpNamespace
                            frmReportViewer.ShowDlg(_Report.ActiveReport, _Report.ReportName)
                        Case Tools.ToPrinter.ToString
                            'Send report to printer.
                            _Report.ActiveReport.Run(True)
                            _Report.ActiveReport.Document.Printer.PrinterSettings = PrintDlg.PrinterSettings
                            Dim bolPrinted As Boolean = _Report.ActiveReport.Document.Print(False, True, False)
                            Me.TopMost = True
                        Case ReportOnly.PDF_File.ToString
                            Dim pdfExporter As New PdfExport
                            If PdfPassword <> "" Then
                                pdfExporter.Security.Encrypt = True
                                pdfExporter.Security.UserPassword = PdfPassword
                            End If
                            _Report.ActiveReport.Run()
                            pdfExporter.Export(_Report.ActiveReport.Document, _ExportFile)
                        Case ReportOnly.Export.ToString
                            _ExportForm.ActiveReport = _Report.ActiveReport
                            _ExportForm.ExportReport()
                        Case Tools.ExportReport.ToString
                            Dim frmExportReport As New frmRwExport

                            frmExportReport.ActiveReport = _Report.ActiveReport
                            frmExportReport.ReportName = _Report.ReportName
                            frmExportReport.ShowDialog(Me)
                            frmExportReport.Dispose()
                        Case Tools.Queue.ToString
                            If SaveReportToQueue(_Report) Then
                                FormBusy(False, "Report has been saved to the Queue.", True)
                            Else
                                FormBusy(False, "Unable to save report to the Queue.", True)
                            End If

                    End Select
                    ' With Restarting set, the prepared report stays in place so that
                    ' RestartReport can run it again.
                    If Not _Restarting Then
                        _Report.ActiveReport = _ReportClone.ActiveReportClone
                    End If
                ' With no data or a failed preparation, the user sees a message and the original
                ' layout is restored for the next attempt.
                Case ReportPrepareResponse.SuccessButNoData
                    FormBusy(False, "No data to report.", True)
                    _Report.ActiveReport = _ReportClone.ActiveReportClone
                Case ReportPrepareResponse.Failed
                    FormBusy(False, "Report failed to run.", True)
                    _Report.ActiveReport = _ReportClone.ActiveReportClone
            End Select

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Always clears the busy state and topmost, whichever branch ran or failed.
            FormBusy(False, "")
            If Me.TopMost Then Me.TopMost = False
        End Try
    End Sub
    ''' <summary>
    ''' Queues each sub-report first as its own entry, with the sub-report flag 1 and no
    ''' sub-heading, and gives the returned key to its wrapper's QueueKey. Then it queues the main
    ''' report with its sub-heading text. Only the main insert's result decides the return value.
    ''' </summary>
    Private Function SaveReportToQueue(ByVal oReport As clsRwReport) As Boolean
        Dim ssParams() As SqlClient.SqlParameter
        Dim intResults As Integer = 0
        For Each arsSection As DataDynamics.ActiveReports.Section In oReport.ActiveReport.Sections
            For Each arcControl As ARControl In arsSection.Controls
                If TypeOf (arcControl) Is DataDynamics.ActiveReports.SubReport Then
                    Dim asrControl As DataDynamics.ActiveReports.SubReport = CType(arcControl, DataDynamics.ActiveReports.SubReport)
                    Dim clsSubreportReport As New clsRwReport
                    clsSubreportReport.ActiveReport = asrControl.Report
                    Dim clsSubReport As New clsRwARSubreport(asrControl, -1, Nothing)
                    ssParams = New SqlClient.SqlParameter() _
                      {New SqlClient.SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey), _
                       New SqlClient.SqlParameter("@ReportKey", clsSubReport.SubreportKey), _
                       New SqlClient.SqlParameter("@SubHeading", ""), _
                       New SqlClient.SqlParameter("@ReportData", clsSubreportReport.ActiveReportToString), _
                       New SqlClient.SqlParameter("@Subreport", 1), _
                       New SqlClient.SqlParameter("@Script", asrControl.Report.Script)}
                    intResults = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(SU.Procedures.Insert.sp204RptBobQueueInsert.ToString, ssParams))
                    If intResults > 0 Then clsSubReport.QueueKey = intResults
                End If
            Next

        Next
        Dim strSubHeading As String = SubHeadingValue(oReport.ActiveReport)
        ssParams = New SqlClient.SqlParameter() _
          {New SqlClient.SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey), _
           New SqlClient.SqlParameter("@ReportKey", oReport.ReportKey), _
           New SqlClient.SqlParameter("@SubHeading", strSubHeading), _
           New SqlClient.SqlParameter("@ReportData", oReport.ActiveReportToString), _
           New SqlClient.SqlParameter("@Subreport", 0), _
           New SqlClient.SqlParameter("@Script", oReport.ActiveReport.Script)}
        intResults = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.ExecuteScalar(SU.Procedures.Insert.sp204RptBobQueueInsert.ToString, ssParams))

        Return intResults > 0

    End Function
    ''' <summary>
    ''' Returns the text of the first SubHeading text box found, scanning sections and controls in
    ''' order, or an empty string when there is none.
    ''' </summary>
    Private Function SubHeadingValue(ByVal oActiveReport As DataDynamics.ActiveReports.ActiveReport) As String
        For intSectionIndex As Integer = 0 To oActiveReport.Sections.Count - 1
            Dim arsSection As DataDynamics.ActiveReports.Section = oActiveReport.Sections(intSectionIndex)

            For intControlIndex As Integer = 0 To arsSection.Controls.Count - 1
                If TypeOf (arsSection.Controls(intControlIndex)) Is DataDynamics.ActiveReports.TextBox Then
                    Dim clsControl As New clsRwARTextBox(CType(arsSection.Controls(intControlIndex), DataDynamics.ActiveReports.TextBox), Nothing)
                    If clsControl.DataType = SU.RWDataTypes.SubHeading Then
                        Return clsControl.Text
                    End If
                End If
            Next
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Saves the current choices for this report as a dataset. RetrieveSettings later looks up its
    ''' tables by name: the selection row, MiscellaneousSettings, copies of each visible grid's
    ''' whole table, and one table per sub-report grid named after the grid. Renaming any of them
    ''' stops that part from being restored.
    ''' </summary>
    Private Sub SaveSettings()
        Try
            Dim dtsSettings As New DataSet("SavedSettings")

            ' The selection table is cloned, keeping its name, and holds only the chosen row.
            If txtReportSelection.Visible AndAlso txtReportSelection.SearchDataRow IsNot Nothing Then
                Dim dtSelection As DataTable = txtReportSelection.SearchDataView.Table.Clone
                Dim drwSelection As DataRow = dtSelection.NewRow

                EVDEREL.EVDERELData.CopyDataRow(txtReportSelection.SearchDataRow, drwSelection)
                dtSelection.Rows.Add(drwSelection)
                dtsSettings.Tables.Add(dtSelection)
            End If

            Dim dtMiscel As DataTable = New DataTable("MiscellaneousSettings")
            dtMiscel.Columns.Add(SU.Fields.Subheading1.ToString, GetType(String))
            dtMiscel.Columns.Add(SU.Fields.PrintNumbersRed.ToString, GetType(Boolean))
            dtMiscel.Columns.Add("IncludePageHeaderFooter", GetType(Boolean))
            dtMiscel.Rows.Add(New Object() {txtSubHeading.TextBoxText, chkNegatives.Checked, chkIncludePageHeader.Checked})
            dtsSettings.Tables.Add(dtMiscel)
            If grdVariables.Visible Then
                ' AcceptChanges is also called on the live tables, so their rows become Unchanged
                ' as well as the copies.
                grdVariables.DataView.Table.AcceptChanges()
                dtsSettings.Tables.Add(grdVariables.DataView.Table.Copy())
            End If
            If grdReportParameters.Visible Then
                grdReportParameters.DataView.Table.AcceptChanges()
                dtsSettings.Tables.Add(grdReportParameters.DataView.Table.Copy())
            End If

            If grdSorts.Visible Then
                grdSorts.DataView.Table.AcceptChanges()
                dtsSettings.Tables.Add(grdSorts.DataView.Table.Copy())
            End If

            If grdOptionalFields.Visible Then
                grdOptionalFields.DataView.Table.AcceptChanges()
                dtsSettings.Tables.Add(grdOptionalFields.DataView.Table.Copy())
            End If

            ' Only the rows each sub-report grid currently shows, meaning this selection number
            ' and not shared with the main grid, are saved.
            For Each scSubreportGrids As Windows.Forms.Control In grdReportParameters.Parent.Controls
                If scSubreportGrids.Name.StartsWith("SubReportGrid") Then
                    Dim csgSubReportGrid As SuGrid = CType(scSubreportGrids, SuGrid)
                    Dim dtSubreportCurrentValues As DataTable = csgSubReportGrid.DataView.Table.Clone
                    dtSubreportCurrentValues.TableName = csgSubReportGrid.Name

                    For Each CurrencValue As DataRowView In csgSubReportGrid.DataView
                        Dim drwSubReportGridCurrentValue As DataRow = dtSubreportCurrentValues.NewRow
                        CurrencValue.Row.AcceptChanges()
                        EVDEREL.EVDERELData.CopyDataRow(CurrencValue.Row, drwSubReportGridCurrentValue)
                        dtSubreportCurrentValues.Rows.Add(drwSubReportGridCurrentValue)
                    Next

                    dtsSettings.Tables.Add(dtSubreportCurrentValues)
                    csgSubReportGrid = Nothing
                End If
            Next

            dtsSettings.AcceptChanges()

            Dim ucrResults As NortaNix.UpdateResults = CType(Me.BusLayer, ReportWriter).RwSavedSettings(dtsSettings, Me.ParentKey)

            If ucrResults.ErrorNumber = 0 Then
                StatusMessage("Report settings saved.")
            Else
                StatusMessage("Error saving report settings.", True, ucrResults.ResultMessage)
            End If

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Reads back the XML saved by SaveSettings for this report and user. The selection is restored
    ''' first, so the grids are filtered to it before any values are copied. Rows are matched by
    ''' name and ReportSelectionNumber (sort sections by Caption alone). Only visible grids and rows
    ''' showing under the current filter are updated.
    ''' </summary>
    Private Sub RetrieveSettings()
        Try
            Dim dtsSavedSettings As DataSet = Me.BusLayer.GetDataSet(SU.Procedures.[Select].spEvderelSavedReportSettingGet.ToString, _
                                                                    New SqlClient.SqlParameter("@" & SU.Fields.ReportKey.ToString, Me.ParentKey), _
                                                                    New SqlClient.SqlParameter("@" & SU.Fields.CurrentUserKey.ToString, NortaNix.SystemSettings.CurrentUserKey))

            Dim strSavedSettings As String = EVDEREL.EVDERELStrings.StringValue(dtsSavedSettings, SU.Fields.UserValue.ToString)
            ' No saved XML means nothing to restore. Exit Try still runs the Finally block, which
            ' clears any busy state.
            If strSavedSettings = "" Then
                StatusMessage("There are no saved settings for this report.", True)
                Exit Try
            End If

            Dim dtsRetrievedSettings As DataSet = Nothing
            Dim intReportSelectionNumber As Integer

            FormBusy(True, "Retrieving Settings...")
            Dim stringReader As New IO.StringReader(strSavedSettings)

            dtsRetrievedSettings = New DataSet
            dtsRetrievedSettings.ReadXml(stringReader)
            stringReader.Close()
            stringReader.Dispose()
            If txtReportSelection.Visible Then
                If dtsRetrievedSettings.Tables.IndexOf(SU.Tables.tblRwReportSelection.ToString) >= 0 Then
                    ' The saved row fills the selection box, and its number is then set in the
                    ' same way as in LoadControls, before the grids are filtered again.
                    txtReportSelection.NewData(dtsRetrievedSettings.Tables(SU.Tables.tblRwReportSelection.ToString).Rows(0))
                    txtReportSelection.NewData(DBNull.Value, EVDEREL.EVDERELNumbers.IntegerValue(dtsRetrievedSettings, SU.Tables.tblRwReportSelection.ToString, SU.Fields.ReportSelectionNumber.ToString))
                    intReportSelectionNumber = UserReportSelection
                    GridFilter(intReportSelectionNumber)
                    SetControlLocations()
                End If
            End If

            txtSubHeading.NewData(EVDEREL.EVDERELStrings.StringValue(dtsRetrievedSettings, "MiscellaneousSettings", SU.Fields.Subheading1.ToString))
            chkNegatives.NewData(EVDEREL.EVDERELMisc.BooleanValue(dtsRetrievedSettings, "MiscellaneousSettings", SU.Fields.PrintNumbersRed.ToString))
            chkIncludePageHeader.NewData(EVDEREL.EVDERELMisc.BooleanValue(dtsRetrievedSettings, "MiscellaneousSettings", "IncludePageHeaderFooter"))

            If dtsRetrievedSettings.Tables.IndexOf("Variables") >= 0 And grdVariables.Visible Then
                Dim dctSavedVariables As DataView = New DataView(dtsRetrievedSettings.Tables("Variables"))

                For Each drwCurrentVariable As DataRowView In grdVariables.DataView
                    dctSavedVariables.RowFilter = SU.Fields.VariableName.ToString & "='" & _
                                                  EVDEREL.EVDERELStrings.StringValue(drwCurrentVariable.Row, SU.Fields.VariableName.ToString) & "' And " & _
                                                  SU.Fields.ReportSelectionNumber.ToString & "=" & EVDEREL.EVDERELNumbers.IntegerValue(drwCurrentVariable.Row, SU.Fields.ReportSelectionNumber.ToString).ToString
                    If dctSavedVariables.Count > 0 Then
                        drwCurrentVariable.Item(SU.Fields.Value.ToString) = dctSavedVariables.Item(0).Item(SU.Fields.Value.ToString)
                    End If
                Next
            End If

            If dtsRetrievedSettings.Tables.IndexOf(SU.Tables.tblReportParameterSelections.ToString) >= 0 And _
              grdReportParameters.Visible Then
                Dim dctSavedParameters As DataView = New DataView(dtsRetrievedSettings.Tables(SU.Tables.tblReportParameterSelections.ToString))

                For Each drwCurrentParameter As DataRowView In grdReportParameters.DataView
                    dctSavedParameters.RowFilter = SU.Fields.ReportParameterName.ToString & "='" & _
                                                   EVDEREL.EVDERELStrings.StringValue(drwCurrentParameter.Row, SU.Fields.ReportParameterName.ToString) & "' And " & _
                                                   SU.Fields.ReportSelectionNumber.ToString & "=" & EVDEREL.EVDERELNumbers.IntegerValue(drwCurrentParameter.Row, SU.Fields.ReportSelectionNumber.ToString).ToString
                    If dctSavedParameters.Count > 0 Then
                        drwCurrentParameter.Item(SU.Fields.UserFrom.ToString) = dctSavedParameters.Item(0).Item(SU.Fields.UserFrom.ToString)
                        drwCurrentParameter.Item(SU.Fields.UserTo.ToString) = dctSavedParameters.Item(0).Item(SU.Fields.UserTo.ToString)
                        drwCurrentParameter.Item(SU.Fields.UserDescription.ToString) = dctSavedParameters.Item(0).Item(SU.Fields.UserDescription.ToString)
                        drwCurrentParameter.Item(SU.Fields.SqlSelection.ToString) = dctSavedParameters.Item(0).Item(SU.Fields.SqlSelection.ToString)
                    End If
                Next
            End If

            If dtsRetrievedSettings.Tables.IndexOf(SU.Tables.tblRwReportSections.ToString) >= 0 And _
              grdSorts.Visible Then
                Dim dctSavedSorts As DataView = New DataView(dtsRetrievedSettings.Tables(SU.Tables.tblRwReportSections.ToString))

                ' Sort sections are matched by Caption only. The heading, page summary, page break
                ' and sort order are restored.
                For Each drwCurrentSort As DataRowView In grdSorts.DataView
                    dctSavedSorts.RowFilter = SU.Fields.Caption.ToString & "='" & _
                                              EVDEREL.EVDERELStrings.StringValue(drwCurrentSort.Row, SU.Fields.Caption.ToString) & "'"
                    If dctSavedSorts.Count > 0 Then
                        drwCurrentSort.Item(SU.Fields.SuppressHeading.ToString) = dctSavedSorts.Item(0).Item(SU.Fields.SuppressHeading.ToString)
                        drwCurrentSort.Item(SU.Fields.DisplayPageSummary.ToString) = dctSavedSorts.Item(0).Item(SU.Fields.DisplayPageSummary.ToString)
                        drwCurrentSort.Item(SU.Fields.PageBreakAfter.ToString) = dctSavedSorts.Item(0).Item(SU.Fields.PageBreakAfter.ToString)
                        drwCurrentSort.Item(SU.Fields.SortOrder.ToString) = dctSavedSorts.Item(0).Item(SU.Fields.SortOrder.ToString)
                    End If
                Next
            End If

            If dtsRetrievedSettings.Tables.IndexOf("OptionalFields") >= 0 And _
              grdOptionalFields.Visible Then
                Dim dctSaveOptionalFields As DataView = New DataView(dtsRetrievedSettings.Tables("OptionalFields"))

                For Each drwCurrentField As DataRowView In grdOptionalFields.DataView
                    dctSaveOptionalFields.RowFilter = SU.Fields.OptionalFieldName.ToString & "='" & _
                                                      EVDEREL.EVDERELStrings.StringValue(drwCurrentField.Row, SU.Fields.OptionalFieldName.ToString) & "' And " & _
                                                      SU.Fields.ReportSelectionNumber.ToString & "=" & EVDEREL.EVDERELNumbers.IntegerValue(drwCurrentField.Row, SU.Fields.ReportSelectionNumber.ToString).ToString
                    If dctSaveOptionalFields.Count > 0 Then
                        drwCurrentField.Item(SU.Fields.Displayed.ToString) = dctSaveOptionalFields.Item(0).Item(SU.Fields.Displayed.ToString)
                    End If
                Next
            End If

            ' Sub-report grids are found by their generated name, which is also the name of the
            ' table SaveSettings wrote for each one.
            For Each cControl As Windows.Forms.Control In grdReportParameters.Parent.Controls
                If cControl.Name.StartsWith("SubReportGrid") Then

                    Dim grdSubReportParameters As SuGrid = CType(cControl, SuGrid)

                    If dtsRetrievedSettings.Tables.IndexOf(grdSubReportParameters.Name) > 0 Then
                        Dim dctSavedParameters As DataView = New DataView(dtsRetrievedSettings.Tables(grdSubReportParameters.Name))

                        For Each drwCurrentParameter As DataRowView In grdSubReportParameters.DataView
                            dctSavedParameters.RowFilter = SU.Fields.ReportParameterName.ToString & "='" & _
                                                           EVDEREL.EVDERELStrings.StringValue(drwCurrentParameter.Row, SU.Fields.ReportParameterName.ToString) & "' And " & _
                                                           SU.Fields.ReportSelectionNumber.ToString & "=" & EVDEREL.EVDERELNumbers.IntegerValue(drwCurrentParameter.Row, SU.Fields.ReportSelectionNumber.ToString).ToString
                            If dctSavedParameters.Count > 0 Then
                                drwCurrentParameter.Item(SU.Fields.UserFrom.ToString) = dctSavedParameters.Item(0).Item(SU.Fields.UserFrom.ToString)
                                drwCurrentParameter.Item(SU.Fields.UserTo.ToString) = dctSavedParameters.Item(0).Item(SU.Fields.UserTo.ToString)
                                drwCurrentParameter.Item(SU.Fields.UserDescription.ToString) = dctSavedParameters.Item(0).Item(SU.Fields.UserDescription.ToString)
                                drwCurrentParameter.Item(SU.Fields.SqlSelection.ToString) = dctSavedParameters.Item(0).Item(SU.Fields.SqlSelection.ToString)
                            End If
                        Next
                    End If

                    grdSubReportParameters = Nothing

                End If
            Next

            ' Clears the busy state and reports success. Any exception is logged instead, and the
            ' Finally block clears the busy state.
            FormBusy(False, "Setting have been retrieved.")

        Catch exc As Exception
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Exit Sub
        Finally
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub
#End Region

End Class
