Imports System.Reflection
Imports JalnoRen.GUI
Imports JalnoRen.SasControls
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars

' The jobs inside the Employees form, the check cycle's report list and the menu's alerts, against the
' SQL Server stand-in. The Employees form's tools first start a new employee record, which asks the
' empty database for the record's shape: as in the program, that error shows the error form, which
' is answered here, and the tool then opens its form.
Public Class PayrollEmployeeJobTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mServer As SqlStandIn
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin
    Private ReadOnly mAnswerer As New Timer With {.Interval = 100}
    Private Shared ReadOnly mLoaded As FieldInfo = GetType(SasBaseClasses.SasBaseForm).GetField("bolFormDataIsLoaded", BindingFlags.Instance Or BindingFlags.NonPublic)
    ' The modal windows answered meanwhile: the form's type, then a message box's text.
    Private ReadOnly mShown As New List(Of String)
    Private mAnswer As DialogResult = DialogResult.OK
    ' A dialog the test itself drives and closes, left unanswered.
    Private mDriven As Type

    Public Sub New(server As SqlStandIn)
        mServer = server
        SystemSettings.connectionString = server.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & server.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "ann"
        SystemSettings.WebLogin = False
        AddHandler Application.ThreadException, AddressOf Unhandled
        AddHandler mAnswerer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                           If Not f.Modal OrElse f.GetType() Is mDriven Then Continue For
                                           mShown.Add(f.GetType().Name & ":" & CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f)))
                                           f.DialogResult = If(TypeOf f Is frmError, DialogResult.OK, mAnswer)
                                       Next
                                   End Sub
        mAnswerer.Start()
    End Sub

    Private Sub Unhandled(sender As Object, e As Threading.ThreadExceptionEventArgs)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mAnswerer.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        RemoveHandler Application.ThreadException, AddressOf Unhandled
        SystemSettings.WebLogin = mWebLogin
    End Sub

    ''' <summary>Runs the action and returns the procedure calls (error log aside) that reached the host meanwhile.</summary>
    Private Function CallsDuring(action As Action) As String()
        Dim before = mServer.Requests().Length
        mShown.Clear()
        action()
        For i = 1 To 3
            Application.DoEvents()
        Next
        Return mServer.Requests().Skip(before).Where(Function(l) l.StartsWith("RPC ") AndAlso Not l.StartsWith("RPC spsuSystemLogInsert")).ToArray()
    End Function

    ''' <summary>Opens the Employees form from the menu.</summary>
    Private Function Employees(menu As frmPrMenu) As frmPrEmployees
        CallsDuring(Sub() GetType(frmPrMenu).GetMethod("MaintenanceOpts", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(String)}, Nothing).Invoke(menu, {"Employees"}))
        Return Application.OpenForms.OfType(Of frmPrEmployees)().Single()
    End Function

    ''' <summary>Opens the Employees form from the menu and clicks one of its tools; returns the form it opened.</summary>
    Private Function EmployeeTool(Of T As Form)(menu As frmPrMenu, tool As String) As T
        Dim employees = Me.Employees(menu)
        CallsDuring(Sub() Invoke(employees, "ModuleSpecificOptions", New ToolClickEventArgs(New ButtonTool(tool))))
        Return Application.OpenForms.OfType(Of T)().LastOrDefault()
    End Function

    ''' <summary>Once the modal dialog T has loaded and is the only one open, runs the step on it and closes it
    ''' with its File > Close (again on later ticks, until the dialog is no longer busy).</summary>
    Private Sub DriveWhenLoaded(Of T As Form)(driver As Timer, stepOnDialog As Action(Of T))
        mDriven = GetType(T)
        Dim stepping, stepped As Boolean
        AddHandler driver.Tick, Sub()
                                    Dim open = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToArray
                                    If stepping OrElse open.Length <> 1 OrElse Not TypeOf open(0) Is T OrElse Not CBool(mLoaded.GetValue(open(0))) Then Return
                                    If Not stepped Then
                                        stepping = True
                                        stepOnDialog(CType(open(0), T))
                                        stepping = False
                                        stepped = True
                                    End If
                                    If Not open(0).IsDisposed Then PressTool(open(0), "Close")
                                End Sub
        driver.Start()
    End Sub

    ''' <summary>A selection grid's rows: a positive key is ticked, a negative one is not.</summary>
    Private Shared Function Selection(keyColumn As String, ParamArray keys As Integer()) As DataView
        Dim dt As New DataTable
        dt.Columns.Add("Selected", GetType(Boolean))
        dt.Columns.Add(keyColumn, GetType(Integer))
        For Each key In keys
            dt.Rows.Add(key > 0, Math.Abs(key))
        Next
        dt.AcceptChanges()
        Return dt.DefaultView
    End Function

    <Fact>
    Public Sub AdjustLeaveBalancesPostsTheEmployeesLeavesInANewBatch()
        Using menu As New frmPrMenu
            Dim form = EmployeeTool(Of frmPrAdjustLeaves)(menu, "AdjustLeaveBalances")
            form.txtEmployeeKey.NewData("E7", 7, ValidationCodes.ValidNoHistory)
            form.grdLeaves.DataView = PayrollATests.EmployeeLeaves(8D, 3D).DefaultView
            Dim calls = CallsDuring(Sub() Invoke(form, "Execute"))
            Assert.Contains(calls, Function(l) l.StartsWith("RPC BatchesIns") AndAlso l.Contains("@BatchType="))
        End Using
    End Sub

    <Fact>
    Public Sub AddBenefitsToEmployeesNeedsTheBenefit()
        Using menu As New frmPrMenu
            Dim form = EmployeeTool(Of frmHrAddBenefitsToEmployees)(menu, "AddBenefitsToEmployees")
            Dim calls = CallsDuring(Sub() Invoke(form, "Execute"))
            Dim dc = CType(GetType(frmMaint).GetField("_dcMainDataControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), SuDataControl)
            Assert.Equal({"txtBenefitKey"}, dc.GetInvalidControlArray().Keys)
            Assert.Empty(calls)
        End Using
    End Sub

    <Fact>
    Public Sub AddDeductionsToEmployeesNeedsItsRequiredEntries()
        Using menu As New frmPrMenu
            Dim form = EmployeeTool(Of frmPrAddDeductToEmployee)(menu, "AddDeductionsToEmployees")
            CallsDuring(Sub() Invoke(form, "Execute"))
            Assert.Equal("Data failed validation.", form.sbStatus.Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub AdjustDeductionBalancesUpdatesTheSelectedEmployeesOnConfirmation()
        Using menu As New frmPrMenu
            Dim form = EmployeeTool(Of frmPrAdjustDeductionBalance)(menu, "AdjustDeductionBalances")
            form.grdEmployeeSelection.DataView = Selection("EmployeeKey", 4, -5, 6)
            mAnswer = DialogResult.Yes
            Dim calls = CallsDuring(Sub() Invoke(form, "Execute"))
            Assert.Contains("MessageBoxForm:Do you want to adjust these employees?", mShown)
            Assert.Contains(calls, Function(l) l.StartsWith("RPC EmployeeDeductionsAdjustment @EmployeeKeys='4,6'"))
        End Using
    End Sub

    <Fact>
    Public Sub IncrementYearsOfServiceUpdatesTheSelectedEmployees()
        Using menu As New frmPrMenu
            Dim form = EmployeeTool(Of frmPrIncrementYearsOfService)(menu, "Increment")
            form.grdEmployees.DataView = Selection("EmplID", 12, -13, 14)
            Dim calls = CallsDuring(Sub() Invoke(form, "Execute"))
            Assert.Contains("RPC sprIncrementYearsOfServiceUpdate @CurrentUserKey=1 @EmployeeKeys='12,14'", calls)
        End Using
    End Sub

    ''' <summary>A combo's list as its lookup would load it: one row of key and description.</summary>
    Private Shared Sub ComboList(combo As SuComboEntry, keyColumn As String, key As Integer, text As String, ParamArray more As Object())
        Dim dt As New DataTable
        dt.Columns.Add(keyColumn, GetType(Integer))
        dt.Columns.Add("Description", GetType(String))
        For i = 0 To more.Length - 1 Step 2
            dt.Columns.Add(CStr(more(i)), more(i + 1).GetType())
        Next
        dt.Rows.Add({key, text}.Concat(more.Where(Function(v, i) i Mod 2 = 1)).ToArray())
        combo.ValueMember = keyColumn
        combo.DisplayMember = "Description"
        combo.SearchDataView = dt.DefaultView
        combo.TextBoxText = text
        combo.ValidateControl()
    End Sub

    ' Replace on a text field asks the host for that field's employees; Execute writes the ticked ones' new values.
    <Fact>
    Public Sub AdjustCustomFieldsReplacesTheTickedEmployeesValues()
        Using menu As New frmPrMenu
            Dim form = EmployeeTool(Of frmPrAdjustCustomFields)(menu, "AdjustCustomFields")
            ComboList(form.txtCustomFieldKey, "CustomFieldKey", 3, "Locker", "F_595_CustomFieldLkUpKey", 14703, "F_1294_PRX_FieldDescription", "EmplText")
            form.txtAdjustOption.TextBoxText = "Replace"
            form.txtAdjustOption.ValidateControl()
            form.txtTextFieldValue.TextBoxText = "B12"
            Dim calls = CallsDuring(Sub() Invoke(form, "Display"))
            Assert.Contains(calls, Function(l) l.StartsWith("RPC PRX_GetEmployeesForCustomFieldAdjust @CustomFieldKey=3 ") AndAlso l.EndsWith("@NewTextValue='B12'"))
            ' The empty database lists no one: one ticked employee is given as the list returns it.
            Dim listed As New DataTable
            For Each column In {"Selected", "BooleanCustomValue"}
                listed.Columns.Add(column, GetType(Boolean))
            Next
            For Each column In {"F_834_PRX_FieldKey", "CustomStringValueKey", "CustomFieldReferencedValueKey", "ID", "RowVersionNumber"}
                listed.Columns.Add(column, GetType(Integer))
            Next
            listed.Columns.Add("CurrentValue", GetType(String))
            listed.Columns.Add("NewValue", GetType(String))
            listed.Rows.Add(True, True, 8, 31, 41, 1, 1, "A7", "B12")
            listed.AcceptChanges()
            form.grdEmployeeSelection.DataView = listed.DefaultView
            calls = CallsDuring(Sub() Invoke(form, "Execute"))
            Assert.Contains(calls, Function(l) l.StartsWith("RPC UpdateCustomStringValue @CustomStringValueKey=31 "))
            Assert.Equal("Error updating custom fields.", form.sbStatus.Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub AdjustEmailAddressesUpdatesTheTickedListedEmployees()
        Using menu As New frmPrMenu
            Dim form = EmployeeTool(Of frmPrAdjustEmail)(menu, "AdjustEmailAddresses")
            form.txtAdjustOption.TextBoxText = "Add"
            form.txtUsage.TextBoxText = "Tax Forms"
            ComboList(form.txtEmailAddressTypeLkUpKey, "EmailAddressTypeLkUpKey", 5, "Work")
            Assert.Contains("RPC spprEmployeeEmailSelectionSearch @EmailAddressTypeLkUpKey=5", CallsDuring(Sub() Invoke(form, "Display")))
            ' The empty database lists no one: the rows are given as the search returns them, filtered as Display filters them.
            Dim emails As New DataTable
            For Each column In {"Selected", "PrimaryEmail", "PayrollEmail", "ReportEmail", "DirectDeposit", "TaxForms", "OtherCommunication"}
                emails.Columns.Add(column, GetType(Boolean))
            Next
            For Each column In {"EmployeeKey", "PersonnelKey", "EmailTypeLkupKey", "ID", "RowVersionNumber"}
                emails.Columns.Add(column, GetType(Integer))
            Next
            emails.Columns.Add("StartDate", GetType(Date))
            emails.Columns.Add("EmailAddress", GetType(String))
            emails.Rows.Add(True, True, False, False, False, False, False, 21, 21, 5, 1, 1, #1/1/2024#, "a@x.org")
            emails.Rows.Add(False, True, False, False, False, False, False, 22, 22, 5, 2, 1, #1/1/2024#, "b@x.org")
            emails.Rows.Add(True, True, False, False, False, True, False, 23, 23, 5, 3, 1, #1/1/2024#, "c@x.org")
            emails.AcceptChanges()
            Dim listed = emails.DefaultView
            listed.RowFilter = "TaxForms= False"
            form.grdEmployeeSelection.DataView = listed
            form.splMain.Panel2Collapsed = False
            Dim calls = CallsDuring(Sub() Invoke(form, "Execute"))
            ' Only the ticked, listed employee is written; the host's refusal is reported.
            Assert.Equal({"RPC EmployeeEmailUpdate @PersonnelKey=21 "}, calls.Select(Function(l) l.Substring(0, l.IndexOf("@StartDate"))))
            Assert.Equal("Error updating custom fields.", form.sbStatus.Panels(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub TransferPersonnelFieldListsTheCustomFieldsFromTheHost()
        Using menu As New frmPrMenu
            Dim before = mServer.Requests().Length
            Assert.NotNull(EmployeeTool(Of frmHrTransferPersonnelField)(menu, "Transfer"))
            Assert.Contains("RPC spprEmployeeTransferCustomFieldsSearch", mServer.Requests().Skip(before))
        End Using
    End Sub

    ' The import dialog is modal: it opens on the import the Employees form describes, and is closed.
    <Fact>
    Public Sub ImportDemographicsOpensTheImportWithTheEmployeesFields()
        Using menu As New frmPrMenu, driver As New Timer With {.Interval = 50}
            Dim form = Employees(menu)
            Dim opened As Boolean
            DriveWhenLoaded(Of frmSuFileImport)(driver, Sub(import) opened = True)
            Dim calls = CallsDuring(Sub() Invoke(form, "ModuleSpecificOptions", New ToolClickEventArgs(New ButtonTool("ImportDemographics"))))
            Assert.True(opened)
            Assert.Contains(calls, Function(l) l.StartsWith("RPC rhspPrEmployeesDemographicsImport"))
            Assert.Contains(calls, Function(l) l.Contains("@TableName='EmployeesDemographicsDemographics'"))
        End Using
    End Sub

    ' A saved certificate's New endorsement opens the modal endorsements form; a new entry's save needs the certificate type.
    <Fact>
    Public Sub CertificateEndorsementsNeedTheCertificateType()
        Using menu As New frmPrMenu, driver As New Timer With {.Interval = 50}
            Dim form = Employees(menu)
            form.dcCertificates.DataIsNew = False
            Dim status As String = Nothing
            DriveWhenLoaded(Of frmHrCertificateTypesEndorsements)(driver, Sub(endorsements)
                                                                              Invoke(endorsements, "RecordNew", "New")
                                                                              endorsements.chkRenewable.Checked = True
                                                                              Invoke(endorsements, "RecordSave", False)
                                                                              Dim dc = CType(GetType(frmMaint).GetField("_dcMainDataControl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(endorsements), SuDataControl)
                                                                              status = endorsements.sbStatus.Panels(0).Text & " " & String.Join(",", dc.GetInvalidControlArray().Keys)
                                                                          End Sub)
            CallsDuring(Sub() Invoke(form, "tsbAddNew_Click", Nothing, EventArgs.Empty))
            Assert.Equal("Data failed validation. txtCertificateTypeKey", status)
        End Using
    End Sub

    ' The new-year wage form is modal: while it is open, its Execute is run, then it is closed.
    <Fact>
    Public Sub CreateWagesForNewYearNeedsAPayGroupSelected()
        Using menu As New frmPrMenu, driver As New Timer With {.Interval = 50}
            Dim asked As New List(Of String)
            AddHandler driver.Tick, Sub()
                                        Dim wages = Application.OpenForms.OfType(Of frmPrCreateNewWages)().FirstOrDefault()
                                        If wages Is Nothing OrElse Not wages.Visible Then Return
                                        driver.Stop()
                                        Invoke(wages, "Execute")
                                        asked.AddRange(mShown)
                                        ' Its close is refused until its data has loaded.
                                        Invoke(wages, "FormLoadedDataView", True)
                                        wages.DialogResult = DialogResult.Cancel
                                    End Sub
            driver.Start()
            EmployeeTool(Of Form)(menu, "CreatePayrollWagesForNewYear")
            Assert.Contains("MessageBoxForm:There are no pay groups selected.", asked)
        End Using
    End Sub

    ' Report List first asks for the calculated batch to report on: with none, nothing opens.
    <Fact>
    Public Sub CheckCycleReportListSearchesTheCalculatedBatches()
        Using menu As New frmPrMenu
            Dim tool As New ButtonTool("ReportList")
            tool.InstanceProps.Tag = "Pre-Check Reports (PR)"
            CallsDuring(Sub() menu.Show())
            Dim calls = CallsDuring(Sub() Invoke(menu, "PrintReport", tool))
            Assert.Contains(calls, Function(l) l.StartsWith("RPC PrCheckCycleBatches @BatchType='Cleared'"))
            Assert.Empty(Application.OpenForms.OfType(Of frmSuReportList)())
        End Using
    End Sub

    ' Government Reporting > Nebraska Staff Reporting: Print Grid, offered on the Permitted Values tab,
    ' prints that tab's grid.
    <Fact>
    Public Sub NebraskaStaffReportingPrintsThePermittedValuesGrid()
        Using menu As New frmPrMenu
            CallsDuring(Sub() Invoke(menu, "GovernmentReportingOpts", New ToolClickEventArgs(New ButtonTool("NebraskaStaffReporting"))))
            Dim form = Application.OpenForms.OfType(Of frmPrNEStaffTemplate)().Single()
            WaitLoaded(form)
            form.tcMain.SelectedTab = form.tpPermittedValues.Tab
            CallsDuring(Sub() PressTool(form, "PrintGrid"))
            Assert.Contains("frmPrintGrid:", mShown)
        End Using
    End Sub

    ' The welcome screen's alert rows are filled from the host in the background; with no answer, the
    ' placeholder rows are removed.
    <Fact>
    Public Sub WelcomeAlertsAskTheHostAndClearTheirPlaceholders()
        Using menu As New frmPrMenu, spread As New FarPoint.Win.Spread.FpSpread
            CallsDuring(Sub() menu.Show())
            SystemSettings.WebLogin = True
            spread.Sheets.Add(New FarPoint.Win.Spread.SheetView With {.RowCount = 4, .ColumnCount = 1})
            spread.ActiveSheet.Cells(1, 0).Text = "ALERT:"
            spread.ActiveSheet.Cells(2, 0).Text = "ALERT:"
            Dim calls = CallsDuring(Sub()
                                        Invoke(menu, "AlertsLoad", spread, 1, 0)
                                        Dim until = Now.AddSeconds(10)
                                        Do While menu.BackgroundWorker1.IsBusy AndAlso Now < until
                                            Application.DoEvents()
                                        Loop
                                    End Sub)
            Assert.Contains("RPC PrMenuAlerts", calls)
            Assert.Equal(2, spread.ActiveSheet.RowCount)
        End Using
    End Sub
End Class
