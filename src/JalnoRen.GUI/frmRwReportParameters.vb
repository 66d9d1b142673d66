' Maintains the parameters of one report, identified by ParentKey. On load the business layer, the
' navigation grid and the search (by @ReportKey) are bound to that report. Choosing a field
' through the field dialog either moves to the parameter that already exists for that field, or
' fills in the current record. Filling it in rebuilds the additional-fields list, narrows the
' parameter types to the field's data type and, for aggregate reports, sets whether Having can be
' edited. After a save or delete the navigation grid is refreshed without losing the main
' control's data group.
Option Compare Text
Imports NortaNix

<CLSCompliant(False)> _
Partial Public Class frmRwReportParameters
    Inherits JalnoRen.GUI.frmRwMaint
    ''' <summary>
    ''' Group is the default. Having is only managed when this is set to Aggregate.
    ''' </summary>
    Private _ReportType As NortaNix.SU.RWReportTypes = SU.RWReportTypes.Group

    Public Property ReportType() As NortaNix.SU.RWReportTypes
        Get
            Return _ReportType
        End Get
        Set(ByVal Value As NortaNix.SU.RWReportTypes)
            _ReportType = Value
        End Set
    End Property

    Private Sub frmRwReportParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetBusinessLayer(panInner, "MainEntry")
        grdDetail.DataGroup = "NavigationGrid"
        grdReportSelection.ExtraDataSet = mBusLayer.ExtraDataSet(grdReportSelection, ParentKey)
        ' The selection grid is hidden when the first table of its extra data set has no rows.
        grdReportSelection.Visible = grdReportSelection.ExtraDataSet.Tables(0).Rows.Count > 0
        TopControl = txtFieldName
        Me.SearchParameters = New SqlClient.SqlParameter() _
            {New SqlClient.SqlParameter("@ReportKey", ParentKey)}
        dcMainDataControl.BatchKey = ParentKey
    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        MyBase.FormLoadedDataView(FormDataIsLoaded)
        ' Widens the left panel to the main entry's minimum scroll width plus 10. For example, a
        ' minimum width of 400 with a distance of 300 becomes 410.
        If splReportParameters.SplitterDistance < (panMainEntry.AutoScrollMinSize.Width + 10) Then
            splReportParameters.SplitterDistance = panMainEntry.AutoScrollMinSize.Width + 10
        End If
    End Sub

    Private Sub txtFieldName_SearchClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtFieldName.SearchClick
        Try
            Dim frmSelectField As New frmRwFields
            frmSelectField.ViewGroupDetailsClass = Me.ViewGroupDetailsClass
            frmSelectField.FormulasClass = Me.FormulasClass
            frmSelectField.ShowPercentFormulas = False
            frmSelectField.ShowDialog(Me)
            Dim SelectField As String = frmSelectField.SelectedField
            ' Under Option Compare Text both comparisons ignore case, so reselecting the same
            ' field with different casing does nothing.
            If SelectField <> "" And SelectField <> txtFieldName.TextBoxText Then
                Dim drExisting As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.LookUpRWREPORTPARAMETERS.ToString, _
                    New SqlClient.SqlParameter() _
                        { _
                            New SqlClient.SqlParameter("@" & SU.Fields.ReportKey.ToString, ParentKey) _
                            , New SqlClient.SqlParameter("@" & SU.Fields.FieldName.ToString, SelectField) _
                        })
                ' A parameter already exists for this report and field, so the code moves to it
                ' instead of creating a duplicate.
                If Not drExisting Is Nothing Then
                    dcMainDataControl.DataFind(EVDEREL.EVDERELNumbers.IntegerValue(drExisting, SU.Fields.ReportParameterKey.ToString))
                Else
                    txtFieldName.TextBoxText = SelectField
                    txtFieldName.ValidationMessageReference = frmSelectField.SelectedFieldType
                    ShowAdditionalFields()
                    If ReportType = SU.RWReportTypes.Aggregate Then _
                        HavingEditable(frmSelectField.SelectedFieldType)
                    ' This must come after ShowAdditionalFields, whose Finally block resets
                    ' DataIsChanged to False.
                    dcMainDataControl.DataIsChanged = True
                    ParameterTypeFilter(frmSelectField.SelectedFieldType)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txtFieldName_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFieldName.TextBoxValidated

    End Sub
    Private Sub ParameterTypeFilter(ByVal DataType As String)
        Try

            ' A numeric formula whose name contains "Month" in any case is filtered as a date
            ' formula. For example, "TotalMonths" with NumericFormula filters on DateFormula.
            If DataType = SU.RWDataTypes.NumericFormula.ToString AndAlso txtFieldName.TextBoxText.IndexOf("Month", StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                DataType = SU.RWDataTypes.DateFormula.ToString
            End If
            txtParameterTypeKey.ColumnFilterAdd(SU.Fields.DataType.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, DataType, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        TopControl.ControlFocus()
        ' A new record starts with the additional-fields panel hidden, Having locked and the type
        ' filter set to an empty data type.
        splReportParameters.Panel2Collapsed = True
        ControlEditable(chkHaving, False, False, True)
        ParameterTypeFilter("")
    End Sub

    Protected Overrides Sub DeleteDone(ByVal e As JalnoRen.SasControls.UpdateEventArgs)
        MyBase.DeleteDone(e)
        ' The refresh uses the grid's data group, so the control's own group is saved here and
        ' restored afterwards. SaveDone repeats the same steps.
        Dim DataGroupSave As String = dcMainDataControl.DataGroup
        dcMainDataControl.SearchDataViewRefresh(grdDetail.DataGroup)
        dcMainDataControl.DataGroup = DataGroupSave
    End Sub

    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As System.String, ByVal ErrorDetail As System.String)
        MyBase.SaveDone(errorNumber, Message, ErrorDetail)
        Dim DataGroupSave As String = dcMainDataControl.DataGroup
        dcMainDataControl.SearchDataViewRefresh(grdDetail.DataGroup)
        dcMainDataControl.DataGroup = DataGroupSave
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ShowAdditionalFields()
        If ReportType = SU.RWReportTypes.Aggregate Then _
            HavingEditable(EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, SU.Fields.DataType.ToString))
        ParameterTypeFilter(EVDEREL.EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.DataType.ToString))
    End Sub
    Private Sub HavingEditable(ByVal DataType As String)
        Try
            Dim drDataType As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.LookUpRWDATATYPES.ToString, "@ID", DataType)
            ' Having is editable only when the data type's category equals "Number", compared
            ' without regard to case.
            Dim HasHaving As Boolean = EVDEREL.EVDERELStrings.StringValue(drDataType, SU.Fields.DataTypeCategory.ToString) = "Number"
            ControlEditable(chkHaving, HasHaving, False, Not HasHaving)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub ShowAdditionalFields()
        Try
            Dim FieldTable As String = ""
            ' Brackets are removed and the text is split at the first dot. "[Vendor].[City]" gives
            ' Field "Vendor" and FieldTable "City". A dot at position 0 is not split.
            Dim Field As String = txtFieldName.TextBoxText.Replace("[", "").Replace("]", "")
            Dim LookingPosn As Integer = Field.IndexOf(".")
            If LookingPosn > 0 Then
                FieldTable = Field.Substring(LookingPosn + 1)
                Field = Field.Substring(0, LookingPosn)
            End If
            Dim dvExtra As New DataView(grdAdditionalFields.DataView.Table)
            Dim dv As DataView = BusLayer.GetDataView(SU.Procedures.Select.SelectFIELDS.ToString, "@Name", Field)
            dv.Sort = SU.Fields.ColumnName.ToString
            ' The loop walks backwards because deleting a row shifts the positions of the rows
            ' after it.
            Dim index As Integer = dvExtra.Count - 1
            While index >= 0
                ' dv is sorted by ColumnName, so each existing FieldKey is looked up as a column
                ' name. Rows that are no longer columns of the chosen field are deleted.
                If dv.Find(dvExtra.Item(index).Item(SU.Fields.FieldKey.ToString)) < 0 Then
                    dvExtra.Item(index).Row.Delete()
                    dcMainDataControl.DataIsChanged = True
                End If
                index -= 1
            End While
            dvExtra.Sort = SU.Fields.FieldKey.ToString
            For Each drv As DataRowView In dv
                Dim FieldName As String = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.ColumnName.ToString)
                ' EndsWith is not affected by Option Compare Text, so only a case-sensitive "Key"
                ' suffix is skipped.
                If FieldName.EndsWith("Key") Then Continue For
                Select Case FieldName
                    ' This empty case leaves out the column named after the part following the
                    ' dot.
                    Case FieldTable
                    Case SU.Fields.VendorName.ToString, SU.Fields.VendorTypeDescription.ToString, SU.Fields.VendorType2Description.ToString, SU.Fields.Vendor2Name.ToString
                        Continue For
                    Case Else
                        Dim FieldsIndex As Integer = dvExtra.Find(FieldName)
                        If FieldsIndex < 0 Then
                            Dim drNew As DataRow = dvExtra.Table.NewRow
                            drNew.Item(SU.Fields.FieldKey.ToString) = FieldName
                            dvExtra.Table.Rows.Add(drNew)
                            ' Accepting the new row marks it unchanged, so additions do not count
                            ' as edits. Deletions stay pending.
                            drNew.AcceptChanges()
                        End If
                End Select
            Next
            ' Rebinds the grid to a fresh view over the updated table before the working view is
            ' disposed.
            grdAdditionalFields.DataView = New DataView(dvExtra.Table)
            dvExtra.Dispose()
            splReportParameters.Panel2Collapsed = False
            If grdAdditionalFields.Rows.Count > 0 Then grdAdditionalFields.ActiveRow = grdAdditionalFields.Rows(0)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' DataIsChanged always ends False here, even after deletions, so any caller that needs
            ' it set must set it afterwards.
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

End Class
