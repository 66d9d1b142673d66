Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars

' The system forms that maintenance forms open from their tools: convert IDs, file import, batch
' post, the wizards, print and export of a grid and the jump from a looked-up ID to its own screen,
' each opened by its caller and driven until its call reaches the host.
Public Class SuToolJobTests
    Implements IDisposable

    Private ReadOnly fx As New SuFixture
    Private mCloser As Timer
    Private mDriver As Timer
    Private Shared ReadOnly mLoaded As FieldInfo = GetType(SasBaseClasses.SasBaseForm).GetField("bolFormDataIsLoaded", BindingFlags.Instance Or BindingFlags.NonPublic)

    Public Sub Dispose() Implements IDisposable.Dispose
        mDriver?.Dispose()
        mCloser?.Dispose()
        fx.Dispose()
    End Sub

    ''' <summary>Answers each modal window but the dialog of type T; once its caller shows T and T has
    ''' loaded, runs the step on it and closes it.</summary>
    Private Sub WhenShown(Of T As Form)(answer As DialogResult, stepOnDialog As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, answer, Sub(f) stepOnDialog(CType(f, T)), Function(f) CBool(mLoaded.GetValue(f)))
    End Sub

    ''' <summary>Answers each modal window but the one that the test picks; once its caller shows that
    ''' one alone (and it is ready), runs the step on it and closes it.</summary>
    Private Sub WhenShown(pick As Func(Of Form, Boolean), answer As DialogResult, stepOnDialog As Action(Of Form), Optional ready As Func(Of Form, Boolean) = Nothing)
        Dim modals = Function() Application.OpenForms.Cast(Of Form).Where(Function(f) Not f.IsDisposed AndAlso f.Modal AndAlso f.Visible).ToArray
        mCloser = New Timer With {.Interval = 100}
        AddHandler mCloser.Tick, Sub()
                                     For Each f In modals().Where(Function(m) Not pick(m))
                                         f.DialogResult = answer
                                     Next
                                 End Sub
        mDriver = New Timer With {.Interval = 100}
        AddHandler mDriver.Tick, Sub()
                                     Dim open = modals()
                                     If open.Length <> 1 OrElse Not pick(open(0)) OrElse (ready IsNot Nothing AndAlso Not ready(open(0))) Then Return
                                     mDriver.Stop()
                                     stepOnDialog(open(0))
                                     If Not open(0).IsDisposed Then open(0).DialogResult = DialogResult.Cancel
                                 End Sub
        mCloser.Start()
        mDriver.Start()
        ' The program's own error path: the empty database's errors show the error form, answered above.
        SystemSettings.WebLogin = False
    End Sub

    ''' <summary>A control that the form keeps protected.</summary>
    Private Shared Function Part(Of T)(form As Form, name As String) As T
        Dim type = form.GetType()
        Do Until type.GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly) IsNot Nothing
            type = type.BaseType
        Loop
        Return CType(type.GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).GetValue(form), T)
    End Function

    Private Shared Function Tool(key As String) As ToolClickEventArgs
        Return New ToolClickEventArgs(New ButtonTool(key))
    End Function

    <Fact>
    Public Sub ConvertFromShipTosConvertsTheirIDsThroughTheProcessProcedure()
        Dim shipTo As New frmApShipTo
        SuFixture.Run(shipTo, "Show")
        Dim checkedShipTo As Boolean
        WhenShown(Of frmSuConvertID)(DialogResult.Yes, Sub(convert)
                                                           checkedShipTo = convert.chkShipTo.Checked
                                                           SuFixture.Run(convert, "Execute")
                                                       End Sub)
        SuFixture.Run(shipTo, "ModuleSpecificOptions", Tool("Convert"))
        ' The caller's own record type is checked, and the confirmed conversion reaches the host.
        Assert.True(checkedShipTo)
        fx.Expect("Process @Vendor=0 @Employee=0 @Payee=0 @ShipToAddresses=1 @ReceivedFrom=0 @EmployerHistory=0 @LastNameDigits=5 @FirstNameDigits=4")
    End Sub

    <Fact>
    Public Sub ConvertIDsWithNothingCheckedShowsWhyAndSendsNothing()
        Dim form As New frmSuConvertID With {.FormPermission = NortaNix.SU.LookUpValues.PermissionTypes.Allow}
        SuFixture.Run(form, "Show", New Form With {.Name = "frmApShipTo"})
        form.chkShipTo.Checked = False
        SuFixture.Run(form, "Execute")
        Assert.Equal("Nothing selected.", form.epChangeWhat.GetError(form.grpChange))
        Assert.DoesNotContain(fx.Sql.Requests(), Function(l) l.StartsWith("RPC Process"))
    End Sub

    <Fact>
    Public Sub ImportOnAMaintenanceFormOpensTheImportScreenOnTheFormsImportSpecification()
        ' Options > Import, which every maintenance form handles alike, on a form whose load the empty database does not stop.
        Dim shipTo As New frmApShipTo
        SuFixture.Run(shipTo, "Show")
        WhenShown(Of frmSuFileImport)(DialogResult.OK, Sub(import)
                                                       End Sub)
        SuFixture.Run(shipTo, "Options", New ToolClickEventArgs(shipTo.barMenu.Tools("Import")))
        fx.Expect("spFormInformation @ID='frmSuFileImport'")
        fx.Expect("SelImportSpecificationDetails")
    End Sub

    ' A comma-delimited line with a quoted field goes through SplitQuoted: its fields, and no more.
    <Fact>
    Public Sub ImportSplitsAQuotedCommaLineIntoItsFieldsAlone()
        Using import As New frmSuFileImport
            Assert.Equal(New String() {"1", "Smith, John", "3"}, import.SplitQuoted("1,""Smith, John"",3"))
        End Using
    End Sub

    <Fact>
    Public Sub PostEntriesOfAnAssetBatchAsksForTheOptionsThenPostsThroughTheBusinessLayer()
        Dim batch As New frmFaBatchDisposal With {.BatchKey = 12}
        SuFixture.Run(batch, "Show")
        Dim header As New DataTable
        header.Columns.Add("RecurringBatch", GetType(Boolean))
        header.Columns.Add("PostToGL", GetType(Boolean))
        header.Rows.Add(False, True)
        batch.BatchDataRow = header.Rows(0)
        Part(Of JalnoRen.SasControls.SuDataControl)(batch, "dcMainDataControl").SearchDataView = header.DefaultView
        Dim posted As Boolean
        WhenShown(Of frmFaBatchPost)(DialogResult.OK, Sub(post)
                                                          SuFixture.Run(post, "Execute")
                                                          posted = Not post.CancelPost
                                                      End Sub)
        SuFixture.Run(batch, "PostEntries")
        Assert.True(posted)
        ' The shared business layer has no posting of its own and says so.
        Assert.Equal("Error posting batch.", batch.sbStatus.Panels(0).Text)
    End Sub

    <Fact>
    Public Sub CheckSetupWizardShowsTheLayoutGridAndMoveToolsOnlyOnItsFieldTab()
        Dim wizard As New frmApCheckSetup
        SuFixture.Run(wizard, "Show")
        Dim tabs = Part(Of Infragistics.Win.UltraWinTabControl.UltraTabControl)(wizard, "tcWizard")
        tabs.SelectedTab = wizard.tpFieldSelection.Tab
        Application.DoEvents()
        Assert.True(wizard.splMainReport.Visible)
        Assert.True(wizard.barMenu.Toolbars("mnuMove").Visible)
        tabs.SelectedTab = wizard.tpGeneral.Tab
        Application.DoEvents()
        Assert.False(wizard.splMainReport.Visible)
        Assert.False(wizard.barMenu.Toolbars("mnuMove").Visible)
    End Sub

    <Fact>
    Public Sub AuditInfoFindAsksTheHostForTheTablesAndEndsWhenTheListIsRefused()
        ' The empty database refuses the search's table list: the search closes itself, nothing is read
        ' and the forms stay usable.
        Using master As New frmSuMasterMenu
            SuFixture.Run(master, "btnReportWriter_Click", master, EventArgs.Empty)
        End Using
        Dim audit = SuFixture.Opened(Of frmSuAuditInfo)()
        audit.tcMain.SelectedTab = audit.tpChanges.Tab
        Dim leftOpen As Boolean
        WhenShown(Of JalnoRen.Business.frmSearch)(DialogResult.OK, Sub(search) leftOpen = True)
        SuFixture.Run(audit, "Record", "Find")
        fx.Expect("vuTable_002")
        Assert.False(leftOpen, "the search stayed open after its list failed")
        Assert.DoesNotContain(fx.Sql.Requests(), Function(l) l.StartsWith("SQL Select * from ["))
        ' A later form still opens.
        SuFixture.Run(New frmSuAuditInfo, "Show")
        Assert.Equal(2, Application.OpenForms.OfType(Of frmSuAuditInfo).Count)
    End Sub

    ''' <summary>The system log, opened as the master menu's Utilities > View Log File opens it, with the
    ''' current users that its load would read.</summary>
    Private Function SystemLog() As frmSuSystemLog
        Using master As New frmSuMasterMenu
            SuFixture.Run(master, "UtilitiesOpts", CType(New ButtonTool("ViewLogFile"), ToolBase))
        End Using
        Dim log = SuFixture.Opened(Of frmSuSystemLog)()
        Dim users As New DataTable
        users.Columns.Add("UserID")
        users.Rows.Add("ann")
        users.Rows.Add("bob")
        log.grdCurrentUsers.DataView = users.DefaultView
        Return log
    End Function

    <Fact>
    Public Sub PrintGridOffersTheGridOfTheOpenTab()
        Dim log = SystemLog()
        Dim offered As String = Nothing
        WhenShown(Of JalnoRen.Business.frmPrintGrid)(DialogResult.OK, Sub(print) offered = CStr(CallByName(print.Controls.Find("txtGrid", True)(0), "TextBoxText", CallType.Get)))
        SuFixture.Run(log, "FileOpts", New ToolClickEventArgs(log.barMenu.Tools("PrintGrid")))
        Assert.Equal("Current Users", offered)
    End Sub

    <Fact>
    Public Sub ExportGridWritesTheRowsOfTheOpenTabToTheChosenFile()
        Dim log = SystemLog()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "CurrentUsers" & Guid.NewGuid.ToString("N") & ".csv")
        Dim save = log.dlgSave
        Dim suggested As String = Nothing
        ' The save dialog is answered as its OK button does: the chosen name, then the form's own FileOk handler.
        WhenShown(Function(f) f.GetType().FullName.StartsWith("System.Windows.Forms."), DialogResult.OK,
                  Sub(dialog)
                      suggested = save.FileName
                      save.FileName = file
                      SuFixture.Run(log, "dlgSave_FileOk", save, New ComponentModel.CancelEventArgs)
                  End Sub)
        Try
            SuFixture.Run(log, "Options", New ToolClickEventArgs(log.barMenu.Tools("ExportGrid")))
            Assert.Equal("CurrentUsers", suggested)
            Assert.Equal({"User ID", "ann", "bob"}, IO.File.ReadAllLines(file))
            Assert.Equal("Export complete.", log.sbStatus.Panels(0).Text)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub SearchOnAVendorIdOpensTheVendorScreen()
        Dim void As New frmApInvoicesVoid
        SuFixture.Run(void, "Show")
        Dim shown As Form = Nothing
        ' The screen refuses to close until its data has loaded, which the empty database never lets it.
        WhenShown(Function(f) TypeOf f Is frmApVendors, DialogResult.OK, Sub(vendors)
                                                             shown = vendors
                                                             mLoaded.SetValue(vendors, True)
                                                         End Sub)
        ' What a field's search asks of its data control.
        Dim data = Part(Of JalnoRen.SasControls.SuDataControl)(void, "dcMainDataControl")
        data.SearchField(NortaNix.SearchSelection.TopLevel, Nothing, void.txtVendorKey)
        Assert.NotNull(shown)
        fx.Expect("spFormInformation @ID='frmApVendors'")
    End Sub
End Class
