' Builds the stored-procedure commands and parameter sets that the business layer uses to write
' entity rows and email addresses. EntityCommands creates insert, update and delete commands that
' all share the caller's connection and transaction. Most of their parameters name a DataRow
' column instead of holding a value, so a data adapter update takes each row's values from those
' columns. Update and delete also read key and date columns from the row's original version. The
' role and current user key are fixed when the commands are built, so a different role or user
' needs a new set. EmailAddressesParameters instead copies values out of one imported row into a
' standalone array that the caller attaches to its own command.
#Region " Imports "

Imports SA = JalnoRen.Shared
Imports SasBaseClass = SasBaseClasses
Imports System.Data.SqlClient
Imports SC = JalnoRen.Controls
Imports NortaNix
Imports SasBaseClasses
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports System.Windows.Forms
Imports SC.Forms

#End Region

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

#Region " Constants "

#Region " Field Sizes "
    
#End Region


#End Region


#Region " Private Methods "

    ''' <summary>
    ''' The three command arguments are ByRef because they are replaced with new objects that the
    ''' caller's variables then hold. The connection and transaction are only read, and the caller
    ''' must have them ready before building.
    ''' </summary>
    Friend Sub EntityCommands(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByVal EntityRole As SU.EntityRoles)
        ' Any commands the caller's variables held before are overwritten here, not disposed.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand
        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' NameOf gives only the last identifier, so the procedure called is literally
            ' "Insert", not an enum value or a qualified name.
            .CommandText = NameOf(SU.Procedures.Insert)
            ' Receives the procedure's integer return status after execution. Its empty source
            ' column means nothing is read from the row.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            ' Each name is "@" plus a field enum member name, and the source column is that same
            ' name. The DataTable column names must therefore match the enum member names exactly;
            ' for example, FirstName becomes "@FirstName", filled from column "FirstName".
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EntityType.ToString, SqlDbType.VarChar, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.EntityType.ToString, DataRowVersion.Current, Nothing))
            ' The name/value constructor infers NVarChar from the string. It has no source column,
            ' so every row sent through this command gets the same role name, taken from
            ' EntityRole at build time.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EntityRoleCode.ToString, CType(EntityRole.ToString, String)))
            ' For VarChar parameters the size caps the value that is sent. A 35-character first
            ' name goes out as its first 30 characters.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FirstName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, SU.Fields.FirstName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.LastName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, SU.Fields.LastName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Company.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, SU.Fields.Company.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Category1.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.Category1.ToString, DataRowVersion.Current, Nothing))
            ' For fixed-size types such as Int, Bit and Date, the size argument is ignored, so the
            ' limit constant has no effect on these parameters.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Category2.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Category2.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.address1.ToString, SqlDbType.VarChar, 75, ParameterDirection.Input, False, 0, 0, SU.Fields.address1.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.city.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.city.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.state.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.state.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.zip.ToString, SqlDbType.VarChar, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.zip.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.SourceKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Registered.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Registered.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CreatedByUser.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.CreatedByUser.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CreatedDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CreatedDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ModifiedDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AllowContact.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.AllowContact.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Comments.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Comments.ToString, DataRowVersion.Current, Nothing))
            ' The value is read from SystemSettings once, when the commands are built. If the
            ' current user changes later, these commands keep sending the old key until they are
            ' rebuilt.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        ' Update carries the same data columns as insert, plus EntityKey to identify the row and
        ' the two original-version values. It has no role code parameter.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The procedure name comes out as "Update" by the same NameOf rule.
            .CommandText = NameOf(SU.Procedures.Update)
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EntityKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.EntityKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EntityType.ToString, SqlDbType.VarChar, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.EntityType.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FirstName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, SU.Fields.FirstName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.LastName.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, SU.Fields.LastName.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Company.ToString, SqlDbType.VarChar, 30, ParameterDirection.Input, False, 0, 0, SU.Fields.Company.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Category1.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.Category1.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Category2.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Category2.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.address1.ToString, SqlDbType.VarChar, 75, ParameterDirection.Input, False, 0, 0, SU.Fields.address1.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.city.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.city.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.state.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.state.ToString, DataRowVersion.Current, Nothing))
            ' This parameter sits in a different position than in insert. With
            ' CommandType.StoredProcedure, SqlClient binds parameters by name, so the order does
            ' not matter.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CreatedByUser.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.CreatedByUser.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.zip.ToString, SqlDbType.VarChar, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.zip.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.SourceKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Registered.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.Registered.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CreatedDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CreatedDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ModifiedDate.ToString, SqlDbType.Date, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.ModifiedDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AllowContact.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.AllowContact.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.Comments.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, 0, 0, SU.Fields.Comments.ToString, DataRowVersion.Current, Nothing))
            ' DataRowVersion.Original makes the adapter read the value the row held when it was
            ' loaded or last accepted. Edits to this column in the row therefore do not change
            ' what is sent.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CustomerKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CustomerKey.ToString, DataRowVersion.Original, Nothing))
            ' SmallDateTime is fixed-size, so the size of 16 is ignored. This date is also read
            ' from the original version.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        ' Delete sends only identifying values: the current EntityKey, the fixed role, the
        ' original CustomerKey and DateModified, and the user key.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The procedure name comes out as "Delete" by the same NameOf rule.
            .CommandText = NameOf(SU.Procedures.Delete)
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EntityKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.EntityKey.ToString, DataRowVersion.Current, Nothing))
            ' As in insert, the role is a fixed value, not a row column.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EntityRoleCode.ToString, CType(EntityRole.ToString, String)))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.CustomerKey.ToString, SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, SU.Fields.CustomerKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, COMMON_TASK_LIMIT, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

    Protected Function EmailAddressesParameters(ByVal drImport As DataRow, ByVal EntityKeyField As SU.Fields, ByVal EmailFieldName As String, ByVal EmailAddressTypeLkUpKey As Integer) As SqlParameter()
        ' An upper bound of 6 gives seven slots, indexed 0 to 6, and each one is filled below.
        Dim params(6) As SqlParameter

        ' Item throws if the named column is absent from the row's table. A DBNull value is passed
        ' through unchanged, and the SQL type is inferred from the value's runtime type.
        params(0) = New SqlParameter("@" & SU.Fields.EntityKey.ToString, drImport.Item(EntityKeyField.ToString))                                     'Customer/Venue
        ' The address type key is supplied by the caller, not read from the row.
        params(1) = New SqlParameter("@" & SU.Fields.EmailAddressTypeLkUpKey.ToString, EmailAddressTypeLkUpKey)                                     'Email Address Type
        params(2) = New SqlParameter("@" & SU.Fields.EmailAddress.ToString, drImport.Item(EmailFieldName))                                          'Email Address
        ' The flags are fixed to False, so every imported address is written as not deleted, not
        ' bad and not default.
        params(3) = New SqlParameter("@" & SU.Fields.IsDeleted.ToString, False)                                                                     'Is Deleted
        params(4) = New SqlParameter("@" & SU.Fields.IsBadEmail.ToString, False)                                                                    'Is Bad Email
        params(5) = New SqlParameter("@" & SU.Fields.IsDefault.ToString, False)
        ' The current user key is read at call time, unlike the commands above, which capture it
        ' at build time.
        params(6) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)                                                              'Current User Key

        ' The returned array is attached to no command. The caller adds it to one and runs it
        ' within its own connection and transaction.
        Return params
    End Function

#End Region

End Class
