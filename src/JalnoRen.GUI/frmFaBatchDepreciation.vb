#Region "Imports"
Imports JalnoRen.SasControls
Imports JalnoRen.BusinessObjects
Imports NortaNix
Imports EVDEREL
#End Region

Partial Public Class frmFaBatchDepreciation

#Region "Control Events"

    Private Sub frmFaBatchDepreciation_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'If this form is closed(Saved) and value is false show we want to open the processing screen
        If Me.dcMainDataControl.EditDataRow IsNot Nothing And Me.dcMainDataControl.DataIsNew = False And Me.FormCanceled = False Then
            Dim frm As frmFaProcessDepreciation = New frmFaProcessDepreciation()
            ' The saved primary key identifies the batch to process.
            frm.BatchKey = EVDERELNumbers.IntegerValue(Me.dcMainDataControl.PrimaryKey)
            ' Shown modeless, so this form finishes closing independently.
            frm.Show()
        End If
    End Sub

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'Set the parent that contains the data binding controls. In this case thru the panInner container control.
            Me.SetBusinessLayer(panInner)

            'If opened by search prevent adding a new batch
            If Not (SearchDataRow Is Nothing) Then
                Me.dcMainDataControl.AllowAddNew = False
            End If

        Catch eException As Exception
            ' Load errors are logged and not rethrown, so the form still opens.
            LogError(eException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        txtDescription.DefaultText = Me.Text & " "
        ' The batch date is validated against the processing month control, and the month against
        ' this form's batch type.
        txtBatchDate.ValidationInformation = Me.txtMonth
        Me.txtMonth.ValidationInformation = Me.BatchType
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub
#End Region

#Region "Save Event"
    ''' <summary>
    ''' Runs during the save, so both flags go into the same row being written.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Reset some flags
        Me.dcMainDataControl.EditDataRow(SU.Fields.BAT_UnApplyAll.ToString()) = False
        Me.dcMainDataControl.EditDataRow(SU.Fields.BAT_Updating.ToString()) = True
    End Sub
#End Region

End Class
