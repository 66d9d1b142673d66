' Runs the File tab of a W-2 maintenance form. FileScreenSaveEdit copies values between the tab's
' text boxes and rows of the edit data set, in either direction. The report type and tax key
' handlers reload the employee grid through the shared ReportableValuesSelection. Execute
' validates and saves, gathers the selected employee keys, and passes them with a user-chosen path
' to CreateReportFile. Option Compare Text makes every string Select Case below case-insensitive,
' including the system key matches.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports UGrid = Infragistics.Win.UltraWinGrid
Partial Public Class frmPrW22011
    Inherits frmPrMaint

#Region " Windows Form Designer generated code "

#End Region
#Region " File Tab "

#Region " Business Logic "
    ''' <summary>
    ''' When bolSave is False, values flow from rows into controls; when True, from controls back
    ''' into rows. The SU table is visited only when loading, so on save only PR rows are written.
    ''' </summary>
    Private Sub FileScreenSaveEdit(ByVal bolSave As Boolean)
        Try
            If bolSave = False Then
                ' Each row is one setting, and its SystemKey value picks which control reads its
                ' FieldValue column. Rows whose key matches no case are skipped.
                Dim dvSU As New DataView(dcFile.EditDataSet.Tables(SU.Tables.PR.ToString & "SU"))
                Dim drvSU As DataRowView
                For Each drvSU In dvSU
                    Dim strField As String = drvSU.Item(SU.Fields.SystemKey.ToString).ToString
                    Select Case strField
                        Case SU.SystemFields.SU.EIN.ToString
                            txtFileEIN.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvSU)
                        Case SU.SystemFields.SU.City.ToString
                            txtFileCity.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvSU)
                        Case SU.SystemFields.SU.State.ToString
                            txtFileState.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvSU)
                        Case SU.SystemFields.SU.ZipCode.ToString
                            txtFileZipCode.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvSU)
                        Case Else
                            ' Do nothing
                    End Select
                Next
                ' The view is disposed once the loop ends. If a row throws, control jumps to the
                ' Catch, which skips this call and the flag resets below.
                dvSU.Dispose()
            End If

            Dim dvPR As New DataView(dcFile.EditDataSet.Tables(SU.Tables.PR.ToString))
            Dim drvPR As DataRowView

            For Each drvPR In dvPR
                Dim strField As String = drvPR.Item(SU.Fields.SystemKey.ToString).ToString
                Select Case strField
                    Case SU.SystemFields.PR.CompanyName.ToString
                        txtFileCompanyName.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.DeliveryAddress.ToString
                        txtFileDeliveryAddress.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.LocationAddress.ToString
                        txtFileLocationAddress.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.ContactPhone.ToString
                        txtFileContactPhone.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.ContactFax.ToString
                        ' Fax is the only field loaded through NewData with phone validation
                        ' instead of FieldSaveEdit. A stored value longer than 10 characters has
                        ' every non-digit removed, so "(555) 123-4567" (14 characters) becomes
                        ' "5551234567". A value of 10 characters or fewer is passed through
                        ' unchanged.
                        If bolSave = False Then
                            Dim strPhoneNumb As String
                            strPhoneNumb = EVDEREL.EVDERELStrings.StringValue(drvPR.Row, SU.Fields.FieldValue.ToString)
                            If strPhoneNumb.Length > 10 Then
                                strPhoneNumb = System.Text.RegularExpressions.Regex.Replace(strPhoneNumb, "[^0-9]", "")
                            End If
                            txtFileFaxNumber.NewData(strPhoneNumb, ValidationCodes.ValidationPhoneNumber)
                        Else
                            txtFileFaxNumber.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                        End If
                    Case SU.SystemFields.PR.ContactEmail.ToString
                        txtFileEmailAddress.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.ContactExtension.ToString
                        txtFileContactPhoneExtension.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.UserID.ToString
                        txtFileUserID.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.ResubTLCN.ToString
                        txtFileResubTLCN.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.ContactName.ToString
                        txtFileContactName.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.OtherEIN.ToString
                        txtFileOtherEIN.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.KindOfEmployer.ToString
                        txtFileKindOfEmployer.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case SU.SystemFields.PR.PreparerCode.ToString
                        txtFilePreparerCode.FieldSaveEdit(bolSave, SU.Fields.FieldValue.ToString, drvPR)
                    Case Else
                        ' Do nothing
                End Select
            Next

            dvPR.Dispose()

            ' Both flags are cleared after either direction, so values just synchronized are not
            ' counted as pending edits. This line is not reached if an exception occurs earlier in
            ' the Try.
            dcFile.DataIsChanged = False
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            ' Errors are logged and swallowed, and the caller is not told that the copy was
            ' incomplete.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The steps must run in this order: validate, save, collect keys, ask for a path, then write.
    ''' Each failure ends the run with no file written.
    ''' </summary>
    Protected Overrides Sub Execute()

        Dim strSelection As String = ""

        Try
            If dcFile.DataValidate = False Then
                StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            ' Only a Cancel result from the save aborts; any other result continues to the export.
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            strSelection = W2EmployeeFileSelection()

            ' An empty string covers both no matching rows and an error inside
            ' W2EmployeeFileSelection.
            If strSelection = "" Then
                StatusMessage("There are no employees selected.", True)
            Else
                With dlgReportToDisk
                    ' With no default extension and an all-files filter, the suggested name
                    ' W2REPORT is used as typed.
                    .DefaultExt = ""
                    .Filter = "All Files|*.*"
                    .FilterIndex = 1
                    .FileName = "W2REPORT"
                    If .ShowDialog() = DialogResult.OK Then
                        ' After OK, FileName holds the path the user chose, and that path is where
                        ' the report is created.
                        CreateReportFile(strSelection, .FileName)
                    End If
                End With
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Key values of rows that are both Selected and reportable, built with a comma
    ''' separator, or "" if there are none or an error occurs.
    ''' </summary>
    Private Function W2EmployeeFileSelection() As String
        Try
            ' The separate DataView over the grid's underlying table applies its own RowFilter
            ' without changing the filters shown in the grid.
            Dim dvSelectedEmployess As DataView = New DataView(grdFileEmployees.DataView.Table())
            Dim drv As DataRowView
            dvSelectedEmployess.RowFilter() = SU.Fields.Selected.ToString & "= true And HasReportableValues = True"
            Dim builder As New System.Text.StringBuilder()
            For Each drv In dvSelectedEmployess
                EVDEREL.EVDERELStrings.StringBuilderAppend(builder, "", ",", drv.Item(SU.Fields.Key.ToString).ToString)
            Next
            Return builder.ToString()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Clears column filters on band 0, then sets Selected to False across the grid.
    ''' </summary>
    Private Sub tsbFileClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbFileClearAll.Click
        grdFileEmployees.ColumnFiltersClear(0)
        grdFileEmployees.SelectUnselectAll(SU.Fields.Selected.ToString, False, False, False, False)
    End Sub

    Private Sub txtFileReportType_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtFileReportType.TextBoxValidated
        Try
            ' F (the code locks both tax key boxes) loads the grid at once. L opens only the city
            ' key and S opens only the state key. For L and S the grid stays disabled until that
            ' key has a value. Any other code leaves the controls as they are.
            Select Case EVDEREL.EVDERELStrings.ToString(txtFileReportType.PrimaryKeyValue)
                Case "F"
                    ControlEditable(txtFileStateProvinceKey, False, False, True)
                    ControlEditable(txtFileCityKey, False, False, True)
                    ReportableValuesSelection()
                Case "L"
                    ControlEditable(txtFileStateProvinceKey, False, False, True)
                    ControlEditable(txtFileCityKey, True, True, False)
                    If txtFileCityKey.PrimaryKeyValue Is DBNull.Value Then
                        grdFileEmployees.Enabled = False
                    Else
                        ReportableValuesSelection()
                    End If
                Case "S"
                    ControlEditable(txtFileStateProvinceKey, True, True, False)
                    ControlEditable(txtFileCityKey, False, False, True)
                    If txtFileStateProvinceKey.PrimaryKeyValue Is DBNull.Value Then
                        grdFileEmployees.Enabled = False
                    Else
                        ReportableValuesSelection()
                    End If
                Case Else
                    ' Do Nothing
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' A change to either tax key reloads the grid, and the reload re-enables it if it was disabled
    ''' above.
    ''' </summary>
    Private Sub FileTaxKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtFileCityKey.TextBoxValidated, txtFileStateProvinceKey.TextBoxValidated
        ReportableValuesSelection()
    End Sub

    Private Sub ReportableValuesSelection()
        Try
            ' arParams(1) declares two elements, indices 0 and 1. The tax key starts as DBNull,
            ' and StateLocalParameter receives the array before the search runs.
            Dim arParams(1) As SqlParameter
            arParams(0) = New SqlParameter("@W2BatchKey", BatchKey)
            arParams(1) = New SqlParameter("@W2TaxKey", DBNull.Value)

            StateLocalParameter(arParams)

            ' Assigning a new DataView replaces the grid's rows, so earlier Selected marks are
            ' lost on every reload.
            grdFileEmployees.DataView = BusLayer.GetDataView(SU.Procedures.Search.WE_Search.ToString, arParams)
            ' The grid is filtered to reportable rows to match the HasReportableValues test in
            ' W2EmployeeFileSelection.
            grdFileEmployees.ColumnFilterAdd("HasReportableValues", 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
            grdFileEmployees.ColumnHide("TaxFormsEmail", True)
            grdFileEmployees.ColumnHide(SU.Fields.WE_FileSingle.ToString, True)
            ' Re-enables the grid, undoing the disable set by the report type handler while a key
            ' was empty.
            grdFileEmployees.Enabled = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#End Region

End Class
