' Routes human-resources save requests to the save or import method for each kind of record,
' choosing it by the name of the data being edited. Three entry points do the routing: one keys on
' the first table of an edit control's dataset, one keys on a grid's table, and one keys on a
' dataset's own name. Any name not handled here goes to the SasBusiness base class. Combo column
' setup and a lookup-procedure override handle a few HR searches and defer the rest to the base.
' Option Compare Text makes every Select Case and <> on strings here ignore case, so a name
' matches its case only in letters.
Option Compare Text

Imports System.Data.SqlClient
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.SasWinForms
Imports NortaNix
Imports System.Windows.Forms
Partial Public Class HumanResources
    Inherits SasBusiness

    ''' <summary>
    ''' Saves an edit control's data by picking the HR save method that matches the control's
    ''' dataset, passing the dataset and, for some records, extra context from the control.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal SasBaseForm1 As Interfaces.ISasForms, ByVal suDataControl1 As SasControls.SuDataControl) As NortaNix.UpdateResults
        Try
            ' The routing key is the name of the first table in EditDataSet, so that table must
            ' exist; if the collection is empty, the exception is caught below. The first matching
            ' Case wins.
            Select Case suDataControl1.EditDataSet.Tables(0).TableName
                Case SU.Procedures.[Select].HrBenefitsEmployeesSave.ToString
                    ' Only benefit employees, certificates and military service also receive the
                    ' control's BatchKey. Sick banks receive its Tag instead; every other saver
                    ' gets the dataset alone.
                    Return HrBenefitsEmployeesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                ' Cases that list two names send a table named after either a select procedure or
                ' a save procedure to the same saver. For example, a table named HrBenefitSave or
                ' HrBenefitsModifiedSave both reach HrBenefitsSave.
                Case SU.Procedures.[Select].HrBenefitSave.ToString, SU.Procedures.[Select].HrBenefitsModifiedSave.ToString
                    Return HrBenefitsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrBenefitLevelSave.ToString
                    Return HrBenefitLevelsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].Benefit_Types_SEL.ToString
                    Return HrBenefitsTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrBuildingSave.ToString, SU.Procedures.[Select].HumanResources_Buildings.ToString
                    Return HrBuildingsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrCertificateSave.ToString
                    Return HrCertificatesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                Case SU.Procedures.[Select].HrCertificatesCertificateTypesSave.ToString, SU.Procedures.[Select].HrCertificateCertificateTypesSave.ToString
                    Return HrCertificatesCertificateTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].SelectCertificateType.ToString
                    Return HrCertificateTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrChecklistSave.ToString, SU.Procedures.[Select].sphrChecklistsFormSelect.ToString
                    Return HrCheckListsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrChecklistTaskSave.ToString
                    Return HrCheckListTasksSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].GetCheckListInstance.ToString, SU.Procedures.[Select].HrChecklistInstanceDetailSave.ToString()
                    Return HrCheckListInstancesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrChecklistTaskInstanceSave.ToString
                    Return HrCheckListTaskInstancesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrCourseSave.ToString
                    Return HrCoursesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrCoursesTypesSave.ToString, SU.Procedures.[Select].CourseTypes.ToString
                    Return HrCourseTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].usp_select_Department.ToString
                    Return HrDepartmentsSave(suDataControl1.EditDataSet)
                Case SU.Tables.Dependents.ToString, SU.Procedures.[Select].HrDependentsSave.ToString
                    Return HrDependentsSave(suDataControl1.EditDataSet)
                Case SU.Tables.EducationHistory.ToString()
                    Return HrEducationHistorySave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrEmploymentHistoryEmploymentHistorySave.ToString()
                    Return HrEmploymentHistorySave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].usp_Company_Select.ToString, SU.Procedures.Search.HrEmployerSearch.ToString
                    Return HrEmployerHistorySave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrEndorsementSave.ToString
                    Return HrEndorsementsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrEndorsementTypesSave.ToString, SU.Procedures.[Select].GetEndorsementTypesSelectData.ToString
                    Return HrEndorsementTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrEvaluationRatingSave.ToString
                    Return HrEvaluationRatingsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrEvaluationRatingTypeSave.ToString, SU.Procedures.[Select].HrEvaluationsEvaluationTypesSave.ToString
                    Return HrEvaluationRatingTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].Select_HumanResources_EvaluationTypes.ToString
                    Return HrEvaluationTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrFMLALeaveSave.ToString

                    Return HrFMLALeavesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].frmHrGradeLevelsSelect01.ToString
                    Return HrGradeLevelsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].NegotiationLanes_Select.ToString
                    Return NgLanesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Search.HrMilitaryServiceDfas214Save.ToString, SU.Procedures.[Select].HrMilitaryServiceSave.ToString()
                    Return HrMilitaryServiceSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                Case SU.Procedures.[Select].PrBatchSave.ToString
                    ' Payroll batches are not saved by this class; a new Payroll business object
                    ' is created just for this call, and its result is returned unchanged.
                    Dim pyroll As New Business.Payroll
                    Return pyroll.PrBatchesSave(suDataControl1.EditDataSet)
                Case SU.Tables.EmployeePositions.ToString
                    Return HrEmployeePositionsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].Positions.ToString, SU.Procedures.[Select].HrPositionsSave.ToString
                    Return HrPositionsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrPositionTitleSave.ToString
                    Return HrPositionTitlesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrPositionTypeSave.ToString, SU.Procedures.[Select].hr_position_types_Select.ToString
                    Return HrPositionTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrRoomSave.ToString
                    Return HrRoomsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrSchoolSave.ToString
                    Return HrSchoolsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrSchoolTypesSave.ToString, SU.Procedures.[Select].selectschool_treport.ToString
                    Return HrSchoolTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].SickBanks.ToString
                    ' The control's Tag is handed to the sick-bank saver as-is, so whatever the
                    ' form stored there reaches that method without a type check here.
                    Return HrSickBanksSave(suDataControl1.EditDataSet, suDataControl1.Tag)
                Case SU.Procedures.[Select].Sites.ToString
                    Return HrSitesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrTrainingEventEmployeeSave.ToString
                    Return HrTrainingEventsEmployeesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].sas_spHrTrainingEvent_select.ToString
                    Return HrTrainingEventsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrTrainingSave.ToString
                    Return HrTrainingSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].GetTrainingByTrainingType.ToString, SU.Procedures.[Select].HrTrainingTypeSave.ToString
                    Return HrTrainingTypesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.[Select].HrWorkersCompInjurySave.ToString, SU.Procedures.[Select].HrWorkersCompInjuriesSave.ToString()
                    Return HrWorkersCompInjuriesSave(suDataControl1.EditDataSet)

                ' Unmatched table names go to the base class, which gets the original form and
                ' control rather than only the dataset.
                Case Else
                    Return MyBase.SaveDataset(SasBaseForm1, suDataControl1)
            End Select
        Catch ex As Exception
            ' Exceptions are not rethrown; they come back as an UpdateResults built by
            ' SystemExceptionMessage, so callers must check the result instead of catching.
            Return SystemExceptionMessage(ex)
        End Try
    End Function
    ''' <summary>
    ''' Saves from a grid. Four import tables go to their import methods, each receiving the whole
    ''' DataSet behind the grid's view.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal SuGrid1 As SasControls.SuGrid, ByVal dr As System.Data.DataRow) As NortaNix.UpdateResults
        Try
            ' The key here is the grid's DataTableName, not a table's name in a dataset, so the
            ' same label can lead to different savers through this overload and the first one.
            Select Case SuGrid1.DataTableName
                Case SU.Tables.AddressesImport
                    Return HrAddressesImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Tables.Certificates
                    Return HrCertificatesImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Tables.Dependents
                    Return HrDependentsImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Tables.Employees
                    Return HrEmployeesImport(SuGrid1.DataView.Table.DataSet)
                Case Else
                    ' Other grid tables are passed to the single-argument SaveDataset below, which
                    ' routes again, this time on the DataSet's own name.
                    Return SaveDataset(SuGrid1.DataView.Table.DataSet)
            End Select

        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function

    ''' <summary>
    ''' Saves a dataset by its DataSetName. This is reached directly or through the grid overload,
    ''' and it uses save-procedure or blank-select names as keys.
    ''' </summary>
    Public Overrides Function SaveDataset(ByRef ds As DataSet) As NortaNix.UpdateResults

        Try

            ' Keys here are dataset names, not table names. For example, a dataset named
            ' HumanResources_BuildingsNew goes to HrBuildingsSave, while the edit-control path
            ' reaches the same saver through HrBuildingSave or HumanResources_Buildings.
            Select Case ds.DataSetName
                Case SU.Procedures.[Select].HrBenefitsModifiedSave.ToString
                    Return HrBenefitsSave(ds)
                Case SU.Procedures.[Select].HrBenefitLevelSave.ToString
                    Return HrBenefitLevelsSave(ds)
                Case SU.Procedures.[Select].HrBenefitTypeSave.ToString
                    Return HrBenefitsTypesSave(ds)
                Case SU.Procedures.[Select].HumanResources_BuildingsNew.ToString
                    Return HrBuildingsSave(ds)
                Case SU.Procedures.[Select].HrCertificateTypeSave.ToString
                    Return HrCertificateTypesSave(ds)
                Case SU.Procedures.[Select].spHrChecklistBlank.ToString
                    Return HrCheckListsSave(ds)
                Case SU.Procedures.[Select].spHrChecklistTaskBlank.ToString
                    Return HrCheckListTasksSave(ds)
                Case SU.Procedures.[Select].HrCourseSave.ToString
                    Return HrCoursesSave(ds)
                Case SU.Procedures.[Select].HrCoursesTypesSave.ToString
                    Return HrCourseTypesSave(ds)
                Case SU.Procedures.[Select].HrDepartmentSave.ToString
                    Return HrDepartmentsSave(ds)
                Case SU.Procedures.[Select].HrEmployerHistoryImportSave.ToString
                    Return HrEmployerHistoryImportSave(ds)
                Case SU.Procedures.[Select].HrEndorsementSave.ToString
                    Return HrEndorsementsSave(ds)
                Case SU.Procedures.[Select].HrEndorsementTypesSave.ToString
                    Return HrEndorsementTypesSave(ds)
                Case SU.Procedures.[Select].HrEvaluationRatingSave.ToString
                    Return HrEvaluationRatingsSave(ds)
                Case SU.Procedures.[Select].HrEvaluationRatingTypeSave.ToString
                    Return HrEvaluationRatingTypesSave(ds)
                Case SU.Procedures.[Select].HrEvaluationTypeSave.ToString
                    Return HrEvaluationTypesSave(ds)
                Case SU.Procedures.[Select].HrGradeLevelSave.ToString
                    Return HrGradeLevelsSave(ds)
                Case SU.Procedures.[Select].NgLaneSave.ToString
                    Return NgLanesSave(ds)
                Case SU.Procedures.[Select].hr_position_titles_EmptySelect.ToString
                    Return HrPositionTitlesSave(ds)
                Case SU.Procedures.[Select].hr_position_types_EmptySelect.ToString
                    Return HrPositionTypesSave(ds)
                Case SU.Procedures.[Select].HumanResources_BuildingsRoomsNew.ToString
                    Return HrRoomsSave(ds)
                Case SU.Procedures.[Select].HrSchoolSave.ToString
                    Return HrSchoolsSave(ds)
                Case SU.Procedures.[Select].HrSchoolTypesSave.ToString
                    Return HrSchoolTypesSave(ds)
                Case SU.Procedures.[Select].HrSiteSave.ToString
                    Return HrSitesSave(ds)
                Case SU.Procedures.[Select].HrTrainingSave.ToString
                    Return HrTrainingSave(ds)
                ' With Option Compare Text, this matches the dataset name no matter how the
                ' letters of HRTrainingTypeSave are cased.
                Case SU.Procedures.[Select].HRTrainingTypeSave.ToString
                    Return HrTrainingTypesSave(ds)

                ' Names not listed fall through to the base class's SaveDataset with the same
                ' dataset reference.
                Case Else
                    Return MyBase.SaveDataset(ds)
            End Select
            Return New NortaNix.UpdateResults(-999, "Need to call save dataset")

        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function
    ''' <summary>
    ''' Adjusts a search combo's columns after its data is bound. The key column is hidden for every
    ''' search, a few HR searches get extra tweaks, and all others go to the base class.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As SasControls.SuComboEntry, ByVal ComboBox1 As Infragistics.Win.UltraWinGrid.UltraCombo)
        Try
            With suEntry1
                ' When the combo's first band has no columns, it returns at once, so neither the
                ' key column is hidden nor Initialized set.
                If ComboBox1.DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub
                ' Hiding the key field happens before the Select, so the base class also receives
                ' a combo whose key column is already hidden.
                .ColumnHide(.KeyFieldName.ToString, True)
                ' The branch is chosen by the name of the table behind the search view.
                Select Case .SearchDataView.Table.TableName
                    Case SU.Procedures.Search.HrPositionsWithHasChildrenSearch.ToString, SU.Procedures.Search.HrPositionSearch.ToString
                        .ColumnHide(SU.Fields.HasChildren.ToString, True)
                        .ColumnHide(SU.Fields.NodeTag.ToString, True)
                        .ColumnHeader(.DisplayMember, .LabelText)
                        .ColumnMinimumWidth(.DisplayMember, suEntry1.TextBoxSize.Width)
                        .ColumnHeader(SU.Fields.Print.ToString, "Print")
                    Case SU.Procedures.Search.HrDepartmentWithoutAttendanceByEmployeeSearch.ToString
                        ' The Name column is moved, with 0 and 0 passed as the position arguments.
                        .ColumnVisiblePositionSet(SU.Fields.Name.ToString, 0, 0)
                    Case SU.Procedures.Search.HrEmployerHistoryEmployerSearch.ToString
                        ' The EmployerUsage column shows only when the hosting form is the
                        ' employer maintenance form; with Option Compare Text, the form-name check
                        ' ignores case.
                        If .ParentForm.Name <> SU.Forms.HrEmployerMaintenance.ToString Then
                            .ColumnHide("EmployerUsage", True)
                        End If
                    Case SU.Procedures.Search.HrEmployerSearch.ToString
                        If .ParentForm.Name <> SU.Forms.HrEmployerMaintenance.ToString Then
                            .ColumnHide("EmployerUsage", True)
                        End If
                    Case Else
                        ' Only searches with no branch above get the base class's column setup. A
                        ' handled search gets just the adjustments shown.
                        MyBase.SetControlProperties(suEntry1, ComboBox1)
                End Select
                ' This is set whether the branch above or the base class ran. If an exception
                ' occurs first, it stays unset.
                .Initialized = True
            End With
        Catch ex As Exception
            ' Failures are logged under this method's name and swallowed, so a half-configured
            ' combo can remain on screen.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Supplies the stored procedure and its parameters for validating a typed lookup value. Only
    ''' the NgBatchLaneID field is handled here; other fields, and any failure, fall to the base
    ''' class.
    ''' </summary>
    Protected Overrides Function LookupProcedure(ByRef suEntry1 As SasControls.SuControlParent, ByRef Parameters() As System.Data.SqlClient.SqlParameter) As String
        Try
            With suEntry1
                Select Case .DataFieldName
                    Case SU.Fields.NgBatchLaneID
                        ' Builds three parameters: @Key is 0, @ID is the text typed in the
                        ' control, and @PackageKey is the primary key of the control held in
                        ' ValidationInformation. If that object cannot be cast to SuControlParent,
                        ' the exception is logged, and because the array is built before it is
                        ' assigned, Parameters keeps its old value.
                        Parameters = {New SqlParameter("@Key", 0), New SqlParameter("@ID", .TextBoxText),
                              New SqlParameter("@PackageKey", CType(.ValidationInformation, SuControlParent).PrimaryKeyValue)}

                        ' The control's own ProcedureSelect name is returned, so the procedure is
                        ' set on the control, not chosen here.
                        Return .ProcedureSelect.ToString
                End Select

            End With
        Catch ex As Exception
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' This is reached for every field except a successful NgBatchLaneID, and also after a
        ' logged exception, so the base class decides the procedure in those cases.
        Return MyBase.LookupProcedure(suEntry1, Parameters)
    End Function
End Class
