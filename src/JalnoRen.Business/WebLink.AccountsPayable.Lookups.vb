Option Compare Text

Imports JalnoRen.Business.WebLink
Imports System.Data.SqlClient
Imports SASBaseClasses.SASConvert
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL

Partial Public Class WebLink
    Inherits SasBusiness

    Partial Public Class AccountsPayable
        Inherits WebLink

#Region "General"
        ''' <summary>
        ''' Returns bth_total from the WebPOBatchTotal row of the batch. A batch key with no row
        ''' raises InvalidDataError.
        ''' </summary>
        Public Function GetBatchTotal(ByVal BatchKey As Integer) As Decimal

            ' The parameter name is built from the field name, so this sends "@pbh_pk", not "@Key"
            ' as the other batch lookups do.
            Dim dr As DataRow = GetDataRow(Procedures.Select.WebPOBatchTotal.ToString, New SqlParameter("@" & Fields.pbh_pk.ToString, BatchKey))
            If dr Is Nothing Then
                Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Batch Key.")
            End If

            Dim total As Decimal = EVDERELNumbers.DecimalValue(dr(Fields.bth_total.ToString))

            Return total

        End Function

#End Region
#Region "Validation"

#Region "POBatch"

        'This function validates the Purchase Order Batch. It verifies that the batch is not posted and that it belongs to the logged in
        'user. It will throw an invalidCredential error if the batch doesn't belong to the user.
        Private Function ValidatePOBatch(ByVal BatchKey As Integer) As Boolean
            ' Fetches the batch row by "@Key" and hands it to the row overload. Any
            ' SystemException is passed to CatchError, and the method then returns False.
            Try
                Dim dr As DataRow
                dr = GetDataRow(Procedures.Select.WebPOBatch.ToString, "@Key", BatchKey)
                Return ValidatePOBatch(dr)
            Catch ex As SystemException
                CatchError(ex)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' The checks run in a fixed order: the row exists, the batch is not posted, it belongs to
        ''' UserKey, its type is PurchaseOrder, and the user has WebPo rights. The first check that
        ''' fails throws, so this overload returns True or throws and never returns False.
        ''' </summary>
        Private Function ValidatePOBatch(ByVal dr As DataRow) As Boolean
            'If the dr is nothing then there were no records for this batchkey. Which means someone passed in an invalid value for it.
            If dr Is Nothing Then
                Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Batch Key.")
            End If

            'User cannot edit a posted batch
            If EVDERELMisc.BooleanValue(dr, Fields.bth_posted.ToString) Then
                Throw New InvalidDataError(InvalidDataError.DataException.BatchPostedException, "This batch has already been posted.")
            End If

            'Verify that the batch belongs to the current user.
            If EVDERELNumbers.IntegerValue(dr, Fields.byr_usr_pk.ToString) <> UserKey Then
                Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "Batch doesn't belong to this user.", _SourceIP, UserKey)
            End If

            'And verify the batch is a PO batch.
            If EVDERELNumbers.IntegerValue(dr, Fields.bth_byz_pk.ToString) <> LookUpValues.BatchTypes.PurchaseOrder Then
                Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Batch Type")
            End If

            'WebPO rights
            Dim sec As New WebLink.Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
            If sec.UserAccess(WebLink.Security.AccessOptions.WebPo) = False Then
                Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "User doesn't have WebPO rights", _SourceIP, UserKey)
            End If

            Return True
        End Function

        ''' <summary>
        ''' Only the first row of the first table is looked at. The DataSet is ByRef because, after
        ''' a successful save of a new or edited batch, it is replaced by a freshly fetched copy.
        ''' </summary>
        Public Sub UpdatePOBatch(ByRef ds As DataSet)
            'This function creates or edits a batch of type PO.
            If LoggedIn() = False Then
                ' This throw happens before the Try block, so a caller that is not logged in gets
                ' the exception directly rather than through CatchError.
                Throw New Exception("Could not save.")
            End If

            Try
                'Validate the dataset
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Dataset is empty.")
                End If

                'We should always have a processing month.
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                If dr(Fields.bth_month.ToString) Is DBNull.Value Then
                    Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Processing Month cannot be null.")
                Else

                    'Validate the PoMonth
                    Dim gl As New GeneralLedger(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                    ' The stored month must fall between today minus two months and
                    ' gl.MaximumProcessingMonth. The check runs before the month is moved to its
                    ' first day. So, with today being the 15th, the 1st of the month two months
                    ' back is earlier than the 15th of that month and is rejected.
                    If EVDERELDates.DateValue(dr(Fields.bth_month.ToString)) < Date.Today.AddMonths(-2) Or EVDERELDates.DateValue(dr(Fields.bth_month.ToString)) > gl.MaximumProcessingMonth Then
                        Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Processing Month")
                    End If
                    gl.Dispose()

                End If

                'For PO's the ShipToAddressID is optional, but populate the companyKey if it is
                Dim dsTmp As DataSet = Nothing
                ' A Ship To ID is optional. When one is given, GetShipTo throws if it is unknown;
                ' otherwise the first row's cmt_pk is copied into byh_cmt_pk.
                If EVDERELStrings.Length(dr(Fields.aba_id.ToString)) > 0 Then
                    dsTmp = GetShipTo(CStr(dr(Fields.aba_id.ToString)))
                    dr(Fields.byh_cmt_pk.ToString) = dsTmp.Tables(0).Rows(0).Item(Fields.cmt_pk.ToString)
                End If

                Dim G As UpdateResults
                'Determine if we need to add/edit or delete.
                Select Case dr.RowState
                    'This allows us to add a new batch or edit a batch.
                    Case DataRowState.Added, DataRowState.Modified

                        'Make sure the month is the first of the month. We'll only allow users to put entries into the first of the month.
                        dr(Fields.bth_month.ToString) = EVDERELDates.FirstOfMonth(EVDERELDates.DateValue(dr(Fields.bth_month.ToString)))

                        'If the user didn't specify a description, use the default one.
                        'Don't overwrite the current description.
                        If EVDERELStrings.StringValue(ds, Fields.bth_description.ToString) = "" Then
                            dr(Fields.bth_description.ToString) = "Purchase Orders"
                        End If

                        Dim ap As New JalnoRen.Business.AccountsPayable
                        ' ErrorNumber 0 from ApBatchesSave means the save succeeded. Any other
                        ' value is turned into a generic exception that goes to CatchError.
                        G = ap.ApBatchesSave(ds, LookUpValues.BatchTypes.PurchaseOrder)
                        If G.ErrorNumber = 0 Then
                            'Refetch the dataset. Otherwise we won't be able to save the detail info.
                            Dim batchKey As Integer = EVDERELNumbers.IntegerValue(ds, Fields.bth_pk.ToString)
                            ' Because ds is ByRef, this replaces the caller's DataSet with the one
                            ' returned by GetPOBatch.
                            ds = GetPOBatch(batchKey)
                        Else
                            Throw New Exception("Could not save.")
                        End If

                    Case DataRowState.Deleted
                        Throw New InvalidDataError(InvalidDataError.DataException.DataWasDeleted, "Dataset is deleted.")

                    Case DataRowState.Unchanged
                        'Do nothing. No changes were made.
                    Case Else
                        'We should never get here.
                        dr = Nothing
                End Select

            Catch ex As Exception
                ' Every exception raised inside the Try block, including the InvalidDataError
                ' checks above, goes to CatchError instead of straight to the caller.
                CatchError(ex)
            End Try
        End Sub

#End Region

#End Region

#Region "Lookup"

#Region "ShipTo"
        ''' <summary>
        ''' Takes no parameters and makes no login check.
        ''' </summary>
        Public Function SearchShipTo() As DataSet

            Return GetDataSet(Procedures.Search.ShipTo.ToString)

        End Function

        Public Function GetShipTo(ByVal ShipToAddressKey As Integer) As DataSet
            Return GetShipTo(New SqlParameter() {New SqlParameter("@Key", ShipToAddressKey)})
        End Function
        Public Function GetShipTo(ByVal ShipToAddressID As String) As DataSet
            Return GetShipTo(New SqlParameter() {New SqlParameter("@ID", ShipToAddressID)})
        End Function
        Private Function GetShipTo(ByVal SqlParameters As SqlParameter()) As DataSet

            Dim ds As DataSet = Nothing
            ds = GetDataSet(Procedures.LookUp.ShipTo.ToString, SqlParameters)
            ' An empty result throws DataNotFound, so callers such as UpdatePOBatch can read
            ' Rows(0) without checking for an empty table.
            If RowCount(ds) = 0 Then
                Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Ship To Address ID not found.")
            End If
            Return ds

        End Function

