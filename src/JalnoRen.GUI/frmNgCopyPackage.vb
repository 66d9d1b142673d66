' Copies a package template into a new package through a stored procedure, after an optional
' pay-code check. Choosing a package to copy loads its template row into _OldPackageDataRow. That
' row sets whether the increment-step box is editable and supplies the default description, and
' Execute reads it again later. Execute validates the form, asks the user to confirm, runs the
' copy, stores the returned key for NewPackageKey and closes the form. The load handler must bind
' the business layer before the year-end default is read from system data.
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU

Public Class frmNgCopyPackage
    Inherits frmNgMaint

    Private Sub frmNgPackage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Return
        Try
            SetBusinessLayer(panInner)
            ' The negotiation year end defaults to the value held in the NG module's system data,
            ' and the user can change it before copying.
            txtNegotiationYearEnd.DefaultText = BusLayer.SystemDataRead(SystemFields.NG.NegotiationYearEnd.ToString, LookUpValues.Modules.NG)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Key of the package created by Execute, read by the caller once the form closes; it is
    ''' assigned only when the copy procedure returns.
    ''' </summary>
    Friend ReadOnly Property NewPackageKey() As Long
        Get
            Return _PackageKey
        End Get
    End Property

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Records whether data loaded and clears the busy indicator, so the form becomes usable
        ' once its data view is ready.
        bolFormDataIsLoaded = FormDataIsLoaded
        FormBusy(False)
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub Execute()
        Try
            If dcMainDataControl.DataValidate = False Then
                StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            'Verify Pay Codes have been copied to the new year.
            Dim dr2 As DataRow
            ' Pay codes are checked only when the source template uses increment steps and the
            ' year end changes. For example, copying a template with year end 5 into year end 6
            ' requires at least one pay code for that package in year 6, otherwise the copy is
            ' refused.
            If EVDERELMisc.BooleanValue(_OldPackageDataRow, Fields.NG_PackageTemplate_IncrementStep.ToString) Then
                If Convert.ToInt32(txtNegotiationYearEnd.TextBoxValue) <> EVDERELNumbers.IntegerValue(_OldPackageDataRow, Fields.NG_PackageTemplate_NegotiationYearEnd.ToString) Then
                    dr2 = BusLayer.GetDataRow(Procedures.Count.NG_PackagePayCodes.ToString, New SqlClient.SqlParameter("@PackageKey", txtPackageToCopy.PrimaryKeyValue), _
                                              New SqlClient.SqlParameter("@NegotiationYearEnd", Convert.ToInt32(txtNegotiationYearEnd.TextBoxValue)))
                    If EVDERELNumbers.IntegerValue(dr2, "Count") = 0 Then
                        StatusMessage("Pay codes have not been copied to new year.", True)
                        Exit Sub
                    End If
                End If
            End If

            If MessageBox.Show("Do you want to copy this Package?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                FormBusy(True, "Copying Package...")
                ' The copy procedure returns the new package key as a scalar converted to Long; on
                ' a conversion or database error the catch logs it and the form stays open.
                _PackageKey = CType(BusLayer.ExecuteScalar(Procedures.Process.NG_CopyPackage.ToString, _
                                                           New SqlClient.SqlParameter("@PackageToCopyKey", txtPackageToCopy.PrimaryKeyValue), _
                                                           New SqlClient.SqlParameter("@PackageID", txtPackageID.TextBoxText), _
                                                           New SqlClient.SqlParameter("@PackageDescription", txtPackageDescription.TextBoxText), _
                                                           New SqlClient.SqlParameter("@NegotiationYearEnd", Convert.ToInt32(txtNegotiationYearEnd.TextBoxValue)), _
                                                           New SqlClient.SqlParameter("@IncrementStep", chkIncrementStep.Checked), _
                                                           New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)), Long)
                FormClose(False)
            Else
                Exit Sub
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Finally runs on every path, including the early Exit Sub returns, so the busy state
            ' set before the copy is cleared.
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

    Private Sub txtPackageToCopy_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtPackageToCopy.TextBoxValidated
        Try
            ' Reloaded each time the selection validates, so _OldPackageDataRow matches the
            ' package currently chosen.
            _OldPackageDataRow = BusLayer.GetDataRow(Procedures.Select.NG_PackageTemplate.ToString, "@Key", txtPackageToCopy.PrimaryKeyValue)
            chkIncrementStep.Editable = EVDERELMisc.BooleanValue(_OldPackageDataRow, Fields.NG_PackageTemplate_IncrementStep.ToString)
            txtPackageDescription.DefaultText = EVDERELStrings.StringValue(_OldPackageDataRow, Fields.PackageDescription.ToString)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private _OldPackageDataRow As DataRow
End Class
