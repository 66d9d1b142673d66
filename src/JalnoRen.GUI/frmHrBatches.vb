''' <summary>
''' Maintains batches of the form's batch type: loading filters searches by that type and unposted
''' status, binds the inner panel and defaults the last date worked to today, while saving flags new
''' records as changed and stamps their batch type key before the base save runs.
''' </summary>
<CLSCompliant(False)> Public Class frmHrBatches
	Inherits frmHrMaint

#Region "Form and Control Events"

	Private Sub frmHrBatches_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

		Me.SearchParameters = New System.Data.SqlClient.SqlParameter() { _
			New System.Data.SqlClient.SqlParameter("@BatchType", BatchType.ToString), _
			New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", CObj(BatchType)), _
			New System.Data.SqlClient.SqlParameter("@Posted", CObj(False))}

		Me.SetBusinessLayer(panInner)
		Me.txtLastDateWorked.DefaultText = System.DateTime.Today.ToString("MM/dd/yyyy")

	End Sub

#End Region

#Region "Overrides"

	Protected Overrides Sub RecordSave(ByVal Clear As Boolean)
		' New records are marked changed even when nothing was edited.
		If Me.dcMainDataControl.DataIsNew Then
			Me.dcMainDataControl.DataIsChanged = True
		End If
		MyBase.RecordSave(Clear)
	End Sub

	Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
		' Only new rows get the key; existing rows keep theirs.
		If Me.dcMainDataControl.DataIsNew Then
			e.SelectedDataRow(NortaNix.SU.Fields.BatchTypeLkUpKey.ToString) = Me.BatchType
		End If
		MyBase.SaveAdditional(e)
	End Sub

#End Region
End Class