#End Region

#Region "ApprovalTree"
        Public Function GetApprovalTree(ByVal ApprovalTreeKey As Integer) As DataSet
            Return GetApprovalTree(New SqlParameter() {New SqlParameter("@Key", ApprovalTreeKey)})
        End Function
        Public Function GetApprovalTree(ByVal ApprovalTreeID As String) As DataSet
            Return GetApprovalTree(New SqlParameter() {New SqlParameter("@ID", ApprovalTreeID)})
        End Function
        Private Function GetApprovalTree(ByVal SqlParameters As SqlParameter()) As DataSet

            Dim ds As DataSet = Nothing
            ds = GetDataSet(Procedures.LookUp.ApprovalTree.ToString, SqlParameters)
            If RowCount(ds) = 0 Then
                Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Approval Tree not found.")
            End If
            Return ds

        End Function

#End Region

#End Region

#Region "Vendors"

        Public Function SearchVendor() As DataSet

            ' When the user is not logged in, the result is Nothing rather than an exception. The
            ' search is limited to the vendors for "@UserKey".
            If LoggedIn() = False Then Return Nothing

            Return GetDataSet(Procedures.Search.WebVendors.ToString, New SqlParameter("@UserKey", UserKey))

        End Function

        Public Function GetVendor(ByVal VendorKey As Integer, Optional ByVal bWantToEdit As Boolean = False) As DataSet
            Dim sqlParameters As SqlParameter()

            ' ReDim with upper bound 1 gives two slots, index 0 and index 1.
            ReDim sqlParameters(1)

            sqlParameters(0) = New SqlParameter("@Key", VendorKey)
            sqlParameters(1) = New SqlParameter("@UserKey", UserKey)

            Return GetVendor(sqlParameters, bWantToEdit)
        End Function

        Public Function GetVendor(ByVal VendorID As String, Optional ByVal bWantToEdit As Boolean = False) As DataSet
            Dim sqlParameters As SqlParameter()

            ReDim sqlParameters(1)

            sqlParameters(0) = New SqlParameter("@ID", VendorID)
            sqlParameters(1) = New SqlParameter("@UserKey", UserKey)

            Return GetVendor(sqlParameters, bWantToEdit)
        End Function
        ''' <summary>
        ''' bWantToEdit chooses the full APVendors select, which requires EditVendors rights, or the
        ''' APVendorsWeb select. There is no Try block, so an exception from ValidateVendorRights
        ''' reaches the caller.
        ''' </summary>
        Private Function GetVendor(ByVal SqlParameters As SqlParameter(), ByVal bWantToEdit As Boolean) As DataSet
            If LoggedIn() = False Then Return Nothing

            Dim ds As DataSet = Nothing
            If bWantToEdit Then
                'Verify that the person has edit vendors rights.
                If ValidateVendorRights() = False Then Return Nothing

                ds = GetDataSet(Procedures.Select.APVendors.ToString, SqlParameters)

            Else
                ds = GetDataSet(Procedures.Select.APVendorsWeb.ToString, SqlParameters)

            End If

            Return ds
        End Function

        ''' <summary>
        ''' An empty or Deleted first row throws, an unchanged DataSet exits without saving, and any
        ''' other DataSet is saved through APVendorsSave with the "Web" source. All throws inside
        ''' the Try block go to CatchError.
        ''' </summary>
        Public Sub UpdateVendor(ByRef ds As DataSet)

            If LoggedIn() = False Then
                Throw New Exception("Could not save.")
            End If

            Try
                'Validate the dataset
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Dataset is empty.")
                End If

                Dim dr As DataRow = ds.Tables(0).Rows(0)
                'A deleted vendor can't be saved.
                Select Case dr.RowState
                    Case DataRowState.Deleted
                        Throw New InvalidDataError(InvalidDataError.DataException.DataWasDeleted, "Dataset is deleted.")
                End Select

                'Nothing to save. We'll just exit
                If DataChanged(ds) = False Then
                    Exit Sub
                End If

                Dim G As UpdateResults
                'Save.
                Dim ap As New JalnoRen.Business.AccountsPayable
                G = ap.APVendorsSave(ds, "Web")
                ' These lines run before the ErrorNumber check. The two bank key columns are
                ' therefore removed from the APVendors table of the caller's DataSet whether or
                ' not the save succeeded.
                RemoveColumn(ds, Procedures.Select.APVendors.ToString, Fields.ven_domestic_bnk_pk.ToString)
                RemoveColumn(ds, Procedures.Select.APVendors.ToString, Fields.ven_foreign_bnk_pk.ToString)
                ' The empty Then branch means success does nothing further. Any other ErrorNumber
                ' becomes a generic exception handled by CatchError.
                If G.ErrorNumber = 0 Then
                Else
                    Throw New Exception("Could not save.")
                End If

            Catch ex As Exception

                CatchError(ex)

            End Try
        End Sub

        ''' <summary>
        ''' Throws InvalidCredentialError when the user lacks EditVendors rights and otherwise
        ''' returns True. The Security object is disposed only on the True path.
        ''' </summary>
        Private Function ValidateVendorRights() As Boolean

            Dim sec As New WebLink.Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
            If sec.UserAccess(WebLink.Security.AccessOptions.EditVendors) = False Then
                Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "User doesn't have EditVendors rights", _SourceIP, UserKey)
            End If
            sec.Dispose()

            Return True
        End Function

