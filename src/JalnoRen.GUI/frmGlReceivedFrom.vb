' Maintains records in the Received From role, filling in the overridable hooks that the base form
' calls for new records, edits and toolbar options. The country and state controls are kept in
' step: any state text locks the country, and StateFilters is rerun for the state on new records,
' edits and each country change. Editing a record without the Received From role asks the user
' either to save it in that role or to start a new record. Option Compare Text makes the string
' tests here, including the tool key match, ignore case.
Option Compare Text

Imports NortaNix

Public Class frmGlReceivedFrom

    Private Sub frmGlReceivedFrom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtCountry.ValidationInformation = txtState
            txtState.ValidationInformation = txtCountry
            SetBusinessLayer(splRcvdFrom)
            txtLastName.ValidationInformation = txtLegalBusinessName
            txtLegalBusinessName.ValidationInformation = txtLastName
        Catch myException As Exception
            LogError(myException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        chkActive.NewData(True, SasControls.ValidationCodes.CheckBox)
        txtEntityRoles.TextBoxText = "Received From"
        txtCountry.Editable = True
        StateFilters(txtState, txtCountry)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Country is editable only while state is blank: a state of "" gives True, and any
            ' state text gives False.
            txtCountry.Editable = txtState.TextBoxText = ""
            StateFilters(txtState, txtCountry)
            If EntityRoles(txtEntityRoles, SU.EntityRoles.ReceivedFrom) = False Then
                Select Case MessageBox.Show("This ID is not currently flagged as a ""Received From"".  Would you like to make it one?", _
                SystemSettings.ApplicationTitle.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    ' Yes marks the record active and saves it straight away, with the changed
                    ' flag cleared before RecordSave(False).
                    Case Windows.Forms.DialogResult.Yes
                        chkActive.Checked = True
                        dcMainDataControl.DataIsChanged() = False
                        RecordSave(False)
                    ' No leaves this record and starts a new one instead.
                    Case Windows.Forms.DialogResult.No
                        RecordNew(Tools.New.ToString)
                End Select
            End If
        Catch myException As Exception
            LogError(myException, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Unsaved edits go through MaintSave first, and cancelling there stops either tool from
        ' running.
        If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

        Select Case e.Tool.Key
            Case Tools.Combine.ToString
                CombineIDs(txtEntityID, e.Tool.Key)
            Case Tools.Convert.ToString
                ConvertIDsToAlpha(e.Tool.Key)
        End Select
    End Sub

    Private Sub txtCountry_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCountry.TextBoxValidated
        Try
            StateFilters(txtState, txtCountry)
        Catch myException As Exception
            LogError(myException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtState_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtState.TextBoxValidated
        Try
            ' This applies the same rule as EditAdditional, so a state cleared here frees the
            ' country again.
            If txtState.TextBoxText = "" Then
                txtCountry.Editable = True
            Else
                txtCountry.Editable = False
            End If
        Catch myException As Exception
            LogError(myException, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
