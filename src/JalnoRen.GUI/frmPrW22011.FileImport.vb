' Imports Box 12DD amounts per employee through the shared file-import dialog, and provides
' helpers for reading Box 12 amounts and building a fixed-width RO record. FileImport first saves
' pending edits. It then checks whether this batch already holds an import under specification key
' 12DD and, if so, asks whether to overwrite or add before it builds the import dataset. The
' chosen mode and BatchKey go to the import form as validation information, and the main data is
' reloaded afterwards. Option Compare Text makes the string checks below, such as the Cancel
' answer and the column keys, case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports System.Text
Imports JalnoRen.Business
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports System.Data

Partial Public Class frmPrW22011
    Inherits frmPrMaint

#Region " FileImport "
    ''' <summary>
    ''' Filters the view to rows that match both the form key and the Box 12 letter, then reads the
    ''' Amount column through DecimalValue. The filter stays on dvBox12 after returning, so later
    ''' users of the view see only that subset. On an exception the error is logged and the function
    ''' falls through, returning 0.
    ''' </summary>
    Private Function Box12Amount(ByVal dvBox12 As DataView, ByVal FormW2Key As Integer, ByVal Letter As String) As Decimal
        Try
            dvBox12.RowFilter = Fields.FormW2Key.ToString & "=" & FormW2Key.ToString & " And " & Fields.Letter.ToString & "='" & Letter & "'"
            Return EVDEREL.EVDERELNumbers.DecimalValue(dvBox12, Fields.Amount.ToString)
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Does nothing unless the amount is positive, so an RO record is created only when some amount
    ''' passed here is above zero. An empty builder is first seeded with a 384-character template of
    ''' RO, 9 spaces, 110 zeros, 153 spaces, 77 zeros, 11 spaces and 22 zeros. The amount,
    ''' zero-filled to Length, is then handed to StringBuilderAppend at StartPos.
    ''' </summary>
    Private Sub PutOptional(ByVal sbRO As System.Text.StringBuilder, ByVal DecimalValue As Decimal, ByVal StartPos As Integer, ByVal Length As Integer)
        Try
            If DecimalValue > 0 Then
                If sbRO.Length = 0 Then ' This is a required record, need to put a RO at the beginning
                    sbRO.Append("RO" + "".PadRight(9) + "".PadRight(110, CType("0", Char)) + _
                        "".PadRight(153) + "".PadRight(77, CType("0", Char)) + _
                        "".PadRight(11) + "".PadRight(22, CType("0", Char)))
                End If
                EVDEREL.EVDERELStrings.StringBuilderAppend(sbRO, EVDEREL.EVDERELNumbers.ZeroFill(DecimalValue, Length), StartPos, Length)
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' Pending changes must be saved first, and cancelling that save abandons the import.
            If MaintSave(True, True, True) = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            'Check if overwriting or adding
            Dim drImportSet As DataRow
            Dim msg As suCustomDialog2
            Dim strAddOverwrite As String = "Overwrite"
            drImportSet = BusLayer.GetDataRow(Procedures.Count.CountBatchImport.ToString, New SqlParameter("@" & Fields.BatchKey.ToString, BatchKey), New SqlParameter("@" & Fields.ImportSpecificationKey.ToString, "12DD"))
            ' A positive count means this batch already has 12DD amounts, so the user picks
            ' whether new values replace or add to them; with no earlier import the mode stays
            ' Overwrite.
            If EVDEREL.EVDERELNumbers.IntegerValue(drImportSet, 0) > 0 Then
                msg = New suCustomDialog2
                msg.FormMessage = "Do you want to overwrite the existing amounts or add to them?"
                msg.FormButtons = New String() {"Overwrite", "Add", "Cancel"}
                msg.FormText = SystemSettings.ApplicationTitle.ToString
                msg.ShowDialog()
                strAddOverwrite = msg.OptionSelected
                msg.Dispose()
                If strAddOverwrite = "Cancel" Then Return
            End If
            Dim ds As New dsImport
            FileImportAdditionalValues(ds, Fields.CustomFieldKey.ToString)
            ds.ImportSpecificationsAddRow(FormKey, True, FormText, Tables.dtImportEmployee.ToString)
            ImportEmployeeIDFields(ds, 0)
            ' Adds the decimal Box 12DD amount column after the employee ID fields.
            ds.ImportSpecificationFieldsAddRow(True, Tables.dtImportEmployee.ToString, Fields.Amount.ToString, Fields.Unknown.ToString, "Box 12DD Amount", "", SasControls.EditTypes.DecimalEdit, 4, 14, "", False)
            Dim frmImport As New frmSuFileImport
            frmImport.SetValidationInformation(New Object() {strAddOverwrite, BatchKey})
            frmImport.HasEntityColumns = True
            frmImport.BusLayer = BusLayer
            frmImport.Module = [Module]
            frmImport.FormText = "Import Box 12DD Amounts"
            frmImport.ImportDataset = ds
            frmImport.SelectParameters = FileImportParameters(True, Tables.dtImportEmployee)
            frmImport.EmptyDataSet = BusLayer.GetDataSet(Procedures.Select.SelectImportEmployee.ToString)
            SubFormPermission(frmImport)
            frmImport.ShowDialog(Me)
            ' Runs however the dialog was closed, before the import form is disposed.
            FileImportComplete()
            frmImport.Dispose()
            'Bring back original data
            dcMainDataControl.DataNew()
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for the hourly rate, filler spaces and number of hours columns, matched
    ''' case-insensitively.
    ''' </summary>
    Protected Overrides Function FileImportControlRequired(ByVal grd As JalnoRen.SasControls.SuGrid, ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn) As Boolean
        Select Case col.Key
            Case Fields.HourlyRate.ToString, Fields.FillerSpacesAmount.ToString, Fields.NumberOfHours.ToString
                Return True
        End Select
        Return False
    End Function
End Class
