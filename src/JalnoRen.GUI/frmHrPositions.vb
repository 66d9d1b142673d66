' Maintains position records and each position's employee assignments, plugging into the base
' maintenance form's load, add, edit, save, delete, validate and print hooks. The site key drives
' a building filter, set up on new and edit and re-applied whenever the site text changes. Before
' validation is finished, employee rows left completely blank are removed. After a save, the
' search grid is refreshed and the saved position is reselected.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix

''' -----------------------------------------------------------------------------
''' <summary>
'''    This screen maintains the Positions information
''' </summary>
''' -----------------------------------------------------------------------------
Partial Public Class frmHrPositions
    Inherits JalnoRen.GUI.frmHrMaint

#Region "Load"

#Region "Form Load Events"

    Private Sub frmHrPositions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The business layer is bound through the main splitter before any data hook can run.
        SetBusinessLayer(Me.splMain)
        Me.TopControl = txtPositionTitleKey
        ' The building key is validated against the current site key, so building lookups depend
        ' on which site is entered.
        txtBuildingKey.ValidationInformation = txtSiteKey
    End Sub

#End Region

#Region "Database Update Events"

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        chkActive.Checked = True
        txtSiteKey.Editable = True
        Me.BuildingFilters(txtSiteKey, txtBuildingKey)
        ' Clearing the changed flag means the defaults set above do not count as user edits to a
        ' new record.
        dcMainDataControl.DataIsChanged = False
    End Sub

    Protected Overrides Sub DeleteDone(ByVal e As UpdateEventArgs)

        If dcMainDataControl.SearchDataView Is Nothing Then
            dcMainDataControl.SearchDataViewRefresh()
        End If

        MyBase.DeleteDone(e)

    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ' The site stays editable only while no building is entered; once a building is chosen the
        ' site is locked so the two keys stay consistent.
        txtSiteKey.Editable = txtBuildingKey.TextBoxText = ""
        Me.BuildingFilters(txtSiteKey, txtBuildingKey)
        MyBase.EditAdditional(e)
    End Sub


    Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        MyBase.SaveDone(e)
        ' Refresh only when there is a search view to refresh.
        If Not dcMainDataControl.SearchDataView Is Nothing Then
            'Since we are doing save on the server, we have to refresh the search grid
            dcMainDataControl.SearchDataViewRefresh()
        End If
        ' A key above zero means the saved record has an identity; its row is looked up by the
        ' grid's key field and activated only if the current filter shows it.
        If dcMainDataControl.PrimaryKey > 0 Then
            row = grdPositionSearch.SearchGrid(grdPositionSearch.PrimaryKeyFieldName.ToString, -1, dcMainDataControl.PrimaryKey)
            If Not row Is Nothing AndAlso Not row.IsFilteredOut Then
                grdPositionSearch.ActiveRow = row
            End If
        End If
    End Sub

    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try
            If dcMainDataControl.DataValid Then
                ' The loop runs from the last row to the first because deleting or cancelling a
                ' row shifts the indexes of the rows after it.
                For i As Integer = grdPositionsEmployees.Rows.Count - 1 To 0 Step -1
                    row = grdPositionsEmployees.Rows(i)
                    ' A row is removed only when all six fields are DBNull; a single filled cell
                    ' keeps it.
                    If row.Cells(SU.Fields.PositionsEmployeeStartDate.ToString).Value Is System.DBNull.Value AndAlso _
                    row.Cells(SU.Fields.EmployeeUsername.ToString).Value Is System.DBNull.Value And _
                    row.Cells(SU.Fields.PositionsEmployeeName.ToString).Value Is System.DBNull.Value And _
                    row.Cells(SU.Fields.PositionsEmployeeFte.ToString).Value Is System.DBNull.Value And _
                    row.Cells(SU.Fields.PositionsEmployeeComments.ToString).Value Is System.DBNull.Value And _
                    row.Cells(SU.Fields.PositionsEmployeeEndDate.ToString).Value Is System.DBNull.Value Then
                        ' An unsaved add row is cancelled, while an existing row is deleted with
                        ' no prompt, since False turns off the confirmation.
                        If row.IsAddRow Then
                            row.CancelUpdate()
                        Else
                            row.Delete(False)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are logged and not rethrown, so validation carries on.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region "Print"

    Protected Overrides Sub PrintGrid()
        Me.PrintGrid(grdPositionSearch, grdPositionsEmployees)
    End Sub

#End Region

#Region "Control Events"

    Private Sub txtSiteKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtSiteKey.TextBoxValidated
        Try
            ' Only a real change to the code value re-applies the building filter; other
            ' validation outcomes leave it alone.
            If e.ValidateCode = ValidationCodes.CodeValueTextChanged Then
                BuildingFilters(txtSiteKey, txtBuildingKey)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdPositionsEmployees_CellValidated(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdPositionsEmployees.CellValidated
        Try
            If Not e.Cell Is Nothing Then
                If e.Cell.Column.Key = SU.Fields.EmployeeUsername.ToString AndAlso
                            CByte(e.Cell.Tag) = ValidationCodes.CodeValueTextChanged Then
                    ' Empty FTE and name cells are filled from the form's values, and values the
                    ' user already entered are never overwritten.
                    If e.Row.Cells(SU.Fields.PositionsEmployeeFte.ToString).Value Is System.DBNull.Value Then
                        e.Row.Cells(SU.Fields.PositionsEmployeeFte.ToString).Value = txtFteValue.TextBoxValue
                    End If
                    If e.Row.Cells(SU.Fields.PositionsEmployeeName.ToString).Value Is System.DBNull.Value AndAlso Not (txtPositionTitleKey.SearchDataRow Is Nothing) Then
                        Dim dr As DataRow = txtPositionTitleKey.SearchDataRow
                        ' A title row from a table whose name ends in ComboSearch is replaced by a
                        ' row fetched through the lookup procedure with @ID set to the title key.
                        ' The description is then read from that row.
                        If dr.Table.TableName.EndsWith("ComboSearch") Then
                            dr = BusLayer.GetDataRow(txtPositionTitleKey.ProcedureLookup.ToString, "@ID", txtPositionTitleKey.TextBoxText)
                        End If
                        e.Row.Cells(SU.Fields.PositionsEmployeeName.ToString).Value = dr(SU.Fields.PositionTitleDescription.ToString)
                    End If
                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#End Region

End Class
