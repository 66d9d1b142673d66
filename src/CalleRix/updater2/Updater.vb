Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports Microsoft.Web.Services2

Namespace updater2
    
    ''' <summary>
    ''' WebServiceBindingAttribute names the binding that each SoapDocumentMethod attribute below is
    ''' resolved against. DebuggerStepThrough makes single-stepping skip over these members, though
    ''' breakpoints placed inside them still stop. DesignerCategory("code") makes the IDE open the
    ''' class in the code editor instead of a component designer surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UpdaterSoap", [Namespace]:="http://tempuri.org/DIMEserver/Updater")>  _
    Public Class Updater
        Inherits Microsoft.Web.Services2.WebServicesClientProtocol
        
        ''' <summary>
        ''' Each completion delegate is created on the first asynchronous call of its operation and
        ''' reused for every later call.
        ''' </summary>
        Private UploadChunkDirectoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadChunkOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The lower-case "m" matches the mergeChunks operation and the
        ''' OnmergeChunksOperationCompleted handler. Renaming either of those without this field
        ''' breaks the AddressOf assignment in mergeChunksAsync at compile time.
        ''' </summary>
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
        ''' True once a caller has set UseDefaultCredentials or the first URL was remote. While it
        ''' is False, the Url setter may turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base protocol constructor runs first, so the inherited Url and credential state
            ' exist before the assignments below read or change them.
            MyBase.New
            ' The endpoint is read from application settings, so changing the setting points every
            ' new instance elsewhere. The assignment goes through the shadowing Url setter. At
            ' this moment MyBase.Url is still unset, so the setter's first test sees a non-local
            ' URL and never clears credentials during construction.
            Me.Url = My.MySettings.Default.JalnoRen_CalleRix_updater2_Updater
            ' A local endpoint sends the current user's credentials automatically. The flag stays
            ' False so that a later switch to a remote Url takes them away again.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the Shadows property sets useDefaultCredentialsSetExplicitly
                ' to True as a side effect.
                Me.UseDefaultCredentials = true
                ' This reset must come after the line above. In the reverse order the property
                ' would leave the flag True, and a later move to a remote Url would keep sending
                ' the user's credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a remote endpoint the flag is set at once, so the Url setter never changes
                ' UseDefaultCredentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows means this rule runs only through a reference typed as Updater. Setting Url
        ''' through a variable of a base type assigns MyBase.Url directly and skips the credential
        ''' check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' The getter only reads the base value and has no side effects. It returns
                ' whatever was last stored, including a Url assigned through a base-typed
                ' reference.
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current URL is local, no explicit choice has been
                ' made, and the new URL is not local. Example: after construction with a localhost
                ' URL on port 8080, setting a remote host turns default credentials off. Setting
                ' localhost on port 9000 instead keeps them on, because the new URL is still
                ' local.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The base property is written here, not the Shadows one, so the flag stays
                    ' False. Nothing in this class sets credentials back to True on a later return
                    ' to a local URL.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The store must come last because the test above reads the old URL through
                ' MyBase.Url. Since AndAlso short-circuits, the new value is parsed only when the
                ' first two tests pass. Otherwise a malformed URL is stored without any check
                ' here.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like Url, this is Shadows, so only assignments made through an Updater reference mark
        ''' the choice as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reading the value never marks the choice as explicit; only the setter changes
                ' the flag.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base protocol holds the actual credential setting; this class only keeps the
                ' flag beside it.
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as explicit, even one that repeats the current value, and
                ' from then on a Url change leaves the caller's choice alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event UploadChunkDirectoryCompleted As UploadChunkDirectoryCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadChunkCompleted As UploadChunkCompletedEventHandler
        
        '''<remarks/>
        Public Event mergeChunksCompleted As mergeChunksCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFileCompleted As GetFileCompletedEventHandler
        
        '''<remarks/>
        Public Event GetChunkedFileInfoByNameCompleted As GetChunkedFileInfoByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event GetChunkedFileInfoByIDCompleted As GetChunkedFileInfoByIDCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveTempFilesCompleted As RemoveTempFilesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetChunkCompleted As GetChunkCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPasswordExpirationCompleted As GetPasswordExpirationCompletedEventHandler
        
        '''<remarks/>
        Public Event GetTokenCompleted As GetTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event GetTokenInfoCompleted As GetTokenInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event ReleaseTokenCompleted As ReleaseTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUpdateListCompleted As GetUpdateListCompletedEventHandler
        
        '''<remarks/>
        Public Event SetNewPasswordCompleted As SetNewPasswordCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/UploadChunkDirectory", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadChunkDirectory(ByVal originalFilename As String, ByVal Token As String)
            ' Invoke locates the SOAP method by this name, so the string must equal the method's
            ' own name. The array must list the arguments in the declared parameter order. A fault
            ' reply from the service is thrown here as a SoapException.
            Me.Invoke("UploadChunkDirectory", New Object() {originalFilename, Token})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadChunkDirectoryAsync(ByVal originalFilename As String, ByVal Token As String)
            ' Nothing becomes the UserState of the completion event, so handlers cannot tell apart
            ' several calls started through this overload. The base class also rejects a second
            ' pending call that has the same state with an InvalidOperationException.
            Me.UploadChunkDirectoryAsync(originalFilename, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadChunkDirectoryAsync(ByVal originalFilename As String, ByVal Token As String, ByVal userState As Object)
            ' The check and assignment are not locked. Two threads making their first call at the
            ' same moment may each build a delegate. Both point to the same handler, so either one
            ' leads to the same completion path.
            If (Me.UploadChunkDirectoryOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the completion is raised as an event of the
                ' same Updater that started the call.
                Me.UploadChunkDirectoryOperationCompleted = AddressOf Me.OnUploadChunkDirectoryOperationCompleted
            End If
            ' The userState tells concurrent calls apart for CancelAsync and for the completed
            ' handler. The completion is posted through the synchronization context current at
            ' this call, so a call started on the UI thread raises its event on that thread.
            Me.InvokeAsync("UploadChunkDirectory", New Object() {originalFilename, Token}, Me.UploadChunkDirectoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The parameter is typed Object because SendOrPostCallback takes a single Object. The base
        ''' class passes an InvokeCompletedEventArgs describing the finished call.
        ''' </summary>
        Private Sub OnUploadChunkDirectoryOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the outcome of the call, including any error, is dropped
            ' without notice.
            If (Not (Me.UploadChunkDirectoryCompletedEvent) Is Nothing) Then
                ' When Error is set, Results has nothing usable, and this handler never reads
                ' Results. A failed call reaches subscribers only through Error.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This operation has no return value, so the handler receives only the error, the
                ' cancellation flag and the user state.
                RaiseEvent UploadChunkDirectoryCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/UploadChunk", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadChunk(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String)
            ' Same calling rules as UploadChunkDirectory; the three strings travel in the declared
            ' order.
            Me.Invoke("UploadChunk", New Object() {originalFilename, chunkFilename, Token})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadChunkAsync(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String)
            ' The trailing Nothing becomes the UserState that the completion handler passes back
            ' to subscribers.
            Me.UploadChunkAsync(originalFilename, chunkFilename, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadChunkAsync(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String, ByVal userState As Object)
            If (Me.UploadChunkOperationCompleted Is Nothing) Then
                ' The handler is cached in the field, so every later UploadChunkAsync call reuses
                ' this same delegate.
                Me.UploadChunkOperationCompleted = AddressOf Me.OnUploadChunkOperationCompleted
            End If
            ' The argument array must match the synchronous UploadChunk in count and order. The
            ' service receives the same request whichever path is used.
            Me.InvokeAsync("UploadChunk", New Object() {originalFilename, chunkFilename, Token}, Me.UploadChunkOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadChunkOperationCompleted(ByVal arg As Object)
            ' UploadChunkCompletedEvent is the hidden backing field that Visual Basic creates for
            ' the event. Testing it checks for subscribers without raising anything.
            If (Not (Me.UploadChunkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A chunk that the service failed to accept shows up as a non-Nothing Error. No
                ' exception is thrown from UploadChunkAsync, so subscribers must check Error
                ' themselves.
                RaiseEvent UploadChunkCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/mergeChunks", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub mergeChunks(ByVal originalFilename As String, ByVal Token As String)
            ' The name string keeps the lower-case "m" because it must match this method's name
            ' exactly.
            Me.Invoke("mergeChunks", New Object() {originalFilename, Token})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub mergeChunksAsync(ByVal originalFilename As String, ByVal Token As String)
            ' With no user state, a subscriber cannot tell which merge finished when merges for
            ' several files are pending.
            Me.mergeChunksAsync(originalFilename, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub mergeChunksAsync(ByVal originalFilename As String, ByVal Token As String, ByVal userState As Object)
            If (Me.mergeChunksOperationCompleted Is Nothing) Then
                ' The handler name keeps the lower-case "m" of the operation, so the three
                ' mergeChunks names stay consistent.
                Me.mergeChunksOperationCompleted = AddressOf Me.OnmergeChunksOperationCompleted
            End If
            ' The completion arrives in OnmergeChunksOperationCompleted through the cached
            ' delegate, not through a return value.
            Me.InvokeAsync("mergeChunks", New Object() {originalFilename, Token}, Me.mergeChunksOperationCompleted, userState)
        End Sub
        
        Private Sub OnmergeChunksOperationCompleted(ByVal arg As Object)
            ' No subscriber means a failed merge leaves no trace on the client side.
            If (Not (Me.mergeChunksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A merge that fails on the server arrives here as Error, not as an exception
                ' thrown from mergeChunksAsync.
                RaiseEvent mergeChunksCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetFile", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetFile(ByVal FullPath As String, ByVal Token As String)
            ' The result array from Invoke is discarded because GetFile declares no result. The
            ' call returns once the service has replied.
            Me.Invoke("GetFile", New Object() {FullPath, Token})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFileAsync(ByVal FullPath As String, ByVal Token As String)
            ' This overload sends a null user state; use the three-argument form to be able to
            ' cancel a particular download.
            Me.GetFileAsync(FullPath, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFileAsync(ByVal FullPath As String, ByVal Token As String, ByVal userState As Object)
            If (Me.GetFileOperationCompleted Is Nothing) Then
                Me.GetFileOperationCompleted = AddressOf Me.OnGetFileOperationCompleted
            End If
            ' FullPath goes ahead of Token, as in the synchronous GetFile.
            Me.InvokeAsync("GetFile", New Object() {FullPath, Token}, Me.GetFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFileOperationCompleted(ByVal arg As Object)
            ' The check guards the RaiseEvent so that no event arguments are built when nobody
            ' listens.
            If (Not (Me.GetFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is True when CancelAsync ran with this call's userState before the
                ' reply arrived. Subscribers should test it together with Error.
                RaiseEvent GetFileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunkedFileInfoByName", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChunkedFileInfoByName(ByVal FileName As String, ByVal Token As String) As System.Data.DataSet
            ' results(0) holds the single return value. A Nothing reply comes back as Nothing, not
            ' as an empty DataSet.
            Dim results() As Object = Me.Invoke("GetChunkedFileInfoByName", New Object() {FileName, Token})
            ' The reply is deserialized using this method's declared return type. results(0) is
            ' therefore a DataSet or Nothing when the cast runs.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetChunkedFileInfoByNameAsync(ByVal FileName As String, ByVal Token As String)
            ' Forwards with no user state; see the three-argument overload for the call itself.
            Me.GetChunkedFileInfoByNameAsync(FileName, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChunkedFileInfoByNameAsync(ByVal FileName As String, ByVal Token As String, ByVal userState As Object)
            If (Me.GetChunkedFileInfoByNameOperationCompleted Is Nothing) Then
                ' Created on the first asynchronous lookup by name and then kept for the life of
                ' the instance.
                Me.GetChunkedFileInfoByNameOperationCompleted = AddressOf Me.OnGetChunkedFileInfoByNameOperationCompleted
            End If
            ' FileName and Token go in the same order as in the synchronous
            ' GetChunkedFileInfoByName.
            Me.InvokeAsync("GetChunkedFileInfoByName", New Object() {FileName, Token}, Me.GetChunkedFileInfoByNameOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished GetChunkedFileInfoByNameAsync call, whether it succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Private Sub OnGetChunkedFileInfoByNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetChunkedFileInfoByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the operations without a result, this passes invokeArgs.Results on, so
                ' the handler can reach the returned DataSet.
                RaiseEvent GetChunkedFileInfoByNameCompleted(Me, New GetChunkedFileInfoByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunkedFileInfoByID", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChunkedFileInfoByID(ByVal FileID As Integer, ByVal Token As String) As System.Data.DataSet
            ' FileID is sent as a 32-bit integer in the first position, ahead of the token.
            Dim results() As Object = Me.Invoke("GetChunkedFileInfoByID", New Object() {FileID, Token})
            ' The same DataSet-or-Nothing rule applies as in GetChunkedFileInfoByName. The two
            ' operations differ only in sending an Integer FileID where the other sends FileName.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetChunkedFileInfoByIDAsync(ByVal FileID As Integer, ByVal Token As String)
            ' FileID passes through unchanged as an Integer; only the user state is added.
            Me.GetChunkedFileInfoByIDAsync(FileID, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChunkedFileInfoByIDAsync(ByVal FileID As Integer, ByVal Token As String, ByVal userState As Object)
            If (Me.GetChunkedFileInfoByIDOperationCompleted Is Nothing) Then
                Me.GetChunkedFileInfoByIDOperationCompleted = AddressOf Me.OnGetChunkedFileInfoByIDOperationCompleted
            End If
            ' FileID is boxed into the Object array but keeps its Integer type, so it serializes
            ' the same way as in the synchronous call.
            Me.InvokeAsync("GetChunkedFileInfoByID", New Object() {FileID, Token}, Me.GetChunkedFileInfoByIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetChunkedFileInfoByIDOperationCompleted(ByVal arg As Object)
            ' A call with no listener still completes on the server; only the client-side
            ' notification is skipped.
            If (Not (Me.GetChunkedFileInfoByIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed to the event arguments class, and this handler
                ' does not unpack it.
                RaiseEvent GetChunkedFileInfoByIDCompleted(Me, New GetChunkedFileInfoByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/RemoveTempFiles", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveTempFiles(ByVal FileName As String, ByVal Token As String)
            ' No result is read back here; a return without an exception is the only sign that the
            ' service accepted the request.
            Me.Invoke("RemoveTempFiles", New Object() {FileName, Token})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveTempFilesAsync(ByVal FileName As String, ByVal Token As String)
            ' A null user state ties this call to the shared null-state slot in the base class.
            Me.RemoveTempFilesAsync(FileName, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveTempFilesAsync(ByVal FileName As String, ByVal Token As String, ByVal userState As Object)
            If (Me.RemoveTempFilesOperationCompleted Is Nothing) Then
                Me.RemoveTempFilesOperationCompleted = AddressOf Me.OnRemoveTempFilesOperationCompleted
            End If
            ' FileName comes first and Token second, matching the synchronous RemoveTempFiles.
            Me.InvokeAsync("RemoveTempFiles", New Object() {FileName, Token}, Me.RemoveTempFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveTempFilesOperationCompleted(ByVal arg As Object)
            ' Handlers attached after the call started still receive the event, because the check
            ' runs only at completion.
            If (Not (Me.RemoveTempFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only Error, Cancelled and UserState are reported, because the operation declares
                ' no return value.
                RaiseEvent RemoveTempFilesCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunk", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetChunk(ByVal ChunkPath As String, ByVal Token As String)
            ' GetChunk declares no result, so the array returned by Invoke is not kept.
            Me.Invoke("GetChunk", New Object() {ChunkPath, Token})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChunkAsync(ByVal ChunkPath As String, ByVal Token As String)
            ' Delegates to the overload with user state, passing Nothing.
            Me.GetChunkAsync(ChunkPath, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChunkAsync(ByVal ChunkPath As String, ByVal Token As String, ByVal userState As Object)
            If (Me.GetChunkOperationCompleted Is Nothing) Then
                ' The delegate is cached just like the other operations' delegates and reused for
                ' later GetChunk calls.
                Me.GetChunkOperationCompleted = AddressOf Me.OnGetChunkOperationCompleted
            End If
            ' ChunkPath comes first and Token second, as in the synchronous GetChunk.
            Me.InvokeAsync("GetChunk", New Object() {ChunkPath, Token}, Me.GetChunkOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetChunkOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when no handler is attached, so a failed GetChunk goes unreported.
            If (Not (Me.GetChunkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A subscriber learns only whether the call finished, failed or was cancelled;
                ' nothing else comes back from this operation.
                RaiseEvent GetChunkCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetPasswordExpiration", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPasswordExpiration(ByVal Token As String) As Date
            ' Token is the only argument, so the array has a single element.
            Dim results() As Object = Me.Invoke("GetPasswordExpiration", New Object() {Token})
            ' CType turns a Nothing result into the default Date, 1/1/0001, instead of throwing,
            ' so a missing value reads as an expiration long past.
            Return CType(results(0),Date)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPasswordExpirationAsync(ByVal Token As String)
            ' Forwards the token with a Nothing user state.
            Me.GetPasswordExpirationAsync(Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPasswordExpirationAsync(ByVal Token As String, ByVal userState As Object)
            If (Me.GetPasswordExpirationOperationCompleted Is Nothing) Then
                Me.GetPasswordExpirationOperationCompleted = AddressOf Me.OnGetPasswordExpirationOperationCompleted
            End If
            ' A single-element array again, sent in the same form as the synchronous call.
            Me.InvokeAsync("GetPasswordExpiration", New Object() {Token}, Me.GetPasswordExpirationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPasswordExpirationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPasswordExpirationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is passed unconverted, so the Nothing-to-default-Date
                ' conversion in GetPasswordExpiration does not happen on this path.
                RaiseEvent GetPasswordExpirationCompleted(Me, New GetPasswordExpirationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetToken", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetToken(ByVal ID As String, ByVal PasswordHash As String) As String
            ' ID and PasswordHash are sent in that order. PasswordHash goes out exactly as given;
            ' no hashing takes place in this method.
            Dim results() As Object = Me.Invoke("GetToken", New Object() {ID, PasswordHash})
            ' This string is the session token that every other operation takes as its Token
            ' argument. A Nothing reply is returned as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTokenAsync(ByVal ID As String, ByVal PasswordHash As String)
            ' Forwards ID and PasswordHash with no user state.
            Me.GetTokenAsync(ID, PasswordHash, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTokenAsync(ByVal ID As String, ByVal PasswordHash As String, ByVal userState As Object)
            If (Me.GetTokenOperationCompleted Is Nothing) Then
                Me.GetTokenOperationCompleted = AddressOf Me.OnGetTokenOperationCompleted
            End If
            ' Same two arguments in the same order as GetToken, so both paths send an identical
            ' request.
            Me.InvokeAsync("GetToken", New Object() {ID, PasswordHash}, Me.GetTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The new token reaches handlers only inside the wrapped Results. When Error is
                ' set, there is no token to read.
                RaiseEvent GetTokenCompleted(Me, New GetTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetTokenInfo", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTokenInfo(ByVal ID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long) As String
            ' DatabaseSize is sent as a 64-bit integer. The four arguments must stay in this order
            ' to line up with the declared parameters.
            Dim results() As Object = Me.Invoke("GetTokenInfo", New Object() {ID, PasswordHash, ProgramVersion, DatabaseSize})
            ' Nothing stays Nothing after the String cast, just as in GetToken.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTokenInfoAsync(ByVal ID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long)
            ' DatabaseSize stays a Long through this overload, so the asynchronous request carries
            ' the same 64-bit value.
            Me.GetTokenInfoAsync(ID, PasswordHash, ProgramVersion, DatabaseSize, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTokenInfoAsync(ByVal ID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long, ByVal userState As Object)
            If (Me.GetTokenInfoOperationCompleted Is Nothing) Then
                Me.GetTokenInfoOperationCompleted = AddressOf Me.OnGetTokenInfoOperationCompleted
            End If
            ' The four arguments are listed in the same order as in the synchronous GetTokenInfo.
            Me.InvokeAsync("GetTokenInfo", New Object() {ID, PasswordHash, ProgramVersion, DatabaseSize}, Me.GetTokenInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTokenInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTokenInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result is passed as the raw Results array; the string is not extracted here.
                RaiseEvent GetTokenInfoCompleted(Me, New GetTokenInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/ReleaseToken", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReleaseToken(ByVal Token As String) As Boolean
            ' Token is the only argument sent.
            Dim results() As Object = Me.Invoke("ReleaseToken", New Object() {Token})
            ' CType turns a Nothing result into False, so a missing reply cannot be told apart
            ' from a refusal.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReleaseTokenAsync(ByVal Token As String)
            ' Forwards the token with no user state.
            Me.ReleaseTokenAsync(Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReleaseTokenAsync(ByVal Token As String, ByVal userState As Object)
            If (Me.ReleaseTokenOperationCompleted Is Nothing) Then
                Me.ReleaseTokenOperationCompleted = AddressOf Me.OnReleaseTokenOperationCompleted
            End If
            ' A release started this way can be cancelled only if a distinct user state was
            ' supplied through this overload.
            Me.InvokeAsync("ReleaseToken", New Object() {Token}, Me.ReleaseTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnReleaseTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReleaseTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean stays inside Results, so the Nothing-to-False conversion in
                ' ReleaseToken does not apply on this path.
                RaiseEvent ReleaseTokenCompleted(Me, New ReleaseTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetUpdateList", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUpdateList(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String) As System.Data.DataSet
            ' The DataSet lists what the service offers for the given application and installed
            ' version; a Nothing reply is returned as Nothing.
            Dim results() As Object = Me.Invoke("GetUpdateList", New Object() {ApplicationName, InstalledVersion, Token})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUpdateListAsync(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String)
            ' All three strings are forwarded unchanged, with Nothing added as the user state.
            Me.GetUpdateListAsync(ApplicationName, InstalledVersion, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUpdateListAsync(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String, ByVal userState As Object)
            If (Me.GetUpdateListOperationCompleted Is Nothing) Then
                ' Built once, on the first asynchronous update-list request.
                Me.GetUpdateListOperationCompleted = AddressOf Me.OnGetUpdateListOperationCompleted
            End If
            ' ApplicationName, InstalledVersion and Token go in that order, matching
            ' GetUpdateList.
            Me.InvokeAsync("GetUpdateList", New Object() {ApplicationName, InstalledVersion, Token}, Me.GetUpdateListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUpdateListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUpdateListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reaches handlers wrapped in Results, just as in the other lookups
                ' that return a value.
                RaiseEvent GetUpdateListCompleted(Me, New GetUpdateListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/SetNewPassword", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetNewPassword(ByVal NewPassword As String, ByVal Token As String) As Boolean
            ' NewPassword is sent as passed, ahead of the token; this method does not transform
            ' it.
            Dim results() As Object = Me.Invoke("SetNewPassword", New Object() {NewPassword, Token})
            ' As with ReleaseToken, a Nothing result converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetNewPasswordAsync(ByVal NewPassword As String, ByVal Token As String)
            ' Forwards both strings with no user state.
            Me.SetNewPasswordAsync(NewPassword, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetNewPasswordAsync(ByVal NewPassword As String, ByVal Token As String, ByVal userState As Object)
            If (Me.SetNewPasswordOperationCompleted Is Nothing) Then
                Me.SetNewPasswordOperationCompleted = AddressOf Me.OnSetNewPasswordOperationCompleted
            End If
            ' The argument order matches SetNewPassword, so both paths send the same request.
            Me.InvokeAsync("SetNewPassword", New Object() {NewPassword, Token}, Me.SetNewPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetNewPasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetNewPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives the raw Results, leaving any Nothing-to-False conversion to
                ' the event arguments class.
                RaiseEvent SetNewPasswordCompleted(Me, New SetNewPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels only the pending call that was started with this same userState object.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides which URLs count as local for the credential rule: the host must be localhost in
        ''' any letter case, and the port must be at least 1024. Example: localhost on port 8080
        ''' gives True, and localhost with no port gives False because the default port 80 is used.
        ''' The loopback address written as numbers gives False, because only the host text is
        ''' compared.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string count as not local. A fresh instance whose base Url is
            ' unset therefore never passes the first test in the Url setter.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw UriFormatException. That
            ' exception then escapes from the constructor and from the Url setter, because both
            ' pass their URL through here.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port returns the scheme's default when the URL names no port, for example 443
            ' for https. A localhost URL without a port therefore fails the 1024 test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, and localhost on a port below 1024, ends here as not local.
            Return false
        End Function
    End Class
    
End Namespace
