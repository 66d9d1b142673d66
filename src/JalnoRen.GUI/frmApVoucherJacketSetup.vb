' Loads the ApVoucherJacket system field rows for the current login and module, shows them in
' three text boxes and writes them back on save. FormLoadedDataView fetches the rows into the data
' control's EditDataSet, and ScreenSaveEdit then walks that table and pairs each row with a text
' box by its system field key. Edit calls ScreenSaveEdit with False and save calls it with True,
' and every path clears DataIsChanged afterwards.
Option Compare Text

Imports NortaNix

<CLSCompliant(False)> _
Public Class frmApVoucherJacketSetup

    Private Sub frmApVoucherJacketSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetBusinessLayer(Me.panInner)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            'SU Screen Field Edit
            Me.ScreenSaveEdit(False)

            Me.dcMainDataControl.DataIsChanged = False
        Catch oExcept As Exception
            LogError(oExcept, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            Me.FormBusy(True, "")

            ' The array holds three parameters at indexes 0 to 2, and the group key limits the
            ' search to the voucher jacket fields.
            Dim Params(2) As SqlClient.SqlParameter
            Params(0) = New SqlClient.SqlParameter("@SystemLogin", SystemSettings.SystemLogin)
            Params(1) = New SqlClient.SqlParameter("@Module", Me.[Module].ToString)
            'All Voucher System Fields
            Params(2) = New SqlClient.SqlParameter("@SystemFieldGroupLkUpKey", SU.LookUpValues.SystemFieldGroups.ApVoucherJacket)
            ' EditDataSet must be filled here before ScreenSaveEdit runs, because that method
            ' reads its first table.
            Me.dcMainDataControl.EditDataSet = Me.BusLayer.GetDataSet(NameOf(SU.Procedures.Search), Params)

            'SU Screen Field Edit
            Me.ScreenSaveEdit(False)

            Me.dcMainDataControl.DataIsChanged = False

            Me.dcMainDataControl.DataIsNew = False

        Catch oExcept As Exception
            LogError(oExcept, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' These steps sit in Finally so the loaded flag is recorded and the busy state is
            ' cleared even when the query throws.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            'SU Screen Field Edit
            Me.ScreenSaveEdit(True)

            ' This is reset after saving so the data control no longer reports the form as
            ' changed.
            Me.dcMainDataControl.DataIsChanged = False
        Catch oExcept As Exception
            LogError(oExcept, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region " Field Control Methods "

    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Dim oDV As DataView
        Dim oRow As DataRowView
        Try
            'Each field has a save and edit, to hand both situations at once
            oDV = New DataView
            oDV.Table = Me.dcMainDataControl.EditDataSet.Tables(0)
            For Each oRow In oDV
                ' Option Compare Text makes this match case-insensitive, so a key of "approvedby"
                ' still reaches the ApprovedBy case. Rows with any other key are skipped.
                Select Case oRow(SU.Fields.ApSetUpSystemFieldKey.ToString).ToString
                    Case SU.SystemFields.AP.ApprovedBy.ToString
                        Me.txtApprovedBy.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, oRow)
                    Case SU.SystemFields.AP.PerjuryStatement.ToString
                        Me.txtPerjuryStatement.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, oRow)
                    Case SU.SystemFields.AP.VerificationBy.ToString
                        Me.txtVerificationBy.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, oRow)
                End Select
            Next
            oDV.Dispose()
            Me.dcMainDataControl.DataIsChanged = False

        Catch oExcept As Exception
            LogError(oExcept, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
