Imports System.Reflection
Imports JalnoRen.GUI
Imports NortaNix

' Fixed Assets and Report Writer jobs against the SQL Server stand-in, whose database exists but
' holds no procedures: each job's form is opened the way frmFaMenu / frmRwMainScreen (or the batch
' form before it) opens it, and what reached the host is read from the stand-in's log. Then the
' rules the jobs rest on. The module licences are not touched: the tests start behind them.
Public Class FaRwJobsTests
    Implements IClassFixture(Of SqlStandIn), IDisposable

    Private ReadOnly mServer As SqlStandIn
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin
    Private ReadOnly mErrors As New List(Of Exception)

    Public Sub New(server As SqlStandIn)
        mServer = server
        SystemSettings.connectionString = server.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & server.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "tester"
        ' LogException throws instead of showing its modal error form.
        SystemSettings.WebLogin = True
        AddHandler Application.ThreadException, AddressOf OnThreadException
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        RemoveHandler Application.ThreadException, AddressOf OnThreadException
        SystemSettings.WebLogin = mWebLogin
    End Sub

    Private Sub OnThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        mErrors.Add(e.Exception)
    End Sub

    ''' <summary>Runs the action (errors from the empty database are kept, not thrown), lets the
    ''' forms' Load and Shown run, and returns the procedure calls that reached the host.</summary>
    Private Function Calls(action As Action) As String()
        Dim before = mServer.Requests().Length
        Try
            action()
        Catch ex As Exception
            mErrors.Add(ex)
        End Try
        For i = 1 To 5
            Application.DoEvents()
        Next
        Return mServer.Requests().Skip(before).Where(Function(l) l.StartsWith("RPC ")).ToArray()
    End Function


    <Theory>
    <InlineData("AssetOpts", "AssetFileMaintenance", "RPC AssetsCustomFieldsSelect")>
    <InlineData("AssetOpts", "AddNewAssets", "RPC spFormInformation @ID='frmFaBatchAddNewAssets'")>
    <InlineData("AssetOpts", "AdjustAssets", "RPC spFormInformation @ID='frmFaBatchAdjustAssets'")>
    <InlineData("Options", "ImportFAI", "RPC spFormInformation @ID='frmFaImport'")>
    <InlineData("Options", "Move", "RPC spFormInformation @ID='frmFaMoveAssets'")>
    <InlineData("Options", "ProcessAssetDisposal", "RPC spFormInformation @ID='frmFaBatchDisposal'")>
    <InlineData("Options", "ProcessDepreciation", "RPC Batches @BatchTypeLkUpkey=599 @BatchType='AdjustAssets' @Posted=0")>
    <InlineData("Options", "ProcessCatchUpDepreciation", "RPC Batches @BatchTypeLkUpkey=599 @BatchType='AdjustAssets' @Posted=0")>
    <InlineData("Options", "ProcessReplacementCost", "RPC Batches @BatchTypeLkUpkey=599 @BatchType='AdjustAssets' @Posted=0")>
    <InlineData("Options", "ProcessScannerData", "RPC SystemSelectSystemData @ModuleKey=624 @SystemFieldName='LastAssetScan'")>
    <InlineData("Options", "ViewRoomInventory", "RPC spFormInformation @ID='frmFaViewRoomInventory'")>
    <InlineData("Options", "ProcessRoom", "RPC spFormInformation @ID='frmFaProcessRoom'")>
    <InlineData("MaintenanceOpts", "Buildings", "RPC spFormInformation @ID='frmFaBuilding'")>
    <InlineData("MaintenanceOpts", "Classes", "RPC spFormInformation @ID='frmFaClasses'")>
    <InlineData("MaintenanceOpts", "Conditions", "RPC spFormInformation @ID='frmFaConditions'")>
    <InlineData("MaintenanceOpts", "CustomFields", "RPC spFormInformation @ID='frmFaCustomFields'")>
    <InlineData("MaintenanceOpts", "Departments", "RPC spFormInformation @ID='frmFaDepartments'")>
    <InlineData("MaintenanceOpts", "DisposalTypes", "RPC spFormInformation @ID='frmFaDisposalTypes'")>
    <InlineData("MaintenanceOpts", "Owners", "RPC spFormInformation @ID='frmFaOwners'")>
    <InlineData("MaintenanceOpts", "Rooms", "RPC spFormInformation @ID='frmFaRooms'")>
    <InlineData("MaintenanceOpts", "Sites", "RPC spFormInformation @ID='frmFaSites'")>
    <InlineData("MaintenanceOpts", "SubClasses", "RPC spFormInformation @ID='frmFaSubClasses'")>
    Public Sub FixedAssetMenuToolOpensItsFormAndReachesTheHost(handler As String, toolKey As String, expected As String)
        Using menu As New frmFaMenu
            ' The master menu shows the module menu; its Load gives it the business layer.
            Calls(Sub() menu.Show())
            Dim rpc = Calls(Sub() Invoke(menu, handler, toolKey))
            Assert.Contains(rpc, Function(l) l.StartsWith(expected))
        End Using
    End Sub

    ' Save on a maintenance form: the business layer hands the form's record to the save routine that
    ' the form's select procedure names, and the changed record reaches the host.
    <Fact>
    Public Sub SaveHandsTheChangedClassToTheHost()
        Using menu As New frmFaMenu
            Calls(Sub() menu.Show())
            Calls(Sub() Invoke(menu, "MaintenanceOpts", "Classes"))
            Dim form = Application.OpenForms.OfType(Of frmFaClasses)().Single()
            ' A class as the host's select would read it (the save routine's own field names).
            Dim ds As New DataSet(SU.Procedures.Select.fa_classes.ToString)
            With ds.Tables.Add(SU.Procedures.Select.fa_classes.ToString).Columns
                For Each name In {"FaClassKey", "ClassId", "Description", "SubsidiaryKey", "UpdateCount"}
                    .Add(name)
                Next
            End With
            ds.Tables(0).Rows.Add(8, "VEH", "Vehicles", 1, #1/3/2020#)
            ds.AcceptChanges()
            ds.Tables(0).Rows(0)("Description") = "Vehicles and trailers"
            Dim data = MainDataControl(form)
            data.EditDataSet = ds
            data.EditDataRow = ds.Tables(0).Rows(0)
            data.DataIsChanged = True
            ' The Record toolbar's Save (the toolbar itself waits for a load that the empty database never lets finish).
            Assert.Contains(Calls(Sub() Invoke(form, "Record", "Save")), Function(l) l.StartsWith("RPC FaClass @FaClassKey=8 "))
        End Using
    End Sub

    ' The second step of each batch job: the batch form, once closed on a saved batch, opens its
    ' entry form with the batch key.
    <Theory>
    <InlineData(GetType(frmFaAssetsNew))>
    <InlineData(GetType(frmFaAssetsAdjust))>
    <InlineData(GetType(frmFaProcessAssetDisposal))>
    <InlineData(GetType(frmFaProcessDepreciation))>
    <InlineData(GetType(frmFaProcessDepreciationGASB))>
    <InlineData(GetType(frmFaProcessReplacementCost))>
    Public Sub BatchEntryFormOpensForItsBatch(formType As Type)
        Dim form As Object = Activator.CreateInstance(formType)
        form.BatchKey = 7
        Dim rpc = Calls(Sub() form.Show())
        Assert.Contains(rpc, Function(l) l.StartsWith("RPC spFormInformation @ID='" & formType.Name & "'"))
    End Sub

    <Theory>
    <InlineData("Export", "RPC spFormInformation @ID='frmRwReportExport'")>
    <InlineData("ReportCategories", "RPC SearchReportViewer")>
    <InlineData("ReportWriterDefaults", "RPC spFormInformation @ID='frmRwDefaultSettings'")>
    <InlineData("View", "RPC SearchReportDetailsForGroup")>
    Public Sub ReportWriterToolReachesTheHost(toolKey As String, expected As String)
        Using screen As New frmRwMainScreen
            Dim e As New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(New Infragistics.Win.UltraWinToolbars.ButtonTool(toolKey))
            Dim rpc = Calls(Sub() Invoke(screen, "ModuleSpecificOptions", e))
            Assert.Contains(rpc, Function(l) l.StartsWith(expected))
        End Using
    End Sub

    ' The reports grid's delete button asks before it deletes the report at the host; a system
    ' report is refused without asking.
    <Fact>
    Public Sub DeletingAReportAsksAndReachesTheHostButASystemReportIsRefused()
        Using screen As New frmRwMainScreen, answerer As New Timer With {.Interval = 100}
            Calls(Sub() screen.Show())
            ' The rows as the grid's search loads them: a table named after its procedure.
            Dim reports = New DataSet().Tables.Add(SU.Procedures.Search.SearchReportDetails.ToString)
            reports.Columns.Add("ReportKey", GetType(Integer))
            reports.Columns.Add("ReportName")
            reports.Columns.Add("PredefinedReport", GetType(Boolean))
            reports.Columns.Add("WizardCreated", GetType(Boolean))
            reports.Columns.Add("CheckSum", GetType(Integer))
            reports.Columns.Add("LastUpdate", GetType(Date))
            reports.Rows.Add(9, "Trial balance", True, False, 3, #1/2/2020#)
            reports.Rows.Add(42, "Vendor list", False, False, 7, #1/2/2020#)
            reports.AcceptChanges()
            screen.grdReports.DataView = reports.DefaultView
            Dim asked = AnswerModals(answerer, DialogResult.Yes)
            Dim delete = Function(row As Integer) Calls(Sub() Invoke(screen.grdReports, "SearchScreen",
                screen.grdReports.Rows(row).Cells(JalnoRen.SasControls.SuGrid.SpecialColumnKeys.DeleteButton.ToString)))

            Assert.Empty(delete(0))
            Assert.Contains(delete(1), Function(l) l.StartsWith("RPC Report @ReportKey=42 @Original_CheckSum=7"))
            Assert.Equal({"System Reports cannot be deleted.", "Do you want to delete this report?"}, asked)
        End Using
    End Sub

    ' Execute, New, Directory, Wizard and Import need a report row or open modally: their forms
    ' are built with the values frmRwMainScreen hands them.
    <Fact>
    Public Sub ReportWriterFormsOpenWithWhatTheMainScreenHandsThem()
        Dim design As New frmRwDesigner
        design.ViewGroupKey = 3
        Dim designCalls = Calls(Sub() design.Show())

        Dim fields As frmRwFields = Nothing
        Dim fieldsCalls = Calls(Sub()
                                    fields = New frmRwFields
                                    fields.ViewGroupDetailsClass = New JalnoRen.Business.clsRwViewGroupDetails(3)
                                    fields.FormulasClass = New JalnoRen.Business.clsRwFormulas(3)
                                    fields.Show()
                                End Sub)

        Dim wizard As New frmRwWizard
        wizard.BusLayer = New JalnoRen.Business.ReportWriter
        wizard.ViewGroupKey = 3
        Dim wizardCalls = Calls(Sub() wizard.Show())

        Dim import As New frmRwReportImport
        Dim importCalls = Calls(Sub() import.Show())

        Dim run As New frmRwRunReport
        run.ParentKey = 12
        run.ReportDefaults = New ReportDefaults(0)
        Dim runCalls = Calls(Sub() run.Show())

        Assert.Contains(designCalls, Function(l) l.StartsWith("RPC spFormInformation @ID='frmRwDesigner'"))
        Assert.Contains(fieldsCalls, Function(l) l.StartsWith("RPC spRWViewGroupDetailsSelect @Key=3"))
        Assert.Contains(wizardCalls, Function(l) l.StartsWith("RPC LookUp @ID='Text'"))
        Assert.Contains(importCalls, Function(l) l.StartsWith("RPC spFormInformation @ID='frmRwReportImport'"))
        Assert.Contains(runCalls, Function(l) l.StartsWith("RPC SystemSelectSystemData @ModuleKey=615 @SystemFieldName='EmailServer'"))
    End Sub

    ' The empty database gives the designer no form information: its error forms answered, the
    ' designer opened as the main screen's Edit opens it stays open.
    <Fact>
    Public Sub ReportDesignerStaysOpenWithoutFormInformation()
        SystemSettings.WebLogin = False
        Using answerer As New Timer With {.Interval = 100}
            AnswerModals(answerer, DialogResult.OK)
            Dim design As New frmRwDesigner With {.ViewGroupKey = 3}
            Calls(Sub() design.Show())
            Assert.False(design.IsDisposed)
        End Using
    End Sub

    ' Forms started inside another form (the designer's menus, a batch's Post Entries, Rooms >
    ' Combine), which their callers show modally: shown here without the modal loop.
    <Theory>
    <InlineData(GetType(frmRwSettings))>
    <InlineData(GetType(frmRwMainSelection))>
    <InlineData(GetType(frmRwReportSelection))>
    <InlineData(GetType(frmRwFormulaEditor))>
    <InlineData(GetType(frmRwMenusCategories))>
    <InlineData(GetType(frmRwReportParameters))>
    <InlineData(GetType(frmFaBatchPost))>
    <InlineData(GetType(frmFaRoomsCombine))>
    Public Sub SubFormOpensAndReachesTheHost(formType As Type)
        Dim form As Form = CType(Activator.CreateInstance(formType), Form)
        Dim rpc = Calls(Sub() form.Show())
        Assert.Contains(rpc, Function(l) l.StartsWith("RPC spFormInformation @ID='" & formType.Name & "'"))
    End Sub

    ' The designer's subreport properties, opened as its property editor opens them for a subreport
    ' already on the report; without a parent report the dialog closes as cancelled.
    <Fact>
    Public Sub SubreportPropertiesReadTheParentReportAndNeedOne()
        Dim subreports As New JalnoRen.Business.frmRwSubreports With {.ParentKey = 5, .SubReportKey = 9, .AllowLinks = True}
        Dim rpc = Calls(Sub() subreports.Show())
        Assert.Contains(rpc, Function(l) l.StartsWith("RPC Prc_Sel_CfgReport @Key=5"))
        Dim orphan As New JalnoRen.Business.frmRwSubreports With {.SubReportKey = 9}
        Calls(Sub() orphan.Show())
        Assert.True(orphan.Canceled)
    End Sub

    ' A subreport placed on a report opens as new, so it counts as changed: closing it asks to
    ' save, and Cancel at that prompt keeps the dialog open.
    <Fact>
    Public Sub NewSubreportStaysOpenWhenTheSavePromptIsCancelled()
        SystemSettings.WebLogin = False
        Dim subreports As New JalnoRen.Business.frmRwSubreports With {.ParentKey = 5, .SubReportKey = 0, .AllowLinks = True}
        Using answerer As New Timer With {.Interval = 100}
            Dim shown = AnswerModals(answerer, DialogResult.Cancel)
            Calls(Sub() subreports.Show())
            WaitLoaded(subreports)
            shown.Clear()
            PressTool(subreports, "Close")
            Assert.Contains("Save changes before continuing?", shown)
            Assert.False(subreports.IsDisposed)
        End Using
    End Sub

    ' After a sub class is saved, the chosen options update every asset of that sub class.
    <Fact>
    Public Sub SubClassReplacementOptionsUpdateTheAssetsOfTheSavedSubClass()
        Dim options As New frmFaSubClassReplacementOptions
        options.SubClassKey = 5
        Calls(Sub() options.Show())
        options.chkUsefulLife.Checked = True
        Dim rpc = Calls(Sub() Invoke(options, "Execute"))
        Assert.Contains(rpc, Function(l) l.StartsWith("RPC FixedAssetsUpdateSubClassFloor @Subclasskey=5") AndAlso l.Contains("@UpdateUsefulLife=1"))
    End Sub

    ' Total cost is quantity times unit cost and book value is total cost less the depreciation
    ' taken; a negative book value flags the field that causes it.
    <Fact>
    Public Sub AssetBookValueIsTotalCostLessDepreciationAndANegativeOneIsFlagged()
        Using form As New frmFaAssets
            Dim check = Function(quantity As Decimal, cost As Decimal, taken As Decimal) As Boolean
                            form.txtQuantity.NewData(quantity, JalnoRen.SasControls.ValidationCodes.InfoValidated)
                            form.txtPurchaseCost.NewData(cost, JalnoRen.SasControls.ValidationCodes.InfoValidated)
                            form.txtDepreciationAccumulated.NewData(taken, JalnoRen.SasControls.ValidationCodes.InfoValidated)
                            Return CBool(Invoke(form, "ValidateBookValue"))
                        End Function

            Assert.True(check(2D, 1500D, 1000D))
            Assert.Equal(3000D, CDec(form.txtTotalCost.TextBoxValue))
            Assert.Equal(2000D, CDec(form.txtBookValue.TextBoxValue))

            Assert.False(check(2D, 1500D, 3500D))
            Assert.Equal(-500D, CDec(form.txtBookValue.TextBoxValue))
            Assert.Equal(JalnoRen.SasControls.ValidationCodes.ValidationConflict, form.txtDepreciationAccumulated.ValidCode)

            Assert.False(check(-1D, 1500D, 0D))
            Assert.Equal(JalnoRen.SasControls.ValidationCodes.ValidationConflict, form.txtQuantity.ValidCode)
        End Using
    End Sub

    ' An asset may be adjusted only when no other batch holds unposted entries for it.
    <Fact>
    Public Sub AnAssetWithUnpostedEntriesInAnotherBatchCannotBeAdjusted()
        Using form As New frmFaAssetsAdjust
            form.BatchKey = 5
            Dim entries As New DataTable
            entries.Columns.Add(SU.Fields.Posted.ToString, GetType(Boolean))
            entries.Columns.Add(SU.Fields.BatchKey.ToString, GetType(Integer))
            entries.Columns.Add(SU.Fields.BatchName.ToString, GetType(String))
            entries.Rows.Add(True, 4, "Posted")
            entries.Rows.Add(False, 5, "This batch")
            Assert.False(CBool(Invoke(form, "FindUnposted", entries)))

            entries.Rows.Add(False, 6, "June adjustments")
            Assert.True(CBool(Invoke(form, "FindUnposted", entries)))
            Assert.Contains("June adjustments", form.txtAssetKey.ValidationMessageError)
        End Using
    End Sub

    ' A run-time selection row becomes one condition of the report's WHERE clause.
    <Fact>
    Public Sub ReportSelectionRowBecomesAWhereCondition()
        Dim rows As New DataTable
        For Each name In {SU.Fields.ReportParameterName, SU.Fields.UserDescription, SU.Fields.SqlSelection,
                          SU.Fields.UserFrom, SU.Fields.UserTo, SU.Fields.DefaultValue}
            rows.Columns.Add(name.ToString, GetType(String))
        Next
        rows.Columns.Add(SU.Fields.ReportedFieldNumber.ToString, GetType(Integer))
        rows.Columns.Add(SU.Fields.Brackets.ToString, GetType(Boolean))
        rows.Rows.Add("vEmployees.Key", "", "3,5", "", "", "", 1, False)
        rows.Rows.Add("vEmployees.Key", "", "9", "", "", "", 1, False)
        rows.Rows.Add("vEmployees.Name", "", "", "A", "M", "Text", 1, False)
        rows.Rows.Add("vEmployees.Name", "", "", "S%", "", "Text", 1, False)
        rows.Rows.Add("vEmployees.Name", "", "", "O'Brien", "O'Brien", "Text", 1, False)
        rows.Rows.Add("vPay.Amount", "", "", "1,000", "", "Number", 1, True)
        rows.Rows.Add("vPay.Amount", "", "", "", "", "Number", 1, False)
        rows.Rows.Add("vPay.Amount", "All Records Selected", "", "", "", "Number", 1, False)

        Using run As New frmRwRunReport, grid As New JalnoRen.SasControls.SuGrid
            grid.DataView = rows.DefaultView
            Dim where = Function(i As Integer, orGroup As Boolean) CStr(Invoke(run, "RowWhereClause", grid.Rows(i), orGroup))

            Assert.Equal("[vEmployees].[Key] in (3,5)", where(0, False))
            Assert.Equal("[vEmployees].[Key] = 9", where(1, False))
            Assert.Equal("[vEmployees].[Name] Between 'A' And 'M'", where(2, False))
            Assert.Equal("[vEmployees].[Name] Like 'S%'", where(3, False))
            Assert.Equal("[vEmployees].[Name]='O''Brien'", where(4, False))
            Assert.Equal("SUM([vPay].[Amount])>=1000", where(5, False))
            Assert.Equal("", where(6, False))
            Assert.Equal("", where(7, False))
            Assert.Equal("[vPay].[Amount] Like '%' ", where(7, True))
        End Using
    End Sub
End Class
