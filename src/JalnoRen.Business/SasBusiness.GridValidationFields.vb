' Given one grid cell, works out which field is the row's lookup key, which key and text fields to
' look up, and which reference fields to use, and hands all of them back through ByRef arguments.
' It first derives defaults from the column key: a column ending in Key yields matching ID and
' Description field names. A long Select Case on the column key then replaces those defaults with
' explicit mappings, some of which depend on the grid's table, its parent form or which columns
' the grid has. Option Compare Text makes the string = tests and the Select Case matches
' case-insensitive, but it does not affect EndsWith, Regex or Enum.Parse.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL
Imports Infragistics.Win.UltraWinEditors
Imports System.Text.RegularExpressions

Partial Public Class SasBusiness

#Region "Main modified 6.14.17"

#Region "Grids 2012"

    ''' <summary>
    ''' Callers pass the grid and the cell being checked, and get four results back by reference:
    ''' GridKeyField, ValidationKeyField, ValidationTextField and the ValidationReferenceField
    ''' array. GridKeyField and the array are reset on entry. ValidationKeyField and
    ''' ValidationTextField are overwritten only when a branch assigns them, so on some failure
    ''' paths the caller's incoming values survive. Because the method is Friend Overridable, a
    ''' derived class in the same assembly can replace the whole mapping.
    ''' </summary>
    Friend Overridable Sub GridValidationFields(ByVal suGrid1 As SuGrid, ByRef suGridCell As UltraGridCell, ByRef GridKeyField As SU.Fields, ByRef ValidationKeyField As SU.Fields, ByRef ValidationTextField As SU.Fields, ByRef ValidationReferenceField() As SU.Fields)
        Try
            ' CellText is the name that is later parsed as an SU.Fields member, and normally it is
            ' just the column key.
            Dim CellText As String = suGridCell.Column.Key
            ' On an import-value column, the field name is taken from the row instead: first the
            ' TextFieldName cell, and if that is empty or reads None in any case, the ComboBoxText
            ' cell. ImportValue does not end in Key, so this text only reaches the non-key branch
            ' below.
            If CellText = SU.Fields.ImportValue.ToString Then
                CellText = suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text
                If CellText = "" Or CellText = SU.Fields.None.ToString Then CellText = suGridCell.Row.Cells(SU.Fields.ComboBoxText.ToString).Text
            End If

            ' Reset first, so a column that nothing below matches returns None as its grid key and
            ' a one-element reference array holding the enum's default value. Stale values from
            ' the caller are not kept.
            GridKeyField = SU.Fields.None
            ReDim ValidationReferenceField(0)
            ' This inner handler silently swallows parse failures. Enum.Parse is case-sensitive
            ' and throws for a name that is not a member, and any assignment made before the
            ' failing parse stays in place. The explicit mappings below still run afterwards.
            Try
                ' EndsWith is a .NET call and stays case-sensitive despite Option Compare Text,
                ' which matches the case-sensitive Key$ pattern below. For a column named XKey,
                ' the key and grid key become XKey, the text field XID and the single reference
                ' XDescription, each only if that name exists in SU.Fields.
                If suGridCell.Column.Key.EndsWith("Key") Then
                    ValidationKeyField = CType([Enum].Parse(GetType(SU.Fields), CellText), SU.Fields)
                    GridKeyField = ValidationKeyField
                    ' The $ anchor replaces only a trailing Key, so a column named KeyCodeKey
                    ' becomes KeyCodeID, not IDCodeID.
                    ValidationTextField = CType([Enum].Parse(GetType(SU.Fields), Regex.Replace(suGridCell.Column.Key, "Key$", "ID")), SU.Fields)
                    ' If the ID parse above throws, this ReDim is skipped and the array from the
                    ' initial reset remains.
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = CType([Enum].Parse(GetType(SU.Fields), Regex.Replace(suGridCell.Column.Key, "Key$", "Description")), SU.Fields)
                Else
                    ' A non-key column has no separate key field at this point; the fallback at
                    ' the end of the method may copy GridKeyField into it later. The column's own
                    ' name, or the import text, becomes the text field when it parses.
                    ValidationKeyField = SU.Fields.None
                    ValidationTextField = CType([Enum].Parse(GetType(SU.Fields), CellText), SU.Fields)
                End If

            Catch ex As Exception
            End Try

            ' These explicit mappings override the derived defaults. Most cases pair a key column
            ' with its display column, so editing either one resolves to the same grid key and
            ' reference list. A column that no case matches keeps whatever the inner block
            ' produced.
            Select Case suGridCell.Column.Key
                Case SU.Fields.AccountKey.ToString, SU.Fields.AccountName.ToString
                    GridKeyField = SU.Fields.AccountName
                    ' ReDim without Preserve gives the caller a fresh array of the stated size, so
                    ' derived references are discarded rather than appended to.
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdChartofAccounts
                Case SU.Fields.BankName.ToString, SU.Fields.BankKey.ToString
                    GridKeyField = SU.Fields.BankKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.BO256
                ' Alias columns are checked against vendor data, so the key and text fields switch
                ' to VendorKey and VendorID instead of staying at alias names.
                Case SU.Fields.AliasKey.ToString, SU.Fields.aliasName.ToString
                    GridKeyField = SU.Fields.aliasName
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmVendors
                    ValidationKeyField = SU.Fields.VendorKey
                    ValidationTextField = SU.Fields.VendorID
                Case SU.Fields.cdInventoryAssetAccountKey.ToString, SU.Fields.cdInventoryAssetAccount.ToString
                    GridKeyField = SU.Fields.cdInventoryAssetAccount
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdChartofAccounts
                ' Only the grid key is set here, so the reference array is whatever the derived
                ' step or the reset left.
                Case SU.Fields.CodeTransactionEntryKey.ToString, SU.Fields.CodeTransactionEntry.ToString
                    GridKeyField = SU.Fields.CodeTransactionEntry
                Case SU.Fields.DepartmentKey.ToString, SU.Fields.Department.ToString
                    GridKeyField = SU.Fields.Department
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdDepartment
                Case SU.Fields.EducationKey.ToString, SU.Fields.Education.ToString
                    GridKeyField = SU.Fields.Education
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.BO326
                ' Employee name columns use the full name as grid key but are checked through
                ' EmployeeKey and EmployeeID.
                Case SU.Fields.EmployeeName.ToString, SU.Fields.EmployeeFullName.ToString
                    GridKeyField = SU.Fields.EmployeeFullName
                    ValidationKeyField = SU.Fields.EmployeeKey
                    ValidationTextField = SU.Fields.EmployeeID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.erEmployee
                Case SU.Fields.DivisionKey.ToString, SU.Fields.Division.ToString
                    GridKeyField = SU.Fields.Division
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdDivision
                Case SU.Fields.EmployeeID.ToString, SU.Fields.EmployeeKey.ToString
                    GridKeyField = SU.Fields.EmployeeKey
                    ValidationTextField = SU.Fields.EmployeeID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.erEmployee
                Case SU.Fields.ModuleItemKey.ToString, SU.Fields.ModuleItemID.ToString
                    GridKeyField = SU.Fields.ModuleItemID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.vmModuleItem
                Case SU.Fields.ModuleKey.ToString, SU.Fields.ModuleID.ToString
                    GridKeyField = SU.Fields.ModuleID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.vmModules
                ' Four source-document columns share this case: the first two choose
                ' SourceDocument as grid key, the other two SourceDocument2.
                Case SU.Fields.SourceDocumentKey.ToString, SU.Fields.SourceDocumentKey2.ToString, SU.Fields.SourceDocument.ToString, SU.Fields.SourceDocument2.ToString
                    If suGridCell.Column.Key = SU.Fields.SourceDocumentKey.ToString Or suGridCell.Column.Key = SU.Fields.SourceDocument.ToString Then
                        GridKeyField = SU.Fields.SourceDocument
                    Else
                        GridKeyField = SU.Fields.SourceDocument2
                    End If

                    ' What a source document points to depends on the grid's table: projects,
                    ' courses, employees or client invoices. Course tables get two reference
                    ' fields and client invoices three. For any other table nothing more is
                    ' assigned, so the key, text and reference values come from the derived step,
                    ' the reset or the final fallback.
                    Select Case suGrid1.DataTableName
                        Case SU.Tables.ProjectCharges
                            ValidationKeyField = SU.Fields.ProjectKey
                            ValidationTextField = SU.Fields.ProjectCode
                            ReDim ValidationReferenceField(0)
                            ValidationReferenceField(0) = SU.Fields.mdProject
                        Case SU.Tables.CourseSchedule
                            ValidationKeyField = SU.Fields.CourseKey
                            ValidationTextField = SU.Fields.CourseID
                            ReDim ValidationReferenceField(1)
                            ValidationReferenceField(0) = SU.Fields.BO326
                            ValidationReferenceField(1) = SU.Fields.cdCourse
                        Case SU.Tables.EmployeeExpenses
                            ValidationKeyField = SU.Fields.EmployeeKey
                            ValidationTextField = SU.Fields.EmployeeID
                            ReDim ValidationReferenceField(0)
                            ValidationReferenceField(0) = SU.Fields.erEmployee
                        Case SU.Tables.CourseAttendance
                            ValidationKeyField = SU.Fields.CourseKey
                            ValidationTextField = SU.Fields.CourseID
                            ReDim ValidationReferenceField(1)
                            ValidationReferenceField(0) = SU.Fields.BO326
                            ValidationReferenceField(1) = SU.Fields.cdCourse
                        Case SU.Tables.ClientInvoices
                            ValidationKeyField = SU.Fields.ClientKey
                            ValidationTextField = SU.Fields.ClientCode
                            ReDim ValidationReferenceField(2)
                            ValidationReferenceField(0) = SU.Fields.ClientName
                            ValidationReferenceField(1) = SU.Fields.LocationName
                            ValidationReferenceField(2) = SU.Fields.ClientID
                    End Select
                Case SU.Fields.ProjectCode.ToString, SU.Fields.ProjectKey.ToString
                    GridKeyField = SU.Fields.ProjectKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.mdProject
                Case SU.Fields.TransactionCodeID.ToString, SU.Fields.TransactionCodeKey.ToString
                    GridKeyField = SU.Fields.TransactionCodeKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdTransactionCode
                Case SU.Fields.PayToVendorID.ToString, SU.Fields.PayToVendorKey.ToString
                    ' Here the grid column and the lookup fields differ: GridKeyField keeps the
                    ' PayTo name, while the key and text fields are the plain vendor key and ID.
                    ValidationKeyField = SU.Fields.VendorKey
                    GridKeyField = SU.Fields.PayToVendorKey
                    ValidationTextField = SU.Fields.VendorID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmVendors
                Case SU.Fields.TermKey.ToString, SU.Fields.Term.ToString
                    GridKeyField = SU.Fields.Term
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdTerms
                ' ImportKey ends in Key, so the derived step has already run. This case only
                ' replaces the text field with ImportText and leaves the key and reference array
                ' as that step or the reset set them.
                Case SU.Fields.ImportKey.ToString
                    GridKeyField = SU.Fields.ImportKey
                    ValidationTextField = SU.Fields.ImportText
                Case SU.Fields.ListTypeKey.ToString, SU.Fields.ListType.ToString
                    GridKeyField = SU.Fields.ListType
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.vmListType
                Case SU.Fields.CustomerID.ToString, SU.Fields.CustomerKey.ToString
                    ' On the imports form, the grid key is the CustomerText column and the
                    ' validation key is ImportClientKey. Elsewhere, customer columns are checked
                    ' against ClientKey. Both paths then share the same two reference fields.
                    If suGrid1.ParentForm.Name = SU.Forms.frmImports.ToString Then
                        GridKeyField = SU.Fields.CustomerText
                        ValidationKeyField = SU.Fields.ImportClientKey
                    Else
                        GridKeyField = SU.Fields.CustomerKey
                        ValidationKeyField = SU.Fields.ClientKey
                    End If

                    ReDim ValidationReferenceField(1)
                    ValidationReferenceField(0) = SU.Fields.ClientName
                    ValidationReferenceField(1) = SU.Fields.LocationName
                Case SU.Fields.LineTypeKey.ToString, SU.Fields.LineTypeName.ToString
                    GridKeyField = SU.Fields.LineTypeName
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.vmLineType
                Case SU.Fields.ItemTypeKey.ToString, SU.Fields.ItemTypeID.ToString
                    GridKeyField = SU.Fields.ItemTypeID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.udeItemType
                Case SU.Fields.ClientCode.ToString, SU.Fields.ClientKey.ToString
                    GridKeyField = SU.Fields.ClientKey

                    ' The reference list depends on what the grid is bound to. A table named after
                    ' the client select or search procedure gets the single vmClients reference;
                    ' any other table gets three client columns.
                    Select Case suGrid1.DataView.Table.TableName
                        Case SU.Procedures.Select.Clients.ToString, SU.Procedures.Search.Clients.ToString
                            ReDim ValidationReferenceField(0)
                            ValidationReferenceField(0) = SU.Fields.vmClients
                        Case Else
                            ReDim ValidationReferenceField(2)
                            ValidationReferenceField(0) = SU.Fields.ClientID
                            ValidationReferenceField(1) = SU.Fields.ClientName
                            ValidationReferenceField(2) = SU.Fields.LocationName
                    End Select
                Case SU.Fields.ModuleReleaseVersionKey.ToString, SU.Fields.ModuleReleaseVersionReleaseVersion.ToString
                    GridKeyField = SU.Fields.ModuleReleaseVersionReleaseVersion
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.vmModuleReleaseVersion
                Case SU.Fields.BillToCustomerID.ToString, SU.Fields.BillToCustomerKey.ToString
                    GridKeyField = SU.Fields.BillToCustomerKey
                    ValidationTextField = SU.Fields.CustomerID
                    ValidationKeyField = SU.Fields.ClientKey
                    ReDim ValidationReferenceField(1)
                    ValidationReferenceField(0) = SU.Fields.ClientName
                    ValidationReferenceField(1) = SU.Fields.LocationName
                Case SU.Fields.CodeTaxType.ToString, SU.Fields.CodeTaxTypeKey.ToString
                    GridKeyField = SU.Fields.CodeTaxTypeKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdCodeTaxType
                Case SU.Fields.LocationKey.ToString, SU.Fields.Location.ToString
                    GridKeyField = SU.Fields.Location
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.bmLocation
                Case SU.Fields.CustomerName.ToString, SU.Fields.SalesOrderCustomerName.ToString
                    ' The key column the grid actually has decides the mapping. If it has neither
                    ' CustomerKey nor ClientKey, nothing is assigned here: GridKeyField stays None
                    ' from the reset, and the final fallback then leaves ValidationKeyField None
                    ' as well.
                    If suGrid1.ColumnExists(SU.Fields.CustomerKey.ToString) Then
                        GridKeyField = SU.Fields.CustomerKey
                        ValidationKeyField = SU.Fields.ClientKey
                        ReDim ValidationReferenceField(1)
                        ValidationReferenceField(0) = SU.Fields.ClientName
                        ValidationReferenceField(1) = SU.Fields.LocationName
                    ElseIf suGrid1.ColumnExists(SU.Fields.ClientKey.ToString) Then
                        GridKeyField = SU.Fields.ClientKey
                        ReDim ValidationReferenceField(2)
                        ValidationReferenceField(0) = SU.Fields.ClientID
                        ValidationReferenceField(1) = SU.Fields.ClientName
                        ValidationReferenceField(2) = SU.Fields.LocationName
                    End If
                Case SU.Fields.ShipViaCode.ToString, SU.Fields.ShipViaKey.ToString
                    GridKeyField = SU.Fields.ShipViaKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmShipVia
                ' SalesRepKey stays the grid column, but the lookup is against employee key, ID
                ' and data.
                Case SU.Fields.SalesRepKey.ToString
                    GridKeyField = SU.Fields.SalesRepKey
                    ValidationKeyField = SU.Fields.EmployeeKey
                    ValidationTextField = SU.Fields.EmployeeID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.erEmployee
                Case SU.Fields.EmployeePositionCodeKey.ToString, SU.Fields.EmployeePositionCode.ToString
                    GridKeyField = SU.Fields.EmployeePositionCode
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.pmEmployeePositionCode
                ' Only the grid key is chosen here. These names do not end in Key, so the
                ' reference array keeps the single default element from the reset.
                Case SU.Fields.LocationName.ToString, SU.Fields.ClientName.ToString
                    If suGrid1.ColumnExists(SU.Fields.CustomerKey.ToString) Then
                        GridKeyField = SU.Fields.CustomerKey
                    ElseIf suGrid1.ColumnExists(SU.Fields.ClientKey.ToString) Then
                        GridKeyField = SU.Fields.ClientKey
                    End If
                ' ClientID alone maps to ClientKey. The derived step has already made ClientID the
                ' text field if it parses, and the reference array is the reset one.
                Case SU.Fields.ClientID.ToString
                    GridKeyField = SU.Fields.ClientKey
                Case SU.Fields.OffsetAdjustmentCode.ToString, SU.Fields.OffsetAdjustmentCodeKey.ToString
                    ValidationKeyField = SU.Fields.AdjustmentCodeKey
                    GridKeyField = SU.Fields.OffsetAdjustmentCodeKey
                    ValidationTextField = SU.Fields.AdjustmentCode
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdTransactionCode
                ' The default ship-via column, and the alternate one below, keep their own grid
                ' keys but are checked against the plain ShipViaKey and ShipViaCode fields.
                Case SU.Fields.DefaultShipViaKey.ToString
                    ValidationKeyField = SU.Fields.ShipViaKey
                    GridKeyField = SU.Fields.DefaultShipViaKey
                    ValidationTextField = SU.Fields.ShipViaCode
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmShipVia
                ' Offset transaction codes use the ordinary TransactionCodeKey and
                ' TransactionCodeID for the lookup, while the grid key stays the offset column.
                Case SU.Fields.OffsetTransactionCodeID.ToString, SU.Fields.OffsetTransactionCodeKey.ToString
                    ValidationKeyField = SU.Fields.TransactionCodeKey
                    GridKeyField = SU.Fields.OffsetTransactionCodeKey
                    ValidationTextField = SU.Fields.TransactionCodeID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdTransactionCode
                Case SU.Fields.AlternateShipViaKey.ToString
                    ValidationKeyField = SU.Fields.ShipViaKey
                    GridKeyField = SU.Fields.AlternateShipViaKey
                    ValidationTextField = SU.Fields.ShipViaCode
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmShipVia
                Case SU.Fields.PayrollWageTypeKey.ToString, SU.Fields.PayrollWageType.ToString
                    GridKeyField = SU.Fields.PayrollWageType
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdPayrollWageTypes
                ' Both numbered tax-type columns keep their own grid keys but share the unnumbered
                ' CodeTaxTypeKey and CodeTaxType lookup fields.
                Case SU.Fields.CodeTaxType1.ToString, SU.Fields.CodeTaxTypeKey1.ToString
                    ValidationKeyField = SU.Fields.CodeTaxTypeKey
                    GridKeyField = SU.Fields.CodeTaxTypeKey1
                    ValidationTextField = SU.Fields.CodeTaxType
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdCodeTaxType
                ' OvertimeWageType does not end in Key, so ValidationKeyField stays None until the
                ' final fallback copies OvertimeWageType into it.
                Case SU.Fields.OvertimeWageType.ToString
                    GridKeyField = SU.Fields.OvertimeWageType
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdPayrollWageTypes
                Case SU.Fields.CodeTaxType2.ToString, SU.Fields.CodeTaxTypeKey2.ToString
                    ValidationKeyField = SU.Fields.CodeTaxTypeKey
                    GridKeyField = SU.Fields.CodeTaxTypeKey2
                    ValidationTextField = SU.Fields.CodeTaxType
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdCodeTaxType
                Case SU.Fields.PayrollReportGroupCodeKey.ToString, SU.Fields.PayrollReportGroupCode.ToString
                    GridKeyField = SU.Fields.PayrollReportGroupCode
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdPayrollReportGroup
                Case SU.Fields.EmployeeTypeCodeKey.ToString, SU.Fields.EmployeeTypeCode.ToString
                    GridKeyField = SU.Fields.EmployeeTypeCode
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.pmEmployeeTypeCode
                ' Both client search columns resolve to ClientKey, and ClientSearchID is the text
                ' field whichever of the two was edited.
                Case SU.Fields.ClientSearchID.ToString, SU.Fields.ClientSearchName.ToString
                    GridKeyField = SU.Fields.ClientKey
                    ValidationTextField = SU.Fields.ClientSearchID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.vmClients
                ' This case and the next store None as their only reference field explicitly,
                ' instead of leaving the reset value.
                Case SU.Fields.BackOrderPreferenceDescription.ToString, SU.Fields.BackOrderPreference.ToString
                    GridKeyField = SU.Fields.BackOrderPreference
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.None
                Case SU.Fields.miSearchTypeDescription.ToString, SU.Fields.miSearchType.ToString
                    GridKeyField = SU.Fields.miSearchType
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.None
                Case SU.Fields.ShipFromVendorID.ToString, SU.Fields.ShipFromVendorKey.ToString
                    ValidationKeyField = SU.Fields.VendorKey
                    GridKeyField = SU.Fields.ShipFromVendorKey
                    ValidationTextField = SU.Fields.VendorID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmVendors
                Case SU.Fields.CourseID.ToString, SU.Fields.CourseKey.ToString
                    GridKeyField = SU.Fields.CourseKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cdCourse
                Case SU.Fields.ServiceTypeName.ToString, SU.Fields.miServiceTypeKey.ToString
                    GridKeyField = SU.Fields.miServiceTypeKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmCodeServiceTypeCodes
                Case SU.Fields.miServiceDistrictID.ToString, SU.Fields.miServiceDistrictKey.ToString
                    GridKeyField = SU.Fields.miServiceDistrictKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.mdServiceDistrict
                ' Customer part numbers use ClientKey as the validation key rather than the
                ' part-number column.
                Case SU.Fields.miCustomerPartNumberName.ToString, SU.Fields.miCustomerPartNumber.ToString
                    GridKeyField = SU.Fields.miCustomerPartNumber
                    ValidationKeyField = SU.Fields.ClientKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmCustomerPartNumbers
                Case SU.Fields.miBusinessAreaDescription.ToString, SU.Fields.miBusinessAreaKey.ToString
                    GridKeyField = SU.Fields.miBusinessAreaKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmBusinessArea
                ' The ship-to name maps to CustomerKey with three reference fields.
                ' ValidationKeyField is not set here, so the fallback makes it CustomerKey.
                Case SU.Fields.ShipToCustomerName.ToString
                    GridKeyField = SU.Fields.CustomerKey
                    ReDim ValidationReferenceField(2)
                    ValidationReferenceField(0) = SU.Fields.CustomerID
                    ValidationReferenceField(1) = SU.Fields.ClientName
                    ValidationReferenceField(2) = SU.Fields.LocationName
                Case SU.Fields.miCreditType.ToString, SU.Fields.miCreditTypeKey.ToString
                    GridKeyField = SU.Fields.miCreditTypeKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmCodeCreditTypes
                Case SU.Fields.miCreditCardTypeName.ToString, SU.Fields.miCreditCardTypeKey.ToString
                    GridKeyField = SU.Fields.miCreditCardTypeKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmCreditCard
                Case SU.Fields.VendorID.ToString, SU.Fields.VendorKey.ToString
                    GridKeyField = SU.Fields.VendorKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmVendors
                ' Cross-reference columns keep their own grid key but are checked with ClientKey.
                Case SU.Fields.ClientCrossReference.ToString, SU.Fields.ClientCrossRefKey.ToString
                    GridKeyField = SU.Fields.ClientCrossRefKey
                    ValidationKeyField = SU.Fields.ClientKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.erClientXref
                Case SU.Fields.miBankCodeName.ToString, SU.Fields.miBankCodeKey.ToString
                    GridKeyField = SU.Fields.miBankCodeKey
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.cmbankcode
                ' Supervisor columns are checked as employees, by EmployeeKey and EmployeeID.
                Case SU.Fields.SupervisorName.ToString, SU.Fields.SupervisorKey.ToString
                    GridKeyField = SU.Fields.SupervisorKey
                    ValidationKeyField = SU.Fields.EmployeeKey
                    ValidationTextField = SU.Fields.EmployeeID
                    ReDim ValidationReferenceField(0)
                    ValidationReferenceField(0) = SU.Fields.erEmployee
            End Select
            ' This is the fallback when no separate validation key was chosen. For a Department
            ' column, the derived step leaves the key None, the case above sets GridKeyField to
            ' Department, and this line makes ValidationKeyField Department too. A column ending
            ' in Key already has its key from the derived step, unless that first parse failed.
            If ValidationKeyField = SU.Fields.None Then ValidationKeyField = GridKeyField

        Catch ex As Exception
            ' Any exception outside the inner parse block is logged with this method's name and an
            ' empty detail string and is not rethrown. The ByRef outputs keep whatever was
            ' assigned before the error.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#End Region


End Class
