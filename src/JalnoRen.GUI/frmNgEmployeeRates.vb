' Maintains employee negotiated rate rows and deduction rows in two grouped grids, searched either
' by package or by employee depending on the selected search tab. Form load sets up the grids and
' identity keys, and FormLoadedDataView then builds the search parameters without a query. Adding,
' editing, tab changes and key validation all lead to SetSearchParameters. It builds one
' SqlParameter for the active tab, optionally refreshes the data, and then calls SetGridTotals to
' add a Totals column, sorting and summaries. A toolbar option deletes every employee rate for a
' chosen package through a stored procedure and then re-queries.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports NortaNix

Public Class frmNgEmployeeRates
#Region " Private/Public Variables "

#End Region
#Region " Form Load "
    Private Sub frmNgEmployeeRates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Return

        Try
            ' Lane and step lookups are tied to the current package value from the start, and
            ' SetPackageChanged reassigns them whenever the package changes.
            Me.txtStep.ValidationInformation = _PackageKey
            Me.txtLane.ValidationInformation = _PackageKey

            SetBusinessLayer(splMain)
            ' The three identity controls, in index order package, employee and pay code, make up
            ' the record key that the data control uses.
            dcMainDataControl.IdentityControl(0) = Me.txtPackageKey
            dcMainDataControl.IdentityControl(1) = Me.txtEmployeeKey
            dcMainDataControl.IdentityControl(2) = Me.txtPayCodeKey

            ' Both grids group with the same caption and value format, which SetGridTotals builds
            ' on when it adds the Totals grouping.
            grdNegotiationRates.GroupByInitialize("[caption] : [value]", True, True)
            grdDeduction.GroupByInitialize("[caption] : [value]", True, True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Data File Maintenance "

#Region " Add New "
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        ' A new record is pre-filled with the searched package only on the Package tab; on the
        ' Employee tab the package key is left for the user.
        If Me.tsSearchGrid.SelectedTab.Key = SearchOptions.Package.ToString() Then _
            txtPackageKey.NewData(Nothing, _PackageKey, ValidationCodes.None)

        SetEmployeeChanged()
        SetGridTotals()
        MyBase.AddNewAdditional(e)
    End Sub
#End Region
#Region " Edit "
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ' The package key is read from the selected row, and SetPackageChanged does nothing
        ' further unless PackageChanged reports a change.
        SetPackageChanged(EVDEREL.EVDERELNumbers.LongValue(e.SelectedDataRow, SU.Fields.PackageKey.ToString))
        SetEmployeeChanged()
        SetGridTotals()
        MyBase.EditAdditional(e)
    End Sub
#End Region

#End Region

#Region " Form Specific Actions "

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' The parameters must exist before SetEmployeeChanged reads SearchParameters(0), so they
        ' are built here without querying.
        SetSearchParameters(False)

        'is see sort used for grouping - clear it because of group by date
        Me.Sort = ""
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

#Region " Set Employee Key Changed "
    'if employee key has changed requery stored procedure since this key is a required
    'key and the proc should not return any records if the employee id is not set
    Private Sub SetEmployeeChanged()
        Try
            ' A query runs only on the Employee tab, for a nonzero key that differs from the one
            ' already in the parameter. If the parameter holds 12 and the box now holds 15, the
            ' data is re-queried; at 12 or 0 nothing happens, so clearing the employee keeps the
            ' previous results on screen.
            If Not EVDEREL.EVDERELNumbers.IntegerValue(txtEmployeeKey.PrimaryKeyValue) = 0 AndAlso _
                Me.tsSearchGrid.SelectedTab.Key = SearchOptions.Employee.ToString Then
                If Not EVDEREL.EVDERELNumbers.IntegerValue(txtEmployeeKey.PrimaryKeyValue) = _
                  EVDEREL.EVDERELNumbers.IntegerValue(Me.SearchParameters(0).Value) Then _
                    SetSearchParameters(True)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
#Region " Set Grid Totals "
    'set  totals in other pay codes and deduction codes
    Private Sub SetGridTotals()
        Try
            With grdDeduction
                If .DataView IsNot Nothing Then
                    ' The Totals column is added once per table. The summaries are cleared with it
                    ' so that the Count = 0 check below rebuilds sorting and summaries for a
                    ' freshly loaded table.
                    If .DataView.Table.Columns.IndexOf("Totals") < 0 Then
                        .DataView.Table.Columns.Add("Totals", GetType(Decimal))
                        .DisplayLayout.Bands(0).Summaries.Clear()
                    End If
                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                        .GroupBySummariesInitialize()
                        'have to call after grid is created or it will clear values set in initialize call
                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        .SortedColumnsAdd("Totals", 0, False, True)
                        .SortedColumnsAdd(SU.Fields.DeductionCodeKey.ToString, 0, False, False)
                        .SortedColumnsAdd(SU.Fields.DeductionCode.ToString, 0, False, False)
                        .GroupBySummaryAdd(SU.Fields.EmployeeAmount.ToString)
                        .GroupBySummaryAdd(SU.Fields.EmployerAmount.ToString)
                        .GroupBySummaryAdd(SU.Fields.PayPeriodAmount.ToString)
                    End If
                End If
                ' Visibility is restored even when there is no data view, because
                ' SetSearchParameters hides both grids before a refresh.
                .Visible = True
            End With
            With grdNegotiationRates
                If .DataView IsNot Nothing Then
                    If .DataView.Table.Columns.IndexOf("Totals") < 0 Then
                        .DataView.Table.Columns.Add("Totals", GetType(Decimal))
                        .DisplayLayout.Bands(0).Summaries.Clear()
                    End If
                    If .DisplayLayout.Bands(0).Summaries.Count = 0 Then
                        ' Unlike the deduction grid, summaries are added here before the sorted
                        ' columns are cleared and re-added with Totals first, then employee and
                        ' pay code.
                        .GroupBySummariesInitialize()
                        .GroupBySummaryAdd(SU.Fields.TotalAmount.ToString)
                        .GroupBySummaryAdd(SU.Fields.PayRate.ToString)
                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        .SortedColumnsAdd("Totals", 0, False, True)
                        .SortedColumnsAdd(SU.Fields.EmployeeKey.ToString, 0, False, False)
                        .SortedColumnsAdd(SU.Fields.PayCodeKey.ToString, 0, False, False)
                    End If
                End If
                .Visible = True
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region

#Region " Set Package Changed "
    Private Sub SetPackageChanged(ByVal PackageKey As Long)
        Try
            If PackageChanged(PackageKey) Then
                ' This block reads the field _PackageKey for BatchKey and the lookups, not the
                ' PackageKey argument.
                BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(_PackageKey)

                Me.txtLane.ValidationInformation = _PackageKey
                Me.txtStep.ValidationInformation = _PackageKey

                ' The lane and step lookup lists are rebuilt so that they offer only values for
                ' the new package, while the main grid is re-queried only when searching by
                ' package.
                Me.txtLane.SearchDataView = Me.BusLayer.SearchDataView(txtLane, SU.Fields.Lane.ToString, True)
                Me.txtStep.SearchDataView = Me.BusLayer.SearchDataView(txtStep, SU.Fields.StepLevel.ToString, True)
                If Me.tsSearchGrid.SelectedTab.Key = SearchOptions.Package.ToString() Then
                    SetSearchParameters(True)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region " Text Box Validate "
    Private Sub txtEmployeeKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtEmployeeKey.TextBoxValidated
        SetEmployeeChanged()
    End Sub

    Private Sub txtPackageKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtPackageKey.TextBoxValidated
        Try
            ' The package text box value is converted with IntegerValue and widened to Long for
            ' SetPackageChanged.
            SetPackageChanged(EVDEREL.EVDERELNumbers.IntegerValue(Me.txtPackageKey.PrimaryKeyValue))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try


    End Sub

#End Region

#Region " Search Tab Changed "

    Private Sub tsSearchGrid_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tsSearchGrid.SelectedTabChanged
        ' Every tab switch rebuilds the parameters and re-queries, because the search key changes
        ' between employee and package.
        SetSearchParameters(True)
    End Sub

#End Region

#Region " Set Search Parameters "
    Private Sub SetSearchParameters(ByVal RefreshDataView As Boolean)
        'set the proper search options
        Try


            Try
                ' The busy state is shown only when a refresh will run, and the outer Finally
                ' always clears it, even after a logged error.
                FormBusy(RefreshDataView, "")
                Me.grdNegotiationRates.Tag = Me.tsSearchGrid.SelectedTab.Key
                ' The tab key is compared with the enum names. Only "Employee" searches by the
                ' employee text box, and any other key searches by _PackageKey.
                Select Case Me.tsSearchGrid.SelectedTab.Key
                    Case SearchOptions.Employee.ToString
                        Me.SearchParameters = New SqlParameter() _
                        {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, Me.txtEmployeeKey.PrimaryKeyValue)}
                    Case Else
                        Me.SearchParameters = New SqlParameter() _
                        {New SqlParameter("@" & SU.Fields.PackageKey.ToString, _PackageKey)}

                End Select

                If RefreshDataView Then
                    ' The grids stay hidden while the data reloads, and SetGridTotals makes them
                    ' visible again after adding totals.
                    grdDeduction.Visible = False
                    grdNegotiationRates.Visible = False
                    dcMainDataControl.SearchDataViewRefresh(True)
                    SetGridTotals()
                End If
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try
        Finally
            FormBusy(False, "")
        End Try
    End Sub
