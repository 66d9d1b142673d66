' Option Compare Text makes every string comparison below case-insensitive, including the
' column-key tests and the dataset-name Select Case. The Negotiations business class supplies the
' grid hooks and the save routing for the negotiation screens. SetGridRow sets defaults and
' editability when a row is shown. ValidateAdditional checks linked cell pairs after an edit and
' calls ValidateBaseForRecalculate to reset DisplayOrder on package-rate rows. ValidateControl
' clears cells that depend on UseFundCode. SaveDataset picks a save routine by the form's select
' procedure or the dataset name, and NgCalculateBudget writes a batch and its ad hoc options
' inside one SQL transaction.
Option Compare Text

#Region "Imports"

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports JalnoRen.Data
Imports NortaNix
Imports System.Data
Imports System.Data.SqlClient
Imports EVDEREL
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports System.Globalization.CultureInfo

#End Region

Partial Public Class Negotiations
    Inherits SasBusiness

#Region "Save / Validate"

    ''' <summary>
    ''' Runs for each grid row before the base version. The base SetGridRow is called after the Try
    ''' block, so it still runs when an exception is caught here.
    ''' </summary>
    Friend Overrides Sub SetGridRow(ByRef suGrid1 As SasControls.SuGrid, ByRef GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow)

        ' Holds the budget number read from the parent data control's edit dataset. Rows are
        ' compared against it to decide whether their org levels may be edited.
        Dim iBudgetNo As Integer
        Try
            With GridRow
                Select Case suGrid1.DataTableName

                    Case SU.Tables.Ng_NegotiationPackages
                        ' FringesRequired is reset only together with a null UseFundCode. A row
                        ' where UseFundCode has a value but FringesRequired is null keeps its
                        ' null.
                        If (.Cells(SU.Fields.UseFundCode.ToString).Value Is DBNull.Value) Then
                            .Cells(SU.Fields.UseFundCode.ToString).Value = False
                            .Cells(SU.Fields.FringesRequired.ToString).Value = False
                        End If

                        iBudgetNo = IntegerValue(suGrid1.SuDataControl.SuDataControl.EditDataSet, SU.Fields.BudgetNumber.ToString)

                        ' For example, with a parent budget number of 3, a row with BudgetNumber 4
                        ' gets OrgLevel0 and OrgLevel8 set to activate-only. A row with 3 is left
                        ' as it is, because there is no Else branch to reopen the cells.
                        ' ValidateAdditional handles reopening them when BudgetNumber is edited.
                        If IntegerValue(GridRow.Cells(SU.Fields.BudgetNumber.ToString).Value) > iBudgetNo Then
                            suGrid1.CellActivation(GridRow, SU.Fields.OrgLevel0.ToString, Activation.ActivateOnly)
                            suGrid1.CellActivation(GridRow, SU.Fields.OrgLevel8.ToString, Activation.ActivateOnly)
                        End If

                    Case SU.Tables.Ng_NegotiationPackageRates
                        ' ObjectTypeKey DeductionsPackage or 0 always keeps DisplayOrder editable.
                        ' For other types, DisplayOrder is editable only when BudgetNumber is null
                        ' or equals the grid's Tag. For example, with Tag 2, BudgetNumber 2 gives
                        ' AllowEdit and BudgetNumber 5 gives NoEdit.
                        Select Case IntegerValue(.Cells(SU.Fields.ObjectTypeKey.ToString).Value)
                            Case SU.LookUpValues.ObjectTypes.DeductionsPackage, 0
                                .Cells(SU.Fields.DisplayOrder.ToString).Activation = Activation.AllowEdit
                            Case Else
                                If Not .Cells(SU.Fields.BudgetNumber.ToString).Value Is DBNull.Value Then
                                    If IntegerValue(.Cells(SU.Fields.BudgetNumber.ToString).Value) = IntegerValue(suGrid1.Tag) Then
                                        .Cells(SU.Fields.DisplayOrder.ToString).Activation = Activation.AllowEdit
                                    Else
                                        .Cells(SU.Fields.DisplayOrder.ToString).Activation = Activation.NoEdit
                                    End If
                                Else
                                    .Cells(SU.Fields.DisplayOrder.ToString).Activation = Activation.AllowEdit
                                End If
                        End Select

                    Case SU.Tables.Ng_NegotiationPackageRatePositions
                        ' A null IsVacant becomes False, so the row holds a definite Boolean.
                        If (.Cells(SU.Fields.IsVacant.ToString).Value Is DBNull.Value) Then
                            .Cells(SU.Fields.IsVacant.ToString).Value = False
                        End If

                End Select
            End With

        Catch ex As Exception
            ' Exceptions are logged only when the grid has a form and that form is not closing.
            ' Errors raised while the form closes are not logged.
            If Not suGrid1.SasForm Is Nothing Then
                If Not suGrid1.SasForm.FormIsClosing Then
                    LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")
                End If
            End If
        End Try

        MyBase.SetGridRow(suGrid1, GridRow)

    End Sub

    ''' <summary>
    ''' Returns False and flags the cell with an Info message when a check fails. Returns True when
    ''' either linked pair passes. An ObjectTypeKey edit, any other column, or a caught exception
    ''' all fall through to the base validation.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef dr As System.Data.DataRow) As Boolean

        Dim iBudgetNo As Integer
        Dim sColumnKey As String

        Try

            ' ValidateAdditionalRow runs for every column and may replace dr. A Nothing result
            ' fails both pair branches below. For other columns, dr is passed to the base
            ' validation as returned.
            dr = ValidateAdditionalRow(suGrid1, suGridCell, dr)

            sColumnKey = suGridCell.Column.Key

            If sColumnKey = SU.Fields.BudgetNumber.ToString OrElse sColumnKey = SU.Fields.EmploymentCycleLength.ToString Then

                If suGridCell.Column.Key = SU.Fields.BudgetNumber.ToString Then
                    ' Only a BudgetNumber edit recomputes DisplayOrder. An EmploymentCycleLength
                    ' edit skips the recalculation.
                    ValidateBaseForRecalculate(suGrid1, suGridCell)
                End If

                Select Case suGrid1.DataTableName
                    Case SU.Tables.Ng_NegotiationPackages
                        ' The Tag check applies only when Tag is an Integer that is 0 or more. It
                        ' tests the edited cell's value whichever of the two columns was edited.
                        ' For example, with Tag 2, a value of 2 fails and a value of 3 passes.
                        If TypeOf (suGrid1.Tag) Is Integer Then
                            If IntegerValue(suGrid1.Tag) >= 0 Then
                                If IntegerValue(suGridCell.Value) <= IntegerValue(suGrid1.Tag) Then
                                    suGrid1.ValidationChange(suGridCell, "Invalid Data.", SasControls.ValidationCodes.Info)
                                    Return False
                                End If
                            End If
                        End If
                        If suGridCell.Column.Key = SU.Fields.BudgetNumber.ToString Then
                            If Not suGridCell.Value Is DBNull.Value Then
                                If Not suGrid1.SuDataControl Is Nothing Then
                                    If Not suGrid1.SuDataControl.SuDataControl Is Nothing Then
                                        iBudgetNo = IntegerValue(suGrid1.SuDataControl.SuDataControl.EditDataSet, SU.Fields.BudgetNumber.ToString)
                                        ' Mirrors SetGridRow. A budget number above the parent's
                                        ' locks OrgLevel0 and OrgLevel8 and clears any values they
                                        ' hold. A budget number at or below it reopens both cells
                                        ' for editing.
                                        If IntegerValue(suGridCell.Value) > iBudgetNo Then
                                            suGrid1.CellActivation(suGridCell.Row, SU.Fields.OrgLevel0.ToString, Activation.ActivateOnly)
                                            suGrid1.CellActivation(suGridCell.Row, SU.Fields.OrgLevel8.ToString, Activation.ActivateOnly)
                                            If Not suGridCell.Row.Cells(SU.Fields.OrgLevel0.ToString).Value Is DBNull.Value Then
                                                suGridCell.Row.Cells(SU.Fields.OrgLevel0.ToString).SetValue(DBNull.Value, True)
                                            End If
                                            If Not suGridCell.Row.Cells(SU.Fields.OrgLevel8.ToString).Value Is DBNull.Value Then
                                                suGridCell.Row.Cells(SU.Fields.OrgLevel8.ToString).SetValue(DBNull.Value, True)
                                            End If
                                        Else
                                            suGrid1.CellActivation(suGridCell.Row, SU.Fields.OrgLevel0.ToString, Activation.AllowEdit)
                                            suGrid1.CellActivation(suGridCell.Row, SU.Fields.OrgLevel8.ToString, Activation.AllowEdit)
                                        End If
                                    End If
                                End If
                            End If
                        End If

                End Select

                If dr Is Nothing Then
                    suGrid1.ValidationChange(suGridCell, "Invalid Data.", SasControls.ValidationCodes.Info)
                    Return False
                End If

                ' If either cell of the pair is null, only the edited cell's flag is cleared and
                ' True is returned. Otherwise the Text values are compared: BudgetNumber 4 against
                ' EmploymentCycleLength 3 fails. BudgetNumber 3 against 3 passes and clears both
                ' cells' flags, which removes an earlier failure left on the partner cell.
                If suGridCell.Row.Cells(SU.Fields.BudgetNumber.ToString).Value Is DBNull.Value OrElse suGridCell.Row.Cells(SU.Fields.EmploymentCycleLength.ToString).Value Is DBNull.Value Then
                    suGrid1.ValidationChange(suGridCell, "", Nothing)

                ElseIf IntegerValue(suGridCell.Row.Cells(SU.Fields.BudgetNumber.ToString).Text) > IntegerValue(suGridCell.Row.Cells(SU.Fields.EmploymentCycleLength.ToString).Text) Then
                    suGrid1.ValidationChange(suGridCell, "Invalid Data.", SasControls.ValidationCodes.Info)
                    Return False
                Else
                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.BudgetNumber.ToString), "", SasControls.ValidationCodes.None)
                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.EmploymentCycleLength.ToString), "", SasControls.ValidationCodes.None)

                End If

                Return True

            ElseIf sColumnKey = SU.Fields.FromPositionNumber.ToString OrElse sColumnKey = SU.Fields.FromEmploymentCycleLength.ToString Then

                ' The same pair rule for FromPositionNumber and FromEmploymentCycleLength, without
                ' the Tag check or the org-level handling. For example, FromPositionNumber 5
                ' against FromEmploymentCycleLength 4 is rejected.
                If suGridCell.Column.Key = SU.Fields.FromPositionNumber.ToString Then
                    ValidateBaseForRecalculate(suGrid1, suGridCell)
                End If

                If dr Is Nothing Then
                    suGrid1.ValidationChange(suGridCell, "Invalid Data.", SasControls.ValidationCodes.Info)
                    Return False
                End If

                If suGridCell.Row.Cells(SU.Fields.FromPositionNumber.ToString).Value Is DBNull.Value OrElse suGridCell.Row.Cells(SU.Fields.FromEmploymentCycleLength.ToString).Value Is DBNull.Value Then
                    suGrid1.ValidationChange(suGridCell, "", Nothing)

                ElseIf IntegerValue(suGridCell.Row.Cells(SU.Fields.FromPositionNumber.ToString).Text) > IntegerValue(suGridCell.Row.Cells(SU.Fields.FromEmploymentCycleLength.ToString).Text) Then
                    suGrid1.ValidationChange(suGridCell, "Invalid Data.", SasControls.ValidationCodes.Info)
                    Return False

                Else
                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.FromPositionNumber.ToString), "", SasControls.ValidationCodes.None)
                    suGrid1.ValidationChange(suGridCell.Row.Cells(SU.Fields.FromEmploymentCycleLength.ToString), "", SasControls.ValidationCodes.None)
                End If

                Return True

            ElseIf sColumnKey = SU.Fields.ObjectTypeKey.ToString Then

                ' An ObjectTypeKey edit changes whether DisplayOrder may be set, so the rule is
                ' re-run before the base validation.
                ValidateBaseForRecalculate(suGrid1, suGridCell)


            End If

        Catch ex As Exception
            ' After an exception is logged, the base validation decides the result, with dr as it
            ' stood.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

        Return MyBase.ValidateAdditional(suGrid1, suGridCell, dr)

    End Function

    ''' <summary>
    ''' Acts only on package-rate rows and decides whether DisplayOrder stays editable. A
    ''' BudgetNumber different from the grid's Tag locks it. When they are equal, a Fringes row or a
    ''' null ObjectTypeKey stays editable. Any other type stays editable only while
    ''' FromPositionNumber is null or 1. For example, with Tag 2, BudgetNumber 2, a non-fringe type
    ''' and FromPositionNumber 3, DisplayOrder is cleared and made activate-only.
    ''' </summary>
    Protected Sub ValidateBaseForRecalculate(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell)

        If suGrid1.DataTableName <> SU.Tables.Ng_NegotiationPackageRates Then
            Exit Sub
        End If

        Dim bDo As Boolean = True
        ' A null BudgetNumber leaves bDo True, so DisplayOrder stays editable. The checks
        ' below run only when BudgetNumber holds a value.
        If Not suGridCell.Row.Cells(SU.Fields.BudgetNumber.ToString).Value Is DBNull.Value Then
            If IntegerValue(suGridCell.Row.Cells(SU.Fields.BudgetNumber.ToString).Value) = IntegerValue(suGrid1.Tag) Then
                If Not suGridCell.Row.Cells(SU.Fields.ObjectTypeKey.ToString).Value Is DBNull.Value Then
                    Select Case IntegerValue(suGridCell.Row.Cells(SU.Fields.ObjectTypeKey.ToString).Value)
                        ' An empty Case keeps bDo True for Fringes rows.
                        Case SU.LookUpValues.ObjectTypes.Fringes
                        Case Else
                            bDo = Not (Not suGridCell.Row.Cells(SU.Fields.FromPositionNumber.ToString).Value Is DBNull.Value AndAlso IntegerValue(suGridCell.Row.Cells(SU.Fields.FromPositionNumber.ToString).Value) <> 1)
                    End Select
                End If
            Else
                bDo = False
            End If
        End If

        If bDo Then
            suGridCell.Row.Cells(SU.Fields.DisplayOrder.ToString).Activation = Activation.AllowEdit
        Else
            ' The value is cleared before the cell is locked, so a DisplayOrder the user can no
            ' longer edit does not keep an earlier value.
            suGrid1.CellSetValue(suGridCell.Row.Cells(SU.Fields.DisplayOrder.ToString), DBNull.Value)
            suGridCell.Row.Cells(SU.Fields.DisplayOrder.ToString).Activation = Activation.ActivateOnly
        End If

    End Sub

    ''' <summary>
    ''' Setting UseFundCode to true on a package row clears NoChangeReasonKey and OrgLevel0. Setting
    ''' it to false leaves them as they are. The base result is always returned.
    ''' </summary>
    Friend Overrides Function ValidateControl(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean

        Try

            Select Case suGrid1.DataTableName
                Case SU.Tables.Ng_NegotiationPackages
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.UseFundCode.ToString
                            If ToBoolean(suGridCell.Value) = True Then
                                suGrid1.CellSetValue(suGridCell.Row.Cells(SU.Fields.NoChangeReasonKey.ToString), DBNull.Value)
                                suGrid1.CellSetValue(suGridCell.Row.Cells(SU.Fields.OrgLevel0.ToString), DBNull.Value)
                            End If
                    End Select
            End Select

        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

        Return MyBase.ValidateControl(suGrid1, suGridCell)

    End Function

    ''' <summary>
    ''' Only the fund-group search dropdown is changed. Its HourlyFTERate column shows up to four
    ''' decimals with at least one integer digit, so 12.5 shows as "12.5" and 7 as "7". Exceptions
    ''' here are discarded without logging.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGridDropDown1 As SasControls.suGridDropDown)

        Try

            If Not suGridDropDown1.SearchDataView Is Nothing Then
                Select Case suGridDropDown1.SearchDataView.Table.TableName
                    Case SU.Procedures.Search.Ng_FUNDGROUP.ToString
                        suGridDropDown1.SetColumnFormat(SU.Fields.HourlyFTERate.ToString, "##0.####", 0)
                End Select
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Save Dataset"

    ''' <summary>
    ''' With a form, the routine is chosen by ProcedureSelect. Without a form, it is chosen by the
    ''' edit dataset's name. An unmatched selection goes to the base save. The calculation saves
    ''' also receive the data control's BatchKey. Any exception is turned into an UpdateResults
    ''' through SystemExceptionMessage instead of being rethrown.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal SasBaseForm1 As Interfaces.ISasForms, ByVal suDataControl1 As SasControls.SuDataControl) As UpdateResults

        Try
            If Not SasBaseForm1 Is Nothing Then
                Select Case SasBaseForm1.ProcedureSelect
                    Case SU.Procedures.Select.None
                        ' A form whose ProcedureSelect is None gets result code -100 and nothing
                        ' is saved.
                        Return New UpdateResults(-100, "Need to call SaveDataset!")

                    Case SU.Procedures.Select.Pr_BatchesFPP
                        Dim o As New Business.Payroll
                        Return o.PrBatchesSave(suDataControl1.EditDataSet)

                    Case SU.Procedures.Select.spr_SelectCalculateBudgetBatchMaint
                        Return NgCalculateBudget(suDataControl1.EditDataSet)

                    Case SU.Procedures.Select.ngEmployeeNegotiationRatesSelect
                        Return NgEmployeeNegotiationRatesSave(suDataControl1.EditDataSet)

                    Case SU.Procedures.Select.dms_sp_NgDedRatesSelect
                        Return NgPackageDeductionRatesSave(suDataControl1.EditDataSet)

                    Case SU.Procedures.Select.Ng_NegotiationPackagesFormSelect
                        Return NgNegotiationPackagesFormSelectSave(suDataControl1.EditDataSet)

                    Case SU.Procedures.Select.Ng_NEGOTIATIONPACKAGES
                        Return NgNegotiationPackagesSave(suDataControl1.EditDataSet)

                End Select

            Else
                Select Case suDataControl1.EditDataSet.DataSetName
                    Case SU.Procedures.Select.Ng_DOLLARCALCULATIONS.ToString
                        Return NgDollarCalculationsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)

                    Case SU.Procedures.Select.Ng_NEGOTIATIONPACKAGESFORMUPDATE.ToString, SU.Procedures.Select.Ng_NEGOTIATIONPACKAGESMOVE.ToString
                        Return NgNegotiationPackagesSave(suDataControl1.EditDataSet)

                    Case SU.Procedures.Select.Ng_PACKAGEIMPORTDETAILS.ToString
                        Return NgPackageImportDetailsSave(suDataControl1.EditDataSet)

                    Case SU.Procedures.Select.Ng_PERCENTAGECALCULATIONS.ToString
                        Return NgPercentageCalculationsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)

                    Case SU.Procedures.Select.Ng_SalarySchedules.ToString
                        Return NgSalarySchedulesSave(suDataControl1.EditDataSet)

                    Case SU.Procedures.Select.Ng_SALARYTOTALCALCULATIONS.ToString
                        Return NgSalaryTotalCalculationsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)

                End Select

            End If

            Return MyBase.SaveDataset(SasBaseForm1, suDataControl1)

        Catch ex As Exception
            Return SystemExceptionMessage(ex)

        End Try

    End Function

    ''' <summary>
    ''' Saves the batch row in the first table and then the ad hoc batch options. Both updates share
    ''' one transaction, so a failure in either rolls back both. Returns (0, "") on success or the
    ''' exception message result. The connection is closed and disposed in every case.
    ''' </summary>
    Private Function NgCalculateBudget(ByVal ds As DataSet) As UpdateResults
        Dim SqlConn As New SqlConnection(ConnectionString)
        Dim SqlCmdSelect As New SqlCommand
        Dim SqlCmdUpdate As New SqlCommand
        Dim SqlCmdDelete As New SqlCommand
        Dim SqlTrans As SqlTransaction = Nothing
        Dim iRetVal As New UpdateResults(0, "")
        Dim iBatchKey As Integer
        Try
            ' An empty first table returns -999 before any connection is opened.
            If ds.Tables(0).Rows.Count = 0 Then
                Return New UpdateResults(-999, "Nothing to update")
            End If

            With ds.Tables(0).Rows(0)
                ' Only a newly added batch gets the AdHoc batch type and the NoJournalCode journal
                ' code, and then has DataZeroNulls run on its table.
                If .RowState = DataRowState.Added Then
                    .Item(SU.Fields.BatchTypeKey.ToString) = SU.LookUpValues.BatchTypes.AdHoc
                    .Item(SU.Fields.JournalCodeKey.ToString) = SU.LookUpValues.JournalCodes.NoJournalCode
                    DataZeroNulls(ds.Tables(0))
                End If

                If Not .RowState = DataRowState.Deleted And Not .RowState = DataRowState.Unchanged Then
                    ' For added or modified rows, IsNegBelow is True exactly when SystemCode
                    ' equals the Negotiation system code. Deleted and unchanged rows are not
                    ' touched.
                    .Item(SU.Fields.IsNegBelow.ToString) = (IntegerValue(ds.Tables(0).Rows(0), SU.Fields.SystemCode.ToString) = SU.LookUpValues.SystemCodes.Negotiation)
                End If

            End With

            'open connection & begin transaction
            SqlConn.Open()
            SqlTrans = SqlConn.BeginTransaction

            tprBatchParameters(SqlConn, SqlTrans, SqlCmdSelect, SqlCmdUpdate, SqlCmdDelete)
            ' The batch table is written first. Its BatchKey is read only afterwards and passed to
            ' the options update. A null key makes CType throw, which rolls back the whole save.
            SqlHelper.UpdateDataset(SqlCmdSelect, SqlCmdDelete, SqlCmdUpdate, ds, ds.Tables(0).TableName)

            If ds.Tables(0).Rows.Count > 0 Then
                ' POST
                iBatchKey = CType(ds.Tables(0).Rows(0).Item(SU.Fields.BatchKey.ToString), Integer)
                ' DataClearNulls is applied to CheckDate in the options table before the options
                ' are written with the batch key.
                DataClearNulls(ds, SU.Tables.tpr_BatchOptionsAdHoc.ToString, SU.Fields.CheckDate.ToString)
                tprOptionsDatesParameters(SqlConn, SqlTrans, SqlCmdSelect, SqlCmdUpdate, SqlCmdDelete, iBatchKey)
                SqlHelper.UpdateDataset(SqlCmdSelect, SqlCmdDelete, SqlCmdUpdate, ds, SU.Tables.tpr_BatchOptionsAdHoc.ToString)
            End If

            'commit the transaction
            SqlTrans.Commit()

        Catch ex As Exception
            ' The failure result replaces the default success value. Rollback runs only if the
            ' transaction was started, which is not the case when opening the connection failed.
            iRetVal = SystemExceptionMessage(ex)
            'rollback the transaction
            If Not SqlTrans Is Nothing Then
                SqlTrans.Rollback()
            End If

        Finally
            If Not SqlConn Is Nothing Then
                If SqlConn.State <> ConnectionState.Closed Then
                    SqlConn.Close()
                End If
            End If
            SqlConn.Dispose()
        End Try
        Return iRetVal

    End Function

#End Region


End Class
