' Saves the direct deposit bank and debit tables through insert, update and delete stored
' procedures, and builds and saves a flexible financial report definition. Each save method wires
' three commands to one connection, opens it, and passes them with the first table of its DataSet
' to SqlHelper.UpdateDataset; any exception becomes an UpdateResults value. FlexFinWizard runs
' inside one serializable transaction. ReportWizard creates the report, then the ReportSelection
' and Parameters tables of the data control's edit DataSet are brought in line with it, and
' GlFlexWizardSave and suWizardSectionsSave store the result before commit. Option Compare Text
' makes the = and <> string tests and Select Case below case-insensitive.
Option Compare Text
Option Explicit On
Option Strict On

Imports JalnoRen.SasControls
Imports NortaNix
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.Data

Imports System.Data.SqlClient


Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region " Private Functions "

    ''' <summary>
    ''' Saves only ds.Tables(0), whatever its name, and ignores any other table in the DataSet. A
    ''' DataSet with no tables throws inside the Try, so the caller gets an error result rather than
    ''' an exception.
    ''' </summary>
    Private Function GlDirectDepositBanksSave(ByVal ds As DataSet) As UpdateResults

        '***************************************************************************************************
        'Purpose:   Save dataset to GlDirectDepositBanks
        '           
        'Parms:     Dataset
        '
        'Returns:   DBKey and result/error message wrapped in UpdateResults object
        '
        'Opens:     
        '
        'Closes:    
        '
        'Calls:     
        '
        'Called by:  
        '
        'Originated:1/11/2011 
        '
        ' Modifications:                                                                   Initials         Date
        '    
        '
        '***************************************************************************************************

        Dim conData As New SqlClient.SqlConnection(ConnectionString())

        ' The three commands are only configured here. Which one runs for a given row is left to
        ' SqlHelper.UpdateDataset, which receives all three together with the table.
        Dim cmdInsert As New SqlClient.SqlCommand
        Dim cmdUpdate As New SqlClient.SqlCommand
        Dim cmdDelete As New SqlClient.SqlCommand

        ' Starts as the success value (0 and an empty message) and is replaced only in the Catch,
        ' so a normal run returns it unchanged.
        Dim UpdateResult As New UpdateResults(0, "")
        Try

            'insert table
            With cmdInsert

                .Connection = conData
                .CommandType = CommandType.StoredProcedure
                ' The procedure name is the enum member's ToString, so renaming the SU.Procedures
                ' member changes which procedure is called.
                .CommandText = SU.Procedures.Insert.GlDirectDepositBanks.ToString

                'Add the parameters for the InsertCommand
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Each parameter's name is "@" plus the field name, and its SourceColumn is the
                ' same field name, so the value is taken from that column of the row being saved.
                ' The table's column names must therefore match these SU.Fields names.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAcctID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAcctID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAcctDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAcctDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankName.ToString, SqlDbType.VarChar, 9, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployerAccountNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployerAccountNumber.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has no SourceColumn and its value is fixed when the command is
                ' built, so every row saved in this call is sent with the same user key.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            'update table
            With cmdUpdate

                .Connection = conData
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.GlDirectDepositBanks.ToString
                'Add the parameters for the command
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankKey.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAcctID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAcctID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAcctDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAcctDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankName.ToString, SqlDbType.VarChar, 9, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankName.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployerAccountNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployerAccountNumber.ToString, DataRowVersion.Current, Nothing))

                ' These two use DataRowVersion.Original. The DBKey and DateModified values are
                ' sent as the row stood when loaded or last accepted, even if they were edited in
                ' the DataSet since.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DBKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DBKey.ToString, DataRowVersion.Original, Nothing)) '**
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateModified.ToString, DataRowVersion.Original, Nothing))  '**
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            'DELETE table
            With cmdDelete

                .Connection = conData
                .CommandType = CommandType.StoredProcedure

                .CommandText = SU.Procedures.Delete.GlDirectDepositBanks.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The delete passes the same key and the same original DBKey/DateModified pair as
                ' the update, but none of the data columns.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DBKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DBKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection is opened once, before the update, so all three commands share one
            ' open connection for every row in the table.
            conData.Open()

            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)


        Catch ex As Exception

            ' Any failure, including one raised by a row partway through the table, is turned by
            ' SystemExceptionMessage into the returned result instead of reaching the caller.
            UpdateResult = SystemExceptionMessage(ex)

        Finally

            ' Runs whether or not the save failed: it closes the connection only if it is still
            ' open, then disposes it.
            If Not conData Is Nothing AndAlso conData.State <> ConnectionState.Closed Then
                conData.Close()
            End If

            conData.Dispose()
        End Try

        ' Returns either the untouched success value or the exception result from the Catch.
        Return UpdateResult

    End Function 'GlDirectDepositBanksSave


    ''' <summary>
    ''' Same pattern as GlDirectDepositBanksSave, applied to ds.Tables(0) with the debit procedures
    ''' and columns. It returns the success value (0, "") unless an exception occurs.
    ''' </summary>
    Private Function GLDirectDepositDebitRecordsSave(ByVal ds As DataSet) As UpdateResults

        '***************************************************************************************************
        'Purpose:   Save dataset to GlDirectDepositDebits
        '           
        'Parms:     Dataset
        '
        'Returns:   DBKey and result/error message wrapped in UpdateResults object
        '
        'Opens:     
        '
        'Closes:    
        '
        'Calls:     
        '
        'Called by:  
        '
        'Originated:1/11/2011 
        '
        ' Modifications:                                                                   Initials         Date
        '    
        '
        '***************************************************************************************************

        Dim conData As New SqlClient.SqlConnection(ConnectionString())

        Dim cmdInsert As New SqlClient.SqlCommand
        Dim cmdUpdate As New SqlClient.SqlCommand
        Dim cmdDelete As New SqlClient.SqlCommand

        Dim UpdateResult As New UpdateResults(0, "")
        Try

            'insert table
            With cmdInsert

                .Connection = conData
                .CommandType = CommandType.StoredProcedure
                ' Procedure names again come from enum ToString, here the GlDirectDepositDebits
                ' members of Insert, Update and Delete.
                .CommandText = SU.Procedures.Insert.GlDirectDepositDebits.ToString

                'Add the parameters for the InsertCommand
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The insert sends BankKey as a plain column value, which ties the debit row to a
                ' bank row. DebitID is not sent on insert.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAccountID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAccountID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAccountDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAccountDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountNumber.ToString, SqlDbType.VarChar, 17, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.NameOnAccount.ToString, SqlDbType.VarChar, 22, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NameOnAccount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            'update table
            With cmdUpdate

                .Connection = conData
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.GlDirectDepositDebits.ToString

                'Add the parameters for the UpdateCommand
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

                ' Update and delete identify the debit by DebitID from the row's current version,
                ' alongside the original DBKey and DateModified further down.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DebitID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DebitID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAccountID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAccountID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.BankAccountDescription.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BankAccountDescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AccountNumber.ToString, SqlDbType.VarChar, 17, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.NameOnAccount.ToString, SqlDbType.VarChar, 22, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NameOnAccount.ToString, DataRowVersion.Current, Nothing))

                ' As in the bank save, these come from the row's Original version, so later edits
                ' to DBKey or DateModified in the DataSet do not change what is sent.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DBKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DBKey.ToString, DataRowVersion.Original, Nothing)) '**
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateModified.ToString, DataRowVersion.Original, Nothing))  '**
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            'DELETE table
            With cmdDelete
                .Connection = conData
                .CommandType = CommandType.StoredProcedure

                .CommandText = SU.Procedures.Delete.GlDirectDepositDebits.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DebitID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DebitID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DBKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DBKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Opened before the update call so every command runs on this already-open connection.
            conData.Open()

            ' Only the first table is passed, identified by its own TableName.
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)


        Catch ex As Exception

            ' The exception is converted to the returned result here, so
            ' GLDirectDepositDebitRecordsSave never throws to its caller.
            UpdateResult = SystemExceptionMessage(ex)

        Finally

            If Not conData Is Nothing AndAlso conData.State <> ConnectionState.Closed Then
                conData.Close()
            End If

            conData.Dispose()
        End Try

        ' Returns (0, "") on success, or the message built from the exception.
        Return UpdateResult

    End Function 'GLDirectDepositDebitRecordsSave


#End Region

#Region " Flexible Financial Functions "

    ''' <summary>
    ''' Returns the UpdateResults of the last save that ran, or the exception result if anything
    ''' threw. ReportKey is ByRef and is set from ReportWizard.CreateReport before the later steps
    ''' run, so the caller receives that key even when a later step throws and the transaction is
    ''' rolled back. dsFields goes to the wizard, while dsParameters is what AddParameters reads its
    ''' field parts from.
    ''' </summary>
    Function FlexFinWizard(ByVal MainDataControl As SasControls.SuDataControl, _
                           ByVal MainFields As SasControls.SuDataControl, _
                           ByVal dsFields As DataSet, _
                           ByVal dsParameters As DataSet, _
                           ByVal ViewGroupKey As Integer, _
                           ByRef ReportKey As Integer, _
                           ByVal TextDataTypeKey As Integer, _
                           ByVal IncludeAccountsWithNoActivity As Boolean, _
                           ByVal RecordSelection As String, _
                           ByVal Crosstab As Boolean, _
                           ByVal ReportTypeLkUpKey As Integer) As UpdateResults

        '***************************************************************************************************
        'Purpose:   Process form controls and calculate ReportSelection Formula
        '           
        'Parms:     None
        '
        'Returns:   None
        '
        'Opens:
        '
        'Closes:
        '
        'Calls:
        '
        'Called by: Save Routine
        '
        'Originated:   
        'By:
        '
        ' Modifications:
        '       3/7/2011 Handle more than just % wildcards in parameters
        '       11/1/2011 Change menu levels for saving or loading 
        '       10.8.2 - remove Reportgroups code
        '***************************************************************************************************

        Dim conData As New SqlClient.SqlConnection(ConnectionString)
        ' Declared outside the Try as Nothing, so the Catch can tell whether BeginTransaction was
        ' reached before it tries to roll back.
        Dim trasData As SqlClient.SqlTransaction = Nothing

        Try

            conData.Open()

            ' Serializable isolation keeps the locks taken by reads and writes in this transaction
            ' until commit or rollback. The wizard and both saves are handed this same transaction
            ' and connection.
            trasData = conData.BeginTransaction(IsolationLevel.Serializable)

            ' Crosstab selects FlexXTab instead of Flex. The report type is used only as an
            ' argument to ReportWizard.
            Dim ReportType As SU.RWReportTypes
            ReportType = SU.RWReportTypes.Flex
            If Crosstab Then
                ReportType = SU.RWReportTypes.FlexXTab
            End If

            ' The report must be created before anything else here, because its key becomes the
            ' Report_FK on selection rows and the key passed to the parameter and section saves.
            Dim wizReportWizard As New ReportWizard(ReportKey, ViewGroupKey, SU.LookUpValues.WizardTypes.FlexibleFinancials, MainDataControl.EditDataSet, dsFields, False, 0, trasData, conData, ReportType)

            ' Overwrites the ByRef ReportKey with the key returned by the wizard. Every call below
            ' uses this new value.
            ReportKey = wizReportWizard.CreateReport()

            ' Read after CreateReport, because these variables feed the main selection formula
            ' built in AddReportSelection.
            Dim FormulaVariables As UniqueStrings = wizReportWizard.FormulaVariables

            ' Only a DBNull FlexReport_FK is filled in. A row already linked to a report keeps its
            ' existing key, even if CreateReport returned a different one.
            If MainDataControl.EditDataRow(SU.Fields.FlexReport_FK.ToString) Is DBNull.Value Then
                MainDataControl.EditDataRow(SU.Fields.FlexReport_FK.ToString) = ReportKey
            End If

            ' Selection rows are written before the parameter rows. Both steps edit tables of
            ' MainDataControl.EditDataSet, which is then passed to GlFlexWizardSave.
            AddReportSelection(FormulaVariables, MainDataControl, IncludeAccountsWithNoActivity, ReportKey, RecordSelection, ReportTypeLkUpKey)

            'Add Parameters
            AddParameters(dsParameters, MainDataControl, ReportKey, TextDataTypeKey)

            ' Assigning to the function name sets the return value. A later assignment below
            ' replaces it.
            FlexFinWizard = GlFlexWizardSave(MainDataControl.EditDataSet, trasData, conData, ReportKey)

            ' suWizardSectionsSave runs only when the first save reported ErrorNumber 0, and its
            ' result then replaces the first one. MainFields.BatchKey is set to the report key
            ' before its DataSet is saved.
            If FlexFinWizard.ErrorNumber = 0 Then

                MainFields.BatchKey = ReportKey
                FlexFinWizard = suWizardSectionsSave(MainFields.EditDataSet, ReportKey, trasData, conData)
            End If

            ' Commit is reached whenever no exception was thrown. That includes the case where
            ' GlFlexWizardSave returned a nonzero ErrorNumber: that result is then returned, with
            ' the transaction committed.
            trasData.Commit()

        Catch ex As Exception
            ' The exception result is returned, and the rollback undoes the work done under this
            ' transaction by the wizard and the saves.
            FlexFinWizard = SystemExceptionMessage(ex)
            If trasData IsNot Nothing Then
                trasData.Rollback()
            End If

        Finally
            If Not conData Is Nothing AndAlso conData.State <> ConnectionState.Closed Then
                conData.Close()
            End If
            conData.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Keeps the Parameters table of the edit DataSet in step with the field parts in dsFields.
    ''' Parameters with no matching part are deleted, AddParameter is called for each remaining
    ''' part, and for existing data the fund and account group parameters are requested when absent.
    ''' Exceptions are rethrown, so FlexFinWizard's transaction rolls back.
    ''' </summary>
    Private Sub AddParameters(ByVal dsFields As DataSet, _
                              ByVal MainDataControl As SasControls.SuDataControl, _
                              ByVal ReportKey As Integer, _
                              ByVal DefaultDataTypeKey As Integer)

        '***************************************************************************************************
        'Purpose:   Add Parameters for the Report
        '
        'Parms:     None
        '
        'Returns:   None
        '
        'Opens:
        '
        'Closes:
        '
        'Calls:
        '
        'Called by: GroupBoxSave Event
        '
        'Originated:   
        'By:
        '
        ' Modifications:
        '       10.8.2 Remove fields that do not show on wizard
        '***************************************************************************************************
        Try

            ' Sorted by ParameterName and limited to current rows, so rows deleted below drop out
            ' of this view at once.
            Dim ParmDv As New DataView

            ParmDv.Table = MainDataControl.EditDataSet.Tables(SU.Tables.Parameters.ToString)
            ParmDv.Sort = SU.Fields.ParameterName.ToString
            ParmDv.RowStateFilter = DataViewRowState.CurrentRows

            Dim dvFields As New DataView
            dvFields.Table = dsFields.Tables(SU.Tables.vsuTableColumnParts.ToString)
            dvFields.RowStateFilter = DataViewRowState.CurrentRows
            ' Only parts whose PartDescription contains "Parts" are considered. Sorting on
            ' PartDescription is what lets dvFields.Find below search by that column.
            dvFields.RowFilter = SU.Fields.PartDescription.ToString & " Like '%Parts%'"
            dvFields.Sort = SU.Fields.PartDescription.ToString

            Dim intParmIndex As Integer
            ' Walks from the last row down because each Delete removes the row from this
            ' CurrentRows view. With 4 rows, deleting index 2 shifts only index 3, which has
            ' already been visited.
            For intParmIndex = ParmDv.Count - 1 To 0 Step -1
                ' The three names listed are kept without any check. Under Option Compare Text
                ' they match regardless of case.
                Select Case ParmDv.Item(intParmIndex)(SU.Fields.ParameterName.ToString).ToString
                    Case "vglFunds.FundNumber"
                        'use these parameters differently, the value selected is used as limits in the functions below 
                    Case "vglAccountGroups.AccountGroupID"
                        'nothing stops multi-groups reports
                    Case "vglFlexibleFinancials.FundNumber"
                    Case Else
                        ' Any other parameter is deleted when its name is not the PartDescription
                        ' of a selected part and is not the ReportType field. For example, a
                        ' parameter "X.Y" with no "X.Y" part is removed.
                        If dvFields.Find(ParmDv(intParmIndex)(SU.Fields.ParameterName.ToString)) < 0 AndAlso _
                        (ParmDv.Item(intParmIndex)(SU.Fields.ParameterName.ToString).ToString <> SU.Fields.ReportType.ToString) Then
                            ' Delete marks a loaded row as Deleted so a later save can remove it.
                            ' A row added since the last accept is dropped from the table
                            ' outright.
                            ParmDv.Item(intParmIndex).Delete()
                        End If
                End Select
            Next

            ' Every part except those ending in .FundNumber or .AccountGroupID is passed to
            ' AddParameter; those two are handled separately below. EndsWith is a method call, so
            ' Option Compare Text does not apply and the match is case-sensitive.
            For Each drvFields As DataRowView In dvFields
                If drvFields.Item(SU.Fields.PartDescription.ToString).ToString.EndsWith(".FundNumber") Or _
                    drvFields.Item(SU.Fields.PartDescription.ToString).ToString.EndsWith(".AccountGroupID") Then

                Else
                    AddParameter(ParmDv, drvFields.Item(SU.Fields.PartDescription.ToString).ToString, ReportKey, DefaultDataTypeKey)
                End If
            Next

            'add AccountGroup
            If Not MainDataControl.DataIsNew Then
                ' Runs only for data that is not new. This second view on the same Parameters
                ' table, current rows only, counts rows whose FieldName ends with .FundNumber;
                ' with none, the funds parameter is requested.
                Dim dvParameter As New DataView(ParmDv.Table, "FieldName like '%.FundNumber'", "", DataViewRowState.CurrentRows)
                If dvParameter.Count = 0 Then
                    AddParameter(ParmDv, "vglFunds.FundNumber", ReportKey, DefaultDataTypeKey)
                End If
                ' The same view is reused by swapping its RowFilter, so the count now reflects
                ' only .AccountGroupID rows.
                dvParameter.RowFilter = "FieldName like '%.AccountGroupID'"
                If dvParameter.Count = 0 Then
                    AddParameter(ParmDv, "vglAccountGroups.AccountGroupID", ReportKey, DefaultDataTypeKey)
                End If
            End If

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack, leaving rollback to FlexFinWizard.
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Writes the main selection formula as ReportSelectionOrder 0, then deletes every selection
    ''' row whose order is not 0, 1 or 2. Rows 1 and 2 are left as they are.
    ''' </summary>
    Private Sub AddReportSelection(ByVal FormulaVariables As UniqueStrings, _
                                   ByVal MainDataControl As SasControls.SuDataControl, _
                                   ByVal IncludeAccountsWithNoActivity As Boolean, _
                                   ByVal ReportKey As Integer, _
                                   ByVal RecordSelection As String, _
                                   ByVal ReportTypeLkUpKey As Integer)

        '***************************************************************************************************
        'Purpose:   Add Report Selection Record
        '
        'Parameters: None
        '
        'Returns:   None
        '
        'Opens:
        '
        'Closes:
        '
        'Calls:
        '
        'Called by: GroupBoxSave Event
        '
        'Originated:   
        'By:
        '
        ' Modifications:
        '       
        '***************************************************************************************************
        Try
            Dim ReportSelectionDv As New DataView()

            ReportSelectionDv.Table = MainDataControl.EditDataSet.Tables(SU.Tables.ReportSelection.ToString)
            ' This sort is required, because the overload below locates row 0 with DataView.Find,
            ' which searches on the sort key.
            ReportSelectionDv.Sort = SU.Fields.ReportSelectionOrder.ToString

            ' Row 0 is described as MAIN REPORT SELECTION, takes its formula from
            ' MainReportSelection and has SuppressDetail set to False.
            AddReportSelection(ReportSelectionDv, 0, "MAIN REPORT SELECTION", MainReportSelection(FormulaVariables, MainDataControl, IncludeAccountsWithNoActivity, RecordSelection, ReportTypeLkUpKey, ReportKey), False, ReportKey)

            ' Filtered only after row 0 has been written. With orders 0, 1, 2, 5 and 7 present,
            ' the view holds 5 and 7, and both are deleted.
            ReportSelectionDv.RowFilter = SU.Fields.ReportSelectionOrder.ToString & " Not in (0,1,2) "
            ' Counts down so that deleting a row, which removes it from the filtered view, never
            ' causes the next one to be skipped.
            For intSelectionIndex As Integer = ReportSelectionDv.Count - 1 To 0 Step -1
                ReportSelectionDv.Item(intSelectionIndex).Delete()
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Updates the selection row with the given ReportSelectionOrder, or adds one if none exists,
    ''' then sets its formula, description and SuppressDetail. dvSelections must be sorted on
    ''' ReportSelectionOrder for Find to work. Although it is ByRef, the view is never replaced.
    ''' </summary>
    Private Sub AddReportSelection(ByRef dvSelections As DataView, _
                                   ByVal ReportSelectionNumber As Integer, _
                                   ByVal ReportSelectionDescription As String, _
                                   ByVal ReportSelection As Object, _
                                   ByVal SuppressDetail As Boolean, _
                                   ByVal ReportKey As Integer)

        '***************************************************************************************************
        'Purpose:   Add/Update Report Selection Record
        '
        'Parameters: None
        '
        'Returns:   None
        '
        'Opens:
        '
        'Closes:
        '
        'Calls:
        '
        'Called by: GroupBoxSave Event
        '
        'Originated:   
        'By:
        '
        ' Modifications:
        '       
        '***************************************************************************************************
        Try

            Dim rowSelection As DataRow
            Dim intRowAt As Integer

            ' Find returns -1 when no row in the view has this order number, which sends control
            ' to the add branch.
            intRowAt = dvSelections.Find(ReportSelectionNumber)
            If intRowAt >= 0 Then
                ' An existing row keeps its current Report_FK; only the three fields set below
                ' change.
                rowSelection = dvSelections.Item(intRowAt).Row
            Else
                'add a new record
                rowSelection = dvSelections.Table.NewRow

                ' Order and Report_FK are set only on a new row, and before it is added to the
                ' table.
                rowSelection(SU.Fields.ReportSelectionOrder.ToString) = ReportSelectionNumber
                rowSelection(SU.Fields.Report_FK.ToString) = ReportKey

                dvSelections.Table.Rows.Add(rowSelection)
            End If

            ' Set on both existing and new rows. ReportSelection is typed Object, so the value
            ' passed in is stored as given.
            rowSelection(SU.Fields.ReportSelection.ToString) = ReportSelection
            rowSelection(SU.Fields.ReportSelectionDescription.ToString) = ReportSelectionDescription
            rowSelection(SU.Fields.SuppressDetail.ToString) = SuppressDetail

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads FundName from the data control's edit row with EVDEREL.EVDERELStrings.StringValue. It
    ''' then hands that string, instead of the control, to the MainReportSelection overload that
    ''' takes a fund name, passing the other arguments through in the same order.
    ''' </summary>
    Private Function MainReportSelection(ByVal FormulaVariables As UniqueStrings, _
                                         ByVal MainDataControl As SasControls.SuDataControl, _
                                         ByVal IncludeAccountsWithNoActivity As Boolean, _
                                         ByVal RecordSelection As String, _
                                         ByVal ReportTypeLkUpKey As Integer, _
                                         ByVal ReportKey As Integer) As String

        '***************************************************************************************************
        'Purpose:   Calculate the ReportSelection Formula
        '           
        'Parms:     None
        '
        'Returns:   None
        '
        'Opens:
        '
        'Closes:
        '
        'Calls:
        '
        'Called by: Save Routine
        '
        'Originated:   
        'By:
        '
        ' Modifications:
        '       3/7/2011
        '       10.8.2 - remove Reportgroups code
        '***************************************************************************************************
        Dim FundName As String = EVDEREL.EVDERELStrings.StringValue(MainDataControl.EditDataRow, SU.Fields.FundName.ToString)

        ' The overload's formula string is returned unchanged and becomes the text of selection
        ' row 0.
        Return MainReportSelection(FormulaVariables, FundName, IncludeAccountsWithNoActivity, RecordSelection, ReportTypeLkUpKey, ReportKey)

    End Function


#End Region

End Class
