' Copies the tables of an import DataSet into the database through one insert stored procedure per
' table, then runs a delete and insert pair, picked by procedure name, inside one serializable
' transaction. The work runs in two phases on two connections. In the first phase, one open
' connection is shared by a fresh insert command built for each table, and each is passed to
' SqlHelper.UpdateDataset with the same empty update and delete commands. In the second phase, a
' new connection carries the transaction. The staging area is truncated before the inserts and
' again after the transaction, and errors raised inside the body come back as an UpdateResults
' value.
Option Compare Text

Imports System.Data
Imports NortaNix
Imports JalnoRen.Data

Partial Public Class FixedAssets
    Inherits SasBusiness

#Region "Methods"


    ''' <summary>
    ''' ds must hold tables whose names match the SU.Tables values used below, with columns named
    ''' exactly as the SU.Fields values, because every parameter takes its value from the source
    ''' column of that name. ProcedureName selects the finishing step. A name that matches none of
    ''' the three cases still opens, and then commits, an empty transaction and reports success. The
    ''' result is UpdateResults(0, "") unless a Catch replaces it with the output of
    ''' SystemExceptionMessage.
    ''' </summary>
    Private Function FaImportSave(ByVal ds As DataSet, ByVal ProcedureName As String) As UpdateResults
        ' The connection is created before the Try, so a connection string the constructor rejects
        ' raises its exception to the caller instead of turning into an UpdateResults.
        Dim sqlConn As New SqlClient.SqlConnection(ConnectionString)
        Dim insertCommand As New SqlClient.SqlCommand
        ' updateCommand and deleteCommand are never given text, a connection or parameters. The
        ' same two objects are passed with every table, while only insertCommand is rebuilt
        ' between tables.
        Dim updateCommand As SqlClient.SqlCommand
        Dim deleteCommand As New SqlClient.SqlCommand
        updateCommand = New SqlClient.SqlCommand
        ' This starting value is the success result. Only the two Catch blocks overwrite it, so
        ' the caller sees it unchanged when nothing throws.
        Dim returnvalue As New UpdateResults(0, "")
        Try

            ' Each parameter in these blocks uses the SqlParameter overload (name, type, size,
            ' direction, nullable, precision, scale, source column, row version, value). Because
            ' the source column and the current row version are set, the value is read from each
            ' row's current data rather than from the fixed value, which is Nothing.
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.FaImportBooksInsert.ToString
                ' The return-value parameter receives the procedure's integer return code. Nothing
                ' in this method reads it afterwards.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                ' The parameter name is "@" followed by the field text, and the source column is
                ' that same text. For example, if the text is BookID, the procedure receives
                ' @BookID filled from the row's BookID column. Renaming either side on its own
                ' breaks the mapping.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BookID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BookID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ShortDescription.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.ShortDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            ' Rows left in staging by an earlier import that stopped partway are cleared first.
            ExecuteStoredProcedure(SU.Procedures.Truncate.FaImportStageTruncate.ToString, Nothing)
            ' The connection is opened once here and stays open through every table below, because
            ' each rebuilt insert command is bound to this same connection object. The truncate
            ' call above goes through ExecuteStoredProcedure, not through this connection.
            sqlConn.Open()
            ' The books table goes first. The table name tells UpdateDataset which DataTable in ds
            ' to push through insertCommand.
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaBooks.ToString)

            ' A new command is built for each table because each procedure takes a different
            ' parameter set. Reusing the old object would leave the previous table's parameters
            ' attached.
            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.FaImportBookDetailsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                ' AssetID is the key that the details, assets, default accounts, accumulated
                ' depreciation, class property and GL account tables all share.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetID.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.UsefulLife.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UsefulLife.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepMethod.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepMethod.ToString, DataRowVersion.Current, Nothing))
                ' SqlDbType.Date sends only the date part of the row's DateTime value. The size
                ' argument has no effect on fixed-length types such as Date and Int.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FirstDepDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FirstDepDate.ToString, DataRowVersion.Current, Nothing))
                ' For decimal parameters, precision and scale are passed as 0 here and throughout
                ' the method, so no explicit precision or scale is set on the parameter object.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PreviousDep.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PreviousDep.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaBookDetails.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' The assets procedure takes the largest parameter set. Many of its values
                ' (Subtype, ConditionID, LocationID, DepartmentID, ClassID, AssetType,
                ' FaSectionID, DepMethod via details) are keys of tables that this method writes
                ' further down. As a result, asset rows are sent before the lookup rows that share
                ' those keys.
                .CommandText = SU.Procedures.Insert.FaImportAssetsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Subtype.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Subtype.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ConditionID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ConditionID.ToString, DataRowVersion.Current, Nothing))
                ' BookID links an asset to the books table inserted first. It is sized 10
                ' characters here, the same as in the books and book comments parameters.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BookID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BookID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.UnitMeasure.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UnitMeasure.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LocationID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LocationID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepartmentID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Manufacturer.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Manufacturer.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ModelNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.ModelNumber.ToString, DataRowVersion.Current, Nothing))
                ' The order in which parameters are added does not matter for a stored-procedure
                ' command, because SqlClient passes them by name. AssetID can therefore sit in the
                ' middle of this list.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetID.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepAccumGLAcctKey.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.DepAccumGLAcctKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AcquisitionDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AcquisitionDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.InServiceDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.InServiceDate.ToString, DataRowVersion.Current, Nothing))
                ' Disposed is sent as a bit, so the column value must convert to a boolean or to
                ' 0/1.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Disposed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Disposed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SerialNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.SerialNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DocNumber.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, 0, 0, SU.Fields.DocNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TagNumber.ToString, SqlDbType.VarChar, 25, ParameterDirection.Input, False, 0, 0, SU.Fields.TagNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SalvageValue.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.SalvageValue.ToString, DataRowVersion.Current, Nothing))
                ' The same CostTC and Cost pair is sent again for type units, where the two are
                ' added in the opposite order. Given named passing, that ordering difference has
                ' no effect.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CostTC.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CostTC.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Cost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.Cost.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ReplacementCost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.ReplacementCost.ToString, DataRowVersion.Current, Nothing))
                ' AcumDepAmt is the field text used as both parameter name and source column, so
                ' the DataTable column must use this exact spelling.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AcumDepAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AcumDepAmt.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FaSectionID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FaSectionID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassID.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetType.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaAssets.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Default accounts per code key use the same AcctKey, PerBudgAmt and UsePC
                ' parameters as the per-budget unit measure table at the end. Here they are keyed
                ' by AssetID, and there by UnitMeasure.
                .CommandText = SU.Procedures.Insert.FaImportCodeDefaultAccountsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetID.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FaCodeKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.FaCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AcctKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.AcctKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PerBudgAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PerBudgAmt.ToString, DataRowVersion.Current, Nothing))
                ' UsePC travels as a bit flag for each row.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.UsePC.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.UsePC.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaCodeDefaultAccounts.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Each asset row in this table carries two account keys, FixedAssetAcctKey and
                ' DepreciationAcctKey, both sized 50.
                .CommandText = SU.Procedures.Insert.FaImportBooksAccumDepInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetID.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FixedAssetAcctKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.FixedAssetAcctKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepreciationAcctKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.DepreciationAcctKey.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaBooksAccumDep.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' This table pairs an AssetID with a ClassPropertyId and a ClassPropertyType. The
                ' property id and class property tables that define those ids are written later,
                ' at the FaPropertyIds and FaClassProperty steps.
                .CommandText = SU.Procedures.Insert.FaImportAssetClassPropertyInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetID.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassPropertyId.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassPropertyId.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassPropertyType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassPropertyType.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaAssetClassProperty.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' GL account rows are identified by AssetID together with LineNumber, so one asset
                ' can have several lines, each with its own code key, income and expense accounts,
                ' and adjustment debit and credit accounts.
                .CommandText = SU.Procedures.Insert.FaImportAssetGlAccountsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetID.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LineNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LineNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FaCodeKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.FaCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.IncomeGLAccountKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.IncomeGLAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ExpenseGLAccountKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.ExpenseGLAccountKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ReportLabel.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ReportLabel.ToString, DataRowVersion.Current, Nothing))
                ' Rule is sent as a decimal amount alongside Cost for each GL account line.
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Rule.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.Rule.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Cost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.Cost.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AdjustFixedAssetDrAcctKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.AdjustFixedAssetDrAcctKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AdjustFixedAssetCrAcctKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.AdjustFixedAssetCrAcctKey.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaAssetGlAccounts.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Classes carry their own FaSectionID, which matches the key of the sections table
                ' written near the end.
                .CommandText = SU.Procedures.Insert.FaImportClassesInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassID.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FaSectionID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FaSectionID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaClasses.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Types bind an AssetType to a control account key. The same AssetType value
                ' appears on assets and on type units.
                .CommandText = SU.Procedures.Insert.FaImportTypesInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.TypeControlAccountKey.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.TypeControlAccountKey.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaTypes.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Locations supply the LocationID descriptions that asset rows refer to.
                .CommandText = SU.Procedures.Insert.FaImportLocationsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LocationID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.LocationID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LocationDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.LocationDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaLocations.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Expense chart rows carry a single column, ExpAccount, so each DataTable row maps
                ' to one account value.
                .CommandText = SU.Procedures.Insert.FaImportChartOfExpenseGlAcctsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ExpAccount.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ExpAccount.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaChartOfExpenseGlAccts.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Property ids are sent on their own first, and the class property table right
                ' after adds type and description for the same ClassPropertyId.
                .CommandText = SU.Procedures.Insert.FaImportPropertyIdsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassPropertyId.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassPropertyId.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaPropertyIds.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.FaImportClassPropertyInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassPropertyId.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassPropertyId.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassPropertyType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassPropertyType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassPropertyDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassPropertyDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaClassProperty.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Departments supply the DepartmentID descriptions that asset rows refer to.
                .CommandText = SU.Procedures.Insert.FaImportDepartmentsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepartmentID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepartmentDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.DepartmentDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaDepartments.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Depreciation methods supply the DepMethod descriptions that book detail rows
                ' refer to.
                .CommandText = SU.Procedures.Insert.FaImportDepreciationMethodsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepMethod.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DepMethod.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DepMethodDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.DepMethodDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaDepreciationMethods.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Book comments are keyed by BookID and allow up to 100 characters, the widest
                ' text parameter in the method.
                .CommandText = SU.Procedures.Insert.FaImportBookCommentsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BookID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BookID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.BookComments.ToString, SqlDbType.VarChar, 100, ParameterDirection.Input, False, 0, 0, SU.Fields.BookComments.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaBookComments.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Fiscal years are sent as start and end dates only, both with the date part
                ' alone.
                .CommandText = SU.Procedures.Insert.FaImportFiscalYearsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FiscalYearStartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FiscalYearStartDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FiscalYearEndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FiscalYearEndDate.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaFiscalYears.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Conditions supply the ConditionID descriptions that asset rows refer to.
                .CommandText = SU.Procedures.Insert.FaImportConditionsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ConditionID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.ConditionID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ConditionDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ConditionDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaConditions.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Subtypes are tied to a ClassID, linking them to the classes table sent earlier
                ' in this method.
                .CommandText = SU.Procedures.Insert.FaImportSubtypesInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Subtype.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Subtype.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ClassID.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.ClassID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.SubtypeDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.SubtypeDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaSubtypes.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Sections supply the FaSectionID descriptions that both classes and assets carry.
                .CommandText = SU.Procedures.Insert.FaImportSectionsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FaSectionID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FaSectionID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FaSectionDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.FaSectionDescription.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaSections.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' Type units combine AssetType, manufacturer, model and unit of measure with their
                ' costs. Manufacturer and ModelNumber keep the same 50-character size used on
                ' assets.
                .CommandText = SU.Procedures.Insert.FaImportTypeUnitsInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AssetType.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.AssetType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Manufacturer.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.Manufacturer.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.ModelNumber.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.ModelNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.UnitMeasure.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UnitMeasure.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.UnitMeasureDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.UnitMeasureDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Cost.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.Cost.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.CostTC.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CostTC.ToString, DataRowVersion.Current, Nothing))
            End With
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaTypeUnits.ToString)

            insertCommand = New SqlClient.SqlCommand
            With insertCommand
                .Connection = sqlConn
                .CommandType = CommandType.StoredProcedure
                ' The per-budget unit measure table mirrors the code default accounts parameters,
                ' with UnitMeasure in place of AssetID as the identifying value.
                .CommandText = SU.Procedures.Insert.FaImportPerBudgAcctUnitMeasureInsert.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Int, 10, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.UnitMeasure.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.UnitMeasure.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FaCodeKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.FaCodeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AcctKey.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, 0, 0, SU.Fields.AcctKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.PerBudgAmt.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PerBudgAmt.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.UsePC.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.UsePC.ToString, DataRowVersion.Current, Nothing))
            End With
            ' This is the last of the table inserts. Any exception in this phase jumps straight to
            ' the outer Catch, skipping the rest of the phase and the transaction that follows.
            SqlHelper.UpdateDataset(insertCommand, updateCommand, deleteCommand, ds, SU.Tables.FaPerBudgAcctUnitMeasure.ToString)
            ' AcceptChanges runs only after every table insert returned without an exception. It
            ' marks all remaining rows in every table as unchanged and removes rows marked
            ' deleted, so ds.HasChanges is False afterwards, even if the transaction below later
            ' rolls back.
            ds.AcceptChanges()
            ' The refresh below opens its own connection.
            ' This one is finished once all inserts are done.
            sqlConn.Close()

            ' The user key is read from SystemSettings at this moment. With no SqlDbType given,
            ' the parameter type is inferred from that value, and the same parameter object is
            ' handed to each procedure that needs it.
            Dim userKeyParam As New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
            ' A fresh connection replaces the closed one, and from here on sqlConn refers to it.
            ' The Finally block therefore closes and disposes this second connection, not the
            ' first.
            sqlConn = New SqlClient.SqlConnection(ConnectionString)
            sqlConn.Open()

            ' Under Serializable isolation, the rows and key ranges that the delete and insert
            ' procedures read stay locked until Commit or Rollback. Other sessions can neither
            ' change them nor add rows into those ranges while the pair runs.
            Dim transaction As SqlClient.SqlTransaction = sqlConn.BeginTransaction(IsolationLevel.Serializable)

            Try
                ' Option Compare Text makes this Select Case compare without regard to case. A
                ' ProcedureName that differs from a case value only in letter case still selects
                ' that case.
                Select Case ProcedureName
                    Case SU.Procedures.Delete.DeleteFaClassSubtypeUnitCurrency.ToString
                        ' The delete procedure named by ProcedureName runs first and the matching
                        ' insert runs second, both with the current user key. They are passed the
                        ' same transaction, which the Commit below or the Rollback in the Catch
                        ' ends as one unit.
                        SqlHelper.AsyncExecuteNonQuery(transaction, CommandType.StoredProcedure, ProcedureName, userKeyParam)
                        SqlHelper.AsyncExecuteNonQuery(transaction, CommandType.StoredProcedure, SU.Procedures.Insert.FaImportClassSubtypeUnitCurrencyInsert.ToString, userKeyParam)
                    Case SU.Procedures.Delete.DeleteFaClassSubtypeUnit.ToString
                        ' This case has the same delete-then-insert order but uses the class
                        ' subtype unit insert, without the currency variant.
                        SqlHelper.AsyncExecuteNonQuery(transaction, CommandType.StoredProcedure, ProcedureName, userKeyParam)
                        SqlHelper.AsyncExecuteNonQuery(transaction, CommandType.StoredProcedure, SU.Procedures.Insert.FaImportClassSubtypeUnitInsert.ToString, userKeyParam)
                    Case SU.Procedures.Delete.DeleteFaDefaultClassSubtypeUnit.ToString
                        ' Only this case calls its delete procedure with no parameters. It then
                        ' reuses the same insert procedure as the previous case, which does
                        ' receive the user key.
                        SqlHelper.AsyncExecuteNonQuery(transaction, CommandType.StoredProcedure, ProcedureName, Nothing)
                        SqlHelper.AsyncExecuteNonQuery(transaction, CommandType.StoredProcedure, SU.Procedures.Insert.FaImportClassSubtypeUnitInsert.ToString, userKeyParam)
                End Select
                ' Commit is reached only when both calls of the chosen case returned without an
                ' exception, or when no case matched and nothing ran.
                transaction.Commit()
            Catch ex As Exception
                ' Rollback undoes whatever the first call of the pair did when the second one
                ' fails. The exception is recorded but not raised again.
                transaction.Rollback()
                ' Because this inner Catch handles the error, execution goes on to close the
                ' connection and truncate staging, just as it does after a successful Commit.
                returnvalue = SystemExceptionMessage(ex)
            End Try

            ' The transaction has already ended by Commit or Rollback, so the connection can be
            ' closed before the staging cleanup.
            sqlConn.Close()
            ' The second truncate runs after both a committed and a rolled-back transaction. It
            ' does not run when phase one fails: if the assets insert throws, control leaves at
            ' that call, and the books and book details rows stay in staging until the truncate at
            ' the start of the next call.
            ExecuteStoredProcedure(SU.Procedures.Truncate.FaImportStageTruncate.ToString, Nothing)
        Catch ex As Exception
            ' The outer Catch covers failures in the first truncate, in any table insert, in
            ' opening the second connection or starting the transaction, and in the final
            ' truncate. Each of these becomes the returned result.
            returnvalue = SystemExceptionMessage(ex)
        Finally
            ' The connection is closed only if it is still open, for example after an exception
            ' thrown while it was in use. Dispose then runs every time on whichever connection
            ' sqlConn refers to at that point.
            If sqlConn IsNot Nothing AndAlso sqlConn.State <> ConnectionState.Closed Then
                sqlConn.Close()
            End If
            sqlConn.Dispose()
        End Try
        ' The caller receives either the initial success value or the result built from the last
        ' exception caught.
        Return returnvalue
    End Function

#End Region


End Class
