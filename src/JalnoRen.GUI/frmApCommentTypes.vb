' Maintains comment type records on a maintenance form. On load the form attaches the business
' layer to the inner panel and builds a search parameter that the screen-preferences dialog also
' reuses. Every completed save or delete sets a flag, and on close a set flag triggers one
' stored-procedure run. The preferences tool first asks to save pending edits, and a description
' must start with a letter.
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

Public Class frmApCommentTypes

    ''' <summary>
    ''' Never reset once set, so however many saves or deletes happen, the close handler runs the
    ''' procedure at most once per form instance.
    ''' </summary>
    Private _Changed As Boolean = False

	Private Sub frmApCommentTypes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If _Changed Then
			' Runs without parameters and only if a save or delete finished, so closing an
			' untouched form skips the call.
			BusLayer.ExecuteStoredProcedure(SU.Procedures.Process.spSuPROCESSCommentTypes.ToString, Nothing)
		End If
	End Sub
	Private Sub frmApCommentTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		SetBusinessLayer(panInner)
		' The @ID value is the enum member's name as text, not its numeric value, because ToString
		' is applied.
		SearchParameters = _
			New SqlClient.SqlParameter() _
			{ _
			 New SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.CommentTypes.ToString) _
			}
	End Sub

	Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

		' A Cancel answer abandons the tool click, so the preferences dialog never opens over
		' unsaved edits.
		If MaintSave(True, False, False) = DialogResult.Cancel Then Exit Sub

		Select Case e.Tool.Key
			Case frmMaint.Tools.SetScreenPreferences.ToString : ScreenPreferences()
		End Select

	End Sub

	Private Sub ScreenPreferences()

		Try

			Dim msg As New frmSuSetScreenPreferences()
			msg.BusLayer = BusLayer
			msg.Module = [Module]
			msg.FormText = FormText
			msg.FieldName = SU.Fields.CustomFieldDescription
			msg.FieldSequence = SU.Fields.CustomFieldSequence
			msg.FieldHide = SU.Fields.None
			msg.TableName = SU.Tables.CommentTypes
			msg.SearchParameters = SearchParameters
			msg.ProcedureSearch = ProcedureSearch
			msg.Sort = SU.Fields.CustomFieldSequence.ToString
			msg.ScreenPreferencesDataset = Nothing
			msg.StartingIndex = 1
			SubFormPermission(msg)
			msg.ShowDialog(Me)

		Catch ex As Exception

			' Failures are logged under this method's name and swallowed, so the form stays open.
			LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

		End Try

	End Sub

    Protected Overrides Sub DeleteDone(ByVal e As SasControls.UpdateEventArgs)
        ' The flag is set before the base handler runs, so it holds even if that handler throws.
        _Changed = True
        MyBase.DeleteDone(e)
    End Sub

    Protected Overrides Sub SaveDone(ByVal e As SasControls.UpdateEventArgs)
        _Changed = True
        MyBase.SaveDone(e)
    End Sub

	Private Sub txtDateCustomFieldDescription_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtCustomFieldDescription.TextBoxValidated
		With txtCustomFieldDescription
			' Empty text is skipped; only the first character of non-empty text is checked.
			If .TextBoxText.Length > 0 Then
				Select Case .TextBoxText.Substring(0, 1)
					' The empty branch accepts letters; "1st Notice" falls to Case Else. The
					' ranges compare text, so letter case does not matter.
					Case "A" To "Z", "a" To "z"
					Case Else : .ValidationChange("Description must begin with a letter.", ValidationCodes.Required)
				End Select
			End If
		End With
	End Sub


End Class
