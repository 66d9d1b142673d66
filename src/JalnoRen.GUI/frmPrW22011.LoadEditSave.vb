' Loads a payroll W-2 batch into the maintenance form, wires cross-field tax validation, and
' routes editing and saving according to the active tab. On Load, the business layer is bound and
' the Box 12 and Box 14 group geometry is captured. Each state and local tax row also gets a
' shared field-to-control map. FormLoadedDataView then reads the batch row, builds the
' organization block, and starts a new data entry. EditAdditional, SaveAdditional and DataSave all
' branch on the tab key (W2s, File, Print), so the File and Print tabs save through their own data
' controls instead of the base class.
Option Compare Text
Option Explicit On

Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class frmPrW22011
    Inherits JalnoRen.GUI.frmPrMaint

#Region "Private data"

    Private WithEvents txtFilePreparerCode As JalnoRen.SasControls.SuComboEntry
#End Region

#Region "File Filter"
    Private WithEvents txtFileKindOfEmployer As JalnoRen.SasControls.SuComboEntry
    Private WithEvents txtFileReportType As JalnoRen.SasControls.SuComboEntry
#End Region

    Protected WithEvents dlgReportToDisk As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Auto-property with the implicit backing field _DontAsk; when True, editing a W-2 stamps
    ''' today's date into PrW2Printed and saves the row immediately.
    ''' </summary>
    Friend Property DontAsk() As Boolean

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            SetBusinessLayer(panInner, tpW2s.Tab.Key)

            ' The original sizes and locations are recorded before any edit. Both Set flags start
            ' False, so the first W-2 edit applies the Box 12 grid filter and calls Box14Unsize.
            _Box12Size = grpBox12.Size
            _Box14Size = grpBox14.Size
            _Box12Location = grpBox12.Location
            _Box14Location = grpBox14.Location
            _Box12Set = False
            _Box14Set = False

            ' Each state row passes the other row's key control as PrW2TaxKey2, so SIT1's map
            ' points at SIT2's key and SIT2's map points at SIT1's.
            SetControlValidation(txtSIT1Key, txtSIT1Gross, txtSIT1Amount, txtSIT1StateID, txtSIT2Key)
            SetControlValidation(txtSIT2Key, txtSIT2Gross, txtSIT2Amount, txtSIT2StateID, txtSIT1Key)

            ' Local rows have no state ID control, so Nothing is passed and PrW2TaxStateID is left
            ' out of their maps.
            SetControlValidation(txtLIT1Key, txtLIT1Gross, txtLIT1Amount, Nothing, txtLIT2Key)
            SetControlValidation(txtLIT2Key, txtLIT2Gross, txtLIT2Amount, Nothing, txtLIT1Key)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub SetControlValidation(ByVal txtTaxKey As SuControlParent, ByVal txtTaxGross As SuControlParent, ByVal txtTaxAmount As SuControlParent, ByVal txtRef As SuControlParent, ByVal txtTaxKey2 As SuControlParent)
        ' One dictionary is shared by the row's three validated controls, so they all see the same
        ' map. The keys are distinct, so Add cannot throw on a duplicate here.
        Dim ctls As New Dictionary(Of SU.Fields, SuControlParent)

        ctls.Add(SU.Fields.PrW2TaxKey, txtTaxKey)
        ctls.Add(SU.Fields.PrW2TaxGross, txtTaxGross)
        ctls.Add(SU.Fields.PrW2TaxAmount, txtTaxAmount)
        ctls.Add(SU.Fields.PrW2TaxKey2, txtTaxKey2)
        If Not txtRef Is Nothing Then
            ctls.Add(SU.Fields.PrW2TaxStateID, txtRef)
        End If
        ' Only the key, gross and amount controls are flagged; the state ID and sibling key
        ' controls serve only as entries in the map.
        SetControlValidation(txtTaxKey, ctls)
        SetControlValidation(txtTaxGross, ctls)
        SetControlValidation(txtTaxAmount, ctls)

    End Sub

    Private Sub SetControlValidation(ByVal suEntry1 As SuControlParent, ByVal ctls As Dictionary(Of SU.Fields, SuControlParent))

        suEntry1.ValidationInformation = ctls
        suEntry1.RequiresAdditionalValidation = True

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Dim StringBuild As Text.StringBuilder

            Try

                ' CDate throws if BatchDate is null. The inner Catch logs it, and the Finally
                ' still restores the loaded flag and busy state.
                BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.PrBatches.ToString, "@Key", BatchKey)
                _ReportDate = CDate(BatchDataRow(SU.Fields.BatchDate.ToString))
                _EIN = EVDEREL.EVDERELStrings.StringValue(BatchDataRow, SU.Fields.PrBatchEIN.ToString)

                ' Builds the name line, then each address line only if it is non-empty, then "City
                ' State Zip" joined by single spaces. With an empty Address2, for example, the
                ' block has three lines.
                StringBuild = New Text.StringBuilder(SystemSettings.CustomerName & Environment.NewLine)
                Dim strData As String = BusLayer.SystemDataRead(SU.SystemFields.SU.Address1.ToString, SU.LookUpValues.Modules.Payroll_Processing)
                If strData <> "" Then StringBuild.Append(strData & Environment.NewLine)
                strData = BusLayer.SystemDataRead(SU.SystemFields.SU.Address2.ToString, SU.LookUpValues.Modules.Payroll_Processing)
                If strData <> "" Then StringBuild.Append(strData & Environment.NewLine)
                StringBuild.Append(BusLayer.SystemDataRead(SU.SystemFields.SU.City.ToString, SU.LookUpValues.Modules.Payroll_Processing) & " " & _
                                   BusLayer.SystemDataRead(SU.SystemFields.SU.State.ToString, SU.LookUpValues.Modules.Payroll_Processing) & " " & _
                                   BusLayer.SystemDataRead(SU.SystemFields.SU.ZipCode.ToString, SU.LookUpValues.Modules.Payroll_Processing))

                txtOrg.NewData(StringBuild.ToString, ValidationCodes.Trim)
                txtEIN.NewData(_EIN, ValidationCodes.Trim)
                txtYear.Text = _ReportDate.Year.ToString

                SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchKey", BatchKey)}
                dcMainDataControl.BatchKey = BatchKey
                dcMainDataControl.DataNew()
                ' For report years 2011 and later, Box 9 becomes read-only and is skipped by Tab.
                ' A 2010 batch leaves it editable.
                If _ReportDate.Year >= 2011 Then
                    txtBox9Amount.Editable = False
                    txtBox9Amount.TabStop = False
                End If
                Me.bolFormDataIsLoaded = FormDataIsLoaded
                FormBusy(False, "")

                If EVDEREL.EVDERELMisc.BooleanValue(BatchDataRow, "HasNegatives") Then
                    StatusMessage("Negative W2s", True)
                End If

                FindDuplicateSSN(False)

            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            End Try

        Finally
            ' Repeats the assignment from the Try so the flag matches the argument even when
            ' loading throws partway through.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            If FormIsBusy() Then FormBusy(False, "")
        End Try

    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)

        ' Resets the Box 12/14 groups and clears the employee address before the base class
        ' creates the new record.
        Box12Unsize()
        Box14Unsize()
        txtAddress.NewData()
        MyBase.AddNewAdditional(e)

    End Sub

    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Try
            ' The Print and File branches save their own data controls and clear the main changed
            ' flag. They then fall through to the function's default return, DialogResult.None;
            ' only other tabs return the base result.
            Select Case dcMainDataControl.DataGroup
                Case tpPrint.Tab.Key
                    ScreenSaveEdit(True)
                    dcPrint.DataSaveRow()
                    dcMainDataControl.DataIsChanged = False
                Case tpFile.Tab.Key
                    FileScreenSaveEdit(True)
                    dcFile.DataSaveRow()
                    dcMainDataControl.DataIsChanged = False
                Case Else
                    Return MyBase.DataSave(Clear)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Select Case e.DataGroup
                Case tpW2s.Tab.Key
                    If Not _Box12Set Then
                        ' Hides Box 12 grid rows whose PrW2BTaxKey is DBNull; it is applied only
                        ' while _Box12Set is False.
                        grdBox12.ColumnFilterAdd(SU.Fields.PrW2BTaxKey.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, DBNull.Value, True)
                    End If

                    If Not _Box14Set Then
                        Box14Unsize()
                    End If

                    ' Builds the employee address from the Customers table of the edit data set,
                    ' using the same layout as the organization block.
                    Dim StringBuild As New Text.StringBuilder
                    Dim strData As String = EVDEREL.EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Customers.ToString, SU.Fields.CustName1.ToString)
                    If strData <> "" Then StringBuild.Append(strData & Environment.NewLine)
                    strData = EVDEREL.EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Customers.ToString, SU.Fields.CustName2.ToString)
                    If strData <> "" Then StringBuild.Append(strData & Environment.NewLine)
                    StringBuild.Append(EVDEREL.EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Customers.ToString, SU.Fields.CustCity.ToString) & " " & _
                                       EVDEREL.EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Customers.ToString, SU.Fields.CustState.ToString) & " " & _
                                       EVDEREL.EVDERELStrings.StringValue(e.EditDataSet, SU.Tables.Customers.ToString, SU.Fields.CustZipCode.ToString))

                    txtAddress.NewData(StringBuild.ToString, ValidationCodes.Trim)

                    If _DontAsk Then
                        e.SelectedDataRow(SU.Fields.PrW2Printed.ToString) = Date.Today
                        dcMainDataControl.DataSaveRow()
                    End If
                Case tpFile.Tab.Key
                    CreateFileScreen()
                Case tpPrint.Tab.Key
                    PrintW2sScreen()
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Clears the changed flag even after an error, so filling the address or stamping the
            ' printed date does not leave the form marked dirty.
            dcMainDataControl.DataIsChanged = False
        End Try

    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Select Case e.DataGroup
                Case tpW2s.Tab.Key
                    ' Copies the control number's primary key into the first PayrollW2B row. If
                    ' that table has no rows, Rows(0) throws and the error is logged.
                    e.EditDataSet.Tables(SU.Tables.PayrollW2B.ToString).Rows(0)(SU.Fields.PrW2BControlNumber.ToString) = txtControlNumber.PrimaryKeyValue

                Case tpPrint.Tab.Key

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