#End Region

#End Region

#Region " Module Options "

    ''' <summary>
    ''' Both grids are passed together so that one print job covers rates and deductions.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        'calls base class with array of grids
        PrintGrid(New SuGrid() {Me.grdNegotiationRates, Me.grdDeduction})
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Only the delete-package-rates tool is handled here, and other tool keys fall through
        ' with no action.
        Select Case e.Tool.Key
            Case frmMaint.Tools.DeletePackageRates.ToString
                DeletePackageRates()

        End Select

    End Sub

    Private Sub DeletePackageRates()
        'uses package view so no inactive fields need marked
        Try
            Dim SelectedRow As DataRow = Me.PackageSearch("Select Package to Delete", False, False)
            ' A Nothing result means no package was chosen, so nothing is deleted.
            If SelectedRow Is Nothing Then Exit Sub

            Dim PackageKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(SelectedRow, SU.Fields.PackageKey.ToString)
            ' AndAlso short-circuits, so a package key of 0 or less never shows the confirmation,
            ' and only a Yes answer proceeds.
            If PackageKey > 0 _
            AndAlso MessageBox.Show("Do you want to delete all the employee rates for package " & ControlChars.Quote & _
             EVDEREL.EVDERELStrings.StringValue(SelectedRow, SU.Fields.PackageID.ToString) & ControlChars.Quote & "?", SystemSettings.ApplicationTitle, _
              MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                Me.FormBusy(True, "Deleting...")
                ' The procedure receives the package key and the current user key. Busy is cleared
                ' right after it returns so that the status message and re-query are not blocked.
                Dim udt As NortaNix.UpdateResults = Me.BusLayer.ExecuteStoredProcedure(SU.Procedures.Delete.ngEmployeeNegotiationRatesDetail.ToString _
                 , New System.Data.SqlClient.SqlParameter("@PackageKey", PackageKey) _
                 , New System.Data.SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))
                Me.FormBusy(False, "")
                ' An ErrorNumber of 0 counts as success. The editor is then reset with DataNew and
                ' the grids are re-queried; any other number shows udt.ResultMessage.
                If udt.ErrorNumber = 0 Then
                    'successful
                    Me.dcMainDataControl.DataNew()
                    MyBase.StatusMessage("Update successful.")
                    'this insures change to active and unservable check boxes get raised in the base classes
                    Me.SetSearchParameters(True)

                Else
                    MyBase.StatusMessage("Error deleting package rates.", True, udt.ResultMessage)
                End If


            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' Busy is cleared here as well if an exception was raised between setting and clearing
            ' it above.
            If Me.FormIsBusy Then Me.FormBusy(False, "")
        End Try

    End Sub

#End Region

#Region " Private enums "

    ''' <summary>
    ''' The member names must match the search tab keys exactly, since they are compared through
    ''' ToString.
    ''' </summary>
    Private Enum SearchOptions
        Package
        Employee
    End Enum

#End Region

End Class
