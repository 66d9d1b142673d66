Option Compare Text
Option Strict On
Option Explicit On

Imports JalnoRen.Interfaces
Imports NortaNix
Imports System.IO
Imports Microsoft.Web.Services2
Imports System.Text
Imports System.Web
Imports System.Web.Services.Protocols
Imports System.Net
Imports System.Configuration
Imports NortaNix.BufferToStringFunctions
Imports NortaNix.FileOperations
Imports NortaNix.ExceptionHandling
Imports System.Data
Imports CalleRix.Updater3

Public Class Updater
    Implements IDisposable

    Private _BusLayer As IBusiness
    Private _CurrentVersion As String
    Private _Token As String = ""
    Private _DbSize As Long = 0
    Private _ws As New Updater3.Updater
    Private _CustomerID As String
    Private disposedValue As Boolean = False

    Friend Property CustomerID() As String
        Get
            Return _CustomerID
        End Get
        Set(ByVal value As String)
            _CustomerID = value
        End Set
    End Property

    Friend ReadOnly Property Token() As String
        Get
            Return _Token
        End Get
    End Property

    Friend ReadOnly Property WS() As Updater3.Updater
        Get
            Return _ws
        End Get
    End Property


    Sub New()


    End Sub

    Sub New(ByVal BusLayer As IBusiness, ByVal CurrentVersion As System.Version, ByVal DbSize As Long)
        _CurrentVersion = CurrentVersion.Major.ToString.PadLeft(2, "0"c) & "." & CurrentVersion.Minor.ToString.PadLeft(2, "0"c) & "." & CurrentVersion.Build.ToString.PadLeft(2, "0"c) & "." & CurrentVersion.MinorRevision.ToString.PadLeft(2, "0"c)
        _DbSize = DbSize
        _BusLayer = BusLayer
    End Sub


    Public Function InitWS(ByVal Task As String) As UpdateResults
        Dim NewUpdateResults As New UpdateResults(0, "")
        Try
            _ws = New Updater3.Updater
            _ws.Proxy = WebRequest.DefaultWebProxy
            _ws.Proxy.Credentials = CredentialCache.DefaultCredentials

            Try
                _CustomerID = SystemSettings.CustomerKey.ToString
                'reset the Customer ID so that all the live ones go to a live server and all the test ones go to a test server
                If _CustomerID >= "9990" And _CustomerID <= "9999" Then
                    _CustomerID = "999"
                End If
                _Token = _ws.GetTokenInfo(_CustomerID, SimpleHash.ComputeHash(System.DateTime.Today.Month.ToString & "/" & System.DateTime.Today.Day.ToString & "/" & System.DateTime.Today.Year.ToString & _CustomerID, "SHA256", Nothing), _CurrentVersion, _DbSize, SystemSettings.CurrentUserID, Environment.MachineName, SystemSettings.DatabaseName, Task)
                Return NewUpdateResults
            Catch ex1 As Microsoft.Web.Services2.Security.SecurityFault
                Dim s As String = ex1.Message
                If s = "Message Expired" OrElse s = "An error was discovered processing the <Security> header" Then
                    Return New UpdateResults(-999, ex1.Message & ": The system time on your PC or Server may not be correct.  Verify the time and try again.")
                Else
                    Return New UpdateResults(-999, ex1.Message)
                End If
            Catch ex2 As SoapException
                If ex2.Message.Contains("Account not active") Or ex2.Message.Contains("Account does not have") Or ex2.Message.Contains("Invalid credentials") Then
                    Return New UpdateResults(-998, "Your account is not active. Please contact Customer Support.")
                Else
                    Return New UpdateResults(-999, ex2.Message)
                End If
            Catch ex3 As WebException
                Return New UpdateResults(-999, ex3.Message)
            Catch ex4 As Exception
                NewUpdateResults = _BusLayer.SystemExceptionMessage(ex4, False)
            End Try
        Catch coex As ConfigurationException
            Return New UpdateResults(-999, "There was an error running this option. You may not have Microsoft WSE installed on this workstation.")
        Catch ex As Exception
            NewUpdateResults = _BusLayer.SystemExceptionMessage(ex, False)
        End Try
        Return NewUpdateResults
    End Function

    Public Function CheckForUpdates(ByVal CallingProgram As String, ByVal CurrentVersion As String) As Boolean
        _CurrentVersion = CurrentVersion
        Return CheckForUpdates(CallingProgram)
    End Function

    Public Function CheckForUpdates(ByVal CallingProgram As String) As Boolean
        Try
            Dim ds As DataSet = _ws.GetUpdateList(CallingProgram, _CurrentVersion, _Token)
            If ds.Tables("Versions").Rows.Count > 0 And ds.Tables("AvailableUpdates").Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    Public Function GetUpdateList(ByVal CallingProgram As String) As DataSet
        Try
            Return GetUpdateList(CallingProgram, _CurrentVersion)
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    Public Function GetUpdateList(ByVal CallingProgram As String, ByVal CurrentVersion As String) As DataSet
        Try
            Dim ds As DataSet = _ws.GetUpdateList(CallingProgram, CurrentVersion, _Token)
            Return ds
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If _Token <> "" Then
                _ws.ReleaseToken(_Token, _CustomerID, SystemSettings.CurrentUserID)
                _Token = ""
            End If
            _ws.Dispose()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Friend Function GetChunkedFileInfoByName(ByVal FileName As String) As DataSet
        _ws.Timeout = 3600000
        Return _ws.GetChunkedFileInfoByName(FileName, _Token, _CustomerID, SystemSettings.CurrentUserID)
    End Function

    Friend Function GetFile(ByVal FullPath As String) As Boolean
        Dim strFile As FileStream = Nothing
        Try
            _ws.Timeout = 3600000
            Dim baseDir As String = Path.GetFullPath("c:\temp") & Path.DirectorySeparatorChar
            Dim targetPath As String = Path.GetFullPath(Path.Combine("c:\temp", FullPath))
            If Not targetPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
                Return False
            End If
            System.Threading.Thread.BeginCriticalRegion()
            _ws.GetFile(FullPath, _Token)
            Dim attachedFile As Byte() = Updater.ConvertStreamToByteBuffer(_ws.ResponseSoapContext.Attachments(0).Stream)
            If File.Exists(targetPath) Then
                File.Delete(targetPath)
            End If
            strFile = File.OpenWrite(targetPath)
            strFile.Write(attachedFile, 0, attachedFile.Length)
            strFile.Close()
            System.Threading.Thread.EndCriticalRegion()
            Return True
        Catch ex As Exception
            Return False
        Finally
            If strFile IsNot Nothing Then
                strFile.Dispose()
            End If
        End Try
    End Function

    Private Shared Function ConvertStreamToByteBuffer(ByVal theStream As System.IO.Stream) As Byte()
        Try
            If (theStream.Position > 0) And theStream.CanSeek Then
                theStream.Position = 0
            End If

            Dim theBytes As Integer
            Dim theMemStream As New System.IO.MemoryStream()

            theBytes = theStream.ReadByte()
            While theBytes <> -1
                Call theMemStream.WriteByte(CByte(theBytes))
                theBytes = theStream.ReadByte()
            End While

            Return theMemStream.ToArray()
        Catch ex As Exception
            LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Throw
        End Try
    End Function


