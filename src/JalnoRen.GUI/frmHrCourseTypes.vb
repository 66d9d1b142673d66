' Maintains course types: it binds the business layer on load and keeps the courses grid tied to
' the record being edited. It supplies empty import datasets for two import tools, and only the
' second also maps the course type ID field. A module option saves pending changes, shows a
' move-course dialog, then reloads the current record. Option Compare Text makes string tests such
' as the tool key checks case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmHrCourseTypes

    Private Sub frmHrCourseTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetBusinessLayer(panInner)

    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)

        ' Ties the courses grid to the course type currently loaded, using the main primary key.
        grdCourses.BatchKey = CInt(dcMainDataControl.PrimaryKey)

    End Sub

    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet

        ' Any tool key other than the two import tools falls through and returns Nothing.
        Select Case ToolKey
            Case frmMaint.Tools.Import.ToString
                Return BusLayer.GetDataSet(SU.Procedures.Select.CourseTypesImport.ToString)
            Case frmMaint.Tools.Import2.ToString
                Return BusLayer.GetDataSet(SU.Procedures.Select.CourseTypes2Import.ToString)
        End Select

        Return Nothing

    End Function

    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As Business.dsImport, ByVal ToolKey As String)

        If ToolKey = frmMaint.Tools.Import2.ToString Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(True, txtCourseTypeID, SU.Fields.HrCourseTypes_CourseTypeKey.ToString)
        End If

    End Sub

    Private Sub grdCourses_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdCourses.AfterRowUpdate

        ' When the form is opened modally to pick a child row, the last updated grid row becomes
        ' the search result.
        If Modal And SelectChildTable Then drSearchDataRow = CType(e.Row.ListObject, DataRowView).Row

    End Sub

    Private Sub grdCourses_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdCourses.ButtonClicked

        If e.Operation = ButtonPressed.Delete Then GridDeleteTest(grdCourses, e.Row)

    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try

            ' Pending edits are saved first; if the user cancels, the move dialog never opens.
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Return

            Using MoveCourseID As New frmHrMoveCourseID

                SubFormPermission(MoveCourseID)
                MoveCourseID.ShowDialog(Me)

            End Using

            'Reload the current course type
            If dcMainDataControl.PrimaryKey > 0 Then dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)

        Catch ex As Exception

            ' Errors are logged and not rethrown, so the toolbar click ends without raising.
            LogError(ex, Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

End Class
