Imports JalnoRen.GUI
Imports NortaNix

''' <summary>
''' The fixed-asset batch post and the room inventory's Add Assets against the SQL Server stand-in, whose
''' empty database gives no batch entries, no room variances and no rights: the post is read where the
''' business layer hands it to the host, and Add Assets where the add form asks for its rights.
''' </summary>
Public Class FaBatchPostRoomAddTests
    Inherits ProcessFormTest

    ' Each FA batch type posts through the FA post procedure of its name, with GL's post parameters;
    ' a month given is sent as @RecurringMonth, none given sends none. (The batch forms' Post stops at
    ' "There are no entries in this batch." while the empty database holds no entries.)
    <Fact>
    Public Sub BatchPostSendsTheFixedAssetPostOfTheBatchType()
        Dim fixedAssets As New JalnoRen.Business.FixedAssets
        fixedAssets.BatchPost(7, SU.LookUpValues.BatchTypes.ProcessDepreciation, True, #1/31/2024#)
        fixedAssets.BatchPost(12, SU.LookUpValues.BatchTypes.ProcessCatchupDepreciation, False, Nothing)
        Dim rpc = mSql.Requests().Where(Function(l) l.StartsWith("RPC spfa")).ToArray()
        Assert.Equal(2, rpc.Length)
        Assert.StartsWith("RPC spfaDepreciationPostProcess @BatchKey=7 @CurrentUserKey=1 @DeleteZeroes=1 @RecurringMonth=", rpc(0))
        Assert.Equal("RPC spfaCatchUpPostProcess @BatchKey=12 @CurrentUserKey=1 @DeleteZeroes=0", rpc(1))
    End Sub

    ' The room form is opened by the FA menu, which stays open: its Add Assets opens the add form (which
    ' asks the host for its rights) instead of raising the menu. With no room inventory batch in the
    ' empty database the room form closes at load and its tools take no click (nor does the Add tab open
    ' before the host's room variances are worked through), so the tool's handler is called here.
    <Fact>
    Public Sub AddAssetsFromTheRoomFormOpenedByTheMenuOpensTheAddForm()
        Dim menu As New frmFaMenu
        menu.Show()
        Application.DoEvents()
        Invoke(menu, "Options", "ProcessRoom")
        Dim room = Application.OpenForms.OfType(Of frmFaProcessRoom)().Single()
        WaitLoaded(room)
        Try
            Invoke(room, "ModuleSpecificOptions", New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(room.barMenu.Tools("AddAssets")))
            Application.DoEvents()
            Assert.Contains(mSql.Requests(), Function(l) l.StartsWith("RPC spFormInformation @ID='frmFaBatchAddNewAssets'"))
        Finally
            ' Looking for an open form by name starts My.Application, whose unhandled-exception handler
            ' would then take the errors of every later window in this test process: it is unhooked.
            Dim app As Object = GetType(frmMaint).Assembly.GetType("JalnoRen.GUI.My.MyProject").GetProperty("Application", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
            Dim whenThreadFails = GetType(Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase).GetMethod("WhenThreadFails", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            RemoveHandler Application.ThreadException, CType([Delegate].CreateDelegate(GetType(Threading.ThreadExceptionEventHandler), app, whenThreadFails), Threading.ThreadExceptionEventHandler)
        End Try
    End Sub
End Class