End Class

Friend Class SimpleHash

    ''' <summary>
    ''' Computes a hash value for the specified plain text and salt values.
    ''' </summary>
    ''' <param name="plainText">
    ''' Plain text to be hashed.
    ''' </param>
    ''' <param name="hashAlgorithm">
    ''' Name of the hash algorithm (valid values are MD5, SHA-1, SHA-256, SHA-384, 
    ''' and SHA-512). If an unrecognized algorithm name is specified, MD5 hashing
    ''' is used.
    ''' </param>
    ''' <param name="saltBytes">
    ''' Salt bytes. You must keep this salt value if you plan to verify the hash 
    ''' value of the specified plain text. 
    ''' </param>
    ''' <returns>
    ''' Hash value formatted as a base64-encoded string.
    ''' </returns>
    Friend Shared Function ComputeHash( _
                         ByVal plainText As String, _
                         ByVal hashAlgorithm As String, _
                         ByVal saltBytes() As Byte) As String

        ' If salt is not specified, generate it on the fly.
        If saltBytes Is Nothing Then

            ' Define min and max salt sizes.
            Dim minSaltSize As Integer = 4
            Dim maxSaltSize As Integer = 8

            ' Generate a random number for the size of the salt.
            Dim random As New Random()
            Dim saltSize = random.Next(minSaltSize, maxSaltSize)

            ' Allocate a byte array, which will hold the salt.
            ReDim saltBytes(saltSize - 1)

            ' Initialize a random number generator.
            Dim rng As New System.Security.Cryptography.RNGCryptoServiceProvider()

            ' Fill the salt with cryptographically strong byte values.
            rng.GetNonZeroBytes(saltBytes)

        End If

        ' Convert plain text into a byte array.
        Dim plainTextBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(plainText)

        ' Allocate array, which will hold plain text and salt.
        ' This array will be passed to the hash algorithm.
        Dim plainTextWithSaltBytes((plainTextBytes.Length + _
                                   saltBytes.Length) - 1) As Byte

        ' Copy plain text bytes into resulting array.
        Dim i As Integer
        For i = 0 To plainTextBytes.Length - 1
            plainTextWithSaltBytes(i) = plainTextBytes(i)
        Next

        ' Append salt bytes to the resulting array.
        For i = 0 To saltBytes.Length - 1
            plainTextWithSaltBytes(plainTextBytes.Length + i) = saltBytes(i)
        Next

        ' Because we support multiple hashing algorithms, we must define
        ' hash object as a common (abstract) base class. We will specify the 
        ' actual hashing algorithm class later during object creation. 
        Dim hashVerbose As System.Security.Cryptography.HashAlgorithm

        If hashAlgorithm Is Nothing Then
            hashAlgorithm = ""
        End If

        ' Initialize appropriate hashing algorithm class.
        Select Case hashAlgorithm.ToUpper()

            Case "SHA1"
                hashVerbose = New System.Security.Cryptography.SHA1Managed()

            Case "SHA256"
                hashVerbose = New System.Security.Cryptography.SHA256Managed()

            Case "SHA384"
                hashVerbose = New System.Security.Cryptography.SHA384Managed()

            Case "SHA512"
                hashVerbose = New System.Security.Cryptography.SHA512Managed()

            Case Else
                hashVerbose = New System.Security.Cryptography.MD5CryptoServiceProvider()

        End Select

        ' Compute hash value of our plain text with appended salt.
        Dim hashBytes() As Byte = hashVerbose.ComputeHash(plainTextWithSaltBytes)

        ' Create array which will hold hash and original salt bytes.
        Dim hashWithSaltBytes((hashBytes.Length + _
                              saltBytes.Length) - 1) As Byte

        ' Copy hash bytes into resulting array.
        For i = 0 To hashBytes.Length - 1
            hashWithSaltBytes(i) = hashBytes(i)
        Next

        ' Append salt bytes to the result.
        For i = 0 To saltBytes.Length - 1
            hashWithSaltBytes(hashBytes.Length + i) = saltBytes(i)
        Next

        ' Convert result into a base64-encoded string.
        Dim hashValuex As String = Convert.ToBase64String(hashWithSaltBytes)

        ' Return the result.
        Return hashValuex

    End Function

    ''' <summary>
    ''' Compares a hash of the specified plain text value to a given hash value. 
    ''' </summary>
    ''' <param name="plainText">
    ''' Plain text to be verified against the specified hash value.
    ''' </param>
    ''' <param name="hashAlgorithm">
    ''' Name of the hash algorithm (valid values are MD5, SHA-1, SHA-256, SHA-384, 
    ''' and SHA-512). If an unrecognized algorithm name is specified, MD5 hashing
    ''' is used.
    ''' </param>
    ''' <param name="hashValue">
    ''' Base64-encoded hash value produced by the ComputeHash function.
    ''' </param>
    ''' <returns>True if hash value of the specified plain text matches the 
    ''' given hash value. Otherwise, False.
    ''' </returns>
    Public Shared Function VerifyHash( _
                         ByVal plainText As String, _
                         ByVal hashAlgorithm As String, _
                         ByVal hashValue As String _
                         ) As Boolean

        ' Convert base64-encoded hash value into a byte array. 
        Dim hashWithSaltBytes() As Byte = Convert.FromBase64String(hashValue)

        If hashAlgorithm Is Nothing Then
            hashAlgorithm = ""
        End If

        ' Determine hash size.
        ' Size of hash is based on the specific algorithm we are using.
        Dim hashSizeInBits As Integer

        ' Size of hash is based on the specific algorithm we are using.
        Select Case hashAlgorithm.ToUpper()

            Case "SHA1"

                hashSizeInBits = 160

            Case "SHA256"

                hashSizeInBits = 256

            Case "SHA384"

                hashSizeInBits = 384

            Case "SHA512"

                hashSizeInBits = 512

            Case Else ' Must be MD5

                hashSizeInBits = 128

        End Select

        ' Convert size of hash from bits to bytes.
        Dim hashSizeInBytes = CInt(hashSizeInBits / 8)

        ' Make sure that the specified hash value is long enough.
        If (hashWithSaltBytes.Length < hashSizeInBytes) Then
            Return False
        End If

        ' Allocate array to hold the original salt bytes retrieved from hash.
        Dim saltBytes(hashWithSaltBytes.Length - hashSizeInBytes - 1) As Byte

        ' Copy salt from the end of the hash to the new array.
        For counter As Integer = 0 To saltBytes.Length - 1
            saltBytes(counter) = hashWithSaltBytes(hashSizeInBytes + counter)
        Next

        ' Compute a new hash string.
        Dim expectedHashString As String = ComputeHash(plainText, hashAlgorithm, saltBytes)

        ' If the computed hash matches the specified hash,
        ' the plain text value must be correct.
        Return (hashValue = expectedHashString)

    End Function
End Class
