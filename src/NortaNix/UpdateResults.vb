''' <summary>
''' Carries the outcome of an insert, update or delete: error number, message, table, Results value,
''' any exception and a key. Every constructor ends in the five-argument one, which leaves
''' InnerException at Nothing; the exception forms set it afterwards.
''' </summary>
Public Structure UpdateResults
    Public ErrorNumber As Int32
    Public ResultMessage As String
    Public TableName As String
    Public UpdateResult As Results
    Public InnerException As System.Exception
    Public Key As Int32
    ''' <summary>
    ''' ex must not be Nothing, since its Message is read before anything is stored. The error
    ''' number is -999 and the result is Failed.
    ''' </summary>
    Public Sub New(ByVal ex As System.Exception)
        Me.New(-999, ex.Message)
        InnerException = ex
    End Sub
    Public Sub New(ByVal ex As System.Exception, ByVal ErrorNumber As Integer, ByVal ResultMessage As String, ByVal UpdateResult As Results, ByVal TableName As String)
        Me.New(ErrorNumber, ResultMessage, UpdateResult, TableName, 0)
        InnerException = ex
    End Sub
    Public Sub New(ByVal ErrorNumber As Integer, ByVal ResultMessage As String)
        Me.New(ErrorNumber, ResultMessage, NortaNix.Results.Succeeded, "", 0)
        ' Zero means Succeeded; any other number, such as 50002, marks the result Failed.
        If ErrorNumber <> 0 Then
            UpdateResult = NortaNix.Results.Failed
        End If
    End Sub
    Public Sub New(ByVal ErrorNumber As Int32, ByVal ResultMessage As String, ByVal UpdateResult As Results)
        Me.New(ErrorNumber, ResultMessage, UpdateResult, "")
    End Sub
    Public Sub New(ByVal ErrorNumber As Int32, ByVal ResultMessage As String, ByVal UpdateResult As Results, ByVal TableName As String)
        Me.New(ErrorNumber, ResultMessage, UpdateResult, TableName, 0)
    End Sub
    Public Sub New(ByVal ErrorNumber As Int32, ByVal ResultMessage As String, ByVal UpdateResult As Results, ByVal TableName As String, ByVal Key As Int32)
        Me.ErrorNumber = ErrorNumber
        Me.ResultMessage = ResultMessage
        Me.TableName = TableName
        Me.UpdateResult = UpdateResult
        Me.Key = Key
    End Sub
End Structure
