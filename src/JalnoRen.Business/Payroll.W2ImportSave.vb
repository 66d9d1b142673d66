' Saves imported rows against a batch inside one database transaction, and also chooses per-form
' select parameters and search procedures for the base class. The save can first clear the batch.
' Then, for each row, it looks up a payroll history key by social security number and batch key,
' and calls the update procedure with that row's amount and category name. Any exception rolls
' back the whole batch and is returned as the result. The two overrides switch on the form's name
' and fall back to the base class for forms they do not list.
Option Compare Text

Imports JalnoRen.Data
Imports System.Data.SqlClient
Imports SasBaseClasses
Imports NortaNix

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Public Methods "

#Region " Reporting "

    ''' <summary>
    ''' Options(0) is the save mode and Options(1) the batch key. The returned UpdateResults stays
    ''' the initial (0, "") unless an exception replaces it.
    ''' </summary>
    Private Function PrW2ImportSave(ByVal dvImport As DataView, ByVal Options() As Object) As UpdateResults
        Dim objConnection As New SqlClient.SqlConnection(ConnectionString)
        Dim trnUpdate As SqlClient.SqlTransaction = Nothing
        Dim cmdDelete As New SqlClient.SqlCommand()
        Dim cmdInsert As New SqlClient.SqlCommand()
        Dim cmdUpdate As New SqlClient.SqlCommand()
        Dim udrReturn As New UpdateResults(0, "")
        Try
            'See if we need to delete existing record
            Dim strOption As String = Options(0).ToString
            Dim lngBatchKey As Integer = CInt(Options(1))
            objConnection.Open()
            ' The delete, every lookup and every update share this one transaction, so a failure
            ' on any row leaves none of the import committed.
            trnUpdate = objConnection.BeginTransaction
            ' Option Compare Text makes this comparison ignore case, so "overwrite" also deletes
            ' the batch's existing records before rows are written.
            If strOption = "Overwrite" Then
                SQLHelper.ExecuteNonQuery(trnUpdate, CommandType.StoredProcedure, NameOf(SU.Procedures.Delete), _
                                          New SqlClient.SqlParameter("@" + SU.Fields.BatchKey.ToString, lngBatchKey), _
                                          New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
            End If

            For Each drvImport As DataRowView In dvImport
                Dim prams() As SqlClient.SqlParameter = _
                    {New SqlClient.SqlParameter("@" + SU.Fields.SocialSecurity.ToString, drvImport(SU.Fields.SocialSecurity.ToString)), _
                     New SqlClient.SqlParameter("@" + SU.Fields.BatchKey.ToString, lngBatchKey)}

                ' The lookup runs on the open transaction, so it sees the effect of the delete
                ' above.
                Dim dsGetPayrollHistory As DataSet = GetDataSet(NameOf(SU.Procedures.Select), prams, CommandType.StoredProcedure, trnUpdate)
                ' Each row is written with its own amount and category name, the history key read
                ' from the lookup's PayrollHistoryKey field, the same fixed discount code, and
                ' @Add set to True.
                SQLHelper.ExecuteNonQuery(trnUpdate, CommandType.StoredProcedure, NameOf(SU.Procedures.Update), _
                                          New SqlClient.SqlParameter("@" + SU.Fields.PayrollHistoryKey.ToString, EVDEREL.EVDERELNumbers.IntegerValue(dsGetPayrollHistory, SU.Fields.PayrollHistoryKey.ToString)), _
                                          New SqlClient.SqlParameter("@" + SU.Fields.AmountValue.ToString, drvImport(SU.Fields.AmountValue.ToString)), _
                                          New SqlClient.SqlParameter("@" + SU.Fields.PayrollDiscountCode.ToString, 88), _
                                          New SqlClient.SqlParameter("@" + SU.Fields.DiscountCategoryName.ToString, drvImport(SU.Fields.DiscountCategoryName.ToString)), _
                                          New SqlClient.SqlParameter("@Add", True), _
                                          New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))

            Next


            If Not trnUpdate Is Nothing Then
                trnUpdate.Commit()
            End If
        Catch SysEx As Exception
            ' This also catches failures in Open or BeginTransaction, where trnUpdate is still
            ' Nothing and no rollback is attempted.
            udrReturn = SystemExceptionMessage(SysEx)
            If Not trnUpdate Is Nothing Then
                trnUpdate.Rollback()
            End If
        Finally
            ' The connection is closed and disposed on both the success and failure paths.
            If Not objConnection Is Nothing Then
                If objConnection.State <> ConnectionState.Closed Then
                    objConnection.Close()
                End If
            End If
            objConnection.Dispose()
        End Try
        Return udrReturn
    End Function

#End Region

#End Region

#Region " Shared Methods "

    Public Overrides Function MainSelectParameters(ByVal SasBaseForm As Interfaces.ISasForms, ByVal lngPrimaryKey As Long) As System.Data.IDbDataParameter()
        Select Case SasBaseForm.Name
            Case SU.Forms.Payroll.ToString
                ' For the Payroll form, the form's own select parameters are reused with the first
                ' one set to the key. Every other form gets a single @Key parameter.
                Dim prmDefault() As SqlParameter = AsSqlParameters(SasBaseForm.SelectParameters)
                prmDefault(0).Value = lngPrimaryKey
                Return prmDefault
            Case Else
                Dim prm(0) As SqlClient.SqlParameter
                prm(0) = New SqlParameter("@Key", lngPrimaryKey)
                Return prm
        End Select
    End Function

    ''' <summary>
    ''' Parameters is ByRef. Full searches replace it with the chosen procedure's filter, while
    ''' quick searches on the listed forms leave it as passed in.
    ''' </summary>
    Protected Overrides Function MainSearchProcedure(ByVal SasBaseForm As Interfaces.ISasForms, ByRef Parameters() As System.Data.SqlClient.SqlParameter, ByVal FullSearch As Boolean) As String
        Select Case SasBaseForm.Name
            Case SU.Forms.Specifications.ToString, _
                 SU.Forms.ProjectSummary.ToString
                If FullSearch Then
                    Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EmployeesOnly", 0)}
                    Return SU.Procedures.SearchEmployeesFull.ToString
                Else
                    Return SU.Procedures.SearchEmployees.ToString
                End If
            Case SU.Forms.Payees.ToString
                If FullSearch Then
                    Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@PayeesOnly", 0)}
                    Return SU.Procedures.SearchPayeesFull.ToString
                Else
                    Return SU.Procedures.SearchPayees.ToString
                End If
            Case SU.Forms.ImportPenn.ToString
                ' This case keeps the base class's procedure name, but a full search swaps its
                ' parameters for a single batch key filter taken from the form.
                Dim Proc As String = MyBase.MainSearchProcedure(SasBaseForm, Parameters, FullSearch)
                If FullSearch Then
                    Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" + SU.Fields.BatchKey.ToString, SasBaseForm.BatchKey)}
                End If
                Return Proc
            Case Else
                Return MyBase.MainSearchProcedure(SasBaseForm, Parameters, FullSearch)
        End Select
    End Function

#End Region

End Class
