' Builds and saves a mailing-label report definition for entities or vendors inside one
' serializable SQL transaction, returning an UpdateResults. It first stamps a detail font onto
' every row of the report's section-detail table. It then rebuilds the wizard group and field rows
' in FieldsDataSet and adds the label layout rows to a copy only. That copy drives
' ReportWizard.CreateReport, after which suWizardsSave and suWizardSectionsSave run in order and
' the transaction commits only if both report error number 0. Option Compare Text makes string
' comparisons here, such as the empty sort-field checks, case-insensitive.
Option Compare Text

Imports NortaNix
Imports NortaNix.SU
Imports NortaNix.SU.LookUpValues
Imports NortaNix.NortaNixs
Imports NortaNix.SU.Tables
Imports NortaNix.SU.Fields
Imports JalnoRen.Data.SqlClient
Imports SasBaseClasses.SasBaseConstants
Imports SasBaseClasses.SasBaseGlobals
Imports SasBaseClasses.SasBaseDataSets
Imports JalnoRen.SasControls

Imports JalnoRen.Controls
Imports System.Drawing
Imports System.Data.SqlClient

Partial Public Class SasBusiness
    Implements IDisposable

    ''' <summary>
    ''' Setup for a Label Report
    ''' </summary>
    ''' <param name="MainDataSet">DataSet with report framework</param>
    ''' <param name="MainDataRow">DataRow being Setup</param>
    ''' <param name="FieldsDataSet">DataSet where user has selected fields</param>
    ''' <param name="WizardType">Wizard type: Employees, Entities, Customers, Vendors</param>
    ''' <param name="ViewGroupKey">What view group to show for the wizard report</param>
    ''' <param name="ReportKey">Report key</param>
    ''' <param name="Sort1Field">Name of the view group field on which to sort</param>
    ''' <param name="Sort2Field">Name of the view group field on which to sort</param>
    ''' <param name="Sort3Field">Name of the view group field on which to sort</param>
    ''' <param name="ColumnCount">Number of columns across the page</param>
    ''' <param name="LabelHeight">Height of each label in inches</param>
    ''' <param name="DetailFontControl">Font control to be used</param>
    ''' <returns>Updated results</returns>
    '''<MethodType>Addnew</MethodType>
    Public Function LabelWizardSetup(ByVal MainDataSet As DataSet, _
    ByVal MainDataRow As DataRow, _
    ByVal FieldsDataSet As DataSet, _
    ByVal WizardType As SU.LookUpValues.WizardTypes, _
    ByVal ViewGroupKey As Integer, _
    ByRef ReportKey As Integer, _
    ByVal Sort1Field As String, _
    ByVal Sort2Field As String, _
    ByVal Sort3Field As String, _
    ByVal ColumnCount As Integer, _
    ByVal LabelHeight As Decimal, _
    ByVal DetailFontControl As SuControlParent) _
    As UpdateResults

        ' **************************************************************************************************
        ' WizardType    Wizard typed passed
        '
        ' Legacy Field Types and Payroll field widths
        '   Text            15
        '   MultiText       60
        '   LongDate        11
        '   HoursMoneyUnits 10
        '   Boolean          1
        '   Integer          4
        ' **************************************************************************************************

        Dim Rwp As ReportWizard
        ' Width of one label column, in the same units as the detail margins read from
        ' MainDataSet.
        Dim ColumnWidth As Decimal
        Dim ViewGroupNumber As Integer
        ' Section name of the level that holds the label fields, for example "Group_03".
        Dim ParentViewGroupNumber As String
        Dim FieldNbrInGroup As Integer
        Dim TempDataTable As DataTable
        Dim SourceDataRow As DataRow
        Dim TargetDataRow As DataRow
        Dim DefinedFont As Font

        ' Declare a connection
        Dim SqlConnection As New SqlConnection(Me.ConnectionString)
        Dim SqlTransaction As SqlTransaction = Nothing

        ' The connection is created before the Try but opened only after the font step, so
        ' SqlTransaction stays Nothing if that step fails, and the Catch then skips the rollback.
        Try


            ' I did not determine if there was a preset ViewGroupNumber, I was going to allow the user to select
            ' this ViewGroup by means of a SearchList in the wizard.
            TempDataTable = MainDataSet.Tables(SU.Tables.vrpReportSectionDetails.ToString)
            ' With no font control, each section-detail row takes the page-number font settings
            ' from the first row of the first table, which must exist; font colour is not copied
            ' in this branch.
            If DetailFontControl Is Nothing Then
                For Col As Integer = 0 To TempDataTable.Rows.Count - 1
                    SourceDataRow = MainDataSet.Tables(0).Rows(0)
                    TargetDataRow = TempDataTable.Rows(Col)
                    TargetDataRow(SU.Fields.FieldFormatFontName.ToString) = SourceDataRow(SU.Fields.PageNumberFontName.ToString)
                    TargetDataRow(SU.Fields.FieldFormatFontSize.ToString) = SourceDataRow(SU.Fields.PageNumberFontSize.ToString)
                    TargetDataRow(SU.Fields.FieldFormatFontBold.ToString) = SourceDataRow(SU.Fields.PageNumberFontBold.ToString)
                    TargetDataRow(SU.Fields.FieldFormatFontItalic.ToString) = SourceDataRow(SU.Fields.PageNumberFontItalic.ToString)
                    TargetDataRow(SU.Fields.FieldFormatFontUnderline.ToString) = SourceDataRow(SU.Fields.PageNumberFontUnderline.ToString)
                    TargetDataRow(SU.Fields.FieldFormatFontStrikeout.ToString) = SourceDataRow(SU.Fields.PageNumberFontStrikeout.ToString)
                    SourceDataRow = Nothing
                Next Col
            Else
                For Col As Integer = 0 To TempDataTable.Rows.Count - 1
                    TargetDataRow = TempDataTable.Rows(Col)
                    ' The font control's font and fore colour are applied to every section-detail
                    ' row; the colour is stored as a 32-bit ARGB integer.
                    DefinedFont = DetailFontControl.TextBoxFontGet
                    TargetDataRow(SU.Fields.FieldFormatFontColor.ToString) = DetailFontControl.TextBoxForeColor.ToArgb
                    TargetDataRow(SU.Fields.FieldFormatFontName.ToString) = DefinedFont.Name
                    TargetDataRow(SU.Fields.FieldFormatFontSize.ToString) = DefinedFont.Size
                    TargetDataRow(SU.Fields.FieldFormatFontBold.ToString) = DefinedFont.Bold
                    TargetDataRow(SU.Fields.FieldFormatFontItalic.ToString) = DefinedFont.Italic
                    TargetDataRow(SU.Fields.FieldFormatFontUnderline.ToString) = DefinedFont.Underline
                    TargetDataRow(SU.Fields.FieldFormatFontStrikeout.ToString) = DefinedFont.Strikeout
                Next Col

            End If
            SqlConnection.Open()
            ' Everything from here to the commit runs on this serializable transaction, and the
            ' ReportWizard and both save calls share it.
            SqlTransaction = SqlConnection.BeginTransaction(IsolationLevel.Serializable)


            ' add can have the same DataSet with "multiple times" so check here
            With FieldsDataSet
                ' This dataset has no relationship
                If .Relations.Count = 0 Then
                    ' The relation is added only once because the same DataSet can arrive on
                    ' repeated calls, and adding a relation with the same name again would throw.
                    ' Relations.Add also creates a foreign-key constraint with cascade delete, so
                    ' deleting a wizard row below also deletes its field rows.
                    .Relations.Add(SU.Tables.vrwReportWizards.ToString & SU.Tables.vrwReportWizardFields.ToString, _
                        .Tables(SU.Tables.vrwReportWizards.ToString).Columns(SU.Fields.ReportWizardSectionKey.ToString), _
                        .Tables(SU.Tables.vrwReportWizardFields.ToString).Columns(SU.Fields.ReportWizardSectionKey.ToString))
                End If
            End With

            ' Remove any data previously saved
            Dim TempDataView As New DataView(FieldsDataSet.Tables(SU.Tables.vrwReportWizards.ToString))
            ' A DataView shows only current rows by default, so each deleted row leaves the view
            ' and Count shrinks until the loop ends; rows that were only added are removed
            ' outright.
            While TempDataView.Count <> 0
                TempDataView(0).Row.Delete()
            End While
            TempDataView.Dispose()

            ' Add Detail Group to Level 1
            ViewGroupNumber = 0
            ' With no sort fields, no sort groups are added and the counter jumps to 2, so the
            ' label level becomes group 3. Otherwise the three sort fields are passed in order,
            ' empty ones included.
            If Sort1Field = "" And Sort2Field = "" And Sort3Field = "" Then
                ViewGroupNumber = 2
            Else
                WizardAddGroupRow(FieldsDataSet, Sort1Field, ViewGroupNumber)
                WizardAddGroupRow(FieldsDataSet, Sort2Field, ViewGroupNumber)
                WizardAddGroupRow(FieldsDataSet, Sort3Field, ViewGroupNumber)
            End If


            ' Create report fields
            ViewGroupNumber += 1
            ' The increment makes the label level sit one past the last group number, so a value
            ' of 2 gives "Group_03".
            ParentViewGroupNumber = "Group_" & ViewGroupNumber.ToString("00")

            ' A column count below 1 is raised to 1, which also keeps the width division below
            ' from dividing by zero.
            If ColumnCount < 1 Then
                ColumnCount = 1
            End If

            ' Only an exact zero height becomes 1; negative heights pass through unchanged.
            If LabelHeight = 0 Then
                LabelHeight = 1
            End If

            ' Example: left and right margins of 0.25 with 3 columns give (8.5 - 0.5) / 3 =
            ' 2.6667, and subtracting 0.125 on the next line leaves a width of 2.5417.
            ColumnWidth = (8.5 - EVDEREL.EVDERELNumbers.DecimalValue(MainDataSet, SU.Fields.ReportSectionDetailLeftMargin.ToString) _
                - EVDEREL.EVDERELNumbers.DecimalValue(MainDataSet, SU.Fields.ReportSectionDetailRightMargin.ToString)) / ColumnCount
            ColumnWidth = ColumnWidth - 0.125D

            FieldNbrInGroup = 0

            ' Only the entity and vendor label types add a group here. Any other type leaves
            ' FieldNbrInGroup at 0 and adds no label level.
            Select Case WizardType
                Case SU.LookUpValues.WizardTypes.LabelEntity
                    FieldNbrInGroup = WizardAddGroupRow(FieldsDataSet, SU.Tables.vsuEntities.ToString & "." _
                        & SU.Fields.EntityKey.ToString, _
                        ParentViewGroupNumber, ViewGroupNumber, 0, _
                    SectionPropertys.SectionSuppressPrintingIfBlank, SectionPropertys.SectionNewPageBefore, _
                    LabelHeight, Nothing)


                Case SU.LookUpValues.WizardTypes.LabelVendors

                    FieldNbrInGroup = WizardAddGroupRow(FieldsDataSet, SU.Tables.vapVendors.ToString & "." _
                        & SU.Fields.VendorKey.ToString, _
                        ParentViewGroupNumber, ViewGroupNumber, 0, _
                    SectionPropertys.SectionSuppressPrintingIfBlank, SectionPropertys.SectionNewPageBefore, _
                    LabelHeight, Nothing)

            End Select
            ' The wizard type is stored on the main row so it is saved by suWizardsSave below.
            With MainDataRow
                .Item(SU.Fields.ReportWizardType.ToString) = WizardType
                .Item(SU.Fields.ReportSectionDetailTotalSuppress.ToString) = False
                .Item(SU.Fields.ReportPropertyColumnHeadings.ToString) = True
            End With

            ' Create a copy of the fields so that if we allow a custom add fields we can save the setup properly
            Dim ReportWizardFieldsCopy As DataSet = FieldsDataSet.Copy

            ' Detail is the end of group 1
            Select Case WizardType
                ' From here on, rows go only into the copy, so the detail section, address field
                ' and reference groups reach the report definition but are not written back by
                ' suWizardSectionsSave.
                Case SU.LookUpValues.WizardTypes.LabelEntity
                    ' Add report groups
                    WizardAddGroupRow(ReportWizardFieldsCopy, "", "Detail", 255, 0, _
                        SectionPropertys.SectionSuppressPrintingIfBlank, _
                        SectionPropertys.SectionSuppressPrintingIfBlank, Nothing, Nothing)


                    ' Entity labels print the address block that includes the personal name. The
                    ' field goes into the label level at position FieldNbrInGroup, with the column
                    ' width computed above.
                    WizardAddField(ReportWizardFieldsCopy.Tables(SU.Tables.vrwReportWizardFields.ToString), _
                        SU.Tables.vsuAddressBlocks.ToString & "." & SU.Fields.AddressWithPersonalName.ToString, _
                        "", ColumnWidth, ParentViewGroupNumber, 1, FieldNbrInGroup, _
                        False, True, SU.LookUpValues.SummaryFunctions.Disabled, 0, 0, Nothing, "")

                Case SU.LookUpValues.WizardTypes.LabelVendors
                    ' Add report groups
                    WizardAddGroupRow(ReportWizardFieldsCopy, "", "Detail", 255, 0, _
                        SectionPropertys.SectionSuppressPrintingIfBlank, _
                        SectionPropertys.SectionSuppressPrintingIfBlank, Nothing, Nothing)


                    ' Vendor labels use the address block that includes the legal business name
                    ' instead; apart from that, the layout matches the entity case.
                    WizardAddField(ReportWizardFieldsCopy.Tables(SU.Tables.vrwReportWizardFields.ToString), _
                        SU.Tables.vsuAddressBlocks.ToString & "." & SU.Fields.AddressWithLegalBusinessName.ToString, _
                        "", ColumnWidth, ParentViewGroupNumber, 1, FieldNbrInGroup, _
                        False, True, SU.LookUpValues.SummaryFunctions.Disabled, 0, 0, Nothing, "")

            End Select

            ' We use this information in the custom screens to show the user the same wizard with the 
            ' same selection

            If Sort1Field = "" And Sort2Field = "" And Sort3Field = "" Then
                ' Labels are sorted by reference number so save this for re-population
                ' This is saved in the first field of the column.
                Select Case WizardType
                    ' Without user sort fields, labels are grouped by reference number under
                    ' Group_01_01, then a second key under Group_01_02, then a name-with-ID group
                    ' as Group_02.
                    Case SU.LookUpValues.WizardTypes.LabelEntity
                        WizardAddGroupRow(ReportWizardFieldsCopy, SU.Tables.vprLabelReferences _
                            .ToString & "." & SU.Fields.ReferenceNumber.ToString, "Group_01_01", 1, 1, _
                            SectionPropertys.SectionSuppressPrintingIfBlank, SectionPropertys.SectionSuppressPrintingIfBlank, _
                            Nothing, Nothing)


                        WizardAddGroupRow(ReportWizardFieldsCopy, SU.Tables.vprEmployeeSorts.ToString & "." _
                            & SU.Fields.NoSortGroupID.ToString, "Group_01_02", 1, 2, _
                            SectionPropertys.SectionSuppressPrintingIfBlank, SectionPropertys.SectionSuppressPrintingIfBlank, _
                            Nothing, Nothing)
                        WizardAddGroupRow(ReportWizardFieldsCopy, SU.Tables.vsuEntities.ToString & "." & _
                            SU.Fields.NameLastFirstLegalBusinessID.ToString, "Group_02", 2, 0, _
                            SectionPropertys.SectionSuppressPrintingIfBlank, SectionPropertys.SectionSuppressPrintingIfBlank, _
                            Nothing, Nothing)

                    ' The vendor variant uses the vendor label references, the vendor group ID and
                    ' the legal-business-first vendor name as its three levels.
                    Case SU.LookUpValues.WizardTypes.LabelVendors
                        WizardAddGroupRow(ReportWizardFieldsCopy, SU.Tables.vapLabelReferences.ToString & "." _
                            & SU.Fields.ReferenceNumber.ToString, "Group_01_01", 1, 1, _
                        SectionPropertys.SectionSuppressPrintingIfBlank, SectionPropertys.SectionSuppressPrintingIfBlank, _
                         Nothing, Nothing)

                        WizardAddGroupRow(ReportWizardFieldsCopy, SU.Tables.vapVendorsVendorGroups.ToString & "." _
                                                       & SU.Fields.VendorGroupID.ToString, "Group_01_02", 1, 2, _
                        SectionPropertys.SectionSuppressPrintingIfBlank, SectionPropertys.SectionSuppressPrintingIfBlank, _
                         Nothing, Nothing)

                        WizardAddGroupRow(ReportWizardFieldsCopy, SU.Tables.vapVendors.ToString & "." _
                                                       & SU.Fields.NameLegalBusinessLastFirstID.ToString, "Group_02", 2, 0, _
                        SectionPropertys.SectionSuppressPrintingIfBlank, SectionPropertys.SectionSuppressPrintingIfBlank, _
                         Nothing, Nothing)

                End Select
            End If

            ' AcceptChanges marks every row in the copy as unchanged and drops the rows deleted
            ' earlier, so ReportWizard sees only the current layout.
            ReportWizardFieldsCopy.AcceptChanges()
            ' Create a new object to create the report definition
            Rwp = New ReportWizard(ReportKey, ViewGroupKey, WizardType, MainDataSet, ReportWizardFieldsCopy, _
                False, ColumnCount, SqlTransaction, SqlConnection, RWReportTypes.Label)
            ' ReportKey is passed ByRef, so the caller receives the key returned by CreateReport.
            ReportKey = Rwp.CreateReport

            ' The copy is disposed here, so ReportWizard must be finished with it once
            ' CreateReport has returned.
            ReportWizardFieldsCopy.Dispose()

            ' Add report wizard row which should have been created
            With MainDataRow
                ' A wizard key already on the main row is kept, so running the wizard again on a
                ' saved report does not relink it.
                If .Item(SU.Fields.ReportWizardKey.ToString) Is DBNull.Value Then
                    .Item(SU.Fields.ReportWizardKey.ToString) = ReportKey
                End If
            End With

            ' The sections are saved only if the wizard row saved without error, and the key they
            ' are saved against is the one CreateReport returned.
            LabelWizardSetup = suWizardsSave(MainDataSet, SqlTransaction, SqlConnection)
            If LabelWizardSetup.ErrorNumber = 0 Then
                LabelWizardSetup = suWizardSectionsSave(FieldsDataSet, ReportKey, _
                    SqlTransaction, SqlConnection)
            End If
            ' Any nonzero error number from either save rolls back the whole transaction,
            ' including the rows CreateReport wrote.
            If LabelWizardSetup.ErrorNumber = 0 Then
                SqlTransaction.Commit()
            Else
                SqlTransaction.Rollback()
            End If

        Catch ErrorObject As Exception

            ' An exception becomes the returned UpdateResults instead of propagating to the
            ' caller.
            LabelWizardSetup = SystemExceptionMessage(ErrorObject)
            If Not SqlTransaction Is Nothing Then
                SqlTransaction.Rollback()
            End If

        Finally
            ' The connection is closed whether the method committed, rolled back or failed before
            ' it was opened, and it is then disposed.
            If Not SqlConnection Is Nothing Then
                If SqlConnection.State <> ConnectionState.Closed Then
                    SqlConnection.Close()
                End If
            End If
            SqlConnection.Dispose()
        End Try


    End Function

End Class
