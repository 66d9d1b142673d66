' Runs the 1099 electronic file screen. It loads the current batch's file settings into dcFile and
' copies each setting row into its matching text box or check box. It filters the vendor grid by
' the minimum amount, and on Execute it validates, offers to save the main screen, collects the
' selected vendors' tags and writes the report file to a path chosen in a save dialog. Option
' Compare Text makes the Select Case matches on SystemField names and the empty-string tests below
' case-insensitive.
Option Compare Text

Imports NortaNix

Partial Public Class frmAp1099s2011

    Inherits frmApMaint

    ''' <summary>
    ''' The FrmsRptsTable argument is not forwarded; the base receives a table fetched here for the
    ''' system design form and the current user instead.
    ''' </summary>
    Protected Overrides Function ReportsLoad(ByVal MenuBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal StandardReportsKey As String, ByVal CustomReportsKey As String, ByVal KeyPrefix As String, ByVal Category As String, ByVal DoSubMenus As Boolean, ByVal FrmsRptsTable As System.Data.DataTable) As Integer

        Dim dsForm As DataSet
        Dim ParaMeter(1) As SqlClient.SqlParameter

        ' Parameter names are "@" plus the field enum name, so they must match the stored
        ' procedure's parameter names exactly.
        ParaMeter(0) = New System.Data.SqlClient.SqlParameter("@" & SU.Fields.FormKey.ToString, SU.Forms.SystemDesign)
        ParaMeter(1) = New System.Data.SqlClient.SqlParameter("@" & SU.Fields.SystemLogin.ToString, SystemSettings.CurrentUserKey)

        dsForm = BusLayer.GetDataSet(SU.Procedures.Search.FrmsRpts.ToString, ParaMeter)

        ' Only the first table of the returned dataset is used.
        Return MyBase.ReportsLoad(MenuBar, StandardReportsKey, CustomReportsKey, KeyPrefix, Category, DoSubMenus, dsForm.Tables(0))

    End Function

    Private Sub CreateFileScreen()
        Try

            Dim spParam(1) As SqlClient.SqlParameter
            spParam(0) = New SqlClient.SqlParameter("@BatchKey", BatchKey)
            ' SystemLogin goes as DBNull unless more than one federal ID is configured, in which
            ' case the current login is passed.
            spParam(1) = New SqlClient.SqlParameter("@SystemLogin", DBNull.Value)

            If SystemSettings.NumberOfFederalIDs > 1 Then
                spParam(1).Value = SystemSettings.SystemLogin
            End If

            dcFile.DataEdit(BusLayer.GetDataSet(SU.Procedures.Select.Ap1099File.ToString, spParam))

            ' Loading the controls must come before the row filter, because MinimumAmountFilter
            ' reads txtFileMinimum.
            FileScreenSaveEdit(False)

            grdFileVendors.DataView.RowFilter = MinimumAmountFilter(txtFileMinimum)

            grdFileVendors.ColumnHide("TaxFormsEmail", True)

            FileStateEnabled()

        Catch ex As Exception
            ' Errors are logged and swallowed, so the screen can be left partly loaded.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' With bolSave False each setting row's Value is shown in its control; with True the controls
    ''' are written back into the rows. Rows whose SystemField matches no case are skipped.
    ''' </summary>
    Private Sub FileScreenSaveEdit(ByVal bolSave As Boolean)
        Try

            ' The federal ID, city, state and zip rows from the "SU" table are only loaded, never
            ' written back on save.
            If bolSave = False Then
                'Private fields that are part of the Money table
                Dim dvPrivate As DataView
                dvPrivate = New DataView(dcFile.EditDataSet.Tables(SU.Tables.Money.ToString & "SU"))
                Dim rowValue As DataRowView
                For Each rowValue In dvPrivate
                    Select Case rowValue.Item(SU.Fields.SystemField.ToString).ToString
                        Case SU.SystemFields.SU.FederalID.ToString
                            txtFileEIN.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, rowValue)
                        Case SU.SystemFields.SU.City.ToString
                            txtFileCity.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, rowValue)
                        Case SU.SystemFields.SU.State.ToString
                            txtFileState.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, rowValue)
                        Case SU.SystemFields.SU.ZipCode.ToString
                            txtFileZipCode.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, rowValue)
                    End Select
                Next rowValue
                dvPrivate.Dispose()
            End If

            Dim aVariable As DataView
            aVariable = New DataView(dcFile.EditDataSet.Tables(SU.Tables.Money.ToString))
            Dim dnVariable As DataRowView
            For Each dnVariable In aVariable
                Select Case dnVariable.Item(SU.Fields.SystemField.ToString).ToString
                    Case SU.SystemFields.AP.File1099CompanyName.ToString
                        txtFileCompanyName.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099CompanyNameContinuation.ToString
                        txtFileCompanyNameContinuation.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099MailingAddress.ToString
                        txtFileMailingAddress.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099ContactPhone.ToString
                        txtFileContactPhone.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099Minimum.ToString
                        txtFileMinimum.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099EmailAddress.ToString
                        txtFileEmailAddress.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099ControlCode.ToString
                        txtFileControlCode.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099NameControl.ToString
                        txtFileNameControl.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099ContactName.ToString
                        txtFileContactName.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099StateProvinceCode.ToString
                        txtFileStateProvinceCode.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099StateEmployerID.ToString
                        txtFileStateEmployerID.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099LastFiling.ToString
                        chkFileLastFiling.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099Test.ToString
                        chkFileTest.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                    Case SU.SystemFields.AP.File1099Combined.ToString
                        chkFileCombined.FieldSaveEdit(bolSave, SU.Fields.Value.ToString, dnVariable)
                End Select
            Next dnVariable
            aVariable.Dispose()

            ' Clearing both flags keeps the values just loaded or written from counting as unsaved
            ' changes.
            dcFile.DataIsChanged = False
            dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Protected Overrides Sub Execute()

        Dim strVendors As String

        Try

            ' Order matters: validate first, then offer the main-screen save (Cancel stops here),
            ' then gather vendors, then ask for the file path.
            If dcFile.DataValidate = False Then
                StatusMessage("Data failed validation.", True)
                Exit Sub
            End If

            'Check that Main Screen is OK
            ' Give a chance to save
            If MaintSave(True, True, False) = DialogResult.Cancel Then
                Exit Sub
            End If

            strVendors = VendorFileSelection()
            ' Also reached when VendorFileSelection failed, since it returns "" on error.
            If strVendors = "" Then
                StatusMessage("There are no Vendors selected.", True)
                Exit Sub
            End If

            With dlgReportToDisk
                ' With an empty DefaultExt no extension is added, so the default file name stays
                ' exactly IRSTAX unless the user changes it.
                .DefaultExt = ""
                .Filter = "All Files|*.*"
                .FilterIndex = 1
                .FileName = "IRSTAX"

                If .ShowDialog = DialogResult.OK Then
                    CreateReportFile(strVendors, .FileName)
                End If
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Function VendorFileSelection() As String
        Try

            Dim dvCheck As DataView
            ' A new view over the underlying table ignores the grid's own view filter, so only
            ' selection and the minimum amount decide which vendors go into the file.
            dvCheck = New DataView(grdFileVendors.DataView.Table)
            dvCheck.RowFilter = SU.Fields.Selected.ToString & "= true"

            Dim strFilter As String
            strFilter = MinimumAmountFilter(txtFileMinimum)
            ' Under Option Compare Text this is true whenever the filter is non-empty.
            If strFilter > "" Then
                ' The minimum filter is wrapped in parentheses so any "or" inside it cannot escape
                ' the "and" with the Selected test.
                dvCheck.RowFilter &= " and (" & strFilter & ")"
            End If

            Dim sbVendors As New System.Text.StringBuilder

            For Each dnVar As DataRowView In dvCheck

                ' Each qualifying row's Tag is appended, with "," passed as the separator
                ' argument.
                EVDEREL.EVDERELStrings.StringBuilderAppend(sbVendors, "", ",", dnVar(SU.Fields.Tag.ToString).ToString)

            Next dnVar

            Return sbVendors.ToString

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Clears the column filters on band 0 and unselects every row, so Execute finds no vendors
    ''' until some are selected again.
    ''' </summary>
    Private Sub tsbFileClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFileClearAll.Click

        grdFileVendors.ColumnFiltersClear(0)
        grdFileVendors.SelectUnselectAll(SU.Fields.Selected.ToString, False, False, False, False)

    End Sub

End Class
