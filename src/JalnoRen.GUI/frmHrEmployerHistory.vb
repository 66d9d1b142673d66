' Maintenance form for employer-history records that fills in override hooks of a base maintenance
' form. On load it pairs country with state and last name with legal business name for validation,
' and passes the inner panel and the email grid to SetBusinessLayer. The new and edit hooks set
' the active flag, the role text and whether country is editable; the edit hook also offers to add
' the employer-history role or to start a new record instead. The country and state validation
' handlers keep the state filter and country editability in step. The import hooks add three email
' fields, supply an empty email dataset and leave the country control out.
Option Compare Text

Imports JalnoRen.Business.BusinessLayer
Imports JalnoRen.SasControls
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars

Public Class frmHrEmployerHistory

#Region " Form Overrides "

    Private Sub frmHrEmployerHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Exits in the designer or while Loaded is False, so the wiring below runs only for a
        ' loaded form at runtime.
        If Me.DesignMode Or Not Me.Loaded Then Exit Sub

        Try
            ' Each control in a pair is set as the other's ValidationInformation, so the link goes
            ' both ways for country/state and for last name/legal business name.
            txtCountry.ValidationInformation = txtState
            txtState.ValidationInformation = txtCountry

            txtLastName.ValidationInformation = txtLegalBusinessName
            txtLegalBusinessName.ValidationInformation = txtLastName

            Me.SetBusinessLayer(Me.panInner)
            Me.SetBusinessLayer(Me.grdEmail)

        Catch exError As Exception
            Me.LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Child Overrides "
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Me.chkActive.NewData(True, ValidationCodes.Valid) 'Initialize new company to active

            Me.txtEntityRoles.TextBoxText = "Employer History" 'Isn't getting done on line reader because hard coded, so do it here

            ' Cleared after the defaults above are assigned, so those defaults alone do not mark
            ' the new record as changed.
            dcMainDataControl.DataIsChanged = False

            ' A new record has no state yet, so country starts editable, and the state filter is
            ' then built from the current country.
            txtCountry.Editable = True
            Me.StateFilters(txtState, txtCountry)

        Catch exError As Exception
            Me.LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(e As SasControls.DataEventArgs)
        Try
            ' Country is editable only while state is blank: state "" gives True, and any state
            ' text gives False, which is the same rule txtState_TextBoxValidated applies.
            txtCountry.Editable = txtState.TextBoxText = ""

            Me.StateFilters(txtState, txtCountry)

            ' Test to see if this ID has a Employer History Role. If it doesn't, ask them if they want to assign one.
            If Not EntityRoles(txtEntityRoles, SU.EntityRoles.EmployerHistory) Then

                Select Case MessageBox.Show("This ID is not currently flagged as an ""Employer History"".  Would you like to make it one?", _
                                    SystemSettings.ApplicationTitle.ToString(), _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    ' On Yes the record is set active, the changed flag is cleared, and the record
                    ' is saved; on No a new record is started through the New tool key instead.
                    Case System.Windows.Forms.DialogResult.Yes
                        Me.chkActive.Checked = True
                        Me.dcMainDataControl.DataIsChanged = False
                        Me.RecordSave(False, False, True)
                    Case System.Windows.Forms.DialogResult.No
                        RecordNew(frmMaint.Tools.New.ToString)
                End Select

            End If

        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)
        Try
            ' Any pending changes go through MaintSave first, and a Cancel result stops both the
            ' combine and the convert actions.
            If Me.MaintSave(True, True, False) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            Select Case e.Tool.Key
                Case frmMaint.Tools.Combine.ToString
                    Me.CombineIDs(txtEntityID, e.Tool.Key)
                Case frmMaint.Tools.Convert.ToString
                    Me.ConvertIDsToAlpha(e.Tool.Key)
            End Select

        Catch exError As Exception
            Me.LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

    Private Sub txtCountry_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtCountry.TextBoxValidated
        Try
            ' Rebuilds the state filter whenever the country value passes validation, so the state
            ' choices follow the country.
            StateFilters(Me.txtState, Me.txtCountry)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtState_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtState.TextBoxValidated
        Try
            If txtState.TextBoxText = "" Then
                txtCountry.Editable = True
            Else
                txtCountry.Editable = False
            End If

        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FileImportAdditionalValues(dsImportSpecs As JalnoRen.Business.dsImport, ToolKey As String)

        Call MyBase.FileImportAdditionalValues(dsImportSpecs, ToolKey)

        ' Base values are added first. The personal and business email rows use the grid name plus
        ' "Personal" or "Business", while the other-email row uses the bare grid name.
        dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.EmailAddress.ToString, _
                                      SU.Fields.PersonalEmailAddress_ID.ToString, _
                                      "", "Personal Email Address", _
                                      Me.grdEmail.Name & "Personal", EditTypes.Textbox, 100, 50, "", False)

        dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.EmailAddress.ToString, _
                                     SU.Fields.EmailAddress_ID.ToString, _
                                     "", "Business Email Address", _
                                     Me.grdEmail.Name & "Business", EditTypes.Textbox, 101, 50, "", False)

        dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.EmailAddress.ToString, _
                                     SU.Fields.OtherEmailAddress.ToString, _
                                     "", "Other Email Address", _
                                     Me.grdEmail.Name, EditTypes.Textbox, 102, 50, "", False)
    End Sub

    Protected Overrides Function FileImportEmptyDataset(ToolKey As String) As DataSet
        ' Import always starts from the dataset returned by the email select procedure, whatever
        ' ToolKey is passed.
        Return BusLayer.GetDataSet(SU.Procedures.Select.usp_Email_Select.ToString)
    End Function

    Protected Overrides Function FileImportControls(ctl As Interfaces.ISasControls) As Boolean
        ' The country control is left out of import, and every other control is decided by the
        ' base class.
        If CObj(ctl) Is txtCountry Then Return False
        Return MyBase.FileImportControls(ctl)
    End Function
End Class
