' Lets a user browse audit history for a database table chosen through a search screen, and edit
' audit trigger settings on a separate tab. RecordFind stores the chosen table name. OptChecked
' then fills the table grid in one of two ways: with rows whose ChangedByUserKey is set, or, in
' delete mode, with deleted rows rebuilt from their newest change batch. Selecting a row in that
' grid runs grdTableChanges_SearchSelected, which groups that row's field changes into one
' snapshot row per batch in the lower grid. ColumnDataType and RowCopy serve both reconstructions,
' and _TableName is the state every load depends on; OptChecked does nothing until it is set.
Option Compare Text
Option Explicit On
Option Strict On

Imports SasBaseClasses
Imports NortaNix.SU
Imports EVDEREL

Public Class frmSuAuditInfo
    Inherits frmSuMaint

#Region "Form Data"
    'Private variables in Windows form or GUI class file

    Private _TableName As String

#End Region

#Region "Form Methods"
    'Subs, Functions, and Properties in Windows form or GUI class file.
    'Subs below are Overrides to corresponding Base class event procedures.

    Private Sub frmSuAuditInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles MyBase.Load
        Try
            ' Both data controls get the form's business layer before the tab control is given it
            ' too.
            dcMainDataControl.BusLayer = mBusLayer
            dcTriggers.BusLayer = mBusLayer
            Me.SetBusinessLayer(Me.tcMain)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub RecordFind()
        Try
            ' Search only applies on the changes tab; on any other tab the find command does
            ' nothing.
            If tcMain.ActiveTab.Key <> Me.tpChanges.Tab.Key Then Exit Sub
            Dim drRow As DataRow = Nothing
            SearchScreen("File Name Search", False, Procedures.Search.vuTable_002.ToString, Nothing, drRow)
            If drRow Is Nothing = False Then
                ' The first column of the picked search row is taken as the table name.
                _TableName = drRow(0).ToString
                txtTableName.NewData(_TableName, SasControls.ValidationCodes.NoValidation)
                OptChecked()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OptChecked()
        If _TableName = "" Then Exit Sub
        If optDeletes.Checked Then
            RecordDeletes()
        Else
            grdTableChanges.Visible = False
            ' Doubling any ] keeps the name inside its bracketed identifier, so a name a]b becomes
            ' [a]]b].
            grdTableChanges.DataView = BusLayer.GetDataView("Select * from [" & _TableName.Replace("]", "]]") & "] Where ChangedByUserKey is not null")
            grdTableChanges.Visible = True
        End If
        ' The upper grid was just reloaded, so history from the previously selected row is cleared
        ' and its panel collapsed.
        grdRecordChanges.DataView = Nothing
        splChanges.Panel2Collapsed = True
    End Sub

    Private Sub CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDeletes.CheckedChanged, optUpdates.CheckedChanged
        If _TableName = "" Then Exit Sub
        OptChecked()
        Exit Sub
    End Sub

    Private Sub RecordDeletes()
        Try
            grdTableChanges.Visible = False
            ' The condition 1=2 returns no rows, which gives an empty table with the audited
            ' table's columns to hold the rebuilt deleted rows.
            Dim ds As DataSet = BusLayer.GetDataSet("Select * from [" & _TableName.Replace("]", "]]") & "] Where 1=2")
            ds.Tables(0).Columns.Add(Fields.DeletedByUserKey.ToString, GetType(Integer))
            ds.Tables(0).Columns.Add(Fields.DeletedDate.ToString, GetType(Date))
            ds.Tables(0).Columns.Add(Fields.DetailChangedByUserKey.ToString, GetType(Integer))
            ds.Tables(0).Columns.Add(Fields.DetailChangedDate.ToString, GetType(Date))
            Dim dv As DataView
            dv = BusLayer.GetDataView(Procedures.Search.vuTable_003.ToString, New SqlClient.SqlParameter("@TableName", _TableName))
            For Each row As DataRowView In dv
                Dim intRowKey As Integer = EVDERELNumbers.IntegerValue(row.Row, Fields.RowKey.ToString)
                Dim dr As DataRow = ds.Tables(0).NewRow
                dr(Fields.DeletedByUserKey.ToString) = row.Item(Fields.DeletedByUserKey.ToString)
                dr(Fields.DeletedDate.ToString) = row.Item(Fields.DeletedDate.ToString)
                ' Column 0 is treated as the row key; grdTableChanges_SearchSelected reads it back
                ' from the same position.
                dr(0) = intRowKey
                Dim changesView As DataView = BusLayer.GetDataView(Procedures.Search.vuTable_002.ToString, New SqlClient.SqlParameter("@TableName", _TableName), New SqlClient.SqlParameter("@RowKey", intRowKey))
                ' Newest change first, so the loop below meets the most recent batch before older
                ' ones.
                changesView.Sort = Fields.TimeStamp.ToString & " desc"
                ' This fixed date acts as an unset marker; the first change row replaces it with
                ' that batch's date and user.
                Dim dtDate As DateTime = New DateTime(599266080000000000)
                Dim intKey As Integer = 0
                For Each changeRow As DataRowView In changesView
                    If dtDate = New DateTime(599266080000000000) Then
                        dtDate = EVDERELDates.DateValue(changeRow.Row, Fields.ChangedDetail.ToString, True, False)
                        intKey = CInt(changeRow.Item(Fields.ChangedByUserKey.ToString))
                        dr(Fields.DetailChangedDate.ToString) = dtDate
                        dr(Fields.DetailChangedByUserKey.ToString) = intKey
                    End If
                    ' Only changes sharing the newest change's date and user are applied, and the
                    ' first row from another batch ends the scan. For example, changes (10:05,
                    ' user 3, Name), (10:05, user 3, City) and (09:00, user 3, Name) fill Name and
                    ' City, then stop at the 09:00 row.
                    If dtDate <> EVDERELDates.DateValue(changeRow.Row, Fields.ChangedDetail.ToString, True, False) Then Exit For
                    If intKey <> CInt(changeRow.Item(Fields.ChangedByUserKey.ToString)) Then Exit For
                    ' FieldName must match a column of the audited table. Otherwise Col is
                    ' Nothing, the next line throws, and the handler below logs it and abandons
                    ' the whole load.
                    Dim Col As DataColumn = dr.Table.Columns.Item(changeRow.Item(Fields.FieldName.ToString).ToString)
                    dr(Col.ColumnName) = ColumnDataType(Col, changeRow.Item(Fields.NewValue.ToString))
                Next
                ds.Tables(0).Rows.Add(dr)
            Next
            grdTableChanges.DataView = ds.Tables(0).DefaultView
            ' Newest deletions are listed first; the input and change-date columns of the audited
            ' table are hidden.
            grdTableChanges.ColumnSort(New NortaNix.ColumnSort(Fields.DeletedDate.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending))
            grdTableChanges.ColumnHide(Fields.InputDate.ToString, True)
            grdTableChanges.ColumnHide(Fields.ChangedDetail.ToString, True)
            grdTableChanges.Visible = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub grdTableChanges_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdTableChanges.SearchSelected
        Try
            Dim dr As DataRow = CType(e.Row.ListObject, DataRowView).Row
            Dim intRowKey As Integer = EVDERELNumbers.IntegerValue(dr.Item(0))
            If intRowKey <= 0 Then Exit Sub
            ' The detail table holds only the audited table's columns. The four delete-mode
            ' columns are left out so that RowCopy can copy by name.
            Dim dt As New DataTable(_TableName)
            For Each col As DataColumn In dr.Table.Columns
                Dim columnName As String = col.ColumnName
                Select Case columnName
                    Case Fields.DetailChangedByUserKey.ToString
                    Case Fields.DetailChangedDate.ToString
                    Case Fields.DeletedByUserKey.ToString
                    Case Fields.DeletedDate.ToString
                    Case Else
                        dt.Columns.Add(col.ColumnName, col.DataType)
                End Select
            Next
            ' This copy of the selected row only seeds the values the first batch is built on. It
            ' is added itself only when there are no change rows.
            Dim drCurrent As DataRow = RowCopy(dt, dr)
            Dim changesView As DataView = BusLayer.GetDataView(Procedures.Search.vuTable_002.ToString, New SqlClient.SqlParameter("@TableName", _TableName), New SqlClient.SqlParameter("@RowKey", intRowKey))
            changesView.Sort = Fields.TimeStamp.ToString & " desc"
            Dim dtDate As DateTime = New DateTime(599266080000000000)
            Dim intKey As Integer = 0
            ' In delete mode the first completed batch is dropped rather than shown.
            Dim intNoRecordsToShow As Boolean = optDeletes.Checked
            Dim intNewRecord As Boolean = True
            For Each changeRow As DataRowView In changesView
                Dim Col As DataColumn = dt.Columns.Item(changeRow.Item(Fields.FieldName.ToString).ToString)
                ' After the first change, a row continues the current batch when its user matches
                ' and its ChangedDetail, if not null, equals the batch date. A different date or
                ' user starts a new row, and a null ChangedDetail keeps the previous batch date.
                If dtDate <> New DateTime(599266080000000000) Then
                    If changeRow.Item(Fields.ChangedDetail.ToString) Is DBNull.Value = False Then
                        If dtDate <> CDate(changeRow.Item(Fields.ChangedDetail.ToString)) Then GoTo NewRecord
                    End If
                    If intKey = CInt(changeRow.Item(Fields.ChangedByUserKey.ToString)) Then GoTo AddField
                End If
