' Calls a remote SOAP service for uploading and merging file chunks, fetching files and chunks,
' issuing and releasing tokens, passwords, and update lists. Each remote operation has three
' parts: a blocking method that passes its arguments to Invoke, a pair of Async overloads that
' pass the same array to InvokeAsync, and a private completion handler that turns the framework's
' InvokeCompletedEventArgs into the operation's public event. The Async overloads create each
' operation's callback field on first use and reuse it afterwards. The Url and
' UseDefaultCredentials properties share a flag, so moving from a local endpoint to a remote one
' turns off default credentials unless the caller set them.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports Microsoft.Web.Services2

Namespace Updater3
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members. DesignerCategory "code"
    ''' makes Visual Studio open the file as code instead of in the component designer. The binding
    ''' name and namespace must match the service description, or the SOAP messages will not line up
    ''' with the server's binding.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UpdaterSoap", [Namespace]:="http://tempuri.org/DIMEserver/Updater"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Updater
        Inherits Microsoft.Web.Services2.WebServicesClientProtocol
        
        ''' <summary>
        ''' One callback field per async operation. Each is null until that operation's first Async
        ''' call, then holds the delegate that InvokeAsync posts back to when the call finishes.
        ''' </summary>
        Private UploadChunkDirectoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadChunkOperationCompleted As System.Threading.SendOrPostCallback
        
        Private mergeChunksOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChunkedFileInfoByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChunkedFileInfoByIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveTempFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetChunkOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPasswordExpirationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTokenInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReleaseTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUpdateListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SetNewPasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller assigns UseDefaultCredentials, or when the constructor sees a
        ''' non-local endpoint. While it is False, the Url setter may turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes its endpoint from the application settings. It then decides whether default
        ''' credentials are on automatically, which only happens for a local endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter below, not the base property, so that setter's
            ' credential check runs here too.
            Me.Url = Global.CalleRix.My.MySettings.Default.JalnoRen_CalleRix_Updater3_Updater
            ' A local endpoint means host "localhost" on a port of 1024 or higher; see
            ' IsLocalFileSystemWebService.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Marks the credentials as set automatically, so a later move to a non-local Url
                ' can undo them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the flag is set to True at once, so the Url setter never
                ' changes credentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can undo credentials that were turned
        ''' on automatically. Example: the constructor reads a local URL on port 8080, so default
        ''' credentials are on and the flag is False. Setting Url to a URL whose host is a server
        ''' name then meets all three conditions, and default credentials go off. If the caller had
        ''' assigned UseDefaultCredentials at any point, the flag is True and the setting is kept.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Checks the current base Url before it is replaced. The order matters: the old
                ' value must be read first.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly. Going through Me.UseDefaultCredentials
                    ' would set the flag to True and mark this automatic change as the caller's
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller chose a value. After that, the
        ''' Url setter leaves credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by OnUploadChunkDirectoryOperationCompleted after an asynchronous
        ''' UploadChunkDirectory finishes, whether it succeeded, failed or was cancelled. The
        ''' remaining events follow the same pattern, one per operation.
        ''' </summary>
        Public Event UploadChunkDirectoryCompleted As UploadChunkDirectoryCompletedEventHandler
        
        Public Event UploadChunkCompleted As UploadChunkCompletedEventHandler
        
        Public Event mergeChunksCompleted As mergeChunksCompletedEventHandler
        
        Public Event GetFileCompleted As GetFileCompletedEventHandler
        
        Public Event GetChunkedFileInfoByNameCompleted As GetChunkedFileInfoByNameCompletedEventHandler
        
        Public Event GetChunkedFileInfoByIDCompleted As GetChunkedFileInfoByIDCompletedEventHandler
        
        Public Event RemoveTempFilesCompleted As RemoveTempFilesCompletedEventHandler
        
        Public Event GetChunkCompleted As GetChunkCompletedEventHandler
        
        Public Event GetPasswordExpirationCompleted As GetPasswordExpirationCompletedEventHandler
        
        Public Event GetTokenCompleted As GetTokenCompletedEventHandler
        
        Public Event GetTokenInfoCompleted As GetTokenInfoCompletedEventHandler
        
        Public Event ReleaseTokenCompleted As ReleaseTokenCompletedEventHandler
        
        Public Event GetUpdateListCompleted As GetUpdateListCompletedEventHandler
        
        Public Event SetNewPasswordCompleted As SetNewPasswordCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped style: the request is one element named after the operation,
        ''' and each child element is named after a parameter in the stated namespace. The action
        ''' string goes into the SOAPAction header, and the server uses it to route the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/UploadChunkDirectory", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadChunkDirectory(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Invoke matches this method by the name string and its attributes, serializes the
            ' array in parameter order, and blocks until the reply arrives. A SOAP fault comes
            ' back as a SoapException. The operation returns nothing, so the result array is
            ' ignored.
            Me.Invoke("UploadChunkDirectory", New Object() {originalFilename, Token, CustomerID, UserID})
        End Sub
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state. Calls started this way
        ''' cannot be told apart in the completion event.
        ''' </summary>
        Public Overloads Sub UploadChunkDirectoryAsync(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            Me.UploadChunkDirectoryAsync(originalFilename, Token, CustomerID, UserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the completion event. It is also the key that
        ''' CancelAsync uses to find this call.
        ''' </summary>
        Public Overloads Sub UploadChunkDirectoryAsync(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            ' Creates the delegate once per instance. Later calls reuse the same callback instead
            ' of allocating a new one.
            If (Me.UploadChunkDirectoryOperationCompleted Is Nothing) Then
                Me.UploadChunkDirectoryOperationCompleted = AddressOf Me.OnUploadChunkDirectoryOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call finishes, the callback runs on the
            ' synchronization context that was current when this method was called, which is the
            ' UI thread in a Windows Forms app.
            Me.InvokeAsync("UploadChunkDirectory", New Object() {originalFilename, Token, CustomerID, UserID}, Me.UploadChunkDirectoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's InvokeCompletedEventArgs as an Object.
        ''' UploadChunkDirectoryCompletedEvent is the hidden backing field that VB creates for the
        ''' event, so the cast and the allocation are skipped when nobody is listening.
        ''' </summary>
        Private Sub OnUploadChunkDirectoryOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadChunkDirectoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An operation with no return value passes on only Error, Cancelled and UserState.
                ' Listeners must check Error, because a failed call does not throw on this path.
                RaiseEvent UploadChunkDirectoryCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding rules as UploadChunkDirectory, for the UploadChunk operation, which also
        ''' takes chunkFilename.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/UploadChunk", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadChunk(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Arguments go in the declared order: originalFilename, chunkFilename, Token,
            ' CustomerID, UserID. Reordering the array would send values under the wrong element
            ' names.
            Me.Invoke("UploadChunk", New Object() {originalFilename, chunkFilename, Token, CustomerID, UserID})
        End Sub
        
        Public Overloads Sub UploadChunkAsync(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            Me.UploadChunkAsync(originalFilename, chunkFilename, Token, CustomerID, UserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback pattern as UploadChunkDirectoryAsync. Several UploadChunk calls can
        ''' run at once, and each is identified only by its userState.
        ''' </summary>
        Public Overloads Sub UploadChunkAsync(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            If (Me.UploadChunkOperationCompleted Is Nothing) Then
                Me.UploadChunkOperationCompleted = AddressOf Me.OnUploadChunkOperationCompleted
            End If
            Me.InvokeAsync("UploadChunk", New Object() {originalFilename, chunkFilename, Token, CustomerID, UserID}, Me.UploadChunkOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UploadChunkCompleted with plain AsyncCompletedEventArgs. The operation returns no
        ''' value.
        ''' </summary>
        Private Sub OnUploadChunkOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadChunkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadChunkCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for mergeChunks. The action string and the Invoke name keep the lowercase first
        ''' letter, and they must match the server's operation name exactly.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/mergeChunks", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub mergeChunks(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Sends the same four values as UploadChunkDirectory. The result is ignored.
            Me.Invoke("mergeChunks", New Object() {originalFilename, Token, CustomerID, UserID})
        End Sub
        
        Public Overloads Sub mergeChunksAsync(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            Me.mergeChunksAsync(originalFilename, Token, CustomerID, UserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of mergeChunks, using its own callback field, created on first use.
        ''' </summary>
        Public Overloads Sub mergeChunksAsync(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            If (Me.mergeChunksOperationCompleted Is Nothing) Then
                Me.mergeChunksOperationCompleted = AddressOf Me.OnmergeChunksOperationCompleted
            End If
            Me.InvokeAsync("mergeChunks", New Object() {originalFilename, Token, CustomerID, UserID}, Me.mergeChunksOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises mergeChunksCompleted. Error is non-null if the server returned a fault or the
        ''' transport failed.
        ''' </summary>
        Private Sub OnmergeChunksOperationCompleted(ByVal arg As Object)
            If (Not (Me.mergeChunksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent mergeChunksCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetFile. It takes a path and a token and declares no return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetFile", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetFile(ByVal FullPath As String, ByVal Token As String)
            ' Only two values are sent, and the blocking call returns nothing, so callers get no
            ' data back from this method.
            Me.Invoke("GetFile", New Object() {FullPath, Token})
        End Sub
        
        Public Overloads Sub GetFileAsync(ByVal FullPath As String, ByVal Token As String)
            Me.GetFileAsync(FullPath, Token, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetFile. Its completion event also carries no result.
        ''' </summary>
        Public Overloads Sub GetFileAsync(ByVal FullPath As String, ByVal Token As String, ByVal userState As Object)
            If (Me.GetFileOperationCompleted Is Nothing) Then
                Me.GetFileOperationCompleted = AddressOf Me.OnGetFileOperationCompleted
            End If
            Me.InvokeAsync("GetFile", New Object() {FullPath, Token}, Me.GetFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetFileCompleted with only the error, cancellation and user-state values.
        ''' </summary>
        Private Sub OnGetFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetChunkedFileInfoByName, the first operation here that returns a value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunkedFileInfoByName", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChunkedFileInfoByName(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String) As System.Data.DataSet
            ' With wrapped style, Invoke returns an array of the response's out values. Element 0
            ' is the return value.
            Dim results() As Object = Me.Invoke("GetChunkedFileInfoByName", New Object() {FileName, Token, CustomerID, UserID})
            ' Throws InvalidCastException if the deserialized value is not a DataSet. A Nothing
            ' value is returned as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetChunkedFileInfoByNameAsync(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            Me.GetChunkedFileInfoByNameAsync(FileName, Token, CustomerID, UserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form. Its completion args class receives the raw Results array and reads the
        ''' DataSet from it.
        ''' </summary>
        Public Overloads Sub GetChunkedFileInfoByNameAsync(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            If (Me.GetChunkedFileInfoByNameOperationCompleted Is Nothing) Then
                Me.GetChunkedFileInfoByNameOperationCompleted = AddressOf Me.OnGetChunkedFileInfoByNameOperationCompleted
            End If
            Me.InvokeAsync("GetChunkedFileInfoByName", New Object() {FileName, Token, CustomerID, UserID}, Me.GetChunkedFileInfoByNameOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Unlike the void operations, this passes invokeArgs.Results to
        ''' GetChunkedFileInfoByNameCompletedEventArgs, so listeners can read the returned data.
        ''' </summary>
        Private Sub OnGetChunkedFileInfoByNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetChunkedFileInfoByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetChunkedFileInfoByNameCompleted(Me, New GetChunkedFileInfoByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same as the by-name lookup, but the file is chosen by an Integer, which is boxed into
        ''' the argument array and serialized as an XML int.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunkedFileInfoByID", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChunkedFileInfoByID(ByVal FileID As Integer, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String) As System.Data.DataSet
            ' FileID comes first in the array, matching the first parameter of the method.
            Dim results() As Object = Me.Invoke("GetChunkedFileInfoByID", New Object() {FileID, Token, CustomerID, UserID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetChunkedFileInfoByIDAsync(ByVal FileID As Integer, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            Me.GetChunkedFileInfoByIDAsync(FileID, Token, CustomerID, UserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetChunkedFileInfoByID, with its own lazily created callback.
        ''' </summary>
        Public Overloads Sub GetChunkedFileInfoByIDAsync(ByVal FileID As Integer, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            If (Me.GetChunkedFileInfoByIDOperationCompleted Is Nothing) Then
                Me.GetChunkedFileInfoByIDOperationCompleted = AddressOf Me.OnGetChunkedFileInfoByIDOperationCompleted
            End If
            Me.InvokeAsync("GetChunkedFileInfoByID", New Object() {FileID, Token, CustomerID, UserID}, Me.GetChunkedFileInfoByIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the Results array to GetChunkedFileInfoByIDCompletedEventArgs, so the DataSet
        ''' reaches the event's listeners.
        ''' </summary>
        Private Sub OnGetChunkedFileInfoByIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetChunkedFileInfoByIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetChunkedFileInfoByIDCompleted(Me, New GetChunkedFileInfoByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for RemoveTempFiles. It takes the same four values as the chunk operations and
        ''' returns nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/RemoveTempFiles", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveTempFiles(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' The blocking call only reports failure, by throwing. On success nothing is returned.
            Me.Invoke("RemoveTempFiles", New Object() {FileName, Token, CustomerID, UserID})
        End Sub
        
        Public Overloads Sub RemoveTempFilesAsync(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            Me.RemoveTempFilesAsync(FileName, Token, CustomerID, UserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of RemoveTempFiles.
        ''' </summary>
        Public Overloads Sub RemoveTempFilesAsync(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            If (Me.RemoveTempFilesOperationCompleted Is Nothing) Then
                Me.RemoveTempFilesOperationCompleted = AddressOf Me.OnRemoveTempFilesOperationCompleted
            End If
            Me.InvokeAsync("RemoveTempFiles", New Object() {FileName, Token, CustomerID, UserID}, Me.RemoveTempFilesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RemoveTempFilesCompleted without results.
        ''' </summary>
        Private Sub OnRemoveTempFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveTempFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveTempFilesCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetChunk, which takes a chunk path and a token and declares no return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunk", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetChunk(ByVal ChunkPath As String, ByVal Token As String)
            ' Sends ChunkPath then Token. The empty result array is ignored.
            Me.Invoke("GetChunk", New Object() {ChunkPath, Token})
        End Sub
        
        Public Overloads Sub GetChunkAsync(ByVal ChunkPath As String, ByVal Token As String)
            Me.GetChunkAsync(ChunkPath, Token, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetChunk.
        ''' </summary>
        Public Overloads Sub GetChunkAsync(ByVal ChunkPath As String, ByVal Token As String, ByVal userState As Object)
            If (Me.GetChunkOperationCompleted Is Nothing) Then
                Me.GetChunkOperationCompleted = AddressOf Me.OnGetChunkOperationCompleted
            End If
            Me.InvokeAsync("GetChunk", New Object() {ChunkPath, Token}, Me.GetChunkOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetChunkCompleted with only the error, cancellation and user-state values.
        ''' </summary>
        Private Sub OnGetChunkOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetChunkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetChunkCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetPasswordExpiration, whose only input is the token.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetPasswordExpiration", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPasswordExpiration(ByVal Token As String) As Date
            ' A one-element argument array, because the operation has a single parameter.
            Dim results() As Object = Me.Invoke("GetPasswordExpiration", New Object() {Token})
            ' Unboxes element 0 to Date. If the element were Nothing, VB's CType would give Date's
            ' default value instead of throwing.
            Return CType(results(0),Date)
        End Function
        
        Public Overloads Sub GetPasswordExpirationAsync(ByVal Token As String)
            Me.GetPasswordExpirationAsync(Token, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form. The date reaches listeners through GetPasswordExpirationCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub GetPasswordExpirationAsync(ByVal Token As String, ByVal userState As Object)
            If (Me.GetPasswordExpirationOperationCompleted Is Nothing) Then
                Me.GetPasswordExpirationOperationCompleted = AddressOf Me.OnGetPasswordExpirationOperationCompleted
            End If
            Me.InvokeAsync("GetPasswordExpiration", New Object() {Token}, Me.GetPasswordExpirationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the Results array on, so the typed args can read element 0 as the expiration.
        ''' </summary>
        Private Sub OnGetPasswordExpirationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPasswordExpirationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPasswordExpirationCompleted(Me, New GetPasswordExpirationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetToken. ID and PasswordHash are sent exactly as given, so any hashing must
        ''' be done by the caller before this call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetToken", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetToken(ByVal ID As String, ByVal PasswordHash As String) As String
            ' The reply's first out value is the token string. Many of the operations in this
            ' class take a Token argument.
            Dim results() As Object = Me.Invoke("GetToken", New Object() {ID, PasswordHash})
            ' A Nothing value in the reply is returned as Nothing, not as an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetTokenAsync(ByVal ID As String, ByVal PasswordHash As String)
            Me.GetTokenAsync(ID, PasswordHash, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetToken. The token reaches listeners through GetTokenCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub GetTokenAsync(ByVal ID As String, ByVal PasswordHash As String, ByVal userState As Object)
            If (Me.GetTokenOperationCompleted Is Nothing) Then
                Me.GetTokenOperationCompleted = AddressOf Me.OnGetTokenOperationCompleted
            End If
            Me.InvokeAsync("GetToken", New Object() {ID, PasswordHash}, Me.GetTokenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards Results so that GetTokenCompletedEventArgs can expose the returned string.
        ''' </summary>
        Private Sub OnGetTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTokenCompleted(Me, New GetTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetTokenInfo, the widest operation, with eight inputs. DatabaseSize is a
        ''' Long and is serialized as an XML long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetTokenInfo", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTokenInfo(ByVal CustomerID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long, ByVal UserID As String, ByVal MachineName As String, ByVal DatabaseName As String, ByVal Task As String) As String
            ' The array order must match the parameter order exactly: CustomerID, PasswordHash,
            ' ProgramVersion, DatabaseSize, UserID, MachineName, DatabaseName, Task.
            Dim results() As Object = Me.Invoke("GetTokenInfo", New Object() {CustomerID, PasswordHash, ProgramVersion, DatabaseSize, UserID, MachineName, DatabaseName, Task})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetTokenInfoAsync(ByVal CustomerID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long, ByVal UserID As String, ByVal MachineName As String, ByVal DatabaseName As String, ByVal Task As String)
            Me.GetTokenInfoAsync(CustomerID, PasswordHash, ProgramVersion, DatabaseSize, UserID, MachineName, DatabaseName, Task, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form with the same eight values plus userState. It shares nothing with
        ''' GetTokenAsync except the base class's call tracking.
        ''' </summary>
        Public Overloads Sub GetTokenInfoAsync(ByVal CustomerID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long, ByVal UserID As String, ByVal MachineName As String, ByVal DatabaseName As String, ByVal Task As String, ByVal userState As Object)
            If (Me.GetTokenInfoOperationCompleted Is Nothing) Then
                Me.GetTokenInfoOperationCompleted = AddressOf Me.OnGetTokenInfoOperationCompleted
            End If
            Me.InvokeAsync("GetTokenInfo", New Object() {CustomerID, PasswordHash, ProgramVersion, DatabaseSize, UserID, MachineName, DatabaseName, Task}, Me.GetTokenInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards Results to GetTokenInfoCompletedEventArgs for the returned string.
        ''' </summary>
        Private Sub OnGetTokenInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTokenInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTokenInfoCompleted(Me, New GetTokenInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for ReleaseToken, which returns a Boolean from the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/ReleaseToken", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReleaseToken(ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String) As Boolean
            ' Sends Token, CustomerID and UserID in that order.
            Dim results() As Object = Me.Invoke("ReleaseToken", New Object() {Token, CustomerID, UserID})
            ' Unboxes element 0. A Nothing value would become False instead of throwing.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ReleaseTokenAsync(ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            Me.ReleaseTokenAsync(Token, CustomerID, UserID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of ReleaseToken.
        ''' </summary>
        Public Overloads Sub ReleaseTokenAsync(ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            If (Me.ReleaseTokenOperationCompleted Is Nothing) Then
                Me.ReleaseTokenOperationCompleted = AddressOf Me.OnReleaseTokenOperationCompleted
            End If
            Me.InvokeAsync("ReleaseToken", New Object() {Token, CustomerID, UserID}, Me.ReleaseTokenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards Results to ReleaseTokenCompletedEventArgs, which carries the Boolean to
        ''' listeners.
        ''' </summary>
        Private Sub OnReleaseTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReleaseTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReleaseTokenCompleted(Me, New ReleaseTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for GetUpdateList, which sends an application name, an installed version string
        ''' and a token, and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetUpdateList", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUpdateList(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String) As System.Data.DataSet
            ' Both name and version go as plain strings. This class does no version parsing or
            ' comparison.
            Dim results() As Object = Me.Invoke("GetUpdateList", New Object() {ApplicationName, InstalledVersion, Token})
            ' Same cast rule as the other DataSet results: a wrong type throws, and Nothing passes
            ' through.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetUpdateListAsync(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String)
            Me.GetUpdateListAsync(ApplicationName, InstalledVersion, Token, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetUpdateList.
        ''' </summary>
        Public Overloads Sub GetUpdateListAsync(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String, ByVal userState As Object)
            If (Me.GetUpdateListOperationCompleted Is Nothing) Then
                Me.GetUpdateListOperationCompleted = AddressOf Me.OnGetUpdateListOperationCompleted
            End If
            Me.InvokeAsync("GetUpdateList", New Object() {ApplicationName, InstalledVersion, Token}, Me.GetUpdateListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards Results to GetUpdateListCompletedEventArgs so the DataSet reaches listeners.
        ''' </summary>
        Private Sub OnGetUpdateListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUpdateListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUpdateListCompleted(Me, New GetUpdateListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binding for SetNewPassword. NewPassword is placed in the SOAP body exactly as passed in.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/SetNewPassword", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetNewPassword(ByVal NewPassword As String, ByVal Token As String) As Boolean
            ' Sends NewPassword then Token. The reply's first value is the server's Boolean
            ' result.
            Dim results() As Object = Me.Invoke("SetNewPassword", New Object() {NewPassword, Token})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SetNewPasswordAsync(ByVal NewPassword As String, ByVal Token As String)
            Me.SetNewPasswordAsync(NewPassword, Token, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of SetNewPassword.
        ''' </summary>
        Public Overloads Sub SetNewPasswordAsync(ByVal NewPassword As String, ByVal Token As String, ByVal userState As Object)
            If (Me.SetNewPasswordOperationCompleted Is Nothing) Then
                Me.SetNewPasswordOperationCompleted = AddressOf Me.OnSetNewPasswordOperationCompleted
            End If
            Me.InvokeAsync("SetNewPassword", New Object() {NewPassword, Token}, Me.SetNewPasswordOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards Results to SetNewPasswordCompletedEventArgs for the Boolean outcome.
        ''' </summary>
        Private Sub OnSetNewPasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetNewPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetNewPasswordCompleted(Me, New SetNewPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels a pending asynchronous call that was started with this same userState object.
        ''' That call's completion event is then raised with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null URL counts as not local, so the constructor and the Url setter treat it as a
            ' remote endpoint.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException. That
            ' exception passes through the constructor and the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
