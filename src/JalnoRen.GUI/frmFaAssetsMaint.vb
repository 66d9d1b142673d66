Public Class frmFaAssetsMaint

#Region "Form Level Scope Constants"

#End Region 'Form Level Scope Constants

#Region "Methods"

    '   Private Sub frmFaAssetsMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    '       Description: Set up the business object to manage our form.  We are working with an inheritance
    '           in which the logic is in the base class most of the time but does initialize specific
    '           objects in the derived class.  We must reference the objects here which will ensure
    '           that the base class has been fully instantiated before we actually reference the object
    '           we are going to use.
    Private Sub frmFaAssetsMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips runtime setup when the form is opened in the designer.
        If DesignMode Then
            Exit Sub
        End If

        ' The Asset ID is required
        txtAssetID.Required = True

        ' Set accumulated depreciation and replacement cost to read only
        txtDepreciationAccumulated.TextBoxReadOnly = True
        txtDepreciationAccumulated.EditableColors(False)
        txtReplacementCost.TextBoxReadOnly = True
        txtReplacementCost.EditableColors(False)

        SetBusinessLayer(tpGeneral, tpGeneral.Tab.Key)
        SetBusinessLayer(tpAcquisitionDepreciation, tpAcquisitionDepreciation.Tab.Key)
        SetBusinessLayer(tpCustomFields, tpCustomFields.Tab.Key)
    End Sub

    ' *********************************************************************************
    '   Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
    ' *********************************************************************************
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' The checkbox stays enabled only for an asset already marked disposed with no rows in
            ' the fixed-edits transactions table; any pending edit locks it.
            If chkDisposed.Checked = True AndAlso _
               dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.tbl_fa_transactions.ToString & NortaNix.SU.AdditionalSelectInfo.FixedEdits.ToString).Rows.Count = 0 Then
                chkDisposed.Enabled = True
            Else
                chkDisposed.Enabled = False
            End If
        Catch ex As Exception
            ' On failure the checkbox keeps whatever enabled state it had before this edit.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally so the base edit logic always executes, even when the disposal check
            ' above throws and is only logged.
            MyBase.EditAdditional(e)
        End Try
    End Sub
    '   Private Sub chkDisposed_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs)
    '       Description: Setup disposal date and disposal type key when the asset is disposed of.
    Private Sub chkDisposed_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkDisposed.CheckStateChangedByUser
        ' This handler fires only on user changes, so loading a record does not reset the disposal
        ' fields.
        If chkDisposed.Checked = True Then
            txtDisposalDate.NewData(dcMainDataControl.EditDataRow, JalnoRen.SasControls.ValidationCodes.NormalEntryRequest)
            txtDisposalTypeKey.NewData(dcMainDataControl.EditDataRow, JalnoRen.SasControls.ValidationCodes.NormalEntryRequest)
        Else
            txtDisposalDate.NewData()
            txtDisposalTypeKey.NewData()
        End If
    End Sub

    ' *******************************************************************************
    '   Private Sub txtEnteredDate_TextBoxValidated()
    '       If it's required and it did not validate, then default to today.
    ' *******************************************************************************
    Private Sub txtEnteredDate_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtEnteredDate.TextBoxValidated
        ' Reacts only to the required-but-empty result; any other validation outcome leaves the
        ' entered date as typed.
        If e.ValidateCode = JalnoRen.SasControls.ValidationCodes.RequireAnEntry Then
            txtEnteredDate.ValidationChange("", "", JalnoRen.SasControls.ValidationCodes.ChangeEdit, True)
        End If
    End Sub

#End Region 'Methods


End Class 'frmFaAssetsMaint
