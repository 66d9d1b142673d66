' Manages batches of general-ledger beginning balances as a specialisation of the base batch form.
' On load it wires the business layer to the inner panel. Searches are limited to unposted,
' non-reversing batches of this form's batch type. Saving sets the total to zero and clears the
' posted flag. Closing a batch that was saved and not cancelled opens the balance entry form for
' that batch.
Option Compare Text

Imports SU = NortaNix.SU
Imports EVDEREL

<CLSCompliant(False)> _
Public Class frmGlBeginningBalancesBatch
    Inherits JalnoRen.GUI.frmGlBatch

#Region "Form Logic"

    Private Sub frmGlBeginningBalancesBatch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            'If closing batch, show entry form
            If Not dcMainDataControl.EditDataRow Is Nothing And Not dcMainDataControl.DataIsNew And Not FormCanceled Then
                ' The entry form opens only for an edited row that is no longer new and was not
                ' cancelled, so a new or abandoned batch never leads into entry.
                Dim GlBeginningBalances As New frmGlBeginningBalances
                ' The entry form receives the batch's primary key as an integer, so it opens
                ' scoped to the batch just closed.
                GlBeginningBalances.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
                GlBeginningBalances.Show()
            End If
        Catch ex As Exception
            ' Errors are logged rather than rethrown, so a failure here does not block the close.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

    Private Sub frmGlBeginningBalancesBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetBusinessLayer(panInner)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region "Overridden Form Methods"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Set the parametres to be used for the search
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub FormSearchParameters()

        ' The search receives the form's batch type as a string, with both flags set to false.
        SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchType", BatchType.ToString), _
                                                     New SqlClient.SqlParameter("@ReversingGaap", False), _
                                                     New SqlClient.SqlParameter("@Posted", False)}

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Prepare for save
    ''' </summary>
    ''' <remarks>
    ''' Prepare for save by setting batch total and resetting
    ''' the posted flag that we've already confirmed has not been checked
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' The total is written on the event's row, while the posted flag is cleared on the
            ' main control's edit row.
            e.SelectedDataRow.Item(SU.Fields.BatchTotal.ToString) = 0
            dcMainDataControl.EditDataRow.Item(SU.Fields.Posted.ToString) = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region


End Class
