' Maintenance form for reference records of one structure segment, identified by BatchKey. On
' load, the segment's definition row sets the field labels, a fixed number length and the three
' mask labels. The overridden base-form hooks share one rule: the report-summary checkbox can be
' enabled only when the reference number ends in "0". Deletes rejected with error -22 and ID
' changes made while the chart of accounts is open are stopped before the base handling runs. The
' segment description kept at load is reused in messages and report parameters.
Option Compare Text
Imports NortaNix

<CLSCompliant(False)> Public Class frmGlReferences

#Region "Standard Form options"
    Private Sub frmGlReferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            SetBusinessLayer(panInner)
            Me.SearchCaption = Me.FormText & " Search"
            ' The same BatchKey is passed as @Key here and as @StructureSegmentKey below, so
            ' search and select are both limited to this segment.
            Me.SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Key", Me.BatchKey)}
            Me.dcMainDataControl.BatchKey = Me.BatchKey
            Me.SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@StructureSegmentKey", Me.BatchKey), New SqlClient.SqlParameter("@ID", "")}
            Dim columns As DataRow
            columns = mBusLayer.GetDataRow(SU.Procedures.[Select].GLSDF_SELECT.ToString, "@Key", Me.BatchKey)
            mstrStructureSegmentDescription = columns(SU.Fields.StructureSegmentDescription.ToString).ToString
            txtReferenceNumber.LabelText = mstrStructureSegmentDescription & " Number"
            txtReferenceNumber.MaxLength = CInt(columns(SU.Fields.DisplayWidth.ToString))
            ' Setting the minimum equal to the maximum forces the number to be exactly
            ' DisplayWidth characters; with a width of 4, "123" fails and "1230" passes.
            txtReferenceNumber.MinLength = txtReferenceNumber.MaxLength
            txtReferenceDescription.LabelText = mstrStructureSegmentDescription & " Description"

            lblBalMask.Text = columns(SU.Fields.BalanceSheetMask.ToString).ToString
            lblRevMask.Text = columns(SU.Fields.RevenueMask.ToString).ToString
            lblExpMask.Text = columns(SU.Fields.ExpenditureMask.ToString).ToString

            columns = Nothing
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        chkReportSummaryUsageOnly.Enabled = True
        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Sub DeleteDone(ByVal e As SasControls.UpdateEventArgs)
        Try
            Select Case e.ErrorNumber
                Case -22
                    ' Exit Sub skips MyBase.DeleteDone for error -22, so only the status message
                    ' is shown. Every other error number falls through to the base handling.
                    StatusMessage(e.Message, (e.ErrorNumber <> 0), "This ID is used as a Report Summary and cannot be deleted.")
                    Exit Sub
                Case Else
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        MyBase.DeleteDone(e)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' For example, ID "1230" enables the checkbox and "1231" disables it. Unlike the
            ' validated handler, this leaves the checked state unchanged.
            chkReportSummaryUsageOnly.Enabled = e.SelectedDataRow(SU.Fields.ID.ToString).ToString.EndsWith("0")
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case frmMaint.Tools.AddNewAccounts.ToString
                    ' A new sub-form is created only when ShowLoadedForm returns False, and it is
                    ' given this form's BatchKey and permissions.
                    If frmMaint.ShowLoadedForm(SU.Forms.frmGlAddNewAccounts.ToString) = False Then
                        Dim xForm As New frmGlAddNewAccounts
                        xForm.BatchKey = BatchKey
                        SubFormPermission(xForm)
                        xForm.Show()
                    End If
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        ' Reports receive the segment description as their RefName value.
        ReportDefaults.SetValues(SU.RwParameterTypes.RefName, mstrStructureSegmentDescription)
        MyBase.ReportParametersSet(ReportDefaults)
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            If dcMainDataControl.DataIsNew = False Then
                ' This runs only for existing rows whose ID differs between the original and
                ' current versions. Because of Option Compare Text, a change in letter case alone
                ' does not count as a change.
                If EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.ID.ToString, DataRowVersion.Original) <> EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.ID.ToString, DataRowVersion.Default) Then
                    If Me.Modal = True OrElse GetLoadedForm(SU.Forms.GLCOA.ToString) IsNot Nothing Then
                        MessageBox.Show("You MUST First close the Chart of Accounts if you want to convert this " & mstrStructureSegmentDescription & " number.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Cancelling here stops the save, so the changed ID stays unsaved in the
                        ' form.
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' This is filled once in Load and read by the save message and the report parameters.
    ''' </summary>
    Dim mstrStructureSegmentDescription As String
    Private Sub txtReferenceNumber_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtReferenceNumber.TextBoxValidated
        If txtReferenceNumber.TextBoxText.EndsWith("0") Then
            chkReportSummaryUsageOnly.Enabled = True
        Else
            chkReportSummaryUsageOnly.Enabled = False
            ' Unchecking as well as disabling ensures a number not ending in "0" cannot keep the
            ' report-summary flag.
            chkReportSummaryUsageOnly.Checked = False
        End If
    End Sub
End Class
