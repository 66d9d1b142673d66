' Maintains the settings and data for a state staff report and produces its two CSV files, a core
' file and a school file, across four tabs: generate, core, school and import. Loading binds only
' the generate tab. The core and school tabs are bound to the shared business layer the first time
' they are selected or exported. Execute and Display pick their action from the active tab. On the
' import tab, Display must first read a school CSV into grdDisplay and re-enable Execute; Execute
' then validates those rows again and saves them through the business layer. Option Compare Text
' makes every string comparison in this file case-insensitive, including the Select Case tests on
' type names in ImportField.
Option Compare Text
Option Explicit On
Option Strict On

Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.SasControls

'Summary:
'   This is the form for MOSIS.

Partial Public Class frmPrMOSIS
    Inherits frmPrMaint


    ''' <summary>
    ''' Runs once on load and does nothing in the designer. It attaches the lookup tables, binds
    ''' only the generate tab, shows the Options tool and the two report-file tools under new
    ''' captions, and links each field to its default so the validating control can reach its
    ''' partner.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub

        SetReferenceTables()
        SetBusinessLayer(tpGenerate, tpGenerate.Tab.Key)

        mainMenuBar.Tools(Tools.Options.ToString).SharedProps.Visible = True
        mainMenuBar.Tools(Tools.CreateReportFile.ToString).SharedProps.Visible = True
        CType(mainMenuBar.Tools(Tools.CreateReportFile.ToString).SharedProps, Infragistics.Win.UltraWinToolbars.ToolPropsBase).Caption = "Create Core Data File"
        mainMenuBar.Tools(Tools.CreateReportFile2.ToString).SharedProps.Visible = True
        CType(mainMenuBar.Tools(Tools.CreateReportFile2.ToString).SharedProps, Infragistics.Win.UltraWinToolbars.ToolPropsBase).Caption = "Create School Data File"

        ' Cross-links each field with its default through ValidationInformation. What a control
        ' does with its partner is decided inside the control.
        txtFiscalAgent.ValidationInformation = txtFiscalAgentDefault
        txtFiscalAgentDefault.ValidationInformation = txtFiscalAgent

        txtCareerLadder.ValidationInformation = txtCareerLadderDefault
        txtCareerLadderDefault.ValidationInformation = txtCareerLadder


        ' Both degree boxes receive the same dictionary instance, keyed 0 to 2: the field, its
        ' default and the HR checkbox. A control reading it sees all three members of the group.
        ' chkHrHighestDegree_CheckStateChangedByUser also sets and clears errors on this pair.
        Dim alControls As New Generic.Dictionary(Of Integer, Interfaces.ISasControls)()
        alControls.Add(0, txtHigestDegree)
        alControls.Add(1, txtHighestDegreeDefault)
        alControls.Add(2, chkHrHighestDegree)
        txtHigestDegree.ValidationInformation = alControls
        txtHighestDegreeDefault.ValidationInformation = alControls

    End Sub


    ''' <summary>
    ''' Loads the generate tab's record for the current employee. It points the main data control at
    ''' the generate tab group, passes FormKey as the single select parameter (named "@" plus the
    ''' EmployeeKey field name) and calls DataFind. The Finally block records the loaded flag and
    ''' clears the busy state even when loading fails, so the form is never left marked busy.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If Me.DesignMode Then Exit Sub

            dcMainDataControl.MainDataGroup = tpGenerate.Tab.Key
            dcMainDataControl.DataGroup = tpGenerate.Tab.Key
            SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & Fields.EmployeeKey.ToString, FormKey)}

            dcMainDataControl.DataFind()

            ' The HR highest-degree checkbox can be used only when the customer has the Human
            ' Resources module. Otherwise it stays disabled, and the required-field toggling in
            ' its handler cannot run.
            chkHrHighestDegree.Enabled = SystemSettings.CustomerHasModule(LookUpValues.Modules.HumanResources.ToString, False)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Binds the incoming tab's data control before the base class handles the change. This way
    ''' SelectedTabChanged can refresh a control that already has its business layer and data group.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Try
            SetTabBusinessLayer(e.Tab.Key)
            MyBase.SelectedTabChanging(sender, e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Binds data controls lazily. The BusLayer Is Nothing checks make the binding happen at most
    ''' once per control. CreateCoreData and CreateSchoolData also call this, so an export works
    ''' even if its tab was never opened. InDataEditEvents is raised only while a control is being
    ''' reconfigured.
    ''' </summary>
    Private Sub SetTabBusinessLayer(ByVal TabKey As String)
        Select Case TabKey
            Case tpCore.Tab.Key
                If dcCoreData.BusLayer Is Nothing Then
                    dcCoreData.InDataEditEvents = True
                    dcCoreData.DataGroup = tpCore.Tab.Key

                    dcCoreData.MainDataGroup = tpCore.Tab.Key
                    dcCoreData.BusLayer = Me.BusLayer
                    SetBusinessLayer(tpCore, tpCore.Tab.Key)
                    dcCoreData.InDataEditEvents = False
                End If
            ' The school and import tabs share dcSchoolData. DataGroup follows whichever tab was
            ' chosen, while MainDataGroup stays on the school tab. For example, opening import
            ' after school only switches DataGroup to the import key, because BusLayer is already
            ' set. Both tabs are bound by SetBusinessLayer on the first visit to either one.
            Case tpSchool.Tab.Key, tpImport.Tab.Key
                dcSchoolData.InDataEditEvents = True
                dcSchoolData.DataGroup = TabKey
                If dcSchoolData.BusLayer Is Nothing Then
                    dcSchoolData.MainDataGroup = tpSchool.Tab.Key
                    dcSchoolData.BusLayer = Me.BusLayer
                    SetBusinessLayer(tpSchool, tpSchool.Tab.Key)
                    SetBusinessLayer(tpImport, tpImport.Tab.Key)
                End If
                dcSchoolData.InDataEditEvents = False

        End Select

    End Sub

    ''' <summary>
    ''' Ignored until the form has loaded. Each case sets which toolbars and tools fit the tab. Core
    ''' and school also pick the grid used for export and refresh their search view under a busy
    ''' indicator. Tab keys not listed leave the toolbars unchanged.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        If Not Loaded Then Exit Sub

        Try
            Select Case e.Tab.Key
                Case tpGenerate.Tab.Key
                    mainMenuBar.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = False

                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(frmMaint.Tools.Display.ToString).SharedProps.Visible = False
                    barMenu.Tools(frmMaint.Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    barMenu.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = True

                Case tpCore.Tab.Key
                    FormBusy(True, "Loading...")
                    mainMenuBar.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = True

                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
                    ExportableGrid = grdCore
                    dcCoreData.SearchDataViewRefresh(True)

                Case tpSchool.Tab.Key
                    FormBusy(True, "Loading...")
                    mainMenuBar.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
                    ExportableGrid = grdSchoolData
                    dcSchoolData.SearchDataViewRefresh(True)

                ' The import tab starts with Execute disabled and the preview panel collapsed.
                ' Only a successful pass through ImportDisplay shows the preview and enables
                ' Execute again.
                Case tpImport.Tab.Key
                    mainMenuBar.Tools(Tools.ExportGrid.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(frmMaint.Tools.Display.ToString).SharedProps.Visible = True
                    barMenu.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = False
                    barMenu.Tools(frmMaint.Tools.ProcessCancel.ToString).SharedProps.Visible = False
                    splImport.Panel2Collapsed = True

            End Select

            ' Refreshing the core or school view must not leave the main data control flagged as
            ' edited, so the flag is cleared after every tab change.
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally, so the base handling and the busy reset happen even if a toolbar
            ' lookup throws.
            MyBase.SelectedTabChanged(sender, e)
            FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Derives PeriodEndDate from the fiscal-year-end text. That text is appended after a fixed
    ''' month/day prefix, and CDate parses the result using the current culture. Text that does not
    ''' form a date throws. The error is logged and the column keeps the value it already had.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            e.SelectedDataRow.Item(Fields.PeriodEndDate.ToString) = CDate("9/1/" & txtFiscalYearEnd.TextBoxText)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' The Display tool is visible only on the import tab, where it runs the file preview.
    ''' </summary>
    Protected Overrides Sub Display()

        ImportDisplay()

    End Sub


    ''' <summary>
    ''' Only the generate and import tabs have an Execute action. On the core or school tab this
    ''' does nothing.
    ''' </summary>
    Protected Overrides Sub Execute()
        Select Case tcMOSIS.SelectedTab.Key
            Case tpGenerate.Tab.Key
                GenerateCore()

            Case tpImport.Tab.Key
                ImportExecute()
        End Select
    End Sub

    ''' <summary>
    ''' Builds fixed in-memory lookup lists and hands each grid column a sorted DefaultView of one
    ''' of them. AcceptChanges leaves the rows in the Unchanged state. Any exception is logged, and
    ''' the lists built before it stay attached.
    ''' </summary>
    Private Sub SetReferenceTables()
        Try
            Dim dtPayType As New DataTable("PayType")
            ' ColumnNumber values 1 to 3 are the PayType values that GenerateCore filters on.
            ' Regular Term Salary is 1 and required; Extra Duty Salary is 2 and optional.
            dtPayType.Columns.Add(New DataColumn("ColumnNumber", GetType(Integer)))
            dtPayType.Columns.Add(New DataColumn("PayType", GetType(String)))
            dtPayType.Rows.Add(1, "Regular Term Salary")
            dtPayType.Rows.Add(2, "Extra Duty Salary")
            dtPayType.Rows.Add(3, "Minimum Salary Supplement")
            dtPayType.AcceptChanges()
            dtPayType.DefaultView.Sort = "ColumnNumber"
            grdPayCodes.ColumnDataViewSet(Fields.PayType.ToString, dtPayType.DefaultView)

            Dim dtEthnicity As New DataTable("Ethnicity")
            dtEthnicity.Columns.Add(New DataColumn("Code", GetType(String)))
            dtEthnicity.Columns.Add(New DataColumn("Description", GetType(String)))
            dtEthnicity.Rows.Add("A", "Asian")
            dtEthnicity.Rows.Add("B", "Black or African American")
            dtEthnicity.Rows.Add("H", "Hispanic")
            dtEthnicity.Rows.Add("I", "American Indian or Alaska Native")
            dtEthnicity.Rows.Add("M", "Multi-Racial")
            dtEthnicity.Rows.Add("P", "Native Hawaiian or Other Pacific Islander")
            dtEthnicity.Rows.Add("W", "White")
            dtEthnicity.AcceptChanges()
            dtEthnicity.DefaultView.Sort = "Code"
            grdCore.ColumnDataViewSet(Fields.Ethnicity.ToString, dtEthnicity.DefaultView)

            Dim dtCareerLadder As New DataTable("CareerLadder")
            dtCareerLadder.Columns.Add(New DataColumn("Code", GetType(String)))
            dtCareerLadder.Columns.Add(New DataColumn("Description", GetType(String)))
            dtCareerLadder.Rows.Add("1", "Stage 1")
            dtCareerLadder.Rows.Add("2", "Stage 2")
            dtCareerLadder.Rows.Add("3", "Stage 3")
            dtCareerLadder.AcceptChanges()
            dtCareerLadder.DefaultView.Sort = "Code"
            grdCore.ColumnDataViewSet(Fields.CareerLadderStage.ToString, dtCareerLadder.DefaultView)
            ' The default box shows and stores the Code itself, and its key and text fields are
            ' its own data field. SearchDataView is a separate DataView over the same table, so it
            ' does not carry the Code sort set on DefaultView.
            With txtCareerLadderDefault
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .KeyFieldName = .DataFieldName
                .TextFieldName = .DataFieldName
                .SearchDataView = New DataView(dtCareerLadder)
            End With

            ' Highest-degree codes are wired the same way as the career ladder: a sorted view for
            ' the grid column and an unsorted view for the default box.
            Dim dtHighestDegree As New DataTable("Degree")
            dtHighestDegree.Columns.Add(New DataColumn("Code", GetType(String)))
            dtHighestDegree.Columns.Add(New DataColumn("Description", GetType(String)))
            dtHighestDegree.Rows.Add("60HR", "Educator has obtained a degree for 60 college hours.")
            dtHighestDegree.Rows.Add("ASOC", "Two-Year associates degree or certificate program.")
            dtHighestDegree.Rows.Add("BACC", "Baccalaureate Degree")
            dtHighestDegree.Rows.Add("CVOT", "Certificated careeer education teacher (certification without degree -- used only for career education teachers)")
            dtHighestDegree.Rows.Add("DOCT", "Doctorate")
            dtHighestDegree.Rows.Add("EXPR", "Five Years Experience (for Parent Educators Only)")
            dtHighestDegree.Rows.Add("HREX", "60 College Hours and Two Years Experience (for Parent Educators Only)")
            dtHighestDegree.Rows.Add("LPN", "Licensed Practical Nurse")
            dtHighestDegree.Rows.Add("MAST", "Master's Degree")
            dtHighestDegree.Rows.Add("PARA", "Paraprofessional that has passed Praxis exam.")
            dtHighestDegree.Rows.Add("RN", "Registered Nurse")
            dtHighestDegree.Rows.Add("SPEC", "Educational Specialist Degree")
            dtHighestDegree.Rows.Add("HSV", "High school diploma and high school vocational certificate in early childhood care and education.")
            dtHighestDegree.Rows.Add("CDA", "Child development associate that has passed the parapro praxis exam.")
            dtHighestDegree.Rows.Add("PCD", "One-year certificate of proficiency in child development or child care.")
            dtHighestDegree.Rows.Add("NONE", "None of the choices listed.")
            dtHighestDegree.AcceptChanges()
            dtHighestDegree.DefaultView.Sort = "Code"
            grdCore.ColumnDataViewSet(Fields.HighestDegree.ToString, dtHighestDegree.DefaultView)

            With txtHighestDegreeDefault
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .KeyFieldName = .DataFieldName
                .TextFieldName = .DataFieldName
                .SearchDataView = New DataView(dtHighestDegree)
            End With


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Prints the grid or grids of the active tab. The generate tab prints both the pay code and
    ''' the pay group grids.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Select Case CType(Me.tcMOSIS, Infragistics.Win.UltraWinTabControl.UltraTabControlBase).ActiveTab.Key
            Case tpGenerate.Tab.Key
                PrintGrid(grdPayCodes, grdPayGroups)

            Case tpCore.Tab.Key
                PrintGrid(grdCore)

            Case tpSchool.Tab.Key
                PrintGrid(grdSchoolData)

            Case tpImport.Tab.Key
                PrintGrid(grdDisplay)

        End Select

    End Sub

    ''' <summary>
    ''' Saves pending edits first; if the user cancels the save prompt, no file is written. Each
    ''' report tool opens the save dialog preset to CSV with its own default file name. The file is
    ''' written only when the dialog returns OK.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Select Case e.Tool.Key
                Case Tools.CreateReportFile.ToString
                    With dlgReportToDisk
                        .DefaultExt = "csv"
                        .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
                        .FilterIndex = 1
                        .FileName = "EdCore.csv"
                        If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            CreateCoreData(Me.dlgReportToDisk.FileName)
                        End If
                    End With

                Case Tools.CreateReportFile2.ToString
                    With dlgReportToDisk
                        .DefaultExt = "csv"
                        .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
                        .FilterIndex = 1
                        .FileName = "EdSchool.csv"
                        If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            CreateSchoolData(Me.dlgReportToDisk.FileName)
                        End If
                    End With

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Checks the generate settings before running the server-side generation. Pending edits are
    ''' saved first, then at least one pay group must be marked selected and at least one pay code
    ''' must have PayType 1. The views are built over the grids' underlying tables, so grid
    ''' filtering does not affect these counts. The checks look only at PayType; pay codes have no
    ''' selection flag here.
    ''' </summary>
    Private Sub GenerateCore()
        Try
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Dim dvPayGroups As New DataView(Me.grdPayGroups.DataView.Table)
            dvPayGroups.RowFilter = Fields.PayCodeSelected.ToString & "=True"

            If dvPayGroups.Count = 0 Then
                MessageBox.Show("There are no pay groups selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            Dim dvPayCodes As New DataView(Me.grdPayCodes.DataView.Table)
            dvPayCodes.RowFilter = Fields.PayType.ToString & "=1"
            If dvPayCodes.Count = 0 Then
                MessageBox.Show("There is no Regular Term Salary selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If
            dvPayCodes.RowFilter = Fields.PayType.ToString & "=2"
            ' AndAlso makes the confirmation appear only when no PayType 2 row exists. Answering
            ' No stops before anything runs.
            If dvPayCodes.Count = 0 AndAlso _
                    MessageBox.Show("Do you want to continue with no Extra Duty Salary selected?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            FormBusy(True, "Generating report...")


            ' The generation runs as a stored procedure that receives only the current user's key.
            ' An ErrorNumber of 0 in the returned UpdateResults means success; any other value
            ' shows ResultMessage.
            Dim udResult As NortaNix.UpdateResults = BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.MOSIS_CoreData_Generate.ToString, _
                    New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})

            FormBusy(False, "")

            If udResult.ErrorNumber = 0 Then
                StatusMessage("Data was generated successfully.")
            Else
                StatusMessage("Generate was unsuccessful", True, udResult.ResultMessage)
            End If


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state if an exception was thrown after FormBusy(True), because the
            ' normal reset was skipped.
            If FormIsBusy() Then FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the core CSV. It first binds and refreshes dcCoreData so the data is current even if
    ''' the core tab was never opened. It then exports a fresh view over the whole table, sorted by
    ''' last and first name, ignoring the grid's own view. An empty table shows a message and writes
    ''' no file. File.Create followed by Close creates or empties the file and releases its handle
    ''' before StreamWriter reopens it.
    ''' </summary>
    Private Sub CreateCoreData(ByVal FileName As String)
        Dim dvCoreData As DataView
        Try
            SetTabBusinessLayer(tpCore.Tab.Key)
            dcCoreData.SearchDataViewRefresh(True)
            dvCoreData = New DataView(dcCoreData.SearchDataView.Table)

            If dvCoreData.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If
            Me.FormBusy(True, "Creating report file...")

            Dim fs As System.IO.FileStream
            dvCoreData.Sort = Fields.LastName.ToString & "," & Fields.FirstName.ToString

            fs = System.IO.File.Create(FileName)
            fs.Close()

            Using sw As New System.IO.StreamWriter(FileName)
                ' The header has 27 columns. Each data row supplies the same 27 in the same order:
                ' 3 from strBegin plus 24 from the row. Adding or moving a field means changing
                ' both lines together.
                sw.WriteLine("CollectionVersion,CurrentSchoolYear,ReportingDistrictCode,EDSSN,EDLastName,EDFirstName,EDMiddleName,EDSuffix," & _
                        "EDDateofBirth,EDGender,EDRaceEthnicity,EDEmail,EDExtConDur,EDExtConSal,EDRegTermSal,EDExtDutySal,EDMinSalSupplmt,EDCareerLadr," & _
                        "EDHighDegree,EDYrExpDist,EDYrExpMO,EDYrExpPublic,EDLateHireDate,EDEarlyTermDate,EDComments,EDFiscAgentCoDist,EDMinSalDaysWrkd")

                ' strBegin supplies the first three columns: a collection version made of the
                ' fiscal-year text followed by a fixed suffix, then the fiscal-year text again,
                ' then the district code. Middle name and suffix are cut to 10 characters. Every
                ' date is written as MM/dd/yyyy.
                Dim strBegin As String = txtFiscalYearEnd.TextBoxText & "Oct1.0EdCore," & txtFiscalYearEnd.TextBoxText & "," & txtDistrictCode.TextBoxText & ","
                For Each dr As DataRowView In dvCoreData
                    sw.WriteLine(strBegin & _
                            EVDERELStrings.StringValue(dr.Row, Fields.SSN.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.LastName.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.FirstName.ToString) & "," & _
                            EVDERELStrings.Left(dr(Fields.MiddleName.ToString), 10) & "," & _
                            EVDERELStrings.Left(dr(Fields.Suffix.ToString), 10) & "," & _
                            EVDERELDates.Format(dr(Fields.BirthDate.ToString), "MM/dd/yyyy") & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.Gender.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.Ethnicity.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.EmailAddress.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.ExtendedContractDuration.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.ExtendedContractSalary.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.RegularTermSalary.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.ExtraDutySalary.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.MinimumSalarySupplement.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.CareerLadderStage.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.HighestDegree.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.YearsDistrictExperience.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.YearsMissouriExperience.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.YearsPublicExperience.ToString) & "," & _
                            EVDERELDates.Format(dr(Fields.HiredDate.ToString), "MM/dd/yyyy") & "," & _
                            EVDERELDates.Format(dr(Fields.TerminationDate.ToString), "MM/dd/yyyy") & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.Comments.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.FiscalAgentDistrict.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.MinimumSalaryDaysWorked.ToString))
                Next
                sw.Close()
            End Using

            Me.StatusMessage(FileName & " created.")

        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            FormBusy(False)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the school CSV with the same pattern as CreateCoreData. It has 15 columns: 3 from
    ''' strBegin and 12 from each row. SiteID fills ReportingSchoolCode, Position fills PosCode,
    ''' PrimaryCourse fills CTEProgType, WorkHours fills FTE, SecondaryPosition fills Salary,
    ''' CurrentPrepPeriod fills CTEMonth and CurrentTrackingSequence fills CourseComm. ImportDisplay
    ''' reads these same column positions back.
    ''' </summary>
    Private Sub CreateSchoolData(ByVal FileName As String)
        Dim dvSchoolData As DataView
        Try
            SetTabBusinessLayer(tpSchool.Tab.Key)
            dcSchoolData.SearchDataViewRefresh(True)

            dvSchoolData = New DataView(dcSchoolData.SearchDataView.Table)

            If dvSchoolData.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If
            Me.FormBusy(True, "Creating report file...")

            Dim fs As System.IO.FileStream
            dvSchoolData.Sort = Fields.LastName.ToString & "," & Fields.FirstName.ToString

            fs = System.IO.File.Create(FileName)
            fs.Close()


            Using sw As New System.IO.StreamWriter(FileName)
                sw.WriteLine("CollectionVersion,CurrentSchoolYear,ReportingDistrictCode,ReportingSchoolCode,EDSSN,LastName,FirstName," & _
                        "PosCode,CTEProgType,FTE,Salary,CTEMonth,LateStartDate,EarlyEndDate,CourseComm")


                Dim strBegin As String = txtFiscalYearEnd.TextBoxText & "Oct1.0EdSchool," & txtFiscalYearEnd.TextBoxText & "," & txtDistrictCode.TextBoxText & ","
                For Each dr As DataRowView In dvSchoolData
                    sw.WriteLine(strBegin & _
                            EVDERELStrings.StringValue(dr.Row, Fields.SiteID.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.SSN.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.LastName.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.FirstName.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.Position.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.PrimaryCourse.ToString) & "," & _
                            EVDERELNumbers.DecimalValue(dr.Row, Fields.WorkHours.ToString).ToString("0.00") & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.SecondaryPosition.ToString) & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.CurrentPrepPeriod.ToString) & "," & _
                            EVDERELDates.Format(dr(Fields.EventStartDate.ToString), "MM/dd/yyyy") & "," & _
                            EVDERELDates.Format(dr(Fields.EventStopDate.ToString), "MM/dd/yyyy") & "," & _
                            EVDERELStrings.StringValue(dr.Row, Fields.CurrentTrackingSequence.ToString))
                Next
                sw.Close()
            End Using

            Me.StatusMessage(FileName & " created.")

        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            FormBusy(False)
        End Try

    End Sub

    ''' <summary>
    ''' Hands off to an overridable method, so a derived form can replace the file picking without
    ''' re-wiring the event.
    ''' </summary>
    Private Sub txtFileName_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtFileName.SearchClick
        FileNameSearchClick()

    End Sub


    ''' <summary>
    ''' Seeds the open dialog with the current path. The text box changes only when the user
    ''' confirms with OK.
    ''' </summary>
    Protected Overridable Sub FileNameSearchClick()
        Try
            dlgOpen.FileName = txtFileName.TextBoxText
            dlgOpen.Filter = "csv (comma separated values)|*.csv"
            If dlgOpen.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                txtFileName.TextBoxText = dlgOpen.FileName
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Loads a school CSV into grdDisplay for review. It runs only when the main data control
    ''' validates and the save step is not cancelled. Table 0 of the MOSIS_EdSchoolData select
    ''' supplies the column layout and types that each file line is converted into. Columns are read
    ''' by position, in the layout CreateSchoolData writes. Execute is enabled at the end even if
    ''' some rows fail validation, because ImportExecute validates every row again.
    ''' </summary>
    Private Sub ImportDisplay()
        Try
            If dcMainDataControl.DataValidate(SearchSelection.All) Then
                If MaintSave(False, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

                FormBusy(True, "Importing...")
                splImport.Panel2Collapsed = True

                Dim ds As DataSet = BusLayer.GetDataSet(Procedures.Select.MOSIS_EdSchoolData.ToString)
                Dim reader As New IO.StreamReader(txtFileName.TextBoxText)

                ' The first line is discarded as a header. For a file holding a header and two
                ' rows, the second ReadLine returns the first data row. An empty file gives
                ' Nothing, the loop is skipped and an empty grid is shown.
                Dim str As String = reader.ReadLine
                If Not str Is Nothing Then
                    str = reader.ReadLine
                End If


                ' SSN and both names are marked as imported. SSN, both names and EmployeeID are
                ' required, so validation flags any row whose import could not fill them.
                grdDisplay.Imported(Fields.SSN.ToString) = True
                grdDisplay.Imported(Fields.LastName.ToString) = True
                grdDisplay.Imported(Fields.FirstName.ToString) = True
                grdDisplay.ColumnRequired(Fields.SSN.ToString) = True
                grdDisplay.ColumnRequired(Fields.LastName.ToString) = True
                grdDisplay.ColumnRequired(Fields.FirstName.ToString) = True
                grdDisplay.ColumnRequired(Fields.EmployeeID.ToString) = True


                While str IsNot Nothing

                    ' The limit of 15 keeps extra commas inside the last element. A short line
                    ' such as a,b,c has upper bound 2, so it is padded to 15 elements and indexes
                    ' 3 to 14 become Nothing. Nothing = "" is True in VB, so ImportField leaves
                    ' those fields null.
                    Dim strRow() As String = Strings.Split(str, ",", 15, CompareMethod.Text)
                    If strRow.GetUpperBound(0) < 14 Then
                        ReDim Preserve strRow(14)
                    End If

                    Dim r As DataRow = ds.Tables(0).NewRow()
                    ImportField(r, Fields.SSN, strRow(4))
                    ImportField(r, Fields.LastName, strRow(5))
                    ImportField(r, Fields.FirstName, strRow(6))

                    ImportField(r, Fields.SiteID, strRow(3))
                    ImportField(r, Fields.Position, strRow(7))
                    ImportField(r, Fields.PrimaryCourse, strRow(8))
                    ' With override checked, WorkHours and SecondaryPosition are not read from the
                    ' file, and later those grid columns are made activate-only.
                    If chkOverride.Checked = False Then
                        ImportField(r, Fields.WorkHours, strRow(9))
                        ImportField(r, Fields.SecondaryPosition, strRow(10))
                    End If
                    ImportField(r, Fields.CurrentPrepPeriod, strRow(11))
                    ImportField(r, Fields.EventStartDate, strRow(12))
                    ImportField(r, Fields.EventStopDate, strRow(13))
                    ImportField(r, Fields.CurrentTrackingSequence, strRow(14))

                    ds.Tables(0).Rows.Add(r)
                    str = reader.ReadLine


                End While
                reader.Close()


                ' The grid is reset before the new table's view is bound. The business layer then
                ' runs its own cell checks, and the override flag is passed to the grid as its
                ' ValidationInformation.
                grdDisplay.Initialized = False
                grdDisplay.DataView = ds.Tables(0).DefaultView
                BusLayer.ValidateEntityCells(grdDisplay)
                grdDisplay.ValidationInformation = chkOverride.Checked
                If chkOverride.Checked Then
                    grdDisplay.ColumnCellActivation(Fields.WorkHours.ToString, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)
                    grdDisplay.ColumnCellActivation(Fields.SecondaryPosition.ToString, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)
                End If

                ' New rows are in the Added state, so checking changed rows covers every imported
                ' row. On failure the first invalid row is made active and a status message is
                ' shown. The preview still opens so the rows can be corrected.
                If Not grdDisplay.Validate(SearchSelection.Changed) Then
                    Dim InvalidRow As Infragistics.Win.UltraWinGrid.UltraGridRow = CType(grdDisplay.InvalidRow(), Infragistics.Win.UltraWinGrid.UltraGridRow)
                    If Not InvalidRow Is Nothing Then Me.grdDisplay.ActiveRow = InvalidRow
                    FormBusy(False)
                    StatusMessage("Data failed validation.", True)
                End If

                Me.Focus()
                Me.TopMost = False
                splImport.Panel2Collapsed = False

                barMenu.Tools(frmMaint.Tools.Execute.ToString).SharedProps.Enabled = True
            End If

        Catch ex As ProcessCanceledError
            ' If validation is cancelled or the file cannot be opened, the main data control is
            ' marked invalid and the preview panel stays collapsed. Finally always drops TopMost
            ' and clears any remaining busy state.
            dcMainDataControl.DataValid = False
            FormBusy(False)
            StatusMessage("Process was cancelled during validation.", True)

        Catch ex As IO.IOException
            dcMainDataControl.DataValid = False
            FormBusy(False)
            StatusMessage("Error opening file.", True, ex.Message)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            If FormIsBusy() Then FormBusy(False, "")
            Me.TopMost = False

        End Try

    End Sub

    ''' <summary>
    ''' Converts one text value according to the column's type name. Empty text is skipped and the
    ''' field stays DBNull. A date is stored only if it parses; Decimal and Byte are converted
    ''' unconditionally. Any other type, such as Int32, is stored as an Integer only when the text
    ''' is numeric. Any exception, such as a missing column or a failed conversion, is swallowed and
    ''' leaves the field null.
    ''' </summary>
    Private Sub ImportField(ByVal dr As DataRow, ByVal FieldName As Fields, ByVal ImportValue As String)
        Try
            If ImportValue = "" Then Exit Sub
            Select Case dr.Table.Columns(FieldName.ToString).DataType.Name
                Case "Text", "String"
                    dr(FieldName.ToString) = ImportValue

                Case "Date", "DateTime"
                    If EVDERELDates.IsDate(ImportValue) Then
                        dr(FieldName.ToString) = EVDERELDates.DateValue(ImportValue)
                    End If

                Case "Decimal"
                    dr(FieldName.ToString) = EVDERELNumbers.DecimalValue(ImportValue)

                Case "Byte"
                    dr(FieldName.ToString) = EVDERELNumbers.ByteValue(ImportValue)

                Case Else
                    If EVDERELNumbers.IsNumeric(ImportValue) Then
                        dr(FieldName.ToString) = EVDERELNumbers.IntegerValue(ImportValue)
                    End If

            End Select
        Catch ex As Exception
            ' leave field null
        End Try

    End Sub


    ''' <summary>
    ''' The Static flag keeps its value between calls, so a second Execute while a save is in
    ''' progress returns at once. Finally resets the flag on every path. The Execute tool on
    ''' mainMenuBar is disabled before the work starts.
    ''' </summary>
    Private Sub ImportExecute()
        Static ImportExecuting As Boolean
        If ImportExecuting Then Exit Sub

        mainMenuBar.Tools(Tools.Execute.ToString).SharedProps.Enabled = False
        Try
            ImportExecuting = True
            FormBusy(True, "Processing")

            ' Every row is validated again, because the preview allowed edits and could have
            ' opened with invalid rows. On failure the first invalid row is made active and
            ' nothing is saved.
            If Not grdDisplay.Validate(SearchSelection.All) Then
                Dim InvalidRow As Infragistics.Win.UltraWinGrid.UltraGridRow = CType(grdDisplay.InvalidRow(), Infragistics.Win.UltraWinGrid.UltraGridRow)
                If Not InvalidRow Is Nothing Then Me.grdDisplay.ActiveRow = InvalidRow
                FormBusy(False, "")
                StatusMessage("Data failed validation", True)
                Exit Sub
            End If

            ' The business layer must be a Business.Payroll here, or the cast throws and the error
            ' is logged. The whole dataset and the override flag go to MOSIS_ImportSave. On
            ' success the grid's row count is reported. On an error the Execute tool is re-enabled
            ' so the save can be retried.
            Dim udResult As NortaNix.UpdateResults = CType(BusLayer, Business.Payroll).MOSIS_ImportSave(grdDisplay.DataView.Table.DataSet, chkOverride.Checked)
            If udResult.ErrorNumber = 0 Then
                FormBusy(False)
                SaveDone(0, grdDisplay.Rows.Count.ToString & " row(s) imported.", "")
            Else
                FormBusy(False)
                SaveDone(udResult.ErrorNumber, "Error importing data.", udResult.ResultMessage)
                mainMenuBar.Tools(Tools.Execute.ToString).SharedProps.Enabled = True
            End If

        Catch ex As ProcessCanceledError
            FormBusy(False)
            StatusMessage("Process was cancelled during validation.", True)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            If FormIsBusy() Then FormBusy(False)
            ImportExecuting = False
        End Try

    End Sub

    ''' <summary>
    ''' Acts only when both degree boxes are empty. Checking the HR box clears their required-field
    ''' errors; unchecking it puts both back into the error state. If either box has a value,
    ''' nothing changes. Exceptions are ignored.
    ''' </summary>
    Private Sub chkHrHighestDegree_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHrHighestDegree.CheckStateChangedByUser
        Try
            If txtHigestDegree.TextBoxText = "" AndAlso txtHighestDegreeDefault.TextBoxText = "" Then
                If chkHrHighestDegree.Checked Then
                    txtHigestDegree.ValidationChange("", "", ValidationCodes.clear)
                    txtHighestDegreeDefault.ValidationChange("", "", ValidationCodes.clear)
                Else
                    txtHigestDegree.ValidationChange("This is a required field.", "", ValidationCodes.ErrorState)
                    txtHighestDegreeDefault.ValidationChange("This is a required field.", "", ValidationCodes.ErrorState)

                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
