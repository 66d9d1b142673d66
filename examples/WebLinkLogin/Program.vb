' The Web Link API's example: the web application's part of a log-in, and no more.
' Usage: WebLinkLogin "Data Source=127.0.0.1,PORT;Initial Catalog=DATABASE" USERID PASSWORD [SOURCEIP]
' The Web Link licence is read from the database; without it the log-in is refused.
Imports JalnoRen.Business

Module Program

    Function Main(ByVal args As String()) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: WebLinkLogin ""Data Source=...;Initial Catalog=..."" USERID PASSWORD [SOURCEIP]")
            Return 2
        End If
        Dim sourceIP As String = If(args.Length > 3, args(3), "127.0.0.1")
        Try
            Dim security As New WebLink.Security(0, sourceIP, args(0), "")
            Dim result As WebLink.Security.LoginResults = security.ValidateLogin(args(1), args(2))
            Console.WriteLine("log-in: " & result.ToString)
            Return If(result = WebLink.Security.LoginResults.Success, 0, 1)
        Catch ex As WebLink.InvalidCredentialError
            Console.WriteLine("log-in refused: " & ex.ExceptionNumber.ToString & " (" & ex.Message & ")")
            Return 1
        Catch ex As Exception
            Console.WriteLine("log-in refused: " & ex.Message)
            Return 1
        End Try
    End Function

End Module
