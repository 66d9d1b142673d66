Option Compare Text

Imports NortaNix

''' <summary>
''' Adjusts an employee's leave balances: the leaves earned and taken entered in the grid are
''' posted as leave transactions in a new leave adjustment batch.
''' </summary>
<CLSCompliant(False)> Public Class frmPrAdjustLeaves
    Inherits JalnoRen.GUI.frmPrMaint

    Private Sub frmPrAdjustLeaves_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(splMain)

    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False

    End Function

    Private Sub txtEmployeeKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtEmployeeKey.TextBoxValidated
        DisplayLeaves()

    End Sub

    ''' <summary>
    ''' Loads the employee's leaves into the grid; with no employee or no data the grid is hidden.
    ''' </summary>
    Private Sub DisplayLeaves()

        Try
            Dim dsLeaves As DataSet = Nothing

            If EVDEREL.EVDERELNumbers.IntegerValue(txtEmployeeKey.PrimaryKeyValue) > 0 Then
                dsLeaves = BusLayer.GetDataSet(SU.Procedures.Select.PrAdjustLeavesEmployeeLeaves.ToString, "@EmployeeKey", txtEmployeeKey.PrimaryKeyValue)
            End If

            If dsLeaves Is Nothing OrElse dsLeaves.Tables.Count = 0 Then
                splMain.Panel2Collapsed = True
            Else
                grdLeaves.DataView = dsLeaves.Tables(0).DefaultView
                splMain.Panel2Collapsed = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Puts the grid rows with leave earned or taken into the ThisLeavesEsAdjust table of the
    ''' grid's DataSet, which the business layer posts as leave transactions, and returns how many
    ''' there are. No adjustment entries are edited here, so that table is left empty.
    ''' </summary>
    Friend Function LeaveAdjustments(ByVal dtLeaves As DataTable) As Integer
        Dim dsLeaves As DataSet = dtLeaves.DataSet
        Dim strAdjust As String = SU.Procedures.Select.ThisLeavesEsAdjust.ToString
        Dim strEntries As String = SU.Procedures.Select.AdjustmentsEntriesGet.ToString

        If dsLeaves.Tables.Contains(strAdjust) Then dsLeaves.Tables.Remove(strAdjust)
        Dim dtAdjust As DataTable = dtLeaves.Clone
        dtAdjust.TableName = strAdjust
        For Each drLeave As DataRow In dtLeaves.Rows
            If drLeave.RowState <> DataRowState.Deleted AndAlso _
               (EVDEREL.EVDERELNumbers.DecimalValue(drLeave("Earned")) <> 0 OrElse EVDEREL.EVDERELNumbers.DecimalValue(drLeave("Taken")) <> 0) Then
                dtAdjust.ImportRow(drLeave)
            End If
        Next
        dsLeaves.Tables.Add(dtAdjust)
        If Not dsLeaves.Tables.Contains(strEntries) Then dsLeaves.Tables.Add(strEntries)

        Return dtAdjust.Rows.Count
    End Function

    Protected Overrides Sub Execute()

        Try
            Dim result As NortaNix.UpdateResults

            ' The employee is required, so validation stops here when it is blank.
            If Not dcMainDataControl.DataValidate() Then Exit Sub

            If grdLeaves.DataView Is Nothing OrElse LeaveAdjustments(grdLeaves.DataView.Table) = 0 Then
                StatusMessage("There are no leave adjustments entered.", True)
                Exit Sub
            End If

            FormBusy(True, "Processing...")

            ' A new (Added) batch row makes the business layer create the adjustment batch.
            Dim dtBatch As New DataTable(SU.Tables.Batches.ToString)
            dtBatch.Columns.Add(SU.Fields.Source.ToString, GetType(Integer))
            dtBatch.Columns.Add(SU.Fields.EnteredBy.ToString, GetType(String))
            result = BusLayer.SaveDataset(grdLeaves, dtBatch.Rows.Add(CInt([Module]), SystemSettings.CurrentUserID))

            If result.ErrorNumber = 0 Then
                DisplayLeaves()
                FormBusy(False, "Update completed.")
            Else
                StatusMessage("Error adjusting leaves.", True, result.ResultMessage)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            If FormIsBusy() Then FormBusy(False)
        End Try

    End Sub

End Class
