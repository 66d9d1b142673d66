' Maintains ship-to address records on a maintenance form by overriding base-class hooks for new
' records, edit mode and extra toolbar tools. On load, related text boxes are paired for
' validation, and the business layer is attached to the inner panel and the email grid. Country
' and state are linked: the state filter is refreshed from the country, and the country is locked
' whenever a state is filled in. When a record being edited is not flagged as a ship-to entity,
' the user is asked whether to flag and save it or to start a new record.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmApShipTo

#Region " Form Events "

    Private Sub frmApShipTo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each pair is set both ways, so each control in a pair points to its partner.
            txtCountry.ValidationInformation = txtState
            txtState.ValidationInformation = txtCountry

            txtLastName.ValidationInformation = txtLegalBusinessName
            txtLegalBusinessName.ValidationInformation = txtLastName
            txtPurchaseOrderLength.ValidationInformation = txtPurchaseOrderPrefix
            txtPurchaseOrderPrefix.ValidationInformation = txtPurchaseOrderLength
            txtRequisitionLength.ValidationInformation = txtRequisitionPrefix
            txtRequisitionPrefix.ValidationInformation = txtRequisitionLength

            Call SetBusinessLayer(panInner)
            Call SetBusinessLayer(grdEmail)

        Catch oException As Exception
            LogError(oException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Change Toolbar State "

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        ' New records start active, and the active flag is marked valid.
        chkActive.NewData(True, ValidationCodes.Valid)

        txtEntityRoles.TextBoxText = "Ship To Address"

        txtCountry.Editable = True
        ' This refreshes the state choices to match the country that is now shown.
        StateFilters(txtState, txtCountry)
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ' The double negative means the country is editable only when the state is blank.
            txtCountry.Editable = Not txtState.TextBoxText <> ""
            StateFilters(txtState, txtCountry)

            'this checks the Entity Role
            If Not EntityRoles(txtEntityRoles, SU.EntityRoles.Ship_To) Then
                ' Yes sets the record active and saves it, after clearing the changed flag. No
                ' starts a new record instead. Any other result leaves the form as it is.
                Select Case MessageBox.Show("This ID is not currently flagged as a ""Ship To Address"".  Would you like to make it one?", SystemSettings.ApplicationTitle.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        chkActive.Checked = True
                        dcMainDataControl.DataIsChanged = False
                        Call MaintSave(False)
                    Case Windows.Forms.DialogResult.No
                        RecordNew(frmMaint.Tools.[New].ToString())
                    Case Else

                End Select
            End If

        Catch oException As Exception
            LogError(oException, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Pending changes go through the save step first. If that step returns Cancel, the combine
        ' or convert tool is not run.
        If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        Dim sToolKey As String = e.Tool.Key

        Select Case sToolKey
            Case frmMaint.Tools.Combine.ToString
                Call CombineIDs(txtEntityID, e.Tool.Key)
            Case frmMaint.Tools.Convert.ToString
                Call ConvertIDsToAlpha(e.Tool.Key)
        End Select
    End Sub

#End Region

#Region " txtCountry "

    Private Sub txtCountry_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtCountry.TextBoxValidated
        Try
            ' The state filter is refreshed after each validation of the country.
            StateFilters(txtState, txtCountry)
        Catch oException As Exception
            LogError(oException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " txtState "

    Private Sub txtState_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtState.TextBoxValidated
        Try
            ' This repeats the rule from EditAdditional on every state change: the country is
            ' unlocked only when the state is empty.
            If txtState.TextBoxText = "" Then
                txtCountry.Editable = True
            Else
                txtCountry.Editable = False
            End If
        Catch oException As Exception
            LogError(oException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

End Class
