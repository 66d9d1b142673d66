Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.GUI
Imports NortaNix

' Save on a payables maintenance form, clicked through the form's own Record toolbar with the form
' opened as the payables menu opens it: the business layer picks the form's save routine by the
' select procedure the form is designed with, and the routine's procedure reaches the host.
Public Class ApSaveJobTests
    Implements IDisposable

    Private ReadOnly mServer As New SqlStandIn
    Private ReadOnly mCloser As New Timer With {.Interval = 100}
    Private ReadOnly mWebLogin As Boolean = SystemSettings.WebLogin

    Public Sub New()
        SystemSettings.connectionString = mServer.ConnectionString
        SystemSettings.ServerName = "127.0.0.1," & mServer.Port
        SystemSettings.DatabaseName = "SASTest"
        SystemSettings.CurrentUserKey = 1
        SystemSettings.CurrentUserID = "ann"
        ' As on the desktop: the empty database's errors show the error form, answered here.
        SystemSettings.WebLogin = False
        AnswerModals(mCloser, DialogResult.Yes)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser.Dispose()
        SystemSettings.WebLogin = mWebLogin
        mServer.Dispose()
    End Sub

    <Fact>
    Public Sub SavingAChangedCostCenterHandsItToTheHost()
        Using form As New frmApCostCenters
            form.Show()
            WaitLoaded(form)
            ' A cost center as the form's select reads it from the host.
            Dim ds As New DataSet(SU.Procedures.Select.spSuSELECTCostCenters.ToString)
            With ds.Tables.Add("CostCenters").Columns
                .Add("CostCenterKey", GetType(Integer))
                .Add("CostCenterID", GetType(String))
                .Add("CostCenterDescription", GetType(String))
                .Add("ChangedByUserKey", GetType(Integer))
                .Add("ChangedDate", GetType(Date))
            End With
            ds.Tables(0).Rows.Add(4, "KITCH", "Kitchen", 1, #1/3/2020#)
            ds.AcceptChanges()
            Dim data = MainDataControl(form)
            data.EditDataSet = ds
            data.EditDataRow = ds.Tables(0).Rows(0)
            form.txtCostCenterDescription.TextBoxText = "Main kitchen"
            Invoke(form, "mainMenuBar_ToolClick", form.barMenu, New ToolClickEventArgs(form.barMenu.Tools("Save")))
            Application.DoEvents()
            Assert.Contains(mServer.Requests(), Function(l) l.StartsWith("RPC APCostCenters @CostCenterKey=4 ") AndAlso l.Contains(" @CostCenterDescription='Main kitchen' "))
        End Using
    End Sub
End Class