#End Region

#Region "POs and Requisitions"

        Public Function GetLookupList(ByVal LookUpListDescription As LookUpValues.LookUpListDescriptions) As DataSet

            ' The enum member's name is sent as text, so the lookup list is matched by that name,
            ' not by its numeric value.
            Return GetDataSet(Procedures.Search.LookUpValues.ToString, "@Description", LookUpListDescription.ToString)

        End Function

        Public Function GetLookupValue(ByVal LookUpListDescription As LookUpValues.LookUpListDescriptions, ByVal LookUpValue As String) As DataSet

            Return GetDataSet(Procedures.LookUp.LookUpValue.ToString, New SqlParameter("@ID", LookUpValue), New SqlParameter("@Description", LookUpListDescription.ToString))

        End Function

        Public Function GetStates() As DataSet

            Return GetDataSet(Procedures.Search.States.ToString)

        End Function

        Public Function SearchPoHeaders(ByVal BatchKey As Integer) As DataSet

            If LoggedIn() = False Then Return Nothing

            'Validate the batch to make sure its valid.
            If ValidatePOBatch(BatchKey) = False Then
                Return Nothing
            End If

            Dim sqlParameters As SqlParameter()

            ' ReDim with upper bound 0 gives exactly one slot.
            ReDim sqlParameters(0)

            sqlParameters(0) = New SqlParameter("@BatchKey", BatchKey)
            Return GetDataSet(Procedures.Search.WebPOHeaders.ToString, sqlParameters)
        End Function

        Public Function SearchReqHeaders(Optional ByVal bSubmitted As Boolean = False) As DataSet
            Dim sqlParameters As SqlParameter()

            If LoggedIn() = False Then Return Nothing

            ' Both branches send "@CurrentUserKey". Without bSubmitted, the search is limited to
            ' requisitions created by this user; with it, "@SubmittedApproved" is set to 1
            ' instead.
            If bSubmitted = False Then
                ReDim sqlParameters(1)

                sqlParameters(0) = New SqlParameter("@CreatedByUserKey", UserKey)
                sqlParameters(1) = New SqlParameter("@CurrentUserKey", UserKey)
            Else
                ReDim sqlParameters(1)

                sqlParameters(0) = New SqlParameter("@SubmittedApproved", 1)
                sqlParameters(1) = New SqlParameter("@CurrentUserKey", UserKey)
            End If

            Return GetDataSet(Procedures.Search.RQHeaders.ToString, sqlParameters)
        End Function

        Public Function SearchApprovalTrees() As DataSet
            Dim sqlParameters As SqlParameter()

            'We only want to search approval trees that are active
            If LoggedIn() = False Then Return Nothing

            ' The BranchingApprovalLevels setting of the Requisitions module decides the filter.
            ' When it is off, the trees are limited by "@UserKey"; when it is on, only "@Active"
            ' is sent. Either way, only active trees come back.
            If EVDERELMisc.ToBoolean(Me.SystemDataRead(SU.SystemFields.AP.BranchingApprovalLevels.ToString, LookUpValues.Modules.Requisitions)) = False Then
                ' This company is not using branching approval levels.
                ReDim sqlParameters(1)

                sqlParameters(0) = New SqlParameter("@UserKey", UserKey)
                sqlParameters(1) = New SqlParameter("@Active", 1)
            Else
                ' This company is using branching approval levels.
                ReDim sqlParameters(0)

                sqlParameters(0) = New SqlParameter("@Active", 1)
            End If

            Return GetDataSet(Procedures.Search.ApprovalTrees.ToString, sqlParameters)
        End Function

        Private Function GetPoWhere(ByVal Parameters As SqlParameter(), ByVal BatchKey As Integer) As DataSet

            Try
                Dim ds As DataSet

                ds = GetDataSet(Procedures.Select.WebPO.ToString, Parameters)

                'We only want Pos that are either in the batchKey or are not in another batch.
                If ds.Tables(0).Rows.Count Then
                    ' A purchase order found in another batch throws InvalidBatch. The catch below
                    ' handles only SystemException, and when it catches one the method falls
                    ' through to Return Nothing.
                    If BatchKey <> EVDERELNumbers.IntegerValue(ds, Fields.pbh_pk.ToString) Then
                        Throw New InvalidDataError(InvalidDataError.DataException.InvalidBatch, "Purchase Order is in another batch.")
                    End If
                End If

                Return ds

            Catch ex As SystemException
                CatchError(ex)
            End Try
            Return Nothing

        End Function
        ''' <summary>
        ''' Works like GetPoWhere, but there is no batch to match, so any row found is returned.
        ''' </summary>
        Private Function GetRQWhere(ByVal Parameters As SqlParameter()) As DataSet

            Try
                Dim ds As DataSet

                ds = GetDataSet(Procedures.Select.WebRQ.ToString, Parameters)

                Return ds

            Catch ex As SystemException
                CatchError(ex)
            End Try
            Return Nothing

        End Function

        ''' <summary>
        ''' Works in two steps. The vendor ID is looked up to get its cmt_pk, and that key is then
        ''' used to fetch the vendor's addresses of type "PO".
        ''' </summary>
        Public Function GetVendorDetailSelect(ByVal strVendorID As String) As DataSet
            Dim strProcedure As String
            Dim objParameter As SqlParameter
            Dim sqlParameters As SqlParameter()
            Dim ds As DataSet

            Dim intVendorKey As Integer
            Dim dsTmp As DataSet

            strProcedure = Procedures.LookUp.Vendor.ToString
            ReDim sqlParameters(0)
            objParameter = New SqlParameter("@ID", strVendorID)
            sqlParameters(0) = objParameter

            dsTmp = GetDataSet(strProcedure, sqlParameters)
            ' The key read here is passed on as "@Key", with no check of its own, to the address
            ' select that follows.
            intVendorKey = EVDERELNumbers.IntegerValue(dsTmp, Fields.cmt_pk.ToString())

            strProcedure = Procedures.Select.VendorAddresses.ToString
            ReDim sqlParameters(1)
            objParameter = New SqlParameter("@Key", intVendorKey)
            sqlParameters(0) = objParameter
            objParameter = New SqlParameter("@AddressType", "PO")
            sqlParameters(1) = objParameter

            ds = GetDataSet(strProcedure, sqlParameters)
            Return ds
        End Function

        Public Function GetPo() As DataSet

            ' This call sends no parameters and checks neither the login nor a batch.
            Return GetDataSet(Procedures.Select.WebPO.ToString)

        End Function

        Public Function GetPo(ByVal PoKey As Integer, ByVal BatchKey As Integer) As DataSet
            'Validate the batchKey
            ValidatePOBatch(BatchKey)

            Return GetPoWhere(New SqlParameter() {New SqlParameter("@Key", PoKey)}, BatchKey)
        End Function

        Public Function GetPo(ByVal PurchaseOrderNumber As String, ByVal BatchKey As Integer) As DataSet
            'Validate the batchKey
            ValidatePOBatch(BatchKey)

            Return GetPoWhere(New SqlParameter() {New SqlParameter("@ID", PurchaseOrderNumber)}, BatchKey)
        End Function

        Public Function GetRQ() As DataSet

            Return GetDataSet(Procedures.Select.WebRQ.ToString)

        End Function

        Public Function GetRQ(ByVal RQKey As Integer) As DataSet

            ' Requisitions are not tied to a batch, so no batch validation runs before the fetch.
            Return GetRQWhere(New SqlParameter() {New SqlParameter("@Key", RQKey)})

        End Function

        Public Function GetRQ(ByVal RequisitionNumber As String) As DataSet

            Return GetRQWhere(New SqlParameter() {New SqlParameter("@ID", RequisitionNumber)})

        End Function

        Public Function GetRQComments(ByVal RequisitionNumber As String) As DataSet

            Dim strProcedure As String
            Dim objParameter As SqlParameter
            Dim sqlParameters As SqlParameter()
            Dim ds As DataSet

            strProcedure = Procedures.Select.WebRQComments.ToString
            ReDim sqlParameters(0)
            objParameter = New SqlParameter("@ID", RequisitionNumber)
            sqlParameters(0) = objParameter
            ' The comments are selected by the requisition number alone, sent as "@ID".
            ds = GetDataSet(strProcedure, sqlParameters)

            Return ds
        End Function

        Public Function PoExists(ByVal PurchaseOrderNumber As String) As Boolean

            Dim dr As DataRow
            ' GetDataRow returns Nothing when the lookup finds no row, and the other lookups in
            ' this class rely on that too. So the result is True exactly when a purchase order
            ' with this number exists.
            dr = GetDataRow(Procedures.LookUp.PO.ToString, "@ID", PurchaseOrderNumber)

            Return dr IsNot Nothing

        End Function

        Public Function RQExists(ByVal RequisitionNumber As String) As Boolean

            Dim dr As DataRow
            ' Uses the same rule as PoExists, applied to the requisition lookup.
            dr = GetDataRow(Procedures.LookUp.RQ.ToString, "@ID", RequisitionNumber)

            Return dr IsNot Nothing

        End Function

#End Region

    End Class
End Class
