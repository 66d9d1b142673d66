' Maintains benefit records together with their benefit levels, which are edited in the levels
' grid, on top of the shared HR maintenance form. Loading binds the business layer to the inner
' panel, and saving a copy also copies the grid's rows into the edit dataset. The Move tool saves
' pending work, asks for a cutoff date and runs a stored procedure that updates benefit level
' rates. The import hooks choose an empty dataset by tool key, and the second import also takes
' the benefit ID from the form.
Option Compare Text
Option Strict Off

Imports System.Data.SqlClient
Imports JalnoRen
Imports JalnoRen.Business
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports NortaNix

Public Class frmHrBenefits
    Inherits GUI.frmHrMaint

#Region " Windows Form Designer generated code "

#End Region

#Region "   Form Support    "

    Private Sub frmHrBenefits_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The business layer is bound to panInner on load, before any data method runs.
        SetBusinessLayer(panInner)
    End Sub

#End Region

#Region "   Data Methods    "

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Me.chkActive.ChangeData(True)
        ' Clearing the changed flag after defaulting Active keeps that default from counting as an
        ' unsaved user edit.
        Me.dcMainDataControl.DataIsChanged = False
    End Sub

    Protected Overrides Sub SaveCopy(ByVal e As SasControls.DataEventArgs)
        Try
            MyBase.SaveCopy(e)
            With Me.grdBenefitLevels
                ' The grid's rows go into the edit dataset table whose name matches the grid's
                ' DataTableName, so the copied record keeps its levels.
                .DataCopyToTable(e.EditDataSet.Tables(.DataTableName.ToString))
            End With
        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failed copy does not stop the caller.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "   Menu Tool Bar Clicks    "
    'Module specific menu options
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)

        Dim objResults As UpdateResults
        Dim strRateChangeDate As String

        Select Case e.Tool.Key
            Case frmMaint.Tools.Move.ToString
                'Get date to change records on
                If Not MaintSave(True, True, False) = DialogResult.Cancel Then
                    strRateChangeDate = ""
                    ' The prompt repeats until the entry parses as a date; for example,
                    ' "13/45/2020" fails and the prompt is shown again.
                    Do While Not (EVDEREL.EVDERELDates.IsDate(strRateChangeDate))
                        strRateChangeDate = InputBox("Move all benefit level rates on or prior to:", SystemSettings.ApplicationTitle, Date.Today.ToString("MM/dd/yyyy"))
                        ' InputBox returns an empty string on Cancel, so cancelling or clearing
                        ' the box ends the move without changes.
                        If strRateChangeDate = "" Then Return
                    Loop
                    'Open a new record
                    RecordNew(e.Tool.Key)
                    With Me.BusLayer
                        Dim prmsMove(0) As SqlParameter

                        ' CDate is reached only after IsDate has accepted the text.
                        prmsMove(0) = New SqlParameter("@RateChangeDate", CDate(strRateChangeDate))
                        objResults = .ExecuteStoredProcedure(CType(SU.Procedures.Process.HRP_BenefitRateUpdate, SU.Procedures.Process).ToString, prmsMove)
                    End With
                    ' The code treats an error number of zero as success; any other value shows
                    ' the result message with the status.
                    If objResults.ErrorNumber = 0 Then
                        StatusMessage("Benefit level rates have been moved.")
                    Else
                        StatusMessage("Error moving rates.", objResults.ErrorNumber <> 0, objResults.ResultMessage)
                    End If
                End If
        End Select
    End Sub
#End Region

#Region "   Import/Export Methods   "

    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet
        Select Case ToolKey
            Case frmMaint.Tools.Import.ToString
                ' Import uses the structure of the benefit type sequence select as its empty
                ' target dataset.
                Return BusLayer.GetDataSet(CType(SU.Procedures.[Select].HRP_BenefitTypeSeq, SU.Procedures.[Select]).ToString)
            Case frmMaint.Tools.Import2.ToString
                Return BusLayer.GetDataSet(CType(SU.Procedures.[Select].HRP_BTS_ImportSample, SU.Procedures.[Select]).ToString)
        End Select
        ' Tool keys other than the two imports get no dataset.
        Return Nothing
    End Function

    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As Business.dsImport, ByVal ToolKey As String)
        Select Case ToolKey
            Case frmMaint.Tools.Import2.ToString
                ' Import2 gets an extra field that is filled from txtBenefitID and mapped to the
                ' benefit type key column.
                dsImportSpecs.ImportSpecificationFieldsAddRow(True, Me.txtBenefitID, CType(SU.Fields.HRP_BenefitTypeSeq_BTY_Key, SU.Fields).ToString)
            Case Else
                MyBase.FileImportAdditionalValues(dsImportSpecs, ToolKey)
        End Select
    End Sub

#End Region

#Region "   Grid Methods    "

    Private Sub grdBenefitLevels_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdBenefitLevels.AfterRowUpdate
        Try
            ' A row is recorded as the search result only when the form is open modally for
            ' picking a child row.
            If Me.Modal And SelectChildTable Then
                Me.drSearchDataRow = CType(e.Row.ListObject, DataRowView).Row
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdBenefitLevels_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdBenefitLevels.ButtonClicked
        Select Case e.Operation
            Case ButtonPressed.Delete
                ' Only the Delete button is handled, and GridDeleteTest decides whether the row
                ' may be removed.
                GridDeleteTest(Me.grdBenefitLevels, e.Row)
        End Select
    End Sub

#End Region

End Class
