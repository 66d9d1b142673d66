' Provides a maintenance form for negotiation lanes keyed by package, built on the frmHrMaint base
' form. On load it binds the business layer to the inner panel, links the text boxes for
' validation and makes the package key the top control. Searches filter on the package key, and
' once data loads the form refreshes the search view and opens a new record. Before saving, the
' lane description is rebuilt from the lane number and current description. In the degrees grid, a
' positive count in one required-items column locks the other.
Option Compare Text
Option Explicit On
Option Infer Off

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports SU = NortaNix.SU
Imports System.Reflection

Public Class frmHrNegotiationLanes
  Inherits frmHrMaint

  Private Sub frmHrNegotiationLanes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    SetBusinessLayer(panInner)

    ' Each text box is given another control as its validation reference; lane and package key
    ' point at each other.
    txtLaneDescription.ValidationInformation = txtLane
    txtLane.ValidationInformation = txtPackageKey
    txtPackageKey.ValidationInformation = txtLane

    TopControl = CType(txtPackageKey, ISasControls)

  End Sub

  Private Sub grdLanesDegrees_CellValidated(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdLanesDegrees.CellValidated

    ' Only edits to the two required-count columns on the lanes-degrees table change cell
    ' activation.
    Select Case e.Cell.Column.Key
      Case SU.Fields.NumberOfScoredItemsRequired.ToString, SU.Fields.NumberOfFeedbackItemsRequired.ToString
        If grdLanesDegrees.DataTableName = SU.Tables.tblNegotiationLanesDegrees Then

          ' The scored count is checked first: scored 3 locks feedback to ActivateOnly, even if
          ' feedback is also positive; scored 0 with feedback 2 locks scored; both 0 reopens both
          ' for editing.
          If EVDEREL.EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.NumberOfScoredItemsRequired.ToString).Value) > 0 Then
            e.Row.Cells(SU.Fields.NumberOfFeedbackItemsRequired.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
          Else
            If EVDEREL.EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.NumberOfFeedbackItemsRequired.ToString).Value) > 0 Then
              e.Row.Cells(SU.Fields.NumberOfScoredItemsRequired.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            Else
              e.Row.Cells(SU.Fields.NumberOfScoredItemsRequired.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
              e.Row.Cells(SU.Fields.NumberOfFeedbackItemsRequired.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            End If
          End If
        End If
    End Select

  End Sub

#Region "Form Logic"

  Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
    txtPackageKey.Focus()
  End Sub

  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

    Try
      dcMainDataControl.SearchDataViewRefresh(False)
      ' The Finally block records the loaded flag even if the refresh or new record fails.
      RecordNew(frmMaint.Tools.New.ToString)
    Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod.Name, "")
    Finally
      bolFormDataIsLoaded = FormDataIsLoaded
    End Try
  End Sub

  Protected Overrides Sub PrintGrid()
    PrintGrid(grdLanesDegrees, grdPositionTitles)
  End Sub

#End Region

#Region "Search"

  Protected Overrides Sub MainSearch()

    ' Select parameters are cleared so that the base search runs with only the package key
    ' parameter.
    SelectParameters = Nothing

    SearchParameters = New System.Data.SqlClient.SqlParameter() { _
                          New System.Data.SqlClient.SqlParameter("@" & SU.Fields.PackageKey.ToString, txtPackageKey.PrimaryKeyValue)}

    MyBase.MainSearch()

  End Sub

#End Region

#Region "Save"

  Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)

    Try
      Dim strNewStepLaneDescription As String = SetStepLaneDescription(e.SelectedDataRow _
                                                                     , SU.Fields.LaneNumber _
                                                                     , SU.Fields.LaneDescription)

      ' The row is written only when the rebuilt description differs, so an unchanged row is not
      ' modified.
      If EVDEREL.EVDERELStrings.ToString(e.SelectedDataRow(SU.Fields.LaneDescription.ToString)) <> strNewStepLaneDescription Then
        e.SelectedDataRow(SU.Fields.LaneDescription.ToString) = strNewStepLaneDescription
      End If
    Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod.Name, "")
    End Try

  End Sub

  Private Function SetStepLaneDescription(ByVal dr As DataRow _
                                                , ByVal NumericFieldName As SU.Fields _
                                                , ByVal DescriptionFieldName As SU.Fields) As String

    ' The lane number is read as a decimal and passed with the stored description to the shared
    ' builder.
    SetStepLaneDescription = EVDEREL.EVDERELMisc.SetStepLaneDescription(EVDEREL.EVDERELNumbers.DecimalValue(dr, NumericFieldName.ToString) _
                                                                , EVDEREL.EVDERELStrings.StringValue(dr, DescriptionFieldName.ToString))

  End Function

#End Region

End Class
