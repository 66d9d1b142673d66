' Maintains the payroll module's system settings, which are stored as name/value rows rather than
' as columns. Load sets the query parameters and fills the time-display lookup. FormLoadedDataView
' finds the existing rows. ScreenSaveEdit then copies values between those rows and the on-screen
' controls: EditAdditional copies rows into controls, and SaveAdditional copies controls back into
' rows. After a load, the email and work-time fields are made editable or locked by the email
' checkbox and the time-display choice. Option Compare Text makes the = and <> string comparisons
' here, and Select Case, ignore case.
Option Compare Text

Public Class frmPrSystem

    Private Sub frmApSystem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The rows are selected by the current system login together with the Payroll module name,
        ' so each login keeps its own set of payroll settings.
        Me.SelectParameters = {New SqlClient.SqlParameter("@SystemLogin", NortaNix.SystemSettings.SystemLogin), New SqlClient.SqlParameter("@Module", NortaNix.SU.LookUpValues.Modules.Payroll.ToString)}

        SetBusinessLayer(Me.panInner)
        ' The time-display lookup is filled during load, before any data reaches the controls, so
        ' a stored "Regular" or "Military" value has a list to match against.
        SetReferenceTables()
        Me.txtTo.AmFrom = ""
        Me.txtTo.AmTo = ""
        Me.txtFrom.AmFrom = ""
        Me.txtFrom.AmTo = ""
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Passing False copies the stored rows into the controls. The checkbox handler and
            ' FromToTimeEnabled must run after this, because they read the values just loaded.
            ScreenSaveEdit(False)
            'initialize email from name, email address, email subject, email message, and display email stubs checkbox
            Me.chkEmailDirectDepositStubs_CheckStateChanged(Me.chkEmailDirectDepositStubs, Nothing)

            FromToTimeEnabled()
            ' Loading values into the controls and filling default times can flag the data as
            ' changed, so the flag is cleared to keep a plain view from counting as an edit.
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            'search to existing record
            Me.dcMainDataControl.DataFind()
            ' The search view is pointed at the same table that was just found, so it shows those
            ' existing rows.
            Me.dcMainDataControl.SearchDataView(False) = Me.dcMainDataControl.EditDataSet.Tables(0).DefaultView
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The loaded flag is set in Finally, so it is set even when the find fails.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Passing True copies the control values back into their rows before the save
            ' finishes.
            ScreenSaveEdit(True)
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each row's DAT_TBL_NM names one setting, and its DAT_VALU holds the value. A row whose name
    ''' matches no Case is left alone. A separate view is used so the form's search view and its
    ''' sort are not touched.
    ''' </summary>
    Private Sub ScreenSaveEdit(ByVal bolSave As Boolean)
        Try
            Dim SearchDataView As New DataView
            SearchDataView.Table = Me.dcMainDataControl.EditDataSet.Tables(0)
            For Each drvDataRow As DataRowView In SearchDataView
                Select Case drvDataRow(NortaNix.SU.Fields.DAT_TBL_NM.ToString).ToString
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_BEN_PAY_ACC_NO_SYS_MDSEQ.ToString
                        Me.txtBenefitsPayable.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_BUILD_REPORT_SYS_MDSEQ.ToString
                        Me.chkCompleteScheduleB.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_CRNT_FSC_YR_SYS_MDSEQ.ToString
                        Me.txtCurrentFiscalYear.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_EML_DIR_DPSIT_SUBS_SYS_MDSEQ.ToString
                        Me.chkEmailDirectDepositStubs.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_EML_DRCT_DPSIT_MSG_SYS_MDSEQ.ToString
                        Me.txtEmailMessage.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_EML_DRCT_DPSIT_SBJT_SYS_MDSEQ.ToString
                        Me.txtEmailSubject.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_EML_FRM_DSPLY_NM_SYS_MDSEQ.ToString
                        Me.txtFromDisplayName.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_EML_FRM_EML_SYS_MDSEQ.ToString
                        Me.txtFromEmailAddress.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_PRCMT_ORD_VEND_KY_SYS_MDSEQ.ToString
                        Me.txtVendorKey.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_PST_DTL_ACCNT_SYS_MDSEQ.ToString
                        Me.chkPostDetailToGeneralLedger.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_SLRY_PAY_ACC_NO_SYS_MDSEQ.ToString
                        Me.txtSalariesPayable.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_SHW_INACT_EMPL_SRCH_SYS_MDSEQ.ToString
                        Me.chkShowInactiveOnEmployeeFileSearch.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_TC_OVTM_CLC_SYS_MDSEQ.ToString
                        Me.txtTimeCardOvertimeCalculation.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_ST_WRK_TM_AM_WRKTM_SYS_MDSEQ.ToString
                        ' On load this field is always filled. On save it is written only while
                        ' the field is editable, so in Military mode the stored morning work time
                        ' is kept as it was.
                        If Not bolSave OrElse Me.txtFrom.Editable Then
                            Me.txtFrom.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                        End If
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_TC_TM_DPY_SYS_MDSEQ.ToString
                        Me.txtTimeCardTimeDisplay.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                    Case NortaNix.SU.SystemFields.PR.PR_SYS_ST_WRK_TM_PM_WRKTM_SYS_MDSEQ.ToString
                        ' This follows the same rule as the morning time: it is written back only
                        ' while the field is editable.
                        If Not bolSave OrElse Me.txtTo.Editable Then
                            Me.txtTo.FieldSaveEdit(bolSave, NortaNix.SU.Fields.DAT_VALU.ToString, drvDataRow)
                        End If

                End Select
            Next
            SearchDataView.Dispose()
            ' The flag is cleared so that copying values in either direction does not count as an
            ' unsaved change.
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub ValidateDone(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            ' Or is used rather than OrElse so that both accounts are checked and each control
            ' gets its own message, even when the first one already fails.
            If Not Me.ValidateMasks(Me.txtSalariesPayable) Or Not Me.ValidateMasks(Me.txtBenefitsPayable) Then
                Me.dcMainDataControl.DataValid = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' An empty field passes. A non-empty one must start with "XX". StartsWith is case-sensitive
    ''' despite Option Compare Text, so "XX100" passes but "xx100" fails. If an exception is thrown,
    ''' the function falls through to its default return of False.
    ''' </summary>
    Private Function ValidateMasks(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent) As Boolean
        Try
            'process only if there is something in the control
            If suEntry1.TextBoxText <> "" Then
                If Not suEntry1.TextBoxText.StartsWith("XX") Then
                    suEntry1.ValidationChange("Account number must begin with ""XX""", SasControls.ValidationCodes.InvalidValue)
                    Return False
                End If
            End If
            ' A passing value clears any message left on the control from an earlier failure.
            suEntry1.ValidationChange("", SasControls.ValidationCodes.ValidNow)
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    Private Sub chkEmailDirectDepositStubs_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmailDirectDepositStubs.CheckStateChanged
        Try
            ' The checkbox state and its opposite are passed to ControlEditable, so the four
            ' sender and message fields change together with the checkbox.
            Dim bolEmailDirectDepositChecked As Boolean = Me.chkEmailDirectDepositStubs.Checked 'record whether email direct deposit is checked
            Me.ControlEditable(Me.txtFromEmailAddress, bolEmailDirectDepositChecked, False, Not bolEmailDirectDepositChecked)
            Me.ControlEditable(Me.txtFromDisplayName, bolEmailDirectDepositChecked, False, Not bolEmailDirectDepositChecked)
            Me.ControlEditable(Me.txtEmailSubject, bolEmailDirectDepositChecked, False, Not bolEmailDirectDepositChecked)
            Me.ControlEditable(Me.txtEmailMessage, bolEmailDirectDepositChecked, False, Not bolEmailDirectDepositChecked)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' Any pending changes are saved first, so the test email uses the stored sender settings.
        ' If the user cancels that save, no email is sent.
        If Me.MaintSave(True, True, False) = DialogResult.Cancel Then
            Return
        End If
        Dim dsEmailOptions As New JalnoRen.Business.dsEmailOptions
        ' The only recipient row is built from the configured sender's display name and address,
        ' so the test message goes to the sender.
        dsEmailOptions.RecipientsAddRow("", Me.txtFromDisplayName.TextBoxText, Me.txtFromEmailAddress.TextBoxText, "")
        Dim frmEmail As New frmSuEmail
        frmEmail.EmailOptionsDataSet = dsEmailOptions
        Me.SubFormPermission(frmEmail)
        ' The email form is shown without blocking (Show, not ShowDialog), so this form stays
        ' usable while it is open.
        frmEmail.DeleteAttachments = False
        frmEmail.[Module] = Me.[Module]
        frmEmail.Show()
    End Sub

    ''' <summary>
    ''' One handler serves both time fields. The sender is cast to the control that raised the
    ''' event.
    ''' </summary>
    Private Sub txtFrom_TextBoxTextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles txtFrom.TextBoxTextChanged, txtTo.TextBoxTextChanged
        Try
            Dim suTime As SasControls.SuControlParent = Sender
            ' Text with a period counts as decimal time: "7.5" sets DecimalTime to True, and
            ' "07:00" sets it to False.
            suTime.DecimalTime = suTime.TextBoxText.Contains(".")
            suTime = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtTimeCardTimeDisplay_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtTimeCardTimeDisplay.TextBoxValidated
        FromToTimeEnabled()
    End Sub

    Private Sub FromToTimeEnabled()
        ' Every value except "Military", ignoring case, enables the from/to times. This includes
        ' an empty display value.
        Dim bolTime As Boolean = Me.txtTimeCardTimeDisplay.TextBoxText <> "Military"
        Me.ControlEditable(Me.txtFrom, bolTime, bolTime, Not bolTime)
        Me.ControlEditable(Me.txtTo, bolTime, bolTime, Not bolTime)
        ' When the fields are editable but empty, defaults are filled: "07:00" for From and
        ' "11:59" for To. Both are marked with the InvalidValueWarning code, and a time already
        ' present is kept.
        If bolTime Then
            If Me.txtTo.TextBoxText = "" Then
                Me.txtTo.NewData("11:59", SasControls.ValidationCodes.InvalidValueWarning)
            End If
            If Me.txtFrom.TextBoxText = "" Then
                Me.txtFrom.NewData("07:00", SasControls.ValidationCodes.InvalidValueWarning)
            End If
        End If
    End Sub

    Private Sub SetReferenceTables()
        Try
            ' The lookup table is built in code with only two choices: Regular and Military.
            Dim dtTimeDisplays As New DataTable("TimeDisplays")
            dtTimeDisplays.Columns.Add(New DataColumn("TimeCardTimeDisplay", GetType(System.String)))
            dtTimeDisplays.Rows.Add(New Object() {"Regular"})
            dtTimeDisplays.Rows.Add(New Object() {"Military"})
            ' AcceptChanges marks the two rows as unchanged, so the table starts with no pending
            ' edits.
            dtTimeDisplays.AcceptChanges()

            With Me.txtTimeCardTimeDisplay
                .ValueMember = "TimeCardTimeDisplay"
                .DisplayMember = "TimeCardTimeDisplay"
                ' The view is sorted by the display column, so Military is listed before Regular.
                .SearchDataView = New DataView(dtTimeDisplays, "", "TimeCardTimeDisplay", DataViewRowState.CurrentRows)
            End With
        Catch ex As Exception

        End Try
    End Sub

End Class
