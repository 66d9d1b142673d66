' Drives a GASB state-report form that works per district. On load it sets the business layers,
' collapses the secondary panes, locks the report-fund field and hides the Options tool. Each
' data-view load first fills the district lookup from the state report file through the general
' ledger layer, then runs the base handler, then the report date. The chosen district's COOP flag
' filters the funds grid and the report-fund lookup, and the fund lookup is also narrowed by the
' chosen state report name's entity.
Option Compare Text
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports NortaNix
Imports EVDEREL
<System.CLSCompliant(False)> _
Public Class frmGlStateReportsSDGASB
    Inherits frmGlStateReports

    Private Sub frmGlStateReportsSDGASB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The designer has no runtime data, so setup stops here.
        If Me.DesignMode Then
            Return
        End If

        SetBusinessLayers(True, True, True, False)
        Me.splEdit.Panel2Collapsed = True
        Me.splEditGrids.Panel2Collapsed = True
        Me.txtReportFund.Editable = False
        Me.barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
    End Sub


    'form overrides
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Districts are read before the base handler; the Finally block records the loaded
            ' flag and clears the busy state even if a step throws.
            Me.ReadDistricts()
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            Me.ReportDate()
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

    'new functions
    Private Function ReadDistricts() As Boolean
        Try

            ' An existing lookup table means districts were already read, so the file is not read
            ' again; Exit Function here yields False.
            If Not Me.txtDistrictNumber.SearchDataView Is Nothing AndAlso Not Me.txtDistrictNumber.SearchDataView.Table Is Nothing Then
                Exit Function
            End If
            Me.FormBusy(True, "Loading...")
            Dim clsGL As Business.GeneralLedger = Me.BusLayer
            Dim errResults As NortaNix.UpdateResults
            Dim strFile As String = GetStateReportFileName()
            Dim dtImport As New DataTable("Districts")

            errResults = clsGL.SDReadDistricts(dtImport, strFile)
            ' A non-zero error number shows the message, closes the form and returns False.
            If errResults.ErrorNumber <> 0 Then
                Me.FormBusy(False, "")
                Me.StatusMessage(errResults.ResultMessage, True)
                Me.FormClose(False)
                Return False
            End If
            ' The empty filter keeps all current rows, sorted by District.
            Dim dvImport As New DataView(dtImport, "", "District", DataViewRowState.CurrentRows)
            Me.txtDistrictNumber.TextFieldName = SU.Fields.GASB4201
            Me.txtDistrictNumber.DataFieldName = SU.Fields.GASB4201
            Me.txtDistrictNumber.RefFieldName = SU.Fields.GASB4203
            Me.txtDistrictNumber.SearchDataView = dvImport

            Me.txtDistrictNumber.ColumnHeader(SU.Fields.GASB4201.ToString, "District Number")
            ' A row already in edit is refreshed against the new lookup.
            If Not Me.dcMainDataControl.EditDataRow Is Nothing Then
                Me.txtDistrictNumber.NewData(Me.dcMainDataControl.EditDataRow, ValidationCodes.None)
            End If
            Return True
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The busy state is cleared only if still set, since the error path already cleared
            ' it.
            If Me.FormIsBusy Then
                Me.FormBusy(False, "")
            End If
        End Try
    End Function

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        Try
            Me.COOPFunds()
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' The base call runs even if the COOP setup fails, because that failure is logged here.
        MyBase.AddNewAdditional(e)
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ' Only the generate tab recomputes the COOP fund filters.
            Select Case e.DataGroup
                Case Me.tpGenerate.Tab.Key
                    Me.COOPFunds()
            End Select
            MyBase.EditAdditional(e)
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub COOPFunds()
        Try
            ' A district flagged COOP gives the grid the filter "COOP column=True", leaving only
            ' COOP funds.
            Me._COOP = EVDERELMisc.BooleanValue(Me.txtDistrictNumber.SearchDataRow, SU.Fields.COOP.ToString)
            Me.grdFunds.DataView.RowFilter = SU.Fields.COOP.ToString & "=" & Me._COOP.ToString
            Me.StateReportFundKeyFilter()
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub StateReportFundKeyFilter()
        Try
            If Not Me.txtReportFund.SearchDataView Is Nothing Then
                ' A separate view tests the filter first; for entity 12 it matches keys like
                ' "A-12-B". The filter is applied only if some row matches, so no match keeps the
                ' previous filter.
                Dim dvFilter As New DataView(Me.txtReportFund.SearchDataView.Table)
                dvFilter.RowFilter = SU.Fields.Entity.ToString & " like '*-" & EVDERELStrings.StringValue(Me.txtStateReportNameKey.SearchDataRow, SU.Fields.Entity.ToString) & "-*' And " & _
                        SU.Fields.COOP.ToString & "=" & Me._COOP.ToString
                If dvFilter.Count > 0 Then
                    Me.txtReportFund.SearchDataView.RowFilter = dvFilter.RowFilter
                End If
                dvFilter.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub
    'end form overrides
    'end new functions

End Class
