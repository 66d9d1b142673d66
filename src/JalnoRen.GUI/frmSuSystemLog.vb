' Shows three read-only grids on tabs: current users, user activity and the error log. On load,
' each grid gets the form's business layer and a flag is set. Tab data is then loaded lazily by
' SelectedTab, which both the base class's data-view hook and tab changes call, so only the
' visible grid is queried and each tab switch queries again. Export and print first point the base
' class at the grid on the selected tab. Option Compare Text makes the tab key comparisons
' case-insensitive.
Option Compare Text

Imports JalnoRen.Business

Public Class frmSuSystemLog

#Region "Load Form Data"
    Private Sub frmSuSystemLog_Load(ByVal sender As System.Object,
                                    ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            grdUserActivity.BusLayer = Me.BusLayer
            grdCurrentUsers.BusLayer = Me.BusLayer
            grdErrorLog.BusLayer = Me.BusLayer

            ' Until this flag is set, tab changes and SelectedTab do nothing, so no query runs
            ' before the grids have their business layer.
            bolFormDataIsLoaded = True

        Catch objException As Exception
            LogError(objException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        ' In the designer there is no business layer to query, so no data is loaded.
        If Me.DesignMode Then
            Exit Sub
        End If

        Try
            ' Show wait cursor
            FormBusy(True, "")

            SelectedTab()

        Catch objException As Exception
            LogError(objException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' The flag is set to the passed value even after an error, so False here stops later
            ' tab changes from loading data.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

#End Region

#Region "Load Tab Data"

    Private Sub tcSystemLog_SelectedTabChanged(ByVal sender As Object,
                                               ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcSystemLog.SelectedTabChanged
        Try
            If Not bolFormDataIsLoaded Then
                Exit Sub
            End If

            SelectedTab()

        Catch objException As Exception
            LogError(objException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub SelectedTab()
        Try
            If Not bolFormDataIsLoaded Then
                Exit Sub
            End If

            ' Only the selected tab's query runs; no branch matches an unknown key, so nothing
            ' loads.
            Dim strTag As String = tcSystemLog.SelectedTab.Key

            If strTag = tpCurrentUsers.Tab.Key Then
                Dim dvView As DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.CurrentUsers.ToString())
                dvView.Sort = NortaNix.SU.Fields.StaffName.ToString()

                grdCurrentUsers.DataView = dvView
                ' Keeps only rows whose LoggedInMachine is greater than a single space, so users
                ' with an empty machine value are hidden.
                grdCurrentUsers.ColumnFilterAdd("LoggedInMachine", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThan, " ", True)

            ElseIf strTag = tpUserActivity.Tab.Key Then

                Dim dvView As DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.UserActivity.ToString())
                ' Newest logins come first; equal login times are ordered by the newest logout.
                dvView.Sort = NortaNix.SU.Fields.LogInTime.ToString() & " Desc, " & NortaNix.SU.Fields.LogoutTime.ToString() & " Desc"

                grdUserActivity.DataView = dvView

            ElseIf strTag = tpErrorLog.Tab.Key Then
                Dim dvView As DataView = BusLayer.GetDataView(NortaNix.SU.Procedures.Search.SystemLog.ToString())
                dvView.Sort = NortaNix.SU.Fields.TimeStamp.ToString() & " Desc"

                grdErrorLog.DataView = dvView
            End If

        Catch objException As Exception
            LogError(objException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

#End Region

#Region "Printing"
    ''' <summary>
    ''' Exports the grid to Excel
    ''' </summary>
    Protected Overrides Sub ExportGrid()
        ' If no key matches, ExportableGrid keeps whatever grid it held before.
        Dim strTag As String = tcSystemLog.SelectedTab.Key
        If strTag = Me.tpCurrentUsers.Tab.Key Then
            MyBase.ExportableGrid = grdCurrentUsers
        ElseIf strTag = Me.tpUserActivity.Tab.Key Then
            MyBase.ExportableGrid = grdUserActivity
        ElseIf strTag = Me.tpErrorLog.Tab.Key Then
            MyBase.ExportableGrid = grdErrorLog
        End If

        MyBase.ExportGrid()
    End Sub

    ''' <summary>
    ''' Prints the grid
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim strTag As String = tcSystemLog.SelectedTab.Key
        If strTag = Me.tpCurrentUsers.Tab.Key Then
            MyBase.PrintableGrid = grdCurrentUsers
        ElseIf strTag = Me.tpUserActivity.Tab.Key Then
            MyBase.PrintableGrid = grdUserActivity
        ElseIf strTag = Me.tpErrorLog.Tab.Key Then
            MyBase.PrintableGrid = grdErrorLog
        End If

        MyBase.PrintGrid()
    End Sub
#End Region

End Class
