' Lists requisitions for the current user and shows the approval details of whichever row is
' active. Load attaches the business layer and collapses the details panel. Once the form is fully
' loaded, FormLoadedDataView fills the main data by the current user key. From then on, row
' activation decides whether the details panel opens. When the edit security option is on, it also
' decides whether the Process toolbar shows. ProcessEdit opens the entry form for the active row.
Option Compare Text
Imports JalnoRen.Business
Imports JalnoRen.Business.AccountsPayable
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL
Partial Public Class frmApRequisitionStatus
#Region " Global Declarations "
    'Boolean Variable to store user Security Option for Allowing
    'editing of Requisitions that are In-Process or Closed.
    Private mbolAllowRequisitionEdit As Boolean = False

#End Region

#Region " Form Events "
    ''' <summary>
    ''' When the AP setting Track_User_Activity is on, the current user's activity time is saved
    ''' here on close, as it also is in Load.
    ''' </summary>
    Private Sub frmApRequisitionStatus_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.Track_User_Activity.ToString, SU.LookUpValues.Modules.AP)) Then
            CType(mBusLayer, AccountsPayable).suUserActivitySave(SystemSettings.CurrentUserKey, DateTime.Now)
        End If
    End Sub
    Private Sub frmApRequisitionStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetBusinessLayer(panInner)
        dcRequisitionDetails.BusLayer = BusLayer
        ' The details panel starts hidden and opens only for an activated row that carries an
        ' approval key.
        splReqApproval.Panel2Collapsed = True
        If EVDERELMisc.ToBoolean(mBusLayer.SystemDataRead(SU.SystemFields.AP.Track_User_Activity.ToString, SU.LookUpValues.Modules.AP)) Then
            CType(mBusLayer, AccountsPayable).suUserActivitySave(SystemSettings.CurrentUserKey, DateTime.Now)
        End If
    End Sub

#End Region

#Region " Other Events "
    Protected Overrides Sub ChildFormVisible(ByVal FormName As String, ByVal OptionVisible As Boolean)
        Try
            Select Case FormName
                Case SU.Forms.apreqt.ToString
                    ' The entry form's security option is kept as the edit flag instead of going
                    ' to the base class. grdInquiry_AfterRowActivate reads it to show or hide the
                    ' Process toolbar.
                    mbolAllowRequisitionEdit = OptionVisible
                Case Else
                    MyBase.ChildFormVisible(FormName, OptionVisible)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
	Public Overrides Function FormCancelClosing() As Boolean
		' Returning False means this form never blocks closing.
		Return False		'Return True if the form is NOT allowed to close
	End Function
	Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
		'Read data needed only when form is completely loaded, 
		'DO NOT do a SetBusinessLayer call in this routine.
		'Other than binding controls to data sources or setting column sort order.
		'Loading dropdowns here is LAST RESORT.
        dcMainDataControl.DataFind(SystemSettings.CurrentUserKey)
		bolFormDataIsLoaded = FormDataIsLoaded
	End Sub
	Protected Overrides Sub ProcessEdit()
        If grdInquiry.ActiveRow Is Nothing Then Exit Sub
        Try
            ' If an entry form is already loaded, ShowLoadedForm brings it up and no new one
            ' opens. Otherwise a new entry form is seeded with the DataRow behind the active grid
            ' row.
            If Not (frmMaint.ShowLoadedForm(SU.Forms.apreqt.ToString)) Then
                Dim Frmedit As New frmApRequisitionEntry
                Frmedit.SearchDataRow = CType(grdInquiry.ActiveRow.ListObject, DataRowView).Row
                Frmedit.Show()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
	End Sub
    Private Sub grdInquiry_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInquiry.AfterRowActivate
        Try
            'Handle if selected row is filtered-out 
            If grdInquiry.ActiveRow Is Nothing OrElse grdInquiry.ActiveRow.IsFilteredOut Then
                splReqApproval.Panel2Collapsed = True
                Exit Sub
            End If
            ' A true apr_auto_un means the row has an approval. Its details are then found by
            ' Req_Auto_UN converted to an integer.
            If EVDERELMisc.ToBoolean(grdInquiry.ActiveRow.Cells(SU.Fields.apr_auto_un.ToString).Value) Then
                splReqApproval.Panel2Collapsed = False
                dcRequisitionDetails.DataFind(EVDERELNumbers.IntegerValue(grdInquiry.ActiveRow.Cells(SU.Fields.Req_Auto_UN.ToString).Value))
            Else
                splReqApproval.Panel2Collapsed = True

            End If
            ' The toolbar changes only when editing is allowed, and otherwise keeps its last
            ' state. For example, a row with an approval that is not closed hides Process, while a
            ' row without an approval, or one that is closed, shows it.
            If mbolAllowRequisitionEdit Then
                If Not EVDERELMisc.ToBoolean(grdInquiry.ActiveRow.Cells(SU.Fields.apr_auto_un.ToString).Value) Or _
                    EVDERELMisc.ToBoolean(grdInquiry.ActiveRow.Cells(SU.Fields.req_close.ToString).Value) Then

                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = True
                Else
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Protected Overrides Sub PrintGrid()
        ' The requisition, approval and comment grids print together.
        PrintGrid(grdInquiry, grdRequisitionApprovals, grdComments)
    End Sub
#End Region


End Class
