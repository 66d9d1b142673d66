' Maintains one BEDS report batch across tabbed pages (report options, deductions, pay codes, pay
' groups, an editable hierarchical grid and permitted values) and writes the edited data to
' tab-delimited report files. The report-options, deduction, pay-code and pay-group tabs get their
' business layers at load, while the edit and permitted-values data controls get theirs the first
' time their tab is selected. The save, cancel, new and validate overrides all route to whichever
' data control owns the active data group. Generating or importing data goes through the business
' layer and clears _EditLoaded, so the edit grid reloads on its next visit, and the report tools
' read that grid's rows to build employee, assignment and course lines. Option Compare Text makes
' the string comparisons here, such as tab keys and dialog tags, case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix
Imports System.Text
Imports System.IO
Imports JalnoRen.SasControls
Imports System.Reflection
Imports Infragistics.Win

<CLSCompliant(False)> Public Class frmPrIaBEDS
    Inherits frmPrMaint
    ''' <summary>
    ''' Set by ModuleSpecificOptions just before it switches to the edit tab after a failed
    ''' validation, so SelectedTabChanged skips its own load and busy message for that one switch;
    ''' SelectedTabChanged clears it again after handling the edit case.
    ''' </summary>
    Private _ShowErrors As Boolean = False
    ''' <summary>
    ''' True once dcEdit has finished loading (dcEdit_EditAdditional sets it). Generate,
    ''' ImportBedsReport and a declined save on the edit tab clear it, so the next visit to the edit
    ''' tab or the next BEDS report request searches the grid again instead of reusing the earlier
    ''' rows.
    ''' </summary>
    Private _EditLoaded As Boolean = False


#Region "Form and Control Events"

    ''' <summary>
    ''' Only the four tabs whose data is needed from the start are wired here; the edit and
    ''' permitted-values tabs are wired later by SetTabBusinessLayer when first selected.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Return

        Try
            txtFieldID.Tag = "BEDS"
            ' Builds the fixed value lists for the deduction and pay-code grids and for the
            ' generate-option combo.
            SetReferenceTables()
            SetBusinessLayer(tpReportOptions, tpReportOptions.Tab.Key)
            SetBusinessLayer(tpDeductions, tpDeductions.Tab.Key)
            SetBusinessLayer(tpPayCodes, tpPayCodes.Tab.Key)
            SetBusinessLayer(tpPayGroups, tpPayGroups.Tab.Key)
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
#End Region

