' Saves the negotiation package form's DataSet in one database transaction. The first table is
' written through insert, update and delete commands prepared by NgPackagesProcs and applied by
' UpdateDataset. If the DataSet holds further tables and the first table has rows, package
' property and package option links are then inserted or deleted row by row through stored
' procedures. The transaction is committed at the end or rolled back on any exception, and the
' connection is closed whatever the outcome. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports NortaNix
Imports JalnoRen.Data.SqlHelper
Imports CC = NortaNix.SuConstants
Imports System.Data.SqlClient
Imports EVDEREL.EVDERELNumbers

Partial Public Class Negotiations
    Inherits SasBusiness

    ''' <summary>
    ''' Returns the initial UpdateResults(0, "") when every step succeeds, or the result of
    ''' SystemExceptionMessage when any step throws.
    ''' </summary>
    Private Function NgNegotiationPackagesFormSelectSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim insertCommand As New SqlCommand
        Dim deleteCommand As New SqlCommand
        Dim updateCommand As New SqlCommand
        Dim trans As SqlTransaction = Nothing
        Dim updResults As New UpdateResults(0, "")
        Try
            DataZeroNulls(ds.Tables(0))
            cn.Open()
            trans = cn.BeginTransaction
            ' The three commands get the open connection and transaction here, so this has to
            ' follow BeginTransaction and come before UpdateDataset uses them.
            NgPackagesProcs(insertCommand, deleteCommand, updateCommand, cn, trans)
            DataZeroNulls(ds.Tables(0))
            UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, ds.Tables(0).TableName)
            ' The link sections need the extra tables and at least one package row, because the
            ' package key used for every insert is read from the DataSet.
            If ds.Tables.Count > 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
                'offer packages need two separate update sections, too.
                Dim packageKey As Integer = IntegerValue(ds, Fields.PackageKey.ToString)
                Dim dv As DataView = New DataView(ds.Tables(Tables.NgPackageProperty.ToString))
                ' A row with the focus flag set and no OptionPropertyKey is selected but not yet
                ' linked, so it gets an insert. A row with flag 1 and a key, or flag 0 and no key,
                ' matches neither filter and is left unchanged.
                dv.RowFilter = Fields.FocusPropertyFlag.ToString & " = 1" & " And " & Fields.OptionPropertyKey.ToString & " Is Null"
                For Each drv As DataRowView In dv
                    Dim MyParams() As SqlParameter = {New SqlParameter("@" & Fields.PackageKey.ToString, packageKey), New SqlParameter("@" & Fields.PropertyKey.ToString, drv(Fields.PropertyKey.ToString)), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteStoredProcedure(Procedures.Insert.NgPackageProperty.ToString, MyParams, trans)
                Next
                ' A cleared flag with an existing key means the link must be removed. The delete
                ' procedure gets the original detail key and row identity as well as the link key.
                dv.RowFilter = Fields.FocusPropertyFlag.ToString & " = 0" & " And " & Fields.OptionPropertyKey.ToString & " Is Not Null"
                For Each drv As DataRowView In dv
                    Dim MyParams() As SqlParameter = {New SqlParameter("@" & Fields.OptionPropertyKey.ToString, drv(Fields.OptionPropertyKey.ToString)), _
                                                      New SqlParameter("@Original_" & Fields.NgOfferDetailKey.ToString, drv(Fields.NgOfferDetailKey.ToString)), _
                                                      New SqlParameter("@Original_" & Fields.RowIdentity.ToString, drv(Fields.RowIdentity.ToString)), _
                                                      New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteStoredProcedure(Procedures.Delete.NgPackageProperty.ToString, MyParams, trans)
                Next
                ' Options follow the same insert and delete rule, with PackagePropertySpecKey
                ' marking a link that already exists.
                dv = New DataView(ds.Tables(Tables.NgPackageOption.ToString))
                dv.RowFilter = Fields.FocusPropertyFlag.ToString & " = 1" & " And " & Fields.PackagePropertySpecKey.ToString & " Is Null"
                For Each drv As DataRowView In dv
                    Dim MyParams() As SqlParameter = {New SqlParameter("@" & Fields.PackageKey.ToString, packageKey), New SqlParameter("@" & Fields.OptionKey.ToString, drv(Fields.OptionKey.ToString)), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteStoredProcedure(Procedures.Insert.NgPackageOption.ToString, MyParams, trans)
                Next
                dv.RowFilter = Fields.FocusPropertyFlag.ToString & " = 0" & " And " & Fields.PackagePropertySpecKey.ToString & " Is Not Null"
                For Each drv As DataRowView In dv
                    Dim MyParams() As SqlParameter = {New SqlParameter("@" & Fields.PackagePropertySpecKey.ToString, drv(Fields.PackagePropertySpecKey.ToString)), _
                                                      New SqlParameter("@Original_" & Fields.NgOfferDetailKey.ToString, drv(Fields.NgOfferDetailKey.ToString)), _
                                                      New SqlParameter("@Original_" & Fields.RowIdentity.ToString, drv(Fields.RowIdentity.ToString)), _
                                                      New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ExecuteStoredProcedure(Procedures.Delete.NgPackageOption.ToString, MyParams, trans)
                Next
            End If
            ' This is reached only when every write above has finished without an exception.
            If trans IsNot Nothing Then
                trans.Commit()
            End If
        Catch ex As Exception
            ' Rolling back discards whatever ran in the transaction before the failure.
            updResults = SystemExceptionMessage(ex)
            If trans IsNot Nothing Then
                trans.Rollback()
            End If
        Finally
            ' This runs on success and failure alike, and Dispose follows so the connection is
            ' released either way.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return updResults
    End Function

End Class
