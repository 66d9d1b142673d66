' Asks a stored procedure to build a report query from a view group key, report type and three
' clause strings, then returns that query text. The procedure's name comes from NameOf on
' SU.Procedures.Process, so it is the bare identifier "Process". SQL runs the call, reads a single
' scalar, and keeps it in _SQL. It then has BracketKeyWordField rewrite _SQL in place. On any
' failure the error is logged and Nothing is returned.
Imports System.Data.SqlClient
Imports NortaNix
Imports EVDEREL.EVDERELStrings

<CLSCompliant(False)> _
Public Class clsRwQueryBuilderProc
    ''' <summary>
    ''' Working query text shared by SQL and BracketKeyWordField. It must hold the procedure's
    ''' result before the bracketing calls run, because those calls edit it in place.
    ''' </summary>
    Private _SQL As String
    Private _Debug As Boolean = False
    
    Public Sub New(Optional ByVal bDebug As Boolean = False)
        _Debug = bDebug
    End Sub
    Public Function SQL(ByVal iViewGroupKey As Integer, ByVal vReportType As SU.RWReportTypes, ByVal strQueryDetails As String, ByVal strQueryVariables As String, ByVal strQueryCriterion As String) As String
        Dim com As SqlCommand = Nothing
        Dim myConnection As SqlConnection = Nothing
        Dim reader As SqlDataReader = Nothing
        Dim msg As String
        '
        Try
            ' The debug text writes the call out with its values in quotes for display only. The
            ' command that actually runs passes every value as a typed parameter.
            If _Debug = True Then
                msg = "The Stored Proc about to be called..." + Environment.NewLine + Environment.NewLine
                msg += NameOf(SU.Procedures.Process) + " " + CStr(iViewGroupKey) + ",'" + vReportType.ToString + "','" + strQueryDetails + "', '" + strQueryVariables + "', '" + strQueryCriterion + "'"
                ShowDebugForm(msg, True)
            End If

            ' Cleared first so that an empty result set or a DBNull value returns Nothing instead
            ' of text from an earlier call on the same instance.
            _SQL = Nothing
            myConnection = New SqlConnection
            com = New SqlCommand
            myConnection.ConnectionString = SystemSettings.connectionString
            com.Connection = myConnection
            com.CommandType = CommandType.StoredProcedure
            com.CommandText = NameOf(SU.Procedures.Process)
            com.Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 4, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            com.Parameters.Add(New SqlParameter("@ViewGroupKey", SqlDbType.Int, 4))
            com.Parameters.Add(New SqlParameter("@QueryType", SqlDbType.VarChar, 1))
            ' Each clause parameter is declared at 8000, the largest VarChar length allowed before
            ' MAX.
            com.Parameters.Add(New SqlParameter("@QueryDetails", SqlDbType.VarChar, 8000))
            com.Parameters.Add(New SqlParameter("@QueryVariables", SqlDbType.VarChar, 8000))
            com.Parameters.Add(New SqlParameter("@QueryCriterion", SqlDbType.VarChar, 8000))
            '
            com.Parameters.Item("@ViewGroupKey").Value = iViewGroupKey
            com.Parameters.Item("@QueryType").Value = vReportType.ToString
            com.Parameters.Item("@QueryDetails").Value = strQueryDetails
            com.Parameters.Item("@QueryVariables").Value = strQueryVariables
            com.Parameters.Item("@QueryCriterion").Value = strQueryCriterion

            myConnection.Open()
            reader = com.ExecuteReader

            ' Only the first column of the first row is read. Any further rows or columns are
            ' ignored.
            If reader.Read() Then 'This Stored Proc brings back one row.
                If reader.Item(0) Is DBNull.Value Then
                Else

                    _SQL = reader.Item(0)

                End If
            End If
            '
            '
            ' Bracket fields that match table keywords with square brackets:
            '
            BracketKeyWordField("Address")
            BracketKeyWordField("FileName")
            BracketKeyWordField("Function")
            BracketKeyWordField("Length")
            BracketKeyWordField("Object")
            BracketKeyWordField("Percent")
            BracketKeyWordField("Rank")
            BracketKeyWordField("Repeat")
            BracketKeyWordField("Required")
            BracketKeyWordField("State")
            BracketKeyWordField("Subject")
            '
            Try
                ' Runs only on success. Errors while closing are swallowed so they cannot replace
                ' a query that was already built.
                reader.Close()
                reader = Nothing
                com.Dispose()
                myConnection.Close()
                myConnection.Dispose()
            Catch exCleanup As Exception
            End Try
            
        Catch ex As Exception
            ' On any error the method logs it, releases whatever objects were created, and forces
            ' the result to Nothing. Callers therefore get either the full query or Nothing, never
            ' partial text.
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Try
                If reader IsNot Nothing Then reader.Close()
                If com IsNot Nothing Then com.Dispose()
                If myConnection IsNot Nothing Then myConnection.Dispose()
            Catch exCleanup As Exception
            End Try
            _SQL = Nothing
        End Try
        '
        Return _SQL
    End Function
    ''' <summary>
    ''' Wraps a column name in square brackets where it follows a table qualifier. For example, with
    ''' strKeyWord "Rank", "t.Rank FROM" becomes "t.[Rank] FROM". "t.Rank," and "t.Ranking " are
    ''' left unchanged, because a match needs a leading dot and a trailing space or line break.
    ''' </summary>
    Private Sub BracketKeyWordField(ByVal strKeyWord As String)
        _SQL = Replace(_SQL, "." + strKeyWord + " ", ".[" + strKeyWord + "] ")
        ' Covers a column that ends a line. Without this pass, only a trailing space would trigger
        ' the bracketing.
        _SQL = Replace(_SQL, "." + strKeyWord + Environment.NewLine, ".[" + strKeyWord + "]" + Environment.NewLine)
    End Sub
End Class
