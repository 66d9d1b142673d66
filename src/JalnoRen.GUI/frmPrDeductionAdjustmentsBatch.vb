Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports SU = NortaNix.SU
Imports SasBaseClasses

<System.CLSCompliant(False)> Public Class frmPrDeductionAdjustmentsBatch
    Inherits frmPrBatch


#Region " Form event handlers "

  Private Sub frmPrDeductionAdjustmentsBatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' Opens the entry screen only when a row is loaded, it is not new and the form was not
    ' canceled, so closing an unsaved new batch opens nothing.
    If Me.dcMainDataControl.EditDataRow IsNot Nothing And Me.dcMainDataControl.DataIsNew = False And Me.FormCanceled = False Then
      Dim frmDeductions As frmPrDeductionAdjustments = New frmPrDeductionAdjustments
      frmDeductions.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.PrimaryKey)
      frmDeductions.Show()
    End If
  End Sub

  Private Sub frmPrDeductionAdjustmentsBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    'Set the business layer on load because this form needs to search 
    'before save is clicked
    Me.SetBusinessLayer(Me.panInner)
  End Sub

#End Region

#Region " SasMaint Overrides "

  Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
    ' Set the batch type on a new batch.
    If Me.dcMainDataControl.DataIsNew Then
      ' Existing batches keep the type they were saved with.
      e.SelectedDataRow(SU.Fields.F_Batch_Type.ToString) = Me.BatchType
    End If

    MyBase.SaveAdditional(e)

  End Sub

  Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
    If e.ErrorNumber = 0 Then
      Me.FormIsClosing = True
      ' Closing raises FormClosed, which opens the adjustment entry screen for the saved batch.
      Me.Close()
    Else
      'There was an error and the user will be allowed to make the corrections
      Me.StatusMessage("Error saving record.", True, e.Message)
    End If
  End Sub

#End Region

End Class
