' Resolves a requested field to substitute columns that actually exist in a DataRow's table, turns
' those columns into one display value, and runs stored procedures or select text into named
' DataSets. FieldAliasValue calls FieldAlias and joins the returned columns' values, and callers
' test the first array element against NA to see whether any substitute was found. The GetDataSet
' overloads funnel into the three-argument overload, which runs the command and names the DataSet
' and its first table after the procedure; GetEmptyDataset and LookUpValuesLookUp build parameters
' and use that same path. Under Option Compare Text, the = and Select Case string tests here
' ignore case, so "_NONE" is rejected like "_none", while StartsWith and EndsWith are method calls
' that follow their own comparison rules. Exceptions are logged through LogSystemException and
' turned into Nothing, DBNull.Value or NA instead of being thrown.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Reflection

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports NortaNix
Imports NortaNix.SU

Partial Public Class SasBusiness
    Implements IBusiness

#Region "Globals"

#End Region

#Region "Constructors"

#End Region

#Region "Methods"

#Region "Public Methods"

#Region "Public"
    ''' <summary>
    ''' Each Case tests candidate columns in a fixed priority order with Columns.IndexOf, which
    ''' gives -1 for a missing name, and returns the first one present. VB does not fall into the
    ''' next Case, so when no candidate exists control leaves the Select and the single-element {NA}
    ''' array at the end is returned. The match depends on the table's columns, and for most die box
    ''' keys also on this row's DieBoxCode value. A null dr raises inside the Try, is logged, and
    ''' also yields {NA}.
    ''' </summary>
    Public Function FieldAlias(ByVal controlObject As ISasControls, ByVal FieldName As Fields, ByVal dr As DataRow) As SU.Fields() Implements Interfaces.IBusiness.FieldAlias
        Try
            Select Case FieldName
                Case Fields.DataRequiredName
                    If dr.Table.Columns.IndexOf(Fields.DataRequired.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.DataRequired}
                    End If
                Case Fields.CheckIsValidName
                    If dr.Table.Columns.IndexOf(Fields.CheckIsValid.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.CheckIsValid}
                    End If
                Case Fields.LocationKey
                    If dr.Table.Columns.IndexOf(Fields.LocationGroupNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.LocationGroupNo}
                    End If
                ' Same first choice as LocationKey, but when LocationGroupNo is absent VoucherNo
                ' is used instead.
                Case Fields.ParentKey, Fields.LocationGroupKey
                    If dr.Table.Columns.IndexOf(Fields.LocationGroupNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.LocationGroupNo}
                    ElseIf dr.Table.Columns.IndexOf(Fields.VoucherNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.VoucherNo}
                    End If
                ' Order matters when several customer key columns coexist: a table with both
                ' Orig_CustomerKey and CurrentCustomerKey yields {Orig_CustomerKey}, because the
                ' earlier branch wins. BillToCustomerKey and ShipToCustomerKey are not searched
                ' here, though they map back to Customer below.
                Case Fields.Customer
                    If dr.Table.Columns.IndexOf(Fields.CCustomerKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.CCustomerKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.Orig_CustomerKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.Orig_CustomerKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.ExpectedCustomerKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ExpectedCustomerKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.CurrentCustomerKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.CurrentCustomerKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.PreviousCustomerKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.PreviousCustomerKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.TransferCustomerKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.TransferCustomerKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.TargetCustomerKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.TargetCustomerKey}
                    End If
                ' Same ordered search as Customer over the contract key columns, with no
                ' counterpart to CCustomerKey at the front.
                Case Fields.ContractInfo
                    If dr.Table.Columns.IndexOf(Fields.Orig_ContractKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.Orig_ContractKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.ExpectedContractKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ExpectedContractKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.CurrentContractKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.CurrentContractKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.PreviousContractKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.PreviousContractKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.TransferContractKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.TransferContractKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.TargetContractKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.TargetContractKey}
                    End If
                ' Reverse direction of the Customer case: any of these key fields shows through a
                ' Customer column when the table has one, so Customer and its keys can alias each
                ' other.
                Case Fields.CCustomerKey, Fields.BillToCustomerKey, Fields.Orig_CustomerKey, Fields.ExpectedCustomerKey, Fields.ShipToCustomerKey, Fields.CurrentCustomerKey, Fields.PreviousCustomerKey, Fields.TransferCustomerKey, Fields.TargetCustomerKey
                    If dr.Table.Columns.IndexOf(Fields.Customer.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.Customer}
                    End If
                ' Reverse of ContractInfo, mapping each contract key back to a ContractInfo
                ' column.
                Case Fields.Orig_ContractKey, Fields.ExpectedContractKey, Fields.CurrentContractKey, Fields.PreviousContractKey, Fields.TransferContractKey, Fields.TargetContractKey
                    If dr.Table.Columns.IndexOf(Fields.ContractInfo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ContractInfo}
                    End If
                ' DieBoxNo maps to itself when that column exists, so its own value is used before
                ' any substitute.
                Case Fields.DieBoxNo
                    If dr.Table.Columns.IndexOf(Fields.DieBoxNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.DieBoxNo}
                    ElseIf (dr.Table.Columns.IndexOf(Fields.DieBoxSerialNo.ToString) >= 0 And dr.Table.Columns.IndexOf(Fields.Name.ToString) >= 0 And dr.Table.Columns.IndexOf(Fields.DieBoxCode.ToString) >= 0) Then
                        Return New SU.Fields() {Fields.DieBoxCode, Fields.Name, Fields.DieBoxSerialNo}
                    ElseIf dr.Table.Columns.IndexOf(Fields.Orig_DieBoxKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.Orig_DieBoxKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.ExpectedDieBoxKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ExpectedDieBoxKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.CurrentDieBoxKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.CurrentDieBoxKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.PreviousDieBoxKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.PreviousDieBoxKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.TransferDieBoxKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.TransferDieBoxKey}
                    ElseIf dr.Table.Columns.IndexOf(Fields.TargetDieBoxKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.TargetDieBoxKey}
                    End If
                Case Fields.ExpectedDieBoxKey, Fields.CurrentDieBoxKey, Fields.PreviousDieBoxKey, Fields.TransferDieBoxKey, Fields.TargetDieBoxKey
                    If dr.Table.Columns.IndexOf(Fields.DieBoxNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.DieBoxNo}
                    ElseIf dr.Table.Columns.IndexOf(Fields.DieBoxCode.ToString) >= 0 AndAlso dr(Fields.DieBoxCode.ToString) IsNot DBNull.Value Then
                        Return New SU.Fields() {Fields.DieBoxCode}
                    ElseIf (dr.Table.Columns.IndexOf(Fields.DieBoxSerialNo.ToString) >= 0 And dr.Table.Columns.IndexOf(Fields.Name.ToString) >= 0) Then
                        Return New SU.Fields() {Fields.Name, Fields.DieBoxSerialNo}
                    End If
                ' Unlike the other die box keys, there is no DieBoxCode step: DieBoxNo first, then
                ' Name with DieBoxSerialNo.
                Case Fields.Orig_DieBoxKey
                    If dr.Table.Columns.IndexOf(Fields.DieBoxNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.DieBoxNo}
                    ElseIf (dr.Table.Columns.IndexOf(Fields.DieBoxSerialNo.ToString) >= 0 And dr.Table.Columns.IndexOf(Fields.Name.ToString) >= 0) Then
                        Return New SU.Fields() {Fields.Name, Fields.DieBoxSerialNo}
                    End If
                ' From here each key maps to a single readable column when that column is present,
                ' with a two-step choice only for ManagerKey.
                Case Fields.MasterAccountKey, Fields.CloneMasterAccountKey
                    If dr.Table.Columns.IndexOf(Fields.MasterAcctNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.MasterAcctNo}
                    End If
                Case Fields.CustomerKey, Fields.CloneCustomerKey
                    If dr.Table.Columns.IndexOf(Fields.CustomerNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.CustomerNo}
                    End If
                Case Fields.TransferTypeCodeKey
                    If dr.Table.Columns.IndexOf(Fields.TypeCode.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.TypeCode}
                    End If
                Case Fields.OverrideByKey, Fields.QCUserKey
                    If dr.Table.Columns.IndexOf(Fields.UserName.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.UserName}
                    End If
                Case Fields.ToProductListKey
                    If dr.Table.Columns.IndexOf(Fields.ProductListKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ProductListKey}
                    End If
                Case Fields.FromProductListKey
                    If dr.Table.Columns.IndexOf(Fields.ProductListCode.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ProductListCode}
                    End If
                Case Fields.ManagerKey
                    If dr.Table.Columns.IndexOf(Fields.ManagerName.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ManagerName}
                    ElseIf dr.Table.Columns.IndexOf(Fields.ManagerUserName.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ManagerUserName}
                    End If
                Case Fields.CheckLookUpKey
                    If dr.Table.Columns.IndexOf(Fields.CheckKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.CheckKey}
                    End If
                Case Fields.VoucherLookUpKey
                    If dr.Table.Columns.IndexOf(Fields.VoucherKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.VoucherKey}
                    End If
                Case Fields.ShortPayCodeKey
                    If dr.Table.Columns.IndexOf(Fields.ShortPayCode.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ShortPayCode}
                    End If
                Case Fields.FulfillmentPartnerKey
                    If dr.Table.Columns.IndexOf(Fields.FulfillmentPartnerNo.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.FulfillmentPartnerNo}
                    End If
                ' CheckKey and CheckLookUpKey alias each other, so either column can stand in for
                ' the other.
                Case Fields.CheckKey
                    If dr.Table.Columns.IndexOf(Fields.CheckLookUpKey.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.CheckLookUpKey}
                    End If
                Case Else
                    ' Catch-all for every enum member whose name ends in "LkUpKey": it shows
                    ' through the ID column. EndsWith is a method call, so Option Compare Text
                    ' does not apply and the suffix match is case-sensitive under the current
                    ' culture.
                    If FieldName.ToString.EndsWith("LkUpKey") AndAlso dr.Table.Columns.IndexOf(Fields.ID.ToString) >= 0 Then
                        Return New SU.Fields() {Fields.ID}
                    End If
            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        ' Reached on no match and after a logged exception; callers only need to inspect element 0
        ' for NA.
        Return New SU.Fields() {SU.Fields.NA}
    End Function
    ''' <summary>
    ''' Returns a trimmed String when an alias exists and DBNull.Value otherwise, so callers must
    ''' handle both types.
    ''' </summary>
    Public Function FieldAliasValue(ByVal controlObject As ISasControls, ByVal FieldName As Fields, ByVal dr As DataRow) As Object Implements Interfaces.IBusiness.FieldAliasValue
        Try
            Dim aliases() As SU.Fields
            aliases = FieldAlias(controlObject, FieldName, dr)
            If aliases(0) <> SU.Fields.NA Then
                Dim tmp As String = ""
                For Each Field As SU.Fields In aliases
                    ' Each value is followed by one space and Trim removes the outer ones; a
                    ' DBNull value converts to an empty string, so Name DBNull with serial 7
                    ' builds " 7 " and returns "7", while code A, Name DBNull, serial 7 gives "A
                    ' 7" with a double space inside.
                    tmp &= dr(Field.ToString).ToString & " "
                Next
                Return tmp.Trim
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return DBNull.Value ' no aliases, no values, or no luck
    End Function
    Public Overloads Function GetDataSetAsync(ByVal ProcedureName As String, ByVal ParamArray CommandParameters As IDbDataParameter()) As DataSet Implements Interfaces.IBusiness.GetDataSetAsync
        Try
            ' Nothing compares equal to "" under VB's = operator, so an unset name, an empty one
            ' or "_none" in any letter case returns Nothing without touching the database.
            If ProcedureName = "" Or ProcedureName = "_none" Then
                Return Nothing
            ElseIf ProcedureName.StartsWith("select ", StringComparison.CurrentCultureIgnoreCase) Then
                Return GetDataSetAsync(ProcedureName, CommandParameters, CommandType.Text)
            Else
                Return GetDataSetAsync(ProcedureName, CommandParameters, CommandType.StoredProcedure)
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Post-processing matches the synchronous overloads: DataSetName is set only for stored
    ''' procedures, while the first table is always renamed to ProcedureName, so for text commands
    ''' the table name is the full SQL text. With two or more tables, NameDataTables receives the
    ''' set and its return value replaces ds.
    ''' </summary>
    Protected Overloads Function GetDataSetAsync(ByVal ProcedureName As String, ByVal CommandParameters As IDbDataParameter(), ByVal commandType As CommandType) As DataSet
        Try
            Dim ds As DataSet
            ds = SqlHelper.AsyncExecuteReaderToDataset(ConnectionString(), commandType, ProcedureName, CommandParameters)
            If ds Is Nothing = False Then
                If commandType = CommandType.StoredProcedure Then
                    ds.DataSetName = ProcedureName
                End If
                If ds.Tables.Count >= 1 Then
                    ds.Tables(0).TableName = ProcedureName
                    If ds.Tables.Count > 1 Then
                        ds = NameDataTables(ProcedureName, ds)
                    End If
                End If
            End If
            Return ds
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Select Case compares under Option Compare Text, so Nothing as well as "" returns Nothing.
    ''' Other names go on with a null parameter array through the ParamArray overload, which runs
    ''' them as stored procedures unless they start with "Select ".
    ''' </summary>
    Public Overloads Function GetDataSet(ByVal ProcedureName As String) As DataSet Implements Interfaces.IBusiness.GetDataSet
        Try
            Select Case ProcedureName
                Case ""
                    Return Nothing
                Case Else
                    Dim CommandParameters As SqlParameter() = Nothing
                    Return GetDataSet(ProcedureName, CommandParameters)
            End Select

        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function
    Public Overloads Function GetDataSet(ByVal ProcedureName As String, ByVal ParameterName As String, ByVal Parameter As Object) As DataSet Implements IBusiness.GetDataSet
        Try
            ' New SqlParameter(0) declares upper bound 0, giving a one-element array that holds
            ' the single named parameter.
            Dim CommandParameters As SqlParameter() = New SqlParameter(0) {}
            CommandParameters(0) = New SqlParameter(ParameterName, Parameter)
            Return GetDataSet(ProcedureName, CommandParameters)
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Private interface implementation that forwards the interface's ParamArray GetDataSet to the
    ''' public overload below, which is not itself marked as implementing it.
    ''' </summary>
    Private Function IBusiness_GetDataSet(ByVal ProcedureName As String, ByVal ParamArray CommandParameters As IDbDataParameter()) As DataSet Implements Interfaces.IBusiness.GetDataSet
        Return GetDataSet(ProcedureName, CommandParameters)
    End Function

    Public Overloads Function GetDataSet(ByVal ProcedureName As String, ByVal ParamArray CommandParameters As IDbDataParameter()) As DataSet
        Try
            ' Same "" and "_none" guard as GetDataSetAsync, but the command type passed on is
            ' always StoredProcedure; select text is recognised only by the next overload.
            If ProcedureName = "" Or ProcedureName = "_none" Then
                Return Nothing
            Else
                Return GetDataSet(ProcedureName, CommandParameters, CommandType.StoredProcedure)
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function
    Public Overloads Function GetDataSet(ByVal ProcedureName As String, ByVal CommandParameters As IDbDataParameter(), ByVal commandType As CommandType) As DataSet Implements Interfaces.IBusiness.GetDataSet
        Try
            Dim ds As DataSet
            ' StartsWith without a comparison type is case-sensitive, so only text beginning
            ' exactly "Select " runs as text, and the commandType argument is then ignored; a
            ' lowercase "select ..." is sent with the given commandType.
            If ProcedureName.StartsWith("Select ") Then
                ds = SqlHelper.ExecuteDataset(ConnectionString(), CommandType.Text, ProcedureName, CommandParameters)
            Else
                ds = SqlHelper.ExecuteDataset(ConnectionString(), commandType, ProcedureName, CommandParameters)
                If ds Is Nothing = False Then
                    ds.DataSetName = ProcedureName
                End If
            End If

            If ds Is Nothing = False Then
                ' Callers coming through the ParamArray overload pass StoredProcedure even for
                ' "Select " text, so in that case DataSetName becomes the SQL text as well.
                If commandType = CommandType.StoredProcedure Then
                    ds.DataSetName = ProcedureName
                End If
                If ds.Tables.Count >= 1 Then
                    ds.Tables(0).TableName = ProcedureName
                    If ds.Tables.Count > 1 Then
                        ds = NameDataTables(ProcedureName, ds)
                    End If
                End If
            End If
            Return ds
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Runs on the caller's transaction instead of ConnectionString(), so the query joins that
    ''' transaction; there is no "Select " detection, and the caller must pass the right
    ''' commandType.
    ''' </summary>
    Public Overloads Function GetDataSet(ByVal ProcedureName As String, ByVal CommandParameters As IDbDataParameter(), ByVal commandType As CommandType, ByVal trans As SqlTransaction) As DataSet
        Try
            Dim ds As DataSet
            ds = SqlHelper.ExecuteDataset(trans, commandType, ProcedureName, CommandParameters)
            If ds Is Nothing = False Then
                If commandType = CommandType.StoredProcedure Then
                    ds.DataSetName = ProcedureName
                End If
                If ds.Tables.Count >= 1 Then
                    ds.Tables(0).TableName = ProcedureName
                    If ds.Tables.Count > 1 Then
                        ds = NameDataTables(ProcedureName, ds)
                    End If
                End If
            End If
            Return ds
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Without a form, only a SuDataControl can supply the select procedure, and it runs with
    ''' no parameters. With a form, the select runs with the form's SelectParameters.
    ''' </summary>
    Public Overridable Function GetEmptyDataset(ByVal SasBaseForm As ISasForms, ByVal SuDataControl As ISasControls) As DataSet Implements Interfaces.IBusiness.GetEmptyDataset
        Try
            ' And evaluates both sides; TypeOf on Nothing is False, so a Nothing form with a
            ' Nothing control or a control of any other type falls into the Else branch and, with
            ' no form there, returns Nothing.
            If SasBaseForm Is Nothing And TypeOf SuDataControl Is SuDataControl Then
                Dim SelectProc As String
                ' The procedure name is the ToString of ProcedureSelect, and GetDataSet(String)
                ' returns Nothing if that text is empty.
                SelectProc = CType(SuDataControl, SuDataControl).ProcedureSelect.ToString
                Return GetDataSet(SelectProc)
            Else
                If SasBaseForm Is Nothing = False Then
                    Dim Parameters As SqlParameter() = AsSqlParameters(SasBaseForm.SelectParameters)
                    Dim Proc As String = MainSelectProcedure(SasBaseForm)
                    ' The SqlParameter array is passed as IDbDataParameter() through array
                    ' covariance and reaches the ParamArray overload, so an empty or "_none" name
                    ' from MainSelectProcedure gives Nothing.
                    Return GetDataSet(Proc, CType(Parameters, IDbDataParameter()))
                End If
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function
    Public Function LookUpValuesLookUp(ByVal LookUpValue As String, ByVal LookUpListDescription As String) As DataRow Implements Interfaces.IBusiness.LookUpValuesLookUp
        Try
            Dim parameters As SqlParameter() _
= New SqlParameter(1) {}
            parameters(0) = New SqlParameter("@ID", LookUpValue)
            parameters(1) = New SqlParameter("@Description", LookUpListDescription)
            Dim ds As DataSet
            ds = GetDataSet(NameOf(Procedures.LookUp), parameters)
            If ds Is Nothing = False Then
                If ds.Tables(0).Rows.Count > 0 Then
                    Return ds.Tables(0).Rows(0)
                End If
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Forwards only when the control is the concrete SuDataControl, so overload resolution picks
    ''' the MainDataView that takes that type; a Nothing control or any other implementation returns
    ''' Nothing.
    ''' </summary>
    Public Overridable Function MainDataView(ByVal SasBaseForm As ISasForms, ByVal SuDataControl As ISasControls, ByVal FullSearch As Boolean) As DataView Implements Interfaces.IBusiness.MainDataView
        If TypeOf SuDataControl Is SuDataControl Then
            Return MainDataView(SasBaseForm, CType(SuDataControl, SuDataControl), FullSearch)
        End If

        Return Nothing
    End Function
#End Region

#Region "Internal"
#End Region

#End Region

#End Region

End Class
