#Region " Imports "

Imports JalnoRen.SasControls

#End Region

''' <summary>
''' Fixed Assets Replacement Cost Batch form
''' </summary>
''' <remarks>
''' </remarks>
<CLSCompliant(False)> _
Public Class frmFaBatchReplacementCost

    Inherits frmFaBatch

#Region "Form Events"

    ''' <summary>
    ''' Form Closed Event Handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' Shows transactions form
    ''' </remarks>
    Private Sub frmFaBatchReplacementCost_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'form can be cancelled - in which case formclosed event fires. this first part second cacnels show of form
        'Note screen is shown after posting too
        If Not dcMainDataControl.EditDataRow Is Nothing And Not dcMainDataControl.DataIsNew And Not FormCanceled Then
            'Show tanasction form if not new record or previosly sae
            Dim frmTransactionEntry As New frmFaProcessReplacementCost
            frmTransactionEntry.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            ' Shown modeless, so the transaction entry form stays open after this batch form
            ' finishes closing.
            frmTransactionEntry.Show()
        End If
    End Sub

    ''' <summary>
    ''' Form Load Event Handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    Private Sub frmFaBatchReplacementCost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'user canot add a new batch if one is alreay open
            If Not SearchDataRow Is Nothing Then dcMainDataControl.AllowAddNew = False
            SetBusinessLayer(panInner)
        Catch exc As Exception
            ' Errors are logged and swallowed, so the form still opens; if the open-batch check
            ' throws, SetBusinessLayer is skipped.
            LogError(exc, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Form Event Overrides"
    ''' <summary>
    ''' The default description is "Process Replacement Cost Batch " (31 characters), which leaves
    ''' 19 of the 50 allowed for the rest.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        'set batch id
        txtDescription.DefaultText = Me.Text & " " 'date will be added at end of.
        ' Month validation depends on BatchType, which the designer sets to the replacement cost
        ' type.
        txtMonth.ValidationInformation = BatchType
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    ''' <summary>
    ''' Runs on every save, so both flags are overwritten whatever the row held before.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        'batch archived set to false (can not edit replacement cost batch)
        dcMainDataControl.EditDataRow.Item(NortaNix.SU.Fields.faBatch_Archived.ToString) = False
        dcMainDataControl.EditDataRow.Item(NortaNix.SU.Fields.faBatch_Posting.ToString) = False
    End Sub
#End Region

End Class
