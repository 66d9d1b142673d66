' Once the form closes on an existing, non-new batch that was not cancelled, it opens
' frmFaProcessAssetDisposal for that batch and passes along the room inventory batch key too.
' Setup otherwise matches the other batch forms, except that only the month is tied to BatchType
' for validation.
Imports JalnoRen.SasControls
Imports NortaNix.SU.Columns
Imports NortaNix.SU.LookUpValues
Public Class frmFaBatchDisposal : Inherits JalnoRen.GUI.frmFaBatch

#Region " Variables "
#End Region

#Region " Properties "
#End Region

    Private Sub frmFaBatchDisposal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not (dcMainDataControl.EditDataRow Is Nothing) And Not dcMainDataControl.DataIsNew And Not Me.FormCanceled Then
            Dim f As New frmFaProcessAssetDisposal
            f.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            f.RoomInventoryBatchKey = Me.RoomInventoryBatchKey
            f.Show()
        End If
    End Sub

    Private Sub frmFaBatchDisposal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not SearchDataRow Is Nothing Then
                dcMainDataControl.AllowAddNew = False
            End If
            SetBusinessLayer(Me.panInner)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#Region " Form Functions "
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        txtDescription.DefaultText = Me.Text & " "
        txtMonth.ValidationInformation = BatchType
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        ' The month cannot be changed while a record is being edited.
        txtMonth.Editable = False
        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' On every save, the batch is marked as not yet posted to the general ledger, and KeyFieldPost
    ''' is set to True.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        dcMainDataControl.EditDataRow(suAssetBatch.PostedToGeneralLedger.ToString()) = False
        dcMainDataControl.EditDataRow(suAssetBatch.KeyFieldPost.ToString()) = True
    End Sub
#End Region

End Class
