Option Compare Text

Imports NortaNix

<CLSCompliant(False)> _
Public Class frmGLAccountGroups

#Region "Form Level Methods"

    Private Sub frmGLAccountGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SetBusinessLayer(Me.panInner)
            ' Project Number stays disabled unless the state setting is "WY".
            If SystemSettings.StructureState = "WY" Then
                txtProjectNumber.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' This removes all of the rows that have not been accepted but does not
            ' get something that has already been accepted.  This was the only way I could
            ' think of to remove items loaded but not assigned and not have to go to the database.
            Me.grdAccountGroupAccounts.ColumnFilterAdd(SU.Fields.ASSIGNED.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' The base call is outside the Try, so it still runs if adding the filter fails.
        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' This removes all of the rows that have not been accepted but does not
            ' get something that has already been accepted.  This was the only way I could
            ' think of to remove items loaded but not assigned and not have to go to the database.
            Me.grdAccountGroupAccounts.ColumnFilterAdd(SU.Fields.ASSIGNED.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub SaveCopy(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Dim dtUpdate As DataTable
            ' The copy is taken before MyBase.SaveCopy so the account assignments shown in the
            ' grid are kept whatever the base save does to that table.
            dtUpdate = Me.grdAccountGroupAccounts.DataView.Table.Copy
            MyBase.SaveCopy(e)

            ' Those copied rows are then added to the edit dataset's GL_ACCOUNT table, using
            ' INTERNAL_ID as the key field.
            mBusLayer.AddRows(Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.GL_ACCOUNT.ToString), dtUpdate, SU.Fields.INTERNAL_ID.ToString)
            dtUpdate.Dispose()

        Catch ex As Exception
            ' Errors here, including from the base save, are logged and not rethrown.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