NewRecord:
                ' The finished row is added when the next batch begins. With batches A, B and C
                ' (newest first), update mode adds A, B and C, while delete mode skips A and adds
                ' B and C.
                If dtDate <> New DateTime(599266080000000000) Then
                    If intNoRecordsToShow = True Then
                        intNoRecordsToShow = False
                    Else
                        dt.Rows.Add(drCurrent)
                    End If
                End If
                intNewRecord = True
                ' Each new row starts as a copy of the previous one without user and date, so
                ' fields the batch doesn't touch carry over between snapshots.
                drCurrent = RowCopy(dt, drCurrent)
                If changeRow.Item(Fields.ChangedDetail.ToString) Is DBNull.Value = False Then
                    dtDate = CDate(changeRow.Item(Fields.ChangedDetail.ToString))
                End If
                intKey = CInt(changeRow.Item(Fields.ChangedByUserKey.ToString))
                drCurrent(Col.ColumnName) = ColumnDataType(Col, changeRow.Item(Fields.NewValue.ToString))
                drCurrent.Item(Fields.ChangedDetail.ToString) = dtDate
                drCurrent.Item(Fields.ChangedByUserKey.ToString) = intKey
                Continue For
AddField:
                drCurrent(Col.ColumnName) = ColumnDataType(Col, changeRow.Item(Fields.NewValue.ToString))
            Next
            ' The last batch row is added here; with no change rows at all, this adds the copy of
            ' the selected row.
            If intNewRecord = True OrElse (dtDate <> New DateTime(599266080000000000) AndAlso intNoRecordsToShow = False) Then
                dt.Rows.Add(drCurrent)
            End If
            grdRecordChanges.DataView = New DataView(dt)
            ' Snapshots are shown newest first by their batch date.
            grdRecordChanges.ColumnSort(New NortaNix.ColumnSort(Fields.ChangedDetail.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Private Function ColumnDataType(ByVal col As DataColumn, ByVal RowValue As Object) As Object
        Try
            ' Nothing and DBNull both become DBNull; the remaining values are converted to the
            ' target column's type by its CLR type name.
            If RowValue Is Nothing OrElse RowValue Is DBNull.Value Then Return DBNull.Value
            Select Case col.DataType.Name.ToString
                Case "Boolean"
                    Return EVDERELMisc.ToBoolean(RowValue)
                Case "String"
                    Return RowValue.ToString
                Case "Decimal"
                    Return EVDERELNumbers.DecimalValue(RowValue)
                Case "Int32"
                    Return EVDERELNumbers.IntegerValue(RowValue)
                Case Else
                    ' Other types, such as DateTime, are returned as stored.
                    Return RowValue
            End Select
        Catch ex As Exception
        End Try
        ' Reached only when a conversion throws, so a bad value becomes null instead of failing
        ' the caller.
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Builds a new row of dt by copying each of its columns from dr by name, except
    ''' ChangedByUserKey and ChangedDetail, which the caller sets per batch. dr must contain every
    ''' column of dt, and the returned row is not added to dt.
    ''' </summary>
    Private Function RowCopy(ByVal dt As DataTable, ByRef dr As DataRow) As DataRow
        Dim drChange As DataRow = dt.NewRow
        For Each dataColumn As DataColumn In dt.Columns
            Select Case dataColumn.ColumnName
                Case Fields.ChangedByUserKey.ToString
                Case Fields.ChangedDetail.ToString
                Case Else
                    drChange.Item(dataColumn.ColumnName) = dr.Item(dataColumn.ColumnName)
            End Select
        Next
        Return drChange
    End Function

    ''' <summary>
    ''' Empty override: nothing runs when a tab is about to change.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        Try
            ' Triggers are reloaded every time their tab is selected, replacing whatever the grid
            ' held.
            Select Case e.Tab.Key
                Case tpAuditTriggers.Tab.Key
                    TriggersDisplay()

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TriggersDisplay()
        Try
            FormBusy(True, "Loading...")
            grdTriggers.Visible = False
            dcTriggers.EditDataSet = BusLayer.GetDataSetAsync(dcTriggers.ProcedureSearch.ToString)
            ' The search view is the first table of the loaded set, so the grid and the saved data
            ' share rows.
            dcTriggers.SearchDataView = dcTriggers.EditDataSet.Tables(0).DefaultView
            ' Both dirty flags are cleared so freshly loaded data is not treated as unsaved
            ' changes.
            dcTriggers.DataIsChanged = False
            dcMainDataControl.DataIsChanged = False
            grdTriggers.Visible = True
        Catch ex As Exception
        Finally
            ' Runs even after an error, so the busy state is always cleared.
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Data Save for main screen.  Only the audit triggers tab is saved.
    ''' </summary>
    ''' <param name="Clear">True if screen is cleared after Data Save.</param>
    ''' <remarks></remarks>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        Try
            ' On other tabs, or if the save throws, the function ends without Return and yields
            ' DialogResult.None.
            Select Case tcMain.ActiveTab.Key
                Case tpAuditTriggers.Tab.Key
                    Return dcTriggers.DataSaveAll()
            End Select
        Catch ex As Exception
        End Try
    End Function

    Private Sub btnEmployeeDeductions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmployeeDeductions.Click
        Try
            If grdTableChanges.ActiveRow Is Nothing Then Exit Sub
            ' Cell 0 of the active table-changes row is used as the employee deduction key.
            Dim intEmployeeDeductionKey As Integer = EVDERELNumbers.IntegerValue(grdTableChanges.ActiveRow.Cells(0).Value)
            Dim ds As DataSet = BusLayer.GetDataSet(Procedures.Select.vuHR_EmployeeDeduction_001.ToString, "@Key", intEmployeeDeductionKey)
            With ds
                ' The procedure must return at least seven tables in this order. Adding a relation
                ' also creates constraints, so a non-unique parent key or an orphan child value
                ' throws, and the load is then silently abandoned.
                ds.Relations.Add(ds.Tables(0).Columns(Fields.EmployeeKey.ToString), ds.Tables(1).Columns(Fields.EmployeeKey.ToString))
                ds.Relations.Add(ds.Tables(0).Columns(Fields.DeductionTypeKey.ToString), ds.Tables(2).Columns(Fields.DeductionTypeKey.ToString))
                ds.Relations.Add(ds.Tables(2).Columns(Fields.DeductionBenefitKey.ToString), ds.Tables(3).Columns(Fields.DeductionBenefitKey.ToString))
                ds.Relations.Add(ds.Tables(0).Columns(Fields.DeductionTypeKey.ToString), ds.Tables(4).Columns(Fields.DeductionTypeKey.ToString))
                ds.Relations.Add(ds.Tables(4).Columns(Fields.DeductionBenefitKey.ToString), ds.Tables(5).Columns(Fields.DeductionBenefitKey.ToString))
                ds.Relations.Add(ds.Tables(0).Columns(Fields.EmployeeContributionKey.ToString), ds.Tables(6).Columns(Fields.EmployeeContributionKey.ToString))
            End With
            grdMulti.SetDataSource(ds)
            ' Control properties are applied only the first time the grid is set up.
            If grdMulti.Initialized = False Then
                BusLayer.SetControlProperties(grdMulti)
            End If
            ' Pending window messages are processed before the split layout changes.
            System.Windows.Forms.Application.DoEvents()
            ' The first panel of the split is collapsed once the deduction detail is bound.
            splChanges.Panel1Collapsed = True
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
