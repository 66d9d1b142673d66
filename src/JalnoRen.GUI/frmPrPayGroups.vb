' Saves a copy of a pay group, carrying the state-report grid rows into the edited dataset.
Imports NortaNix
Imports JalnoRen.SasControls

Public Class frmPrPayGroups
    
#Region " Methods" ' ==========================================================================

    Private Sub frmPrPayGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(Me.panInner)
    End Sub
    Protected Overrides Sub SaveCopy(ByVal e As DataEventArgs)
        Dim dtStateReports As DataTable
        Try
            ' Copied before the base call runs, so the rows passed on are those the grid held
            ' beforehand.
            dtStateReports = grdStateReports.DataView.Table.Copy
            MyBase.SaveCopy(e)
            mBusLayer.AddRows(dcMainDataControl.EditDataSet.Tables(SU.Tables.tbl_PayGroupStateReports.ToString), _
                dtStateReports, _
                SU.Fields.fld_PayGroupKey.ToString)
            dtStateReports.Dispose()
        Catch err As Exception
            ' Errors are logged under this method's name, not rethrown.
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
End Class
