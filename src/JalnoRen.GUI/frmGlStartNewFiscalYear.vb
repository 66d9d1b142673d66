' Lets the user start a new fiscal year by choosing one in a grid and saving it through the
' business layer. Load wires that layer to the inner panel, FormLoadedDataView fills the grid from
' the dataset's first table, and Execute validates, requires a selected row, saves, and closes
' only when the error number is zero.
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmGlStartNewFiscalYear
    Inherits frmGLMaint

    Private Sub frmGlStartNewFiscalYear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub Execute()
        Try
            If dcMainDataControl.DataValidate = False Then
                StatusMessage("Data failed validation.", True)
                Exit Sub
            End If
            ' If SearchGrid finds no row for the Selected field, the save is never attempted.
            If grdFiscalYears.SearchGrid(SU.Fields.Selected.ToString) Is Nothing Then
                StatusMessage("Nothing selected.", True)
                Exit Sub
            End If

            FormBusy(True, "Processing...")
            Dim result As New NortaNix.UpdateResults
            result = mBusLayer.SaveDataset(grdFiscalYears)
            If result.ErrorNumber = 0 Then
                FormBusy(False, "Start New Fiscal Year is completed.", True)
                Me.Close()
            Else
                ' On a nonzero error number the form stays open, with ResultMessage as the detail.
                StatusMessage("Error starting new fiscal year.", True, result.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            grdFiscalYears.DataView = mBusLayer.GetDataSet(ProcedureSelect.ToString).Tables(0).DefaultView
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' This is set in Finally, so the flag is recorded even if filling the grid threw.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub

End Class