#Region "Form and Base Class Method Overrides"

    ' Called to fill the form
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Points the main data control at the report-options group and loads the record whose key
        ' equals FormKey, passed as the single parameter named "@" plus Fields.BEDSKey.
        Try
            If DesignMode Then
                Return
            End If
            dcMainDataControl.MainDataGroup = tpReportOptions.Tab.Key
            dcMainDataControl.DataGroup = tpReportOptions.Tab.Key
            Me.SelectParameters = New System.Data.SqlClient.SqlParameter() {New SqlParameter("@" & Fields.BEDSKey.ToString, FormKey)}
            dcMainDataControl.DataFind()

            ' Enable the HR options only if the customer has the HR module.
            Dim bolHRModule As Boolean = SystemSettings.CustomerHasModule(LookUpValues.Modules.HumanResources.ToString, False)
            ' These two checkboxes also decide, in Transfer, whether the folder and highest-degree
            ' fields are passed on; disabling them leaves their checked state as it was.
            chkHrFolder.Enabled = bolHRModule
            chkHrHigestDegree.Enabled = bolHRModule
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Finally records the load flag and clears the busy state even when the search throws,
            ' so EntryIdTextBoxGotFocusSkip reads bolFormDataIsLoaded as the caller passed it.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Validation follows the active data group: the edit and permitted-values tabs have their own
    ''' data controls, so their DataValidate replaces the base check, which covers the tabs bound to
    ''' dcMainDataControl.
    ''' </summary>
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean

        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                Return dcEdit.DataValidate()
            Case tpPermittedValues.Tab.Key
                Return dcPermittedValues.DataValidate()
            Case Else
                Return MyBase.DataIsValid(ValidationToolTip, StatusMessage)
        End Select

    End Function

    ''' <summary>
    ''' After the base prompt, a No on the edit tab means grid edits are being discarded; clearing
    ''' _EditLoaded makes SelectedTabChanged or the BEDS report tool run dcEdit.DataFind again
    ''' rather than keep the abandoned values.
    ''' </summary>
    Protected Overrides Function SaveChangesQuestion(ByVal bolAsk As Boolean, ByVal strHeading As String, ByVal strQuestion As String) As DialogResult
        Dim intReturn As DialogResult = MyBase.SaveChangesQuestion(bolAsk, strHeading, strQuestion)
        If intReturn = Windows.Forms.DialogResult.No And dcMainDataControl.DataGroup = tpEdit.Tab.Key Then
            _EditLoaded = False
        End If
        Return intReturn
    End Function

    ''' <summary>
    ''' Saves go to the data control that owns the active group; the edit and permitted-values cases
    ''' save every pending row through DataSaveAll and report back through their SaveDone handlers,
    ''' while other groups use the base save and return its result.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Try
            FormBusy(True, "Saving...")
            Select Case dcMainDataControl.DataGroup
                Case tpEdit.Tab.Key
                    dcEdit.DataSaveAll()
                Case tpPermittedValues.Tab.Key
                    dcPermittedValues.DataSaveAll()
                Case Else
                    Return MyBase.DataSave(Clear)
            End Select
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Import reads a BEDS report file the user picks, Import2 reads the fixed permitted-values
    ''' file; other tool keys do nothing here.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case Tools.Import.ToString
                ImportBedsReport()
            Case Tools.Import2.ToString
                ImportPermittedValues()
        End Select
    End Sub

    ' If Cancel is pushed, if the Permitted Values tab is active, reset grid selection
    ' in case the user modified values in that tab
    Protected Overrides Sub RecordCancel()
        ' Cancel reloads rather than undoes: the edit grid is searched again, the permitted-values
        ' grid is refetched for the current field, and other groups re-run the main search, so
        ' unsaved edits in the active grid are dropped.
        Try
            Select Case dcMainDataControl.DataGroup
                Case tpEdit.Tab.Key
                    dcEdit.DataFind()
                Case tpPermittedValues.Tab.Key
                    FilterPermittedValues()
                Case Else
                    dcMainDataControl.DataFind()
            End Select
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' New does nothing on the edit tab. On the permitted-values tab it clears the field selector,
    ''' so FilterPermittedValues sees a null key, hides the grid and starts a new empty record.
    ''' </summary>
    Protected Overrides Sub RecordNew(ByVal ToolKey As String)
        Try
            Select Case dcMainDataControl.DataGroup
                Case tpEdit.Tab.Key
                    Return
                Case tpPermittedValues.Tab.Key
                    txtFieldID.NewData()
                    FilterPermittedValues()
                Case Else
                    MyBase.RecordNew(ToolKey)
            End Select
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ' Fiscal year end is a crappy screen, so I'll set the dates
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Only the fiscal year end is entered; the dates run from July 1 of the prior year to June
        ' 30 of that year. For a fiscal year end of 2024, BeginDate becomes 7/1/2023 and EndDate
        ' 6/30/2024, both written into the main edit row before it is saved.
        Try
            dcMainDataControl.EditDataRow(Fields.BeginDate.ToString) = CDate("7/1/" & (txtFiscalYearEnd.TextBoxValue - 1).ToString)
            dcMainDataControl.EditDataRow(Fields.EndDate.ToString) = CDate("6/30/" & txtFiscalYearEnd.TextBoxValue)
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Form Specific Methods"

    ''' <summary>
    ''' Runs the report-generation stored procedure for the current user and the chosen option.
    ''' Pending changes are saved first unless the edit tab is active, and Cancel at that prompt
    ''' stops the run; a missing option flags the combo and brings the report-options tab forward
    ''' instead of generating.
    ''' </summary>
    Protected Sub Generate()
        ' Declared with upper bound 1, so it holds two parameters at indexes 0 and 1.
        Dim SqlParameters(1) As SqlParameter
        Dim result As UpdateResults

        Try
            If tcBeds.ActiveTab.Key <> tpEdit.Tab.Key Then
                If MaintSave(True, True, False) = DialogResult.Cancel Then
                    Return
                End If
            End If

            If txtGenerateOption.PrimaryKeyValue Is DBNull.Value Then
                txtGenerateOption.ValidationChange("Invalid data", "", ValidationCodes.NotAValue, True)
                If tcBeds.ActiveTab.Key <> tpReportOptions.Tab.Key Then
                    tcBeds.SelectedTab = tpReportOptions.Tab
                End If
                Return
            End If

            FormBusy(True, "Generating report...")

            ' The edit data set and grid source are dropped before the procedure runs, so the grid
            ' no longer holds the earlier rows while the data is rebuilt.
            dcEdit.EditDataSet = Nothing
            grdEdit.DataSource = Nothing
            SqlParameters(0) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
            ' Sends the OptionID of the chosen row, such as "Update", not its display text.
            SqlParameters(1) = New SqlParameter("@GenerateOption", EVDEREL.EVDERELStrings.ToString(txtGenerateOption.PrimaryKeyValue))
            result = BusLayer.AsyncExecuteStoredProcedure(Procedures.Process.BEDSReport.ToString, SqlParameters)

            ' Cleared whatever the outcome, so a later visit to the edit tab reloads; only when
            ' the run succeeds with the edit tab already showing is the grid reinitialized and
            ' searched at once.
            _EditLoaded = False
            If result.ErrorNumber = 0 Then
                If tcBeds.ActiveTab Is tpEdit.Tab Then
                    grdEdit.Initialized = False
                    dcEdit.DataFind()
                End If
                StatusMessage("Data was generated successfully.")
            Else
                ' On failure the busy state ends before the message is shown; on success or after
                ' an exception the Finally block ends it instead.
                FormBusy(False)
                StatusMessage("Generate was unsuccessful", True, result.ResultMessage)
            End If

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then
                FormBusy(False)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Wires the target tab's data control before the base class processes the change, so the edit
    ''' and permitted-values tabs have a business layer by the time SelectedTabChanged loads their
    ''' data. The base handler sits in Finally, so it runs even if wiring fails; nothing happens
    ''' before the form has loaded.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        If Not Loaded Then Return
        Try
            SetTabBusinessLayer(e.Tab.Key)
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            MyBase.SelectedTabChanging(sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Once-per-control setup: a data control whose BusLayer is still Nothing gets both groups set
    ''' to its tab key, shares the form's BusLayer and has SetBusinessLayer applied to its tab page.
    ''' Later calls find BusLayer set and do nothing, and other tab keys are ignored.
    ''' InDataEditEvents is raised for the duration of the setup.
    ''' </summary>
    Private Sub SetTabBusinessLayer(ByVal TabKey As String)
        Try
            Select Case TabKey
                Case tpPermittedValues.Tab.Key
                    If dcPermittedValues.BusLayer Is Nothing Then
                        dcPermittedValues.InDataEditEvents = True
                        dcPermittedValues.DataGroup = tpPermittedValues.Tab.Key
                        dcPermittedValues.MainDataGroup = tpPermittedValues.Tab.Key
                        dcPermittedValues.BusLayer = BusLayer
                        SetBusinessLayer(tpPermittedValues, tpPermittedValues.Tab.Key)
                        dcPermittedValues.InDataEditEvents = False
                    End If
                Case tpEdit.Tab.Key
                    If dcEdit.BusLayer Is Nothing Then
                        dcEdit.InDataEditEvents = True
                        dcEdit.DataGroup = tpEdit.Tab.Key
                        dcEdit.MainDataGroup = tpEdit.Tab.Key
                        dcEdit.BusLayer = BusLayer
                        SetBusinessLayer(tpEdit, tpEdit.Tab.Key)
                        dcEdit.InDataEditEvents = False
                    End If
            End Select
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Adjusts toolbar tools and loads data per tab: report options shows neither Save-and-Clear
    ''' nor Print Grid, the permitted-values tab shows both, and the other tabs show Print Grid
    ''' only.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        If Not Loaded Then Exit Sub

        Select Case e.Tab.Key
            Case tpReportOptions.Tab.Key
                barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
            Case tpEdit.Tab.Key
                ' When ModuleSpecificOptions has already run DataFind and validated the grid
                ' before switching here, _ShowErrors skips the reload and busy message for this
                ' one switch.
                If Not _ShowErrors Then
                    FormBusy(True, "Loading...")
                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    ExportableGrid = grdEdit
                    ' The busy state started above is ended by dcEdit_EditAdditional, which
                    ' handles dcEdit's load events and ends busy in its Finally; when the grid is
                    ' already loaded there is no search, so busy ends here.
                    If Not _EditLoaded Then
                        grdEdit.Initialized = False
                        dcEdit.DataFind()
                    Else
                        FormBusy(False, "")
                    End If
                End If
                _ShowErrors = False
            Case tpPermittedValues.Tab.Key
                mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = True
                ' Each visit starts with no field selected, so FilterPermittedValues hides the
                ' grid until the user picks one.
                txtFieldID.NewData()
                FilterPermittedValues()
            Case Else
                barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
        End Select

        ' The tab switch itself is not a data change, so the flag is cleared to keep it from
        ' counting as an unsaved edit.
        dcMainDataControl.DataIsChanged = False

    End Sub

    ''' <summary>
    ''' Prints the grid of the selected tab; the report-options tab and any tab not listed print
    ''' nothing.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Try
            Select Case tcBeds.SelectedTab.Key
                Case tpDeductions.Tab.Key
                    PrintGrid(grdDeducts)
                Case tpPayCodes.Tab.Key
                    PrintGrid(grdPayCodes)
                Case tpPayGroups.Tab.Key
                    PrintGrid(grdPayGroups)
                Case tpEdit.Tab.Key
                    PrintGrid(grdEdit)
                Case tpPermittedValues.Tab.Key
                    PrintGrid(grdPermittedValues)
            End Select
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads permitted values from the file IA_BEDS.AR in the application's startup folder through
    ''' the Payroll business layer; the CType cast throws if BusLayer is not that type. Pending
    ''' changes are offered for saving only when another tab is active, and Cancel there or No at
    ''' the confirmation stops the import.
    ''' </summary>
    Private Sub ImportPermittedValues()
        Dim result As UpdateResults

        Try
            If tcBeds.ActiveTab.Key <> tpPermittedValues.Tab.Key Then
                If MaintSave(True, False, False) = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            If MessageBox.Show("Do you want to import Permitted Values?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If

            FormBusy(True, "Importing Permitted Values...")
            result = CType(BusLayer, JalnoRen.Business.Payroll).BEDSImportPermittedValues(IO.Path.Combine(Application.StartupPath, "IA_BEDS.AR"))
            FormBusy(False, "")
            If result.ErrorNumber = 0 Then
                StatusMessage("Data was imported successfully.")
            Else
                StatusMessage("Import was unsuccessful", True, result.ResultMessage)
            End If
            ' Only a visible permitted-values grid is refreshed now; SelectedTabChanged refilters
            ' on the next visit anyway.
            If tcBeds.ActiveTab.Key = tpPermittedValues.Tab.Key Then
                FilterPermittedValues()
            End If
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' When the field selector gains focus while permitted-value edits are pending, those edits are
    ''' offered for saving before another field is picked. The static bolFilter blocks re-entry
    ''' while an earlier call is still running, and Finally resets it even after the early return.
    ''' </summary>
    Private Sub txtFieldID_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFieldID.TextBoxGotFocus
        Static bolFilter As Boolean
        If bolFilter Then Return
        Try
            bolFilter = True
            If EntryIdTextBoxGotFocusSkip() Then
                Return
            End If

            MaintSave(True, False, False)
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            bolFilter = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns True, skipping the save offer, in design mode, during data edit or save events,
    ''' before data has loaded, while closing or cancelling, or when the field selector is empty or
    ''' the permitted values are unchanged. Only a loaded, idle form with a chosen field and edited
    ''' permitted values reaches MaintSave.
    ''' </summary>
    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean
        Return DesignMode _
            OrElse dcMainDataControl.InDataEditEvents _
            OrElse dcMainDataControl.InDataSaveEvents _
            OrElse Not bolFormDataIsLoaded _
            OrElse FormIsClosing _
            OrElse FormCanceled _
            OrElse (txtFieldID.TextBoxText = "" _
            Or Not dcPermittedValues.DataIsChanged)
    End Function

    ' Filter the permitted values when the combo's value changes.
    Private Sub txtFieldID_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFieldID.TextBoxValidated
        FilterPermittedValues()
    End Sub
    ''' <summary>
    ''' Reloads the permitted-values grid for the field chosen in txtFieldID. With no field chosen,
    ''' the grid is hidden and dcPermittedValues starts a new record. Otherwise the field's key
    ''' becomes the BatchKey and its text, with spaces removed, is the search value, so "Pay Code"
    ''' is searched as "PayCode".
    ''' </summary>
    Private Sub FilterPermittedValues()
        Try
            ' Reset first, so whichever branch runs, the grid starts from an uninitialized state.
            grdPermittedValues.Initialized = False
            If txtFieldID.PrimaryKeyValue Is DBNull.Value Then
                grdPermittedValues.Visible = False
                dcPermittedValues.DataNew()
            Else
                dcPermittedValues.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(txtFieldID.PrimaryKeyValue)
                dcPermittedValues.EditDataSet = BusLayer.GetDataSet(Procedures.Search.Translations.ToString, "@" & Fields.TranslationField.ToString, txtFieldID.TextBoxText.Replace(" ", ""))
                grdPermittedValues.DataView = New DataView(dcPermittedValues.EditDataSet.Tables(0))
                ' The ValueID column length is set from the TranslationSize value of the field's
                ' search row.
                grdPermittedValues.ColumnLength(Fields.ValueID.ToString, EVDEREL.EVDERELNumbers.IntegerValue(txtFieldID.SearchDataRow, Fields.TranslationSize.ToString), 0)
                grdPermittedValues.ColumnHide(Fields.StandardAction.ToString, True)
                grdPermittedValues.Visible = True
            End If
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Filtering loads data but is not an edit, so both change flags are cleared even if
            ' loading failed; this also makes EntryIdTextBoxGotFocusSkip skip the save offer until
            ' the user edits again.
            dcPermittedValues.DataIsChanged = False
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

    ''' <summary>
    ''' After a permitted-values save, the shared SaveDone reports the outcome and the grid is
    ''' refetched for the same field so it shows what was stored.
    ''' </summary>
    Private Sub dcPermittedValues_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcPermittedValues.SaveDone
        Try
            SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
            FilterPermittedValues()
            dcMainDataControl.DataIsChanged = False
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the fixed lookup lists. Each grid list pairs a ColumnNumber with a label for its
    ''' grid's BenefitType column, for example 3 with "Health" for deductions; the pay-type list is
    ''' bound to the BenefitType column of grdPayCodes. AcceptChanges leaves the added rows in the
    ''' unchanged state.
    ''' </summary>
    Private Sub SetReferenceTables()
        Try
            Dim dtBenefits As New DataTable("Benefits")
            dtBenefits.Columns.Add(New DataColumn("ColumnNumber", GetType(Int32)))
            dtBenefits.Columns.Add(New DataColumn("BenefitType", GetType(String)))
            dtBenefits.Rows.Add(1, "Retirement")
            dtBenefits.Rows.Add(2, "Annuities (AEA Only)")
            dtBenefits.Rows.Add(3, "Health")
            dtBenefits.Rows.Add(4, "Other")
            dtBenefits.AcceptChanges()
            grdDeducts.ColumnDataViewSet(Fields.BenefitType.ToString, dtBenefits.DefaultView)

            Dim dtPayType As New DataTable("PayType")
            dtPayType.Columns.Add(New DataColumn("ColumnNumber", GetType(Int32)))
            dtPayType.Columns.Add(New DataColumn("PayType", GetType(String)))
            dtPayType.Rows.Add(1, "Base Compensation")
            dtPayType.Rows.Add(2, "Extra Compensation")
            dtPayType.Rows.Add(3, "Bonus Pay (AEA Only)")
            dtPayType.Rows.Add(4, "Professional Development")
            dtPayType.Rows.Add(5, "Teacher Salary Supplement")
            dtPayType.Rows.Add(6, "Other Benefits")
            dtPayType.AcceptChanges()
            grdPayCodes.ColumnDataViewSet(Fields.BenefitType.ToString, dtPayType.DefaultView)

            ' The combo shows the GenerateOption text and hides OptionID, whose value Generate
            ' sends as @GenerateOption; with no row chosen PrimaryKeyValue is DBNull, and Generate
            ' refuses to run.
            Dim dtGenerateOption As New DataTable("GenerateOptions")
            dtGenerateOption.Columns.Add(New DataColumn("OptionID", GetType(String)))
            dtGenerateOption.Columns.Add(New DataColumn("GenerateOption", GetType(String)))
            dtGenerateOption.Rows.Add("CreateNew", "Create Blank BEDS Report with Active Employees")
            dtGenerateOption.Rows.Add("Regenerate", "Regenerate Demographic Values with Active Employees")
            dtGenerateOption.Rows.Add("Update", "Update Current Demographic Values")
            With txtGenerateOption
                .ValueMember = "OptionID"
                .DisplayMember = "GenerateOption"
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(dtGenerateOption)
                .ColumnHide("OptionID", True)
            End With
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' dlgSave.Tag, set by ModuleSpecificOptions before the save dialog is shown, picks between the
    ''' BEDS file and the salary-only file; any other tag writes nothing.
    ''' </summary>
    Protected Overrides Sub ExportGrid(ByVal FileName As String, ByVal GridToExport As SasControls.SuGrid)
        Select Case dlgSave.Tag.ToString
            Case "BEDS"
                CreateBEDSReport(dlgSave.FileName)
            Case "Salary"
                CreateSalaryReport()
        End Select
    End Sub

    ''' <summary>
    ''' Writes the BEDS report as tab-delimited lines built from the hierarchical edit grid, with
    ''' employees in the top band, assignments below them and courses below those. One TH header
    ''' line leads and one TT trailer closes the file with the total line count. Between them, each
    ''' employee with course data yields one D line, one P line for each assignment that has course
    ''' rows, and one A line for each course.
    ''' </summary>
    Private Sub CreateBEDSReport(ByVal FileName As String)
        Dim fsReturn As FileStream
        Dim intEmployeeCount As Integer
        Dim intTotalLines As Integer
        Dim sbData As StringBuilder
        Dim strDelimitter, strReleaseYear, strPrgGrp As String
        Dim rowEmpl, rowAssng As UltraWinGrid.UltraGridRow
        Dim rowEmplChild, rowAssngChild As UltraWinGrid.UltraGridChildBand

        Try
            FormBusy(True, "Creating BEDS Report File...")
            ' File.Create makes the target or empties an existing one and is closed at once, so
            ' the StreamWriter below opens a file that already exists.
            fsReturn = File.Create(FileName)
            fsReturn.Close()
            intEmployeeCount = 0
            Using swWriter As New IO.StreamWriter(FileName)
                strDelimitter = vbTab

                ' ------------------- TH1 record
                strReleaseYear = EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, Fields.PRIA_BEDS_SystemKey.ToString)
                ' Starts at 2 to count the TH and TT lines up front. For one employee with one
                ' assignment of two courses, the file is TH, D, P, A, A, TT, and the count reaches
                ' 2 + 1 + 1 + 2 = 6, the value written on the TT line.
                intTotalLines = 2
                sbData = New StringBuilder("TH")
                ' The header carries today's date as MM/dd/yyyy, the current time as HH:mm:ss and
                ' the release year read from the main edit row.
                sbData.Append(strDelimitter & Date.Today.ToString("MM/dd/yyyy") & strDelimitter & Date.Now.ToString("HH:mm:ss"))
                sbData.Append(strDelimitter & strReleaseYear)
                swWriter.WriteLine(sbData.ToString)

                ' ------------------- D3, A2, and P1 records
                For Each rowEmpl In grdEdit.Rows
                    ' Employees with no child rows, or whose assignments have no course rows,
                    ' write nothing and are counted in intEmployeeCount for the closing message.
                    If rowEmpl.HasChild Then
                        strPrgGrp = ""
                        For Each rowEmplChild In rowEmpl.ChildBands
                            For Each rowAssng In rowEmplChild.Rows
                                ' Only assignments with course rows produce output; other
                                ' assignments are passed over and do not add to the omitted count
                                ' when a sibling assignment wrote lines.
                                If rowAssng.HasChild Then
                                    ' strPrgGrp serves both as the sign that the D line has been
                                    ' written and as the program-group value repeated in every P
                                    ' and A line for this employee.
                                    If strPrgGrp = "" Then
                                        ' Only one D3 record for the employee
                                        strPrgGrp = rowEmpl.Cells(Fields.ReportingCategory.ToString).Text
                                        sbData = New StringBuilder("D")
                                        sbData.Append(strDelimitter & strPrgGrp & strDelimitter & strReleaseYear)
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.LastName.ToString).Text)
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.FirstName.ToString).Text)
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.MiddleName.ToString).Text)
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.Suffix.ToString).Text)
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.Gender.ToString).Value.ToString)
                                        ' Math.Abs makes a negative flag value positive, so a flag
                                        ' held as -1 is written as 1, while 0 stays 0.
                                        sbData.Append(strDelimitter & Math.Abs(EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells("Hispanic/Latino").Value)).ToString)
                                        sbData.Append(strDelimitter & Math.Abs(EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells("AmericanIndianOrAlaskanNative").Value)).ToString)
                                        sbData.Append(strDelimitter & Math.Abs(EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells("Asian").Value)).ToString)
                                        sbData.Append(strDelimitter & Math.Abs(EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells("BlackOrAfricanAmerican").Value)).ToString)
                                        sbData.Append(strDelimitter & Math.Abs(EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells("NativeHawaiianOrOtherPacificIslander").Value)).ToString)
                                        sbData.Append(strDelimitter & Math.Abs(EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells("White").Value)).ToString)
                                        ' A missing or invalid birth date leaves the field empty
                                        ' but keeps its tab, so later columns stay in position.
                                        If EVDEREL.EVDERELDates.IsDate(rowEmpl.Cells(Fields.DateOfBirth.ToString).Value) Then
                                            sbData.Append(strDelimitter & EVDEREL.EVDERELDates.Format(rowEmpl.Cells(Fields.DateOfBirth.ToString).Value, "MM/dd/yyyy"))
                                        Else
                                            sbData.Append(strDelimitter)
                                        End If
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.Sex.ToString).Value.ToString)
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.GeneratePrimaryGradeLevel.ToString).Text)
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.Subject.ToString).Text)
                                        sbData.Append(strDelimitter & rowEmpl.Cells(Fields.CaseLoad.ToString).Text)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.ReportedDays.ToString).Value).ToString)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.StartDate.ToString).Value).ToString)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.AltReportingDays.ToString).Value).ToString)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.AltStartDate.ToString).Value).ToString)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.Degree.ToString).Value).ToString)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.YearsState.ToString).Value).ToString)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.YearsDistrict.ToString).Value).ToString)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.BaseSalary.ToString).Value).ToString)
                                        sbData.Append(strDelimitter & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.TotalSalary.ToString).Value).ToString)
                                        swWriter.WriteLine(sbData.ToString)
                                        intTotalLines += 1
                                    End If
                                    ' One P line per assignment, written before that assignment's
                                    ' A lines, carrying building code, Efyear and BuildFund from
                                    ' the assignment row.
                                    sbData = New StringBuilder("P")
                                    sbData.Append(strDelimitter & strPrgGrp)
                                    sbData.Append(strDelimitter & rowAssng.Cells(Fields.BldgCode.ToString).Value.ToString)
                                    sbData.Append(strDelimitter & rowAssng.Cells(Fields.Efyear.ToString).Value.ToString)
                                    sbData.Append(strDelimitter & rowAssng.Cells(Fields.BuildFund.ToString).Value.ToString)
                                    swWriter.WriteLine(sbData.ToString)
                                    intTotalLines += 1
                                    For Each rowAssngChild In rowAssng.ChildBands
                                        For Each rowCourse As UltraWinGrid.UltraGridRow In rowAssngChild.Rows
                                            ' There can be several A2 (course) records
                                            sbData = New StringBuilder("A")
                                            sbData.Append(strDelimitter & strPrgGrp)
                                            sbData.Append(strDelimitter & rowAssng.Cells(Fields.BldgCode.ToString).Value.ToString)
                                            sbData.Append(strDelimitter & rowAssng.Cells(Fields.Efyear.ToString).Value.ToString)
                                            sbData.Append(strDelimitter & rowCourse.Cells(Fields.CourseID.ToString).Text)
                                            sbData.Append(strDelimitter & rowCourse.Cells(Fields.SectionID.ToString).Value.ToString)
                                            ' Flag columns go through BooleanValue and are written
                                            ' as "1" or "0".
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Fte.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.ScoredFlag.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.AdvCourse.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.RemMath.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.RemRead.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.LimitEng.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Gifted.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.none.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.lcme.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Cams.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Idea.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Telec.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Single.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Multiple.ToString))
                                            sbData.Append(strDelimitter & rowCourse.Cells(Fields.Percent.ToString).Text)
                                            sbData.Append(strDelimitter & rowCourse.Cells(Fields.AmeiNat.ToString).Value.ToString)
                                            sbData.Append(strDelimitter & rowCourse.Cells(Fields.AmeiNat1.ToString).Text)
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Ell.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Aea.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Noneaea.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Noone.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Settlement.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Autism.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Bd.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.HlthImp.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.Oi.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.SpLearn.ToString))
                                            sbData.Append(strDelimitter & BooleanValue(rowCourse, Fields.SpecLan.ToString))
                                            swWriter.WriteLine(sbData.ToString)
                                            intTotalLines += 1
                                        Next
                                    Next

                                End If
                            Next
                        Next
                        ' An employee who has child rows but no assignment with course rows never
                        ' set strPrgGrp, so they are counted as omitted.
                        If strPrgGrp = "" Then ' No program data, so no D3 or P1 records
                            intEmployeeCount += 1
                        End If
                    Else ' No assignment data at all, so no D3 or P1 records
                        intEmployeeCount += 1
                    End If
                Next
                ' The trailer count includes the header and the trailer itself; see the worked
                ' example at intTotalLines.
                sbData = New StringBuilder("TT")
                sbData.Append(strDelimitter & intTotalLines.ToString)
                swWriter.WriteLine(sbData.ToString)
                swWriter.Close()
            End Using
            FormBusy(False, "")

            StatusMessage(FileName & " has been created.")
            ' The omitted-records message appears only after the file has been written, and only
            ' when at least one employee was skipped.
            If intEmployeeCount > 0 Then
                MessageBox.Show(intEmployeeCount.ToString & " record(s) were omitted due to no program and assignment information.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Writes the salary-only file: one tab-delimited line per top-level employee row of the edit
    ''' grid, starting with the release year, with no header or trailer lines. If the edit tab's
    ''' group is not active, the edit control is wired and searched first, and Application.DoEvents
    ''' lets pending UI messages run before the rows are read.
    ''' </summary>
    Private Sub CreateSalaryReport()
        Try
            Dim fsReturn As FileStream
            Dim strFileName, strReleaseYear As String
            Dim rowEmpl As UltraWinGrid.UltraGridRow
            Dim sbData As StringBuilder

            Try
                FormBusy(True, "Creating Salary Report File...")
                fsReturn = File.Create(dlgSave.FileName)
                fsReturn.Close()
                If dcMainDataControl.DataGroup <> tpEdit.Tab.Key Then
                    SetTabBusinessLayer(tpEdit.Tab.Key)
                    dcEdit.DataFind()
                    Application.DoEvents()
                End If

                Using swWriter As New IO.StreamWriter(dlgSave.FileName)
                    ' --------------- Fields
                    strFileName = vbTab
                    strReleaseYear = EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, Fields.PRIA_BEDS_SystemKey.ToString)
                    ' strFileName holds the tab delimiter here, not a file name, and separates
                    ' every field on the line.
                    For Each rowEmpl In grdEdit.Rows
                        sbData = New StringBuilder()
                        sbData.Append(strReleaseYear & strFileName & rowEmpl.Cells(Fields.ReportingCategory.ToString).Text)
                        sbData.Append(strFileName & rowEmpl.Cells(Fields.Suffix.ToString).Text)
                        sbData.Append(strFileName & rowEmpl.Cells(Fields.MiddleName.ToString).Text)
                        sbData.Append(strFileName & rowEmpl.Cells(Fields.CaseLoad.ToString).Text)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.ReportedDays.ToString).Value).ToString)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.StartDate.ToString).Value).ToString)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.AltReportingDays.ToString).Value).ToString)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.AltStartDate.ToString).Value).ToString)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.Degree.ToString).Value).ToString)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.YearsState.ToString).Value).ToString)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.YearsDistrict.ToString).Value).ToString)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.BaseSalary.ToString).Value).ToString)
                        sbData.Append(strFileName & EVDEREL.EVDERELNumbers.IntegerValue(rowEmpl.Cells(Fields.TotalSalary.ToString).Value).ToString)
                        swWriter.WriteLine(sbData.ToString)
                    Next
                    swWriter.Close()
                End Using
                FormBusy(False, "")
                StatusMessage(dlgSave.FileName & " has been created.")

            Catch Ex As Exception
                LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
            End Try
        Finally
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns "1" when EVDERELMisc.ToBoolean reads the cell as true and "0" otherwise, for the
    ''' flag columns of the A lines.
    ''' </summary>
    Private Function BooleanValue(ByVal rowAssng As UltraWinGrid.UltraGridRow, ByVal ColumnKey As String) As String
        If EVDEREL.EVDERELMisc.ToBoolean(rowAssng.Cells(ColumnKey).Value) Then
            Return "1"
        Else
            Return "0"
        End If
    End Function

    ''' <summary>
    ''' Imports a BEDS report file the user picks, through the Payroll business layer, passing
    ''' HelpNamespace along with the path. Pending changes are always offered for saving first;
    ''' Cancel, No at the confirmation, or closing the file dialog without a file stops before
    ''' anything is imported.
    ''' </summary>
    Private Sub ImportBedsReport()
        Dim dlgFind As OpenFileDialog
        Dim Result As UpdateResults

        Try
            If MaintSave(True, False, False) = DialogResult.Cancel Then
                Exit Sub
            End If

            If MessageBox.Show("Do you want to import the BEDS report?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If

            dlgFind = New OpenFileDialog
            dlgFind.ShowDialog()
            If dlgFind.FileName > "" Then
                FormBusy(True, "Importing the BEDS Report...")
                ' Cleared before importing, so the edit grid reloads on its next visit even when
                ' the import fails.
                _EditLoaded = False
                Result = CType(BusLayer, JalnoRen.Business.Payroll).BEDSImportReport(dlgFind.FileName, HelpNamespace)
                FormBusy(False, "")

                Select Case Result.ErrorNumber
                    Case 0
                        StatusMessage("Data was imported successfully.")
                        ' A successful import may still return a message, which is shown in a
                        ' message box; on failure the message goes to the status area instead.
                        If Result.ResultMessage > "" Then
                            MessageBox.Show(Result.ResultMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Case Else
                        StatusMessage("Import was unsuccessful", True, Result.ResultMessage)
                End Select
                ' Only an active edit tab is refreshed now; otherwise _EditLoaded being False
                ' defers the reload to the next visit.
                If tcBeds.ActiveTab.Key = tpEdit.Tab.Key Then
                    dcEdit.DataFind()
                End If
            End If

        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then
                FormBusy(False)
            End If
        End Try

    End Sub
#End Region

#Region "Edit TAB"
    ''' <summary>
    ''' Prepares edit-grid rows by band. Band 0 rows whose BuildingKey came from the data are made
    ''' activate-only, so the key cannot be edited. New band 0 rows and keyless band 1 rows get a
    ''' temporary negative ID from a static counter, so the first new building is -1, the next -2.
    ''' Band 2 rows with no SpecLan value have every null Boolean cell set to False.
    ''' </summary>
    Private Sub grdEdit_SetGridRow(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdEdit.SetGridRow
        ' Static locals keep their values between calls for this form instance, so each new row
        ' gets a lower number than the one before.
        Static intAssignmentID As Integer
        Static intBuildingID As Integer
        Dim cellFocus As UltraWinGrid.UltraGridCell
        Try
            If e.Row.Band.Index = 0 AndAlso e.Row.Cells(Fields.BuildingKey.ToString) IsNot DBNull.Value Then
                If e.Row.Cells(Fields.BuildingKey.ToString).OriginalValue IsNot DBNull.Value Then
                    e.Row.Cells(Fields.BuildingKey.ToString).Activation = UltraWinGrid.Activation.ActivateOnly
                    Return
                Else
                    If e.Row.Cells(Fields.BuildingID.ToString).Value Is DBNull.Value Then
                        intBuildingID -= 1
                        e.Row.Cells(Fields.BuildingID.ToString).Value = intBuildingID
                        ' RowUpdate is called right after the value is set, so the row carries its
                        ' new ID.
                        grdEdit.RowUpdate(e.Row)
                    End If
                End If
            ElseIf e.Row.Band.Index = 1 AndAlso e.Row.Cells(Fields.EmplBldgDeptKey.ToString).Value Is DBNull.Value Then
                intAssignmentID -= 1
                e.Row.Cells(Fields.EmplBldgDeptKey.ToString).Value = intAssignmentID
                grdEdit.RowUpdate(e.Row)
            ElseIf e.Row.Band.Index = 2 AndAlso e.Row.Cells(Fields.SpecLan.ToString).Value Is DBNull.Value Then
                For Each cellFocus In e.Row.Cells
                    If cellFocus.Column.DataType Is GetType(Boolean) Then
                        If cellFocus.Value Is DBNull.Value Then
                            cellFocus.Value = False
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles both dcEdit's edit and add-new events. The grid is sorted by building key, and when
    ''' the edit tab is active a failure validating the visible rows marks dcEdit invalid and moves
    ''' to the first bad row. _EditLoaded is then set, and the busy state started in
    ''' SelectedTabChanged is ended in Finally.
    ''' </summary>
    Private Sub dcEdit_EditAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcEdit.EditAdditional, dcEdit.AddNewAdditional
        Try
            grdEdit.ColumnSortIndicator(Fields.BuildingKey.ToString, UltraWinGrid.SortIndicator.Ascending)

            If tcBeds.ActiveTab.Key = tpEdit.Tab.Key AndAlso Not grdEdit.Validate(SearchSelection.Visible) Then
                dcEdit.DataValid = False
                ShowEditErrors()
            End If
            _EditLoaded = True
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Walks every top-level row and its descendants, expanding the ancestors of each row whose Tag
    ''' converts to 8, and makes the first such row, in top-down order through each employee's
    ''' assignments and courses, the active row.
    ''' </summary>
    Private Sub ShowEditErrors()
        Try
            Dim rowFirstInvalid As UltraWinGrid.UltraGridRow = Nothing

            For Each rowToCheck As UltraWinGrid.UltraGridRow In grdEdit.Rows
                ShowEditErrors(rowToCheck, rowFirstInvalid)
            Next
            If rowFirstInvalid IsNot Nothing Then
                grdEdit.ActiveRow = rowFirstInvalid
            End If
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub ShowEditErrors(ByVal Row As UltraWinGrid.UltraGridRow, _
                                        ByRef InvalidRow As UltraWinGrid.UltraGridRow)
        Dim RowInChildBand As UltraWinGrid.UltraGridRow
        Dim rowBand As UltraWinGrid.UltraGridChildBand
        Try
            ' CType of an empty Tag gives 0, so untagged rows never match.
            If CType(Row.Tag, Byte) = 8 Then
                ' InvalidRow is ByRef and set only once, so the first match in depth-first order
                ' holds across the whole recursive walk.
                If InvalidRow Is Nothing Then
                    InvalidRow = Row
                End If
                If Row.HasParent Then
                    Row.ExpandAncestors()
                End If
            End If
            If Row.HasChild Then
                For Each rowBand In Row.ChildBands
                    For Each RowInChildBand In rowBand.Rows
                        ShowEditErrors(RowInChildBand, InvalidRow)
                    Next
                Next
            End If
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reports the edit-grid save result through the shared SaveDone and clears the main change
    ''' flag; unlike the permitted-values handler, it does not reload the grid.
    ''' </summary>
    Private Sub dcEdit_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcEdit.SaveDone
        SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
        dcMainDataControl.DataIsChanged = False
    End Sub
#End Region

    ''' <summary>
    ''' Handles the module tools. Each report-file tool first offers to save pending changes and
    ''' stops on Cancel; the BEDS file also requires the edit grid to validate, while the
    ''' salary-only file does not. The writing itself happens later in ExportGrid, chosen by the Tag
    ''' set on dlgSave here.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case Tools.CreateReportFile.ToString
                    If MaintSave(True, False, False) = DialogResult.Cancel Then
                        Return
                    End If
                    FormBusy(True, "Validating...")
                    Dim bolAllValid As Boolean = True
                    ' Off the edit tab, the grid is wired and loaded if needed and only its
                    ' visible rows are validated; on failure _ShowErrors is set before switching
                    ' tabs, so SelectedTabChanged skips its reload. On the edit tab all rows are
                    ' validated.
                    If dcMainDataControl.DataGroup <> tpEdit.Tab.Key Then
                        SetTabBusinessLayer(tpEdit.Tab.Key)
                        If Not _EditLoaded Then
                            dcEdit.DataFind()
                        End If

                        ' DoEvents lets pending messages, including any from the load, run before
                        ' validation; busy is set again because the load handler ends it in its
                        ' Finally.
                        Application.DoEvents()
                        FormBusy(True, "Validating...")
                        bolAllValid = grdEdit.Validate(SearchSelection.Visible)
                        If Not bolAllValid Then
                            _ShowErrors = True
                            tcBeds.SelectedTab = tpEdit.Tab
                        End If
                    Else
                        bolAllValid = grdEdit.Validate(SearchSelection.All)
                    End If

                    ' Any failure shows the first invalid row and stops before the save dialog
                    ' opens.
                    If Not bolAllValid Then
                        ShowEditErrors()
                        FormBusy(False, "")
                        StatusMessage("Cannot create report.", True)
                        Return
                    End If

                    With dlgSave
                        .Tag = "BEDS"
                        .Title = "Create BEDS Report File"
                        .DefaultExt = "txt"
                        .Filter = "Text (Tab delimited)|*.txt|All Files|*.*"
                        .FilterIndex = 1
                        .FileName = "BEDSReport.txt"
                        .ShowDialog()
                    End With
                Case Tools.CreateReportFile2.ToString
                    If MaintSave(True, False, False) = DialogResult.Cancel Then
                        Return
                    End If

                    With dlgSave
                        .Tag = "Salary"
                        .Title = "Create Salary Only Report File"
                        .DefaultExt = "txt"
                        .Filter = "Text (Tab delimited)|*.txt|All Files|*.*"
                        .FilterIndex = 1
                        .FileName = "SalaryReport.txt"
                        .ShowDialog()
                    End With
                Case Tools.Generate.ToString
                    Generate()
                Case Tools.Transfer.ToString
                    If MaintSave(True, False, False) = DialogResult.Cancel Then
                        Return
                    End If
                    Transfer()
            End Select
        Catch Ex As Exception
            LogError(Ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Opens the transfer dialog for this batch. The primary-school field is always passed; the
    ''' folder and highest-degree fields are passed only when their HR checkbox is unchecked and are
    ''' left unset otherwise. The dialog is modal and is disposed once it closes.
    ''' </summary>
    Private Sub Transfer()
        Try
            FormBusy(True, "Transfer Data to Employee File")

            Dim sucTransfer As New JalnoRen.GUI.frmPrIaBedsTransfer

            sucTransfer.PrimarySchoolPersField = EVDEREL.EVDERELNumbers.IntegerValue(txtPrimarySchoolPers.PrimaryKeyValue)
            If Not chkHrFolder.Checked Then
                sucTransfer.FolderPersField = EVDEREL.EVDERELNumbers.IntegerValue(txtFolderPers.PrimaryKeyValue)
            End If
            If Not chkHrHigestDegree.Checked Then
                sucTransfer.HighestDegreePersField = EVDEREL.EVDERELNumbers.IntegerValue(txtHighestDegreePers.PrimaryKeyValue)
            End If
            ' The batch key is the main record's primary key converted to Integer.
            sucTransfer.BatchKey = CInt(dcMainDataControl.PrimaryKey)
            SubFormPermission(sucTransfer)
            sucTransfer.ShowDialog(Me)
            sucTransfer.Dispose()
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
        End Try

    End Sub

End Class
