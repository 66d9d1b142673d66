' Maintains cost center records and adds a Combine tool. After pending edits are saved or the user
' cancels, the tool opens the combine dialog with this form's table, key, id and business layer.
' When the dialog closes, the form drops its search results and starts a new record.
Option Compare Text
Option Strict Off
Option Explicit On

Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports NortaNix
Imports EVDEREL
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTree

Public Class frmApCostCenters

	Private Sub frmApCostCenters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		SetBusinessLayer(panInner)

	End Sub

	Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

		Try
			' Cancel here stops before any dialog opens; only the Combine key does anything
			' further.
			If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub

			Dim sTool As String = e.Tool.Key

			If sTool = frmMaint.Tools.Combine.ToString Then

				Dim msg As New frmApCostCentersCombine

				' The table comes from the table the ID box is bound to, so the dialog works on
				' the same data.
				msg.TableName = txtCostCenterID.DataTableName
				msg.KeyFieldName = KeyFieldName
				msg.IdFieldName = IdFieldName
				msg.BusLayer = BusLayer

				msg.FormText = "Combine Cost Centers"
				SubFormPermission(msg)
				msg.ShowDialog(Me)

				' The search view is cleared after the dialog, so later searches do not show
				' records from before the combine.
				dcMainDataControl.SearchDataView = Nothing
				RecordNew(e.Tool.Key)

			End If

		Catch ex As Exception
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
		End Try

	End Sub
End Class
