' Edits one formula of the current view group: either a coded formula checked by CheckFormula, or
' a Percent formula built from two numeric operands. Load and FormLoadedDataView prepare the
' search view, rights and operand lists, and EditAdditional and AddNewAdditional adjust rights and
' layout per record. ScreenSetup switches the layout by data type. On save, the view names used by
' the operands are gathered and synced into the FormulaViews table. Text comparison makes
' "Percent" and "Formulas" match in any letter case.
Option Compare Text
Imports Infragistics.Win.UltraWinToolbars
Imports NortaNix
Imports NortaNix.SU
Imports System.Data.SqlClient
Imports JalnoRen.Business

Public Class frmRwFormulaEditor
    Inherits frmRwFormulaBaseForm
    ''' <summary>
    ''' Form-level rights captured after data load, so a new record can get them back after a system
    ''' formula made the form read-only.
    ''' </summary>
    Private mbolFormReadOnlyRights As Boolean = False
    Private Sub frmRwFormulaEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not DesignMode Then
                Me.SetBusinessLayer(panInput)
                Me.dcMainDataControl.BatchKey = ViewGroupDetailsClass.ViewGroupKey
                Me.txtFormulaName.ValidationInformation = ViewGroupDetailsClass.ViewGroupKey
                Me.txtDefaultDataTypeKey.ValidationInformation = Me.txtFormulaLength
                Me.chkSystemFormula.Enabled = SystemSettings.GodMode
                Me.txtFormulaGroupTypeLkupKey.Visible = SystemSettings.GodMode
                ' Limits the search list to this view group, which EditAdditional searches to
                ' confirm the formula belongs here.
                Me.SearchParameters = New SqlParameter() {New SqlParameter("@Key", ViewGroupDetailsClass.ViewGroupKey)}
            End If
        Catch ex As SystemException
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    Protected Overloads Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Restores the form-level rights, since EditAdditional may have set the form read-only for
        ' a system formula.
        ReadOnlyRights = mbolFormReadOnlyRights
        ShowSaveTools(Not ReadOnlyRights, False)
        ScreenSetup()
    End Sub
    Protected Overloads Overrides Sub DataValidateEvent(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Required is false for Percent formulas, so only coded formulas are checked and can fail
        ' validation.
        If txtFormulaCode.Required Then
            If CheckFormula() = False Then Me.dcMainDataControl.DataValid = False
        End If
    End Sub
    Protected Overloads Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            If Not SystemSettings.GodMode Then
                ' Outside god mode, a row flagged as a system row opens read-only and its save
                ' tools are hidden.
                ReadOnlyRights = CBool(e.SelectedDataRow(Fields.SystemTableFlag.ToString))
                ShowSaveTools(Not ReadOnlyRights, False)
            End If
            Dim Index As Integer
            Dim Seek() As Object = {txtFormulaName.TextBoxText}
            ' The search view is refreshed when it or its table is missing, so Find has rows to
            ' search.
            If Not SearchDataView Is Nothing Then
                If SearchDataView.Table Is Nothing Then dcMainDataControl.SearchDataViewRefresh()
            Else
                dcMainDataControl.SearchDataViewRefresh()
            End If
            Index = SearchDataView.Find(Seek)
            ' A name not found in this group's list means another group uses the formula, so the
            ' form drops the record and moves to a new one.
            If Index < 0 Then
                MessageBox.Show("Formula is in use in another view group.", SystemSettings.ApplicationTitle)
                dcMainDataControl.DataIsChanged = False
                Navigation("New", False)
            Else
                ScreenSetup()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs on every path, so loading a record never counts as an unsaved user change.
            dcMainDataControl.DataIsChanged = False
        End Try

    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Keeps the rights in effect after loading, for AddNewAdditional to restore.
        mbolFormReadOnlyRights = ReadOnlyRights
        Me.LoadNumericFields()
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case frmMaint.Tools.DisplayReports.ToString
                    ' The Finally block still runs on this exit, so FormBusy(False) is always
                    ' called.
                    If dcMainDataControl.DataIsNew Then Exit Sub
                    FormBusy(True)
                    Dim lstrID As String = CStr(dcMainDataControl.EditDataSet.Tables(0).Rows(0)(Fields.FormulaName.ToString))
                    Dim Param() As SqlParameter = {New SqlParameter("@ViewName", "Formulas"), New SqlParameter("@ColumnName", lstrID), New SqlParameter("@Standard", CObj(2))}
                    SearchScreen("Locations using formula " & lstrID, False, SU.Procedures.Search.SelectLocations.ToString, Param)
                Case Else
                    MyBase.ModuleSpecificOptions(e)
            End Select
        Catch ex As SystemException
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub
    Protected Overloads Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            Dim ds As DataSet = Me.dcMainDataControl.EditDataSet
            If txtDefaultDataTypeKey.TextBoxText = "Percent" Then
                _Views = New Business.UniqueStrings
                PercentFormulaViews(txtCalculate.TextBoxText)
                PercentFormulaViews(txtAsPercentOf.TextBoxText)
                ' Percent formulas do not use decimals, while other types drop both operands
                ' below, so only one set of fields is saved.
                ds.Tables(0).Rows(0)(Fields.DefaultDecimals.ToString()) = DBNull.Value
            Else
                ds.Tables(0).Rows(0)(Fields.CalculateFields.ToString()) = DBNull.Value
                ds.Tables(0).Rows(0)(Fields.AsPercentOf.ToString()) = DBNull.Value
            End If
            ' A formula tied to no view, or one that aggregates (e.g. "sum(Sales.Amount)"), is
            ' saved as universal; otherwise it is bound to the collected views.
            If _Views.Count = 0 OrElse IsSummaryFormula(txtFormulaCode.TextBoxText) Then
                ds.Tables(0).Rows(0)(Fields.UniversalFlag.ToString()) = True
            Else
                ds.Tables(0).Rows(0)(Fields.UniversalFlag.ToString()) = False
            End If
            Dim Row As DataRow
            ' Runs backward because deleting a newly added row removes it from the collection and
            ' would shift later indexes.
            For x As Integer = ds.Tables(Tables.FormulaViews.ToString()).Rows.Count - 1 To 0 Step -1
                Row = ds.Tables(Tables.FormulaViews.ToString()).Rows(x)
                If Not _Views.Contains(Row(Fields.ViewName.ToString()).ToString()) Then Row.Delete()
            Next x
            ' Sorting by view name lets Find look up each collected name, so only views not yet
            ' listed get a new row.
            Dim FormulaViews As New DataView(ds.Tables(Tables.FormulaViews.ToString()))
            FormulaViews.Sort = Fields.ViewName.ToString
            For xx As Integer = 0 To _Views.Count - 1
                If FormulaViews.Find(_Views(xx)) < 0 Then
                    Dim nr As DataRow = ds.Tables(Tables.FormulaViews.ToString()).NewRow()
                    nr(Fields.ViewName.ToString()) = _Views(xx)
                    ds.Tables(Tables.FormulaViews.ToString()).Rows.Add(nr)
                End If
            Next xx
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Matching ignores case because the code is lowered first, so "Sum(" and "SUM(" count too. A
    ''' Nothing code raises an error and returns False.
    ''' </summary>
    Private Function IsSummaryFormula(ByVal FormulaCode As String) As Boolean
        Try
            If FormulaCode.ToLower.Contains("sum(") OrElse _
                FormulaCode.ToLower.Contains("avg(") OrElse _
                FormulaCode.ToLower.Contains("min(") OrElse _
                FormulaCode.ToLower.Contains("max(") OrElse _
                FormulaCode.ToLower.Contains("count(") OrElse _
                FormulaCode.ToLower.Contains("first(") OrElse _
                FormulaCode.ToLower.Contains("last(") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Operands have the form "View.Column" or "Formulas.Name", as built by LoadNumericFields.
    ''' "Sales.Amount" adds "Sales"; "Formulas.Margin" adds every view the Margin formula uses; text
    ''' without a dot adds nothing.
    ''' </summary>
    Private Sub PercentFormulaViews(ByVal operand As String)
        Try
            Dim Holder() As String = operand.Split(CChar("."))
            If Holder.Length < 2 Then Exit Sub
            If Holder(0) = "Formulas" Then
                For Each Row As DataRow In BusLayer.GetDataSet(Procedures.[Select].SelectFormulaViews.ToString, "@ID", Holder(1)).Tables(0).Rows()
                    _Views.Add(Row(Fields.ViewName.ToString).ToString)
                Next Row
            Else
                _Views.Add(Holder(0))
            End If
        Catch ex As Exception
            ' The error is logged here and again by SaveAdditional once it is rethrown.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Leave the existing formula views and universal flag untouched when the views
            ' cannot be read.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Re-applies the layout once the data type changes, e.g. to or from "Percent".
    ''' </summary>
    Private Sub txtDefaultDataTypeKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDefaultDataTypeKey.TextBoxValidated
        ScreenSetup()
    End Sub
    Private Sub ScreenSetup()
        Try
            Select Case txtDefaultDataTypeKey.TextBoxText
                Case "Percent"
                    ScreenSetupVisible(True)
                Case Else
                    ScreenSetupVisible(False)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub ScreenSetupVisible(ByVal PercentsVisible As Boolean)
        grpPercent.Visible = PercentsVisible
        ' The percent group and the second splitter panel are never shown together: Percent
        ' collapses the panel, other types hide the group.
        splMainSplitter.Panel2Collapsed = PercentsVisible
        txtCalculate.Required = PercentsVisible
        txtAsPercentOf.Required = PercentsVisible
        txtFormulaCode.Required = Not PercentsVisible
        ' Checking code is disabled for Percent formulas, which have no formula code to check.
        barMenu.Tools(frmMaint.Tools.CheckFormula.ToString()).SharedProps.Enabled = Not PercentsVisible
    End Sub
    Private Sub LoadNumericFields()
        Try
            ' Builds the list both operand boxes pick from, limited to Decimal and Amount values
            ' so a percentage is only built from numbers.
            Dim dt As New DataTable("Fields")
            dt.Columns.Add(New DataColumn(Fields.ColumnKeyName.ToString, GetType(String)))
            dt.Columns.Add(New DataColumn(Fields.DataTypeLookupCode.ToString, GetType(String)))
            If Not FormulasClass Is Nothing AndAlso Not FormulasClass.DataSet Is Nothing Then
                Dim dvTemp As New DataView(FormulasClass.DataSet.Tables(0))
                dvTemp.RowFilter = Fields.FormulaDataTypeLookupCode.ToString & " in ('Decimal','Amount')"
                For Each drv As DataRowView In dvTemp
                    ' Formula entries get the "Formulas." prefix, which PercentFormulaViews uses
                    ' to look up the views that formula uses.
                    dt.Rows.Add("Formulas." & drv(Fields.FormulaName.ToString().ToString()).ToString(), drv(Fields.FormulaDataTypeLookupCode.ToString()).ToString())
                Next
            End If
            If Not ViewGroupDetailsClass Is Nothing AndAlso Not ViewGroupDetailsClass.DataSet Is Nothing Then
                Dim dvTemp As New DataView(ViewGroupDetailsClass.DataSet.Tables(0))
                dvTemp.RowFilter = Fields.DataTypeLookupKey.ToString & " in ('Decimal','Amount')"
                For Each drv As DataRowView In dvTemp
                    ' Column entries are written as "View.Column", so the part before the dot is
                    ' the view name added on save.
                    dt.Rows.Add(drv(Fields.ViewName.ToString().ToString()).ToString() & "." & drv(Fields.ColumnName.ToString().ToString()).ToString(), drv(Fields.DataTypeLookupKey.ToString()).ToString())
                Next
            End If
            Dim dv As New DataView(dt)
            ' Sorted by key name, so the operand boxes can find entries by that name.
            dv.Sort = Fields.ColumnKeyName.ToString
            txtCalculate.SearchDataView = dv
            txtAsPercentOf.SearchDataView = dv
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
