' Maintains the value list for one sort-group custom field, keyed to
' SU.LookUpValues.CustomFields.prSortError. Loading sets both the search parameters and the main
' data control's Tag to that field, and the screen-preferences dialog reuses the same parameters.
' Grid deletes warn when employee records use the value, toolbar options first go through
' MaintSave, and the description check depends on Option Compare Text for its letter ranges.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL

Public Class frmPrEmployeeSortGroups

    Private Sub frmPrEmployeeSortGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        ' The @ID parameter gets the enum's name as a string, while the data control's Tag gets
        ' the enum value itself.
        SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@ID", SU.LookUpValues.CustomFields.prSortError.ToString)}
        dcMainDataControl.Tag = SU.LookUpValues.CustomFields.prSortError
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Optional drop down and menu item clicks.  
        If MaintSave(True, False, False) = DialogResult.Cancel Then Exit Sub

        Select Case e.Tool.Key
            Case Tools.SetScreenPreferences.ToString
                ScreenPreferences()
        End Select
    End Sub

    Private Sub ScreenPreferences()
        Try
            ' Program to select field to Hide or Require.
            Dim subForm As New frmSuSetScreenPreferences
            With subForm
                .BusLayer = BusLayer
                .Module = [Module]
                .FormText = FormText
                .FieldName = SU.Fields.CodeDescription
                .FieldSequence = SU.Fields.CodeSort
                .FieldHide = SU.Fields.NONE
                .TableName = SU.Tables.prSort
                .SearchParameters = SearchParameters
                .ProcedureSearch = ProcedureSearch
                .Sort = SU.Fields.CodeSort.ToString
                .ScreenPreferencesDataset = Nothing
            End With
            ' Permissions are applied to the dialog before it is shown modally over this form.
            SubFormPermission(subForm)
            subForm.ShowDialog(Me)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub SelectedChildRow()
        ' This sub is put in place to compensate for grids that may not be populated.
        If drSearchDataRow(SU.Fields.prSortValueID.ToString) Is System.DBNull.Value Then
            Dim dv As New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.prSortValues.ToString))
            If dv.Count > 0 Then
                dv.Sort = SU.Fields.prSortValueID.ToString & " Desc"
                drSearchDataRow = dv.Item(0).Row
            End If
        End If
    End Sub

    Private Sub grdCustomLookupFields_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdCustomLookupFields.ButtonClicked
        If e.Operation = ButtonPressed.Delete Then
            Dim CurrentKey As Integer = EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.prSortValueID.ToString).Value)
            Dim strMessage As String = "Delete this row?"
            ' Keys of zero or less skip the usage count and keep the plain prompt.
            If CurrentKey > 0 Then
                ' The count is requested for "EmplRefField" and this key; with 4 matches, the
                ' prompt names 4 Employee record(s).
                Dim iCount As Integer = CType(BusLayer, Business.Payroll).EmployeeCount("EmplRefField", CurrentKey)
                If iCount > 0 Then
                    strMessage = "This Sort Group Value is used in " & iCount.ToString & " Employee record(s). Do you want to delete this row?"
                End If
            End If
            If MessageBox.Show(strMessage, SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' An add row is only cancelled, so it is neither deleted nor flagged as a data
                ' change.
                If e.Row.IsAddRow Then
                    e.Row.CancelUpdate()
                    Exit Sub
                End If
                ' Passing False skips the grid's own delete prompt, because the user has already
                ' confirmed.
                e.Row.Delete(False)
                If grdCustomLookupFields.Rows.Count = 0 Then grdCustomLookupFields.ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Bottom)
                ' Setting this flag lets the deletion count as a pending change on the data
                ' control.
                dcMainDataControl.DataIsChanged = True
            End If
            Exit Sub
        End If
        Exit Sub
    End Sub

    Private Sub txtCustomCodeTypeDescription_TextBoxValidated(ByVal sender As System.Object, ByVal e As DataValidationArgs) Handles txtCustomCodeTypeDescription.TextBoxValidated
        If txtCustomCodeTypeDescription.TextBoxText.Length > 0 Then
            ' Option Compare Text makes these comparisons case-insensitive, so letters of either
            ' case pass. A first character such as a digit or a space gets an InvalidEntry
            ' validation message.
            Select Case txtCustomCodeTypeDescription.TextBoxText.Substring(0, 1)
                Case "A" To "Z"
                Case "a" To "z"
                Case Else
                    txtCustomCodeTypeDescription.ValidationChange("Description must begin with a letter.", ValidationCodes.InvalidEntry)
            End Select
        End If

    End Sub

End Class
