' Maintains report categories and the reports assigned to them, limiting what ordinary users can
' change. New records are fully editable. Editing locks fields for system formula categories and
' for user categories owned by another user. Only GodMode users may toggle those flags, skip the
' locks or delete system formula categories.
Imports JalnoRen.SasControls

Public Class frmRwCategories

    Private Sub frmRwCategories_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Me.DesignMode Then
                SetBusinessLayer(panInner)
                'Make System Formula and Other Form Groups enabled
                chkSystemFormula.Enabled = SystemSettings.GodMode
                chkUserCategory.Enabled = SystemSettings.GodMode
                Dim ds As DataSet = mBusLayer.GetDataSet(Procedures.Search.SearchReportViewer.ToString)
                ' The report list's first table is renamed to dtReportFormPermission before it is
                ' handed to the grid.
                ds.Tables(0).TableName = Tables.dtReportFormPermission.ToString
                grdCategoriesReports.ExtraDataSet = ds
            End If
        Catch ex As SystemException
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ReadOnlyRights = False
        grdCategoriesReports.Editable = GridEditOptions.Modifiable
        txtModuleLkUpKey.Editable = True
        txtCategoryDescription.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDown
    End Sub

    Protected Overrides Function DeleteQuestion() As Boolean
        If chkSystemFormula.Checked And Not SystemSettings.GodMode Then
            MessageBox.Show("You don't have rights to delete.", SystemSettings.ApplicationTitle)
            Return False
        End If
        Return MyBase.DeleteQuestion()
    End Function

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            If Not SystemSettings.GodMode Then
                ' Read-only applies to a user category whose owner differs from the current user;
                ' a DBNull flag makes CBool throw, which is then logged.
                ReadOnlyRights = CBool(e.SelectedDataRow.Item(Fields.GroupUserCategory.ToString)) AndAlso EVDEREL.EVDERELNumbers.IntegerValue(e.SelectedDataRow, Fields.GroupUserKey.ToString) <> SystemSettings.CurrentUserKey
                ' System formula categories keep description and module key fixed even for their
                ' owner, but only ReadOnlyRights makes the report grid read-only.
                If CBool(e.SelectedDataRow.Item(Fields.GroupSystemFormula.ToString)) Or ReadOnlyRights Then
                    txtCategoryDescription.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
                    txtModuleLkUpKey.Editable = False
                Else
                    txtCategoryDescription.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDown
                    txtModuleLkUpKey.Editable = True
                End If
                If ReadOnlyRights Then
                    grdCategoriesReports.Editable = GridEditOptions.ReadOnly
                Else
                    grdCategoriesReports.Editable = GridEditOptions.Modifiable
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the changed flag even after an error, so the control changes made above do
            ' not leave the record marked as modified.
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

End Class
