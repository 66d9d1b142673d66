' Edits a report's record-selection entry for one parent record. On load, the entry panel and
' navigation grid are bound to business layers, and searches are limited to the parent key and
' selection number 1. The selection text is edited in a separate dialog that shares this form's
' classes. After a save or delete, the grid's data view is refreshed so the main data control
' moves to a current record.
Option Explicit On

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports SasBaseClasses
Imports NortaNix

<System.CLSCompliant(False)> Partial Public Class frmRwReportSelection

#Region " Form Controls and Variables "
#End Region

#Region " Class Variables and Properties "
#End Region

#Region " General Events "
    Private Sub frmRwReportSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Create BusinessLayer
        SetBusinessLayer(Me.panMainEntry, "MainEntry")
        SetBusinessLayer(Me.grdDetail, "NavigationGrid")

        ' The same ParentKey feeds both the data control's batch key and the @Key search
        ' parameter, so new records and searches stay under one parent.
        Me.dcMainDataControl.BatchKey = ParentKey

        'Set Search Parameters
        Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Key", ParentKey), New SqlClient.SqlParameter("@ReportSelectionNumber", 1)}
    End Sub

    Private Sub txtReportSelection_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtReportSelection.SearchClick

        ' The selection text round-trips through the dialog: it goes in as RecordSelection and is
        ' written back from it however the dialog was closed.
        Dim mForm As New frmRwRecordSelection
        mForm.ViewGroupDetailsClass = Me.ViewGroupDetailsClass
        mForm.VariablesClass = Me.VariablesClass
        mForm.SystemFieldsClass = Me.SystemFieldsClass
        mForm.FormulasClass = Me.FormulasClass
        mForm.RecordSelection = Me.txtReportSelection.TextBoxText
        mForm.FormPermission = SU.LookUpValues.PermissionTypes.WriteAccessOnly
        mForm.ReadOnlyRights = Me.ReadOnlyRights
        mForm.ShowDialog(Me)
        Me.txtReportSelection.TextBoxText = mForm.RecordSelection
        ' ShowDialog does not dispose the form, so it is disposed here only after RecordSelection
        ' has been read back.
        mForm.Dispose()
    End Sub

#End Region

#Region " Record Control Events "
    Protected Overrides Sub RecordDelete()
        Me.dcMainDataControl.DataDelete()
        'Update the AddEntry Grid and shift the mainDatacontrol to the first one found
        Me.dcMainDataControl.SearchDataViewRefresh(Me.grdDetail.DataGroup)

    End Sub

    Protected Overrides Sub RecordSave(ByVal Clear As Boolean)
        Try
            If Me.ReadOnlyRights() Then
                MessageBox.Show("You don't have rights to save changes.", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            ' A Cancel result aborts before Clear is honoured. A Yes result triggers a grid
            ' refresh. Any other result skips the refresh but still lets Clear start a new record.
            Dim mDialogReturn As DialogResult = Me.MaintSave(False, True, False)
            If mDialogReturn = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf mDialogReturn = Windows.Forms.DialogResult.Yes Then
                'Update the AddEntry Grid and shift the mainDatacontrol to the first one found
                Me.dcMainDataControl.SearchDataViewRefresh(Me.grdDetail.DataGroup)
            End If
            If Clear Then
                'Reset Entry form control for new record creation
                Me.dcMainDataControl.DataNew()
            ElseIf mDialogReturn = Windows.Forms.DialogResult.Yes Then
            End If

        Catch ex As Exception
            ' Errors are logged with the method name instead of rethrown, so the caller sees no
            ' exception.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
        ' Refresh the form 
        Me.dcMainDataControl.SearchDataViewRefresh(Me.grdDetail.DataGroup)

        ' The grid view is refreshed before the base SaveDone handling runs.
        MyBase.SaveDone(e)
    End Sub

#End Region

#Region " Search Routines "
#End Region

#Region " Main Data Control Events "
#End Region

#Region " Sub Form Events "
#End Region

#Region " Class Methods "
#End Region

End Class
