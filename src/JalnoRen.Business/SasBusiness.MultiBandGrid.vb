' Binds the multi-band (parent/child) grids to the edit DataSet and supplies the grid's shared
' appearances, value lists and entity-ID validation. SetMultiBandGrid adds DataRelations to the
' edit DataSet once, binds the grid and sets its sort and expansion display. It seeds default
' section rows for the SectionField table first when needed. The ValueListAdd and
' FontAppearanceAdd helpers reuse grid-level objects by name, so repeated calls share one list or
' appearance. The ValidateEntityCells overloads go from the interface entry to a per-grid loop to
' a per-row check, with a flag passed ByRef that collects the grid-wide result. Option Compare
' Text makes every =, <> and > comparison on strings here ignore case, including the form-name
' Select Case tests.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Reflection
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable


    ''' <summary>
    ''' Chooses the relation layout from the grid's DataTableName; a table name not listed leaves
    ''' the grid unbound. Nothing is done once the owning form has begun closing. Any exception,
    ''' including a constraint failure when a relation is added, is logged and not rethrown.
    ''' </summary>
    Friend Overridable Sub SetMultiBandGrid(ByVal suGrid1 As SuGrid, ByVal suDataControl1 As SuDataControl)
        Dim ds As DataSet
        Dim FirstLoad As Boolean
        Dim TaxRow As DataRow
        Dim FoundAt As Integer

        Try
            If Not suGrid1.SasForm Is Nothing Then
                If suGrid1.SasForm.FormIsClosing Then
                    Return
                End If
            End If
            With suGrid1
                ' Entity Options puts in parent/child layout.
                Select Case .DataTableName
                    Case SU.Tables.Entity
                        ' Relations are added only when the DataSet has none at all, so later
                        ' calls reuse them. Relations.Add with two columns also creates a unique
                        ' constraint on the parent column and a foreign key on the child, so the
                        ' parent values must be unique or the add fails and is logged.
                        If suDataControl1.EditDataSet.Relations.Count = 0 Then
                            suDataControl1.EditDataSet.Relations.Add(suDataControl1.EditDataSet.Tables(SU.Tables.Entity.ToString).Columns(SU.Fields.EntityKey.ToString), suDataControl1.EditDataSet.Tables(SU.Tables.EntityAddress.ToString).Columns(SU.Fields.EntityKey.ToString))
                            suDataControl1.EditDataSet.Relations.Add(suDataControl1.EditDataSet.Tables(SU.Tables.EntityAddress.ToString).Columns(SU.Fields.LocationID.ToString), suDataControl1.EditDataSet.Tables(SU.Tables.Location.ToString).Columns(SU.Fields.LocationNumber.ToString))
                            suDataControl1.EditDataSet.Relations.Add(suDataControl1.EditDataSet.Tables(SU.Tables.EntityAddress.ToString).Columns(SU.Fields.LocationID.ToString), suDataControl1.EditDataSet.Tables(SU.Tables.EntityEmployeeBenefitPlan.ToString).Columns(SU.Fields.LocationID.ToString))
                        End If
                        .SetDataSource(suDataControl1.EditDataSet)
                        ' Lets pending window messages run after binding and before the child-row
                        ' setup and sort changes below.
                        Application.DoEvents()
                        SetGridChildRows(suGrid1)
                        .ColumnSort(1, Infragistics.Win.UltraWinGrid.SortIndicator.None)
                        .DisplayLayout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand
                    Case SU.Tables.Taxability
                        Dim ds1 As DataSet = suDataControl1.EditDataSet
                        Dim dv2 As DataView = New DataView(ds1.Tables(SU.Tables.Entity.ToString))
                        ' With no Entity rows there is nothing to group taxability under, so the
                        ' grid is left unbound.
                        If dv2.Count = 0 Then
                            Return
                        End If
                        Dim dv3 As DataView = New DataView(ds1.Tables(SU.Tables.TaxStateCode.ToString))
                        Dim dv1 As DataView = New DataView(ds1.Tables(SU.Tables.Taxability.ToString))
                        If ds1.Relations.Count = 0 Then
                            ds1.Relations.Add(ds1.Tables(SU.Tables.Entity.ToString).Columns(SU.Fields.StateCode.ToString), ds1.Tables(SU.Tables.TaxStateCode.ToString).Columns(SU.Fields.CategoryID.ToString))
                            ' Composite relation: a Taxability row is a child of the TaxStateCode
                            ' row with the same TaxStateCodeID and EntityKey pair.
                            ds1.Relations.Add(New DataColumn() {ds1.Tables(SU.Tables.TaxStateCode.ToString).Columns(SU.Fields.TaxStateCodeID.ToString), ds1.Tables(SU.Tables.TaxStateCode.ToString).Columns(SU.Fields.EntityKey.ToString)}, _
                                              New DataColumn() {ds1.Tables(SU.Tables.Taxability.ToString).Columns(SU.Fields.TaxStateCodeID.ToString), ds1.Tables(SU.Tables.Taxability.ToString).Columns(SU.Fields.EntityKey.ToString)})
                        End If

                        .SetDataSource(ds1)
                        Application.DoEvents()
                        SetGridChildRows(suGrid1)
                        .ColumnSort(1, Infragistics.Win.UltraWinGrid.SortIndicator.None)
                        .DisplayLayout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand
                    Case SU.Tables.SectionField
                        Dim DvSectionDefinition As New DataView
                        DvSectionDefinition.Table = suDataControl1.EditDataSet.Tables(SU.Tables.SectionField.ToString)
                        ' The view is sorted by SectionName so the Find below can look up a
                        ' section by its name.
                        DvSectionDefinition.Sort = SU.Fields.SectionName.ToString
                        TaxRow = Nothing
                        FirstLoad = False
                        ' FirstLoad decides whether a Detail section must exist. It is set for the
                        ' interactive and W4 forms and for any form not listed, but not for the W3
                        ' and W3c wizards.
                        Select Case suGrid1.SasForm.Name
                            Case SU.Forms.SasInteractive.ToString, SU.Forms.W4Wizard.ToString, SU.Forms.W3Wizard.ToString, SU.Forms.W3cWizard.ToString
                                If (suGrid1.SasForm.Name = SU.Forms.SasInteractive.ToString Or suGrid1.SasForm.Name = SU.Forms.W4Wizard.ToString) Then
                                    FirstLoad = True
                                End If
                                ' Default section rows are seeded only into an empty SectionField
                                ' table, so existing layouts are left alone.
                                If DvSectionDefinition.Count = 0 Then
                                    ' Create the parent and child rows.
                                    If suGrid1.SasForm.Name <> SU.Forms.W4Wizard.ToString Then
                                        ' Every form in this branch except the W4 wizard starts
                                        ' with a StubHeading row, which is kept in TaxRow for the
                                        ' renames below.
                                        TaxRow = WizardAddGroupRow(suDataControl1.EditDataSet, "", "", "StubHeading", 0, 0, SU.LookUpValues.SectionPropertys.SectionType_LeftRight, SU.LookUpValues.SectionPropertys.Footer, False, False, Nothing, Nothing, 0, 0, SU.LookUpValues.SortOrders.Ascending, -1)
                                    End If
                                    Select Case suGrid1.SasForm.Name
                                        Case SU.Forms.SasInteractive.ToString, SU.Forms.W4Wizard.ToString
                                            TaxRow = WizardAddGroupRow(suDataControl1.EditDataSet, "vglCheckDetails.InvoiceNumber", "Invoice Number", "Group_01", 1, 0, SU.LookUpValues.SectionPropertys.Header, SU.LookUpValues.SectionPropertys.Footer, False, False, Nothing, Nothing, 0, 0, SU.LookUpValues.SortOrders.Ascending, -2)
                                        Case SU.Forms.W3Wizard.ToString
                                            ' TaxRow still holds the StubHeading row from above,
                                            ' so this sets that row's column name before TaxRow is
                                            ' reused for the next added row.
                                            TaxRow(SU.Fields.ColumnName.ToString) = "Stub Heading"
                                            TaxRow = WizardAddGroupRow(suDataControl1.EditDataSet, "", "Stub Wages", "StubWages", 1, 0, SU.LookUpValues.SectionPropertys.Header, SU.LookUpValues.SectionPropertys.SectionType_LeftRight, False, False, Nothing, Nothing, 0, 0, SU.LookUpValues.SortOrders.Ascending, -2)
                                            TaxRow = WizardAddGroupRow(suDataControl1.EditDataSet, "", "Stub Deductions", "StubDeductions", 2, 0, SU.LookUpValues.SectionPropertys.Header, SU.LookUpValues.SectionPropertys.SectionType_LeftRight, False, False, Nothing, Nothing, 0, 0, SU.LookUpValues.SortOrders.Ascending, -3)
                                        Case SU.Forms.W3cWizard.ToString
                                            TaxRow(SU.Fields.ColumnName.ToString) = "Stub Heading"
                                            TaxRow = WizardAddGroupRow(suDataControl1.EditDataSet, "", "Stub Detail", "StubDetail", 1, 0, SU.LookUpValues.SectionPropertys.Header, SU.LookUpValues.SectionPropertys.SectionType_LeftRight, False, False, Nothing, Nothing, 0, 0, SU.LookUpValues.SortOrders.Ascending, -2)
                                    End Select
                                End If
                            Case Else
                                FirstLoad = True
                        End Select

                        If FirstLoad Then
                            ' Find matches on the SectionName sort key, so this checks for a
                            ' section named after ActiveReports' Detail section type; a negative
                            ' result means none exists and one is added.
                            FoundAt = DvSectionDefinition.Find(DataDynamics.ActiveReports.SectionType.Detail.ToString)
                            If FoundAt < 0 Then
                                WizardAddGroupRow(suDataControl1.EditDataSet, "", "", DataDynamics.ActiveReports.SectionType.Detail.ToString, 255, 0, SU.LookUpValues.SectionPropertys.Header, SU.LookUpValues.SectionPropertys.Footer, False, False, Nothing, Nothing, 0, 0, SU.LookUpValues.SortOrders.Ascending, 0)
                            End If
                        End If

                        ' Reads the DataSet again after the wizard rows above have been added to
                        ' it, and relates SectionField to SectionDefinition by
                        ' SectionDefinitionID.
                        ds = suDataControl1.EditDataSet
                        If ds.Relations.Count = 0 Then
                            ds.Relations.Add(ds.Tables(SU.Tables.SectionField.ToString).Columns(SU.Fields.SectionDefinitionID.ToString), ds.Tables(SU.Tables.SectionDefinition.ToString).Columns(SU.Fields.SectionDefinitionID.ToString))
                        End If

                        .SetDataSource(ds)
                        .DisplayLayout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand
                        ' Sorts first by SectionType and then by ColumnNumber; the last argument
                        ' gives each column's place in the sort order.
                        .ColumnSortIndicator(SU.Fields.SectionType.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, 0)
                        .ColumnSortIndicator(SU.Fields.ColumnNumber.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, 1)
                End Select

            End With
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Finds or creates a named appearance on the grid layout and overwrites its font settings.
    ''' Callers sharing a name therefore share one appearance, and the last call wins. It returns
    ''' Nothing only if the exception happens before the appearance is fetched or added; otherwise
    ''' the appearance is returned even if a later font setting failed.
    ''' </summary>
    Friend Function FontAppearanceAdd(ByRef suGrid1 As SuGrid, ByVal AppearanceName As String, ByVal FontDataName As String, _
                                      ByVal FontBold As Infragistics.Win.DefaultableBoolean, _
                                      ByVal FontItalics As Infragistics.Win.DefaultableBoolean, ByVal FontUnderline As Infragistics.Win.DefaultableBoolean, _
                                      ByVal FontStrikeout As Infragistics.Win.DefaultableBoolean, ByVal SizeInPoints As Single) As Infragistics.Win.Appearance
        Dim apFont As Infragistics.Win.Appearance = Nothing
        Try
            If suGrid1.DisplayLayout.Appearances.Exists(AppearanceName) = True Then
                apFont = suGrid1.DisplayLayout.Appearances(AppearanceName)
            Else
                apFont = suGrid1.DisplayLayout.Appearances.Add(AppearanceName)
            End If
            apFont.FontData.Name = FontDataName
            apFont.FontData.Bold = FontBold
            apFont.FontData.Italic = FontItalics
            apFont.FontData.Underline = FontUnderline
            apFont.FontData.Strikeout = FontStrikeout
            apFont.FontData.SizeInPoints = SizeInPoints
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return apFont
    End Function

    ''' <summary>
    ''' Builds a lookup through LookupProcedure, which also fills the SQL parameters, and runs it
    ''' with GetDataRow. It returns False without querying when the lookup code or the trimmed cell
    ''' text is empty. Otherwise it returns True when a row comes back and False when none does.
    ''' </summary>
    Friend Overridable Function LookupIDColumn(ByVal suGrid1 As SasControls.SuGrid, _
                                               ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Dim NewDataRow As DataRow
        Dim sp() As SqlParameter
        Dim cantFind As Boolean

        Dim TheID As String = suGridCell.Text.Trim
        sp = Nothing
        Dim LookupCode As String = LookupProcedure(suGrid1, suGridCell, sp, Nothing)
        If LookupCode = "" Or TheID = "" Then
            Return False
        End If
        NewDataRow = GetDataRow(LookupCode, sp)
        cantFind = True
        If NewDataRow Is Nothing Then
            cantFind = False
        End If
        Return cantFind

    End Function

    ''' <summary>
    ''' The list name is also the filter: a state row is added only when its StateCode occurs
    ''' anywhere inside ListValues. For example, ListValues "NY,CA" yields items for NY and CA,
    ''' keyed by StateCodeID and shown by description. An existing list with that name is returned
    ''' unchanged, without filtering or a blank item being added again.
    ''' </summary>
    Friend Function ValueListAdd(ByRef suGrid1 As SasControls.SuGrid, ByVal dv As DataView, _
                                      ByVal ListValues As String, ByVal AddBlank As Boolean) As Infragistics.Win.ValueList
        Dim vList As Infragistics.Win.ValueList
        Dim i As Integer

        If suGrid1.DisplayLayout.ValueLists.Exists(ListValues) Then
            vList = suGrid1.DisplayLayout.ValueLists(ListValues)
        Else
            vList = suGrid1.DisplayLayout.ValueLists.Add(ListValues)

            If AddBlank Then
                vList.ValueListItems.Add(DBNull.Value, "")
            End If

            ' Setting Sort changes the caller's DataView as well, so the items, and that view,
            ' come out in description order.
            dv.Sort = SU.Fields.StateCodeDescription.ToString
            For i = 0 To dv.Count - 1
                ' String.IndexOf is not affected by Option Compare Text, so this match is
                ' case-sensitive and also accepts partial matches.
                If ListValues.IndexOf(dv(i)(SU.Fields.StateCode.ToString).ToString) >= 0 Then
                    vList.ValueListItems.Add(dv(i)(SU.Fields.StateCodeID.ToString), dv(i)(SU.Fields.StateCodeDescription.ToString).ToString)
                End If
            Next
        End If
        Return vList
    End Function

    ''' <summary>
    ''' Builds a list named ListName from every row of dv, using KeyField as the stored value and
    ''' DescriptionField as the display text, with an optional leading blank item whose value is
    ''' DBNull. If the name already exists, that list is returned as is.
    ''' </summary>
    Friend Function ValueListAdd(ByRef suGrid1 As SuGrid, ByVal dv As DataView, ByVal ListName As String, _
                                 ByVal KeyField As String, ByVal DescriptionField As String, ByVal AddBlank As Boolean) As ValueList
        Dim vList As ValueList = Nothing
        Try
            If Not suGrid1.DisplayLayout.ValueLists.Exists(ListName) Then
                vList = suGrid1.DisplayLayout.ValueLists.Add(ListName)
                If AddBlank Then
                    vList.ValueListItems.Add(DBNull.Value, "")
                End If
                Dim i As Integer
                For i = 0 To dv.Count - 1
                    vList.ValueListItems.Add(dv(i)(KeyField), dv(i)(DescriptionField).ToString)
                Next
            Else
                vList = suGrid1.DisplayLayout.ValueLists(ListName)
            End If
        Catch ex As Exception
            ' While the form is closing, the error is not logged and the list is returned as far
            ' as it was filled, or Nothing.
            If Not suGrid1.SasForm Is Nothing AndAlso suGrid1.SasForm.FormIsClosing Then
                Return vList
            End If
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return vList
    End Function

    ''' <summary>
    ''' Controls that are not SuGrid are treated as valid, so only grids are checked.
    ''' </summary>
    Public Function ValidateEntityCells(ByVal GridControl As ISasControls) As Boolean Implements IBusiness.ValidateEntityCells
        If TypeOf GridControl Is SuGrid Then
            Return ValidateEntityCells(DirectCast(GridControl, SuGrid))
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks every row even after one fails, since the ByRef flag only ever goes from True to
    ''' False. Grid validation is switched off during the loop so the cell changes made by the row
    ''' checks do not start validation again. An exception stops the loop, and the result found so
    ''' far is returned.
    ''' </summary>
    Protected Overridable Function ValidateEntityCells(ByVal suGrid1 As SuGrid) As Boolean
        Dim row As UltraGridRow
        Dim DoValidate As Boolean
        Dim DataIsValid As Boolean
        Dim bolValidateEmployeeID As Boolean
        Dim bolValidateEntityID As Boolean
        Dim bolValidateFederalID As Boolean
        Dim bolSocialSecurityNumber As Boolean
        Dim bolValidateLegalBusinessName As Boolean
        Dim bolLastFirst As Boolean

        ' Keeps the caller's setting so Finally can turn validation back on only if it was on
        ' before.
        DoValidate = suGrid1.DoValidate
        DataIsValid = True

        Try
            suGrid1.DoValidate = False
            ' Get the entity ID processing.
            bolValidateFederalID = suGrid1.Imported(SU.Fields.FederalID.ToString)
            bolSocialSecurityNumber = suGrid1.Imported(SU.Fields.SocialSecurityNumber.ToString)
            bolValidateEntityID = suGrid1.Imported(SU.Fields.EntityID.ToString)
            bolValidateEmployeeID = suGrid1.Imported(SU.Fields.EmployeeID.ToString)
            bolValidateLegalBusinessName = suGrid1.Imported(SU.Fields.LegalBusinessName.ToString)
            ' The plain And runs both Imported calls. The name check applies only when both
            ' LastName and FirstName are imported.
            bolLastFirst = (suGrid1.Imported(SU.Fields.LastName.ToString) And suGrid1.Imported(SU.Fields.FirstName.ToString))

            ' When the grid has an EmployeeID column, the business-name fallback is not used.
            If bolValidateLegalBusinessName AndAlso (suGrid1.ColumnExists(SU.Fields.EmployeeID.ToString)) Then
                bolValidateLegalBusinessName = False
            End If

            For Each row In suGrid1.Rows
                ValidateEntityCells(suGrid1, row, bolValidateEmployeeID, bolValidateEntityID, bolValidateFederalID, bolSocialSecurityNumber, bolValidateLegalBusinessName, bolLastFirst, DataIsValid)
            Next
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            If DoValidate Then
                suGrid1.DoValidate = True
            End If
        End Try
        Return DataIsValid
    End Function

    ''' <summary>
    ''' Decides one row's ID validity. The overridable row check runs first, and then an imported
    ''' EmployeeID (or, failing that, EntityID) replaces its result. The FederalID, SSN,
    ''' business-name and last-name lookups run in that order, each only while the row is still
    ''' invalid and its cell text is not empty. If an exception is logged before the result is set,
    ''' the function returns False.
    ''' </summary>
    Protected Overridable Function ValidateEntityCells(ByVal suGrid1 As SuGrid, ByVal Row As UltraGridRow, ByVal bolValidateEmployeeID As Boolean, _
                                                       ByVal bolValidateEntityID As Boolean, ByVal bolValidateFederalID As Boolean, _
                                                       ByVal bolSocialSecurityNumber As Boolean, ByVal bolValidateLegalBusinessName As Boolean, _
                                                       ByVal bolLastFirst As Boolean, ByRef bolDataIsValid As Boolean) As Boolean
        Dim bolIDIsValid As Boolean
        Try
            ' In this class the two-argument check always gives False, so here validity comes only
            ' from the ID checks that follow; a subclass may return True.
            bolIDIsValid = ValidateEntityCells(suGrid1, Row)

            If bolValidateEmployeeID Then
                ' When EmployeeID is imported, its check decides and EntityID is not checked at
                ' all.
                bolIDIsValid = ValidateControl(suGrid1, Row.Cells(SU.Fields.EmployeeID.ToString))
            ElseIf bolValidateEntityID Then
                bolIDIsValid = ValidateControl(suGrid1, Row.Cells(SU.Fields.EntityID.ToString))
            End If

            ' If we are validating the FederalID then now check it.
            If bolValidateFederalID And Not bolIDIsValid AndAlso Row.Cells(SU.Fields.FederalID.ToString).Text > "" Then
                ' The third argument is True when the column is not marked required. For example,
                ' an invalid EmployeeID with FederalID imported and filled in lets the FederalID
                ' lookup decide the row.
                bolIDIsValid = ValidateControlLookup(suGrid1, Row.Cells(SU.Fields.FederalID.ToString), Not suGrid1.ColumnRequired(SU.Fields.FederalID.ToString, False))
            End If

            ' If we are validating the SocialSecurityNumber then now check it.
            If bolSocialSecurityNumber And Not bolIDIsValid AndAlso Row.Cells(SU.Fields.SocialSecurityNumber.ToString).Text > "" Then
                bolIDIsValid = ValidateControlLookup(suGrid1, Row.Cells(SU.Fields.SocialSecurityNumber.ToString), Not suGrid1.ColumnRequired(SU.Fields.SocialSecurityNumber.ToString, False))
            End If

            ' If we are validating the LegalBusinessName then now check it.
            If bolValidateLegalBusinessName And Not bolIDIsValid AndAlso Row.Cells(SU.Fields.LegalBusinessName.ToString).Text > "" Then
                bolIDIsValid = ValidateControlLookup(suGrid1, Row.Cells(SU.Fields.LegalBusinessName.ToString), Not suGrid1.ColumnRequired(SU.Fields.LegalBusinessName.ToString, False))
            End If

            ' If we are validating the Last/First then now check it.
            If bolLastFirst And Not bolIDIsValid AndAlso Row.Cells(SU.Fields.LastName.ToString).Text > "" Then
                bolIDIsValid = ValidateControlLookup(suGrid1, Row.Cells(SU.Fields.LastName.ToString), Not suGrid1.ColumnRequired(SU.Fields.LastName.ToString, False))
            End If

            ' Clear the ID Error.
            If bolIDIsValid Then
                If bolLastFirst Then
                    suGrid1.ValidationChange(Row, SU.Fields.LastName.ToString, "", SasControls.ValidationCodes.Clear)
                    suGrid1.ValidationChange(Row, SU.Fields.FirstName.ToString, "", SasControls.ValidationCodes.Clear)
                End If
                If bolValidateFederalID Then
                    suGrid1.ValidationChange(Row, SU.Fields.FederalID.ToString, "", SasControls.ValidationCodes.Clear)
                End If
                If bolSocialSecurityNumber Then
                    suGrid1.ValidationChange(Row, SU.Fields.SocialSecurityNumber.ToString, "", SasControls.ValidationCodes.Clear)
                End If
                If bolValidateLegalBusinessName Then
                    suGrid1.ValidationChange(Row, SU.Fields.LegalBusinessName.ToString, "", SasControls.ValidationCodes.Clear)
                End If
            Else
                ' Set an error since the ID is not valid.
                suGrid1.ValidationChange(Row, SU.Fields.EntityID.ToString, "Invalid Data", SasControls.ValidationCodes.NotValid)
                ' Both ID columns are marked, whichever of them was checked, and the grid-wide
                ' flag is cleared so the caller returns False.
                suGrid1.ValidationChange(Row, SU.Fields.EmployeeID.ToString, "Invalid Data", SasControls.ValidationCodes.NotValid)
                bolDataIsValid = False
            End If
            ' Assigning to the function name sets the return value without leaving, so the Catch
            ' block can still run after it.
            ValidateEntityCells = bolIDIsValid
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Base row check that subclasses override; returning False makes the ID columns and fallback
    ''' lookups decide the row.
    ''' </summary>
    Protected Overridable Function ValidateEntityCells(ByVal suGrid1 As SuGrid, ByVal Row As UltraGridRow) As Boolean
        Return False
    End Function


End Class
