' Provides the application's client proxy for a SOAP service that moves files in chunks, issues
' and releases token strings, manages passwords and lists updates. Each operation has a blocking
' method and a pair of Async overloads. The blocking method packs its arguments in parameter order
' into an object array for Invoke and casts element 0 of the result back to the declared type. The
' Async overloads call InvokeAsync with a completion callback cached in a per-operation field, and
' that callback raises the matching Completed event. The constructor takes the endpoint from
' application settings. The shadowed Url and UseDefaultCredentials properties share one flag, so
' default credentials switched on for a localhost endpoint are switched off again when the URL
' later moves elsewhere, unless the caller set them explicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports Microsoft.Web.Services2
Imports Microsoft.Web.Services2.Messaging
Imports System.Data

Namespace ts1
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding and XML namespace that every operation below
    ''' belongs to. DebuggerStepThrough makes the debugger step over this class's code, and
    ''' DesignerCategory "code" opens the file in the code view rather than a designer. Invoke,
    ''' InvokeAsync and CancelAsync come from the inherited WSE client protocol.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="UpdaterSoap", [Namespace]:="http://tempuri.org/DIMEserver/Updater")>  _
    Public Class Updater
        Inherits Microsoft.Web.Services2.WebServicesClientProtocol
        
        ''' <summary>
        ''' Holds the completion delegate for UploadChunkDirectoryAsync. It stays Nothing until the
        ''' first asynchronous call, then points at OnUploadChunkDirectoryOperationCompleted for the
        ''' life of the object. Each OperationCompleted field below follows the same pattern for its
        ''' own operation.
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
        ''' Records whether UseDefaultCredentials counts as the caller's own choice. True means the
        ''' Url setter must never change the credentials. False means the constructor switched them
        ''' on only because the endpoint was local, so moving to a non-local URL may switch them
        ''' off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' Runs the base constructor first, so the inherited Url and credential state exist
            ' before this constructor assigns them.
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter below rather than the base
            ' property. At this point the flag is still False, so the switch-off rule can fire
            ' only if the base URL was already a local endpoint.
            Me.Url = Global.CalleRix.My.MySettings.Default.JalnoRen_CalleRix_ts1_Updater
            ' A settings value that is not an absolute URI makes the Uri constructor inside
            ' IsLocalFileSystemWebService throw, and the exception escapes from New. A Nothing
            ' setting is treated as not local and falls to the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowed property also sets the flag to True as a side effect,
                ' which is why the next line must run after this one.
                Me.UseDefaultCredentials = true
                ' Resets the flag so the credentials count as implied by the local endpoint.
                ' Without this reset, a later move to a remote URL would leave default credentials
                ' on.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, marks credentials as explicit. Any later Url change
                ' then leaves UseDefaultCredentials untouched.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url rather than overriding it. Code that reaches this object
        ''' through a variable typed as the base class sets the base property directly and skips the
        ''' credential rule.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current (old) URL is local, the credentials
                ' were not set explicitly, and the new URL is not local. For example, built with a
                ' localhost endpoint on port 8080, the object has UseDefaultCredentials True and
                ' the flag False. Assigning a URL on another host then sets UseDefaultCredentials
                ' False, while assigning localhost on port 9000 leaves it on. The new value is
                ' also parsed as a Uri here, so a malformed URL throws before anything is stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the flag stays False and a later
                    ' return to a local URL does not switch credentials back on.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check, because the condition reads MyBase.Url as the
                ' previous endpoint.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed for the same reason as Url: the setter has to record that the caller chose the
        ''' value.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once set to True here, the flag is never cleared again. Only the constructor
                ' assigns False, and only right after its own assignment.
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
        Public Sub UploadChunkDirectory(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Blocks until the response arrives. The array order must match the operation's
            ' parameter order, because Invoke maps the elements to request parameters by position.
            ' A SOAP fault from the server surfaces as an exception here. This operation returns
            ' no value, so the results are not read.
            Me.Invoke("UploadChunkDirectory", New Object() {originalFilename, Token, CustomerID, UserID})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadChunkDirectoryAsync(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Convenience overload that starts the call with no userState. The completion event
            ' then reports Nothing as its UserState.
            Me.UploadChunkDirectoryAsync(originalFilename, Token, CustomerID, UserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadChunkDirectoryAsync(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            ' Creates the completion delegate on first use and caches it, so every later call
            ' reuses the same delegate instead of allocating a new one.
            If (Me.UploadChunkDirectoryOperationCompleted Is Nothing) Then
                Me.UploadChunkDirectoryOperationCompleted = AddressOf Me.OnUploadChunkDirectoryOperationCompleted
            End If
            ' Returns at once. The base class later calls the cached delegate with an
            ' InvokeCompletedEventArgs that carries the error, the cancellation state and this
            ' userState. userState is also the value that CancelAsync uses to pick this call.
            Me.InvokeAsync("UploadChunkDirectory", New Object() {originalFilename, Token, CustomerID, UserID}, Me.UploadChunkDirectoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base class's completion callback into the public
        ''' UploadChunkDirectoryCompleted event.
        ''' </summary>
        Private Sub OnUploadChunkDirectoryOperationCompleted(ByVal arg As Object)
            ' UploadChunkDirectoryCompletedEvent is the backing delegate that Visual Basic
            ' declares behind the event. When no handler is attached, nothing is raised, so the
            ' outcome of the call, including any error, goes unreported.
            If (Not (Me.UploadChunkDirectoryCompletedEvent) Is Nothing) Then
                ' The base class passes the InvokeCompletedEventArgs in as a plain Object, so it
                ' has to be cast back before its fields can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Operations without a return value use the plain AsyncCompletedEventArgs.
                ' Handlers must check e.Error and e.Cancelled themselves, because nothing is
                ' thrown on their behalf.
                RaiseEvent UploadChunkDirectoryCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/UploadChunk", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UploadChunk(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Sends both the original file name and the chunk file name, plus the token, customer
            ' and user, as five positional arguments. Swapping the two file-name arguments would
            ' still compile, because both are strings.
            Me.Invoke("UploadChunk", New Object() {originalFilename, chunkFilename, Token, CustomerID, UserID})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadChunkAsync(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.UploadChunkAsync(originalFilename, chunkFilename, Token, CustomerID, UserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadChunkAsync(ByVal originalFilename As String, ByVal chunkFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            ' Lazily caches the delegate for OnUploadChunkOperationCompleted, as for the other
            ' operations.
            If (Me.UploadChunkOperationCompleted Is Nothing) Then
                Me.UploadChunkOperationCompleted = AddressOf Me.OnUploadChunkOperationCompleted
            End If
            ' The argument array mirrors the synchronous UploadChunk exactly, so both paths send
            ' the same request.
            Me.InvokeAsync("UploadChunk", New Object() {originalFilename, chunkFilename, Token, CustomerID, UserID}, Me.UploadChunkOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadChunkOperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached.
            If (Not (Me.UploadChunkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards only the error, the cancellation flag and the userState, because the
                ' operation yields no result.
                RaiseEvent UploadChunkCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/mergeChunks", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub mergeChunks(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Takes the same four arguments as UploadChunkDirectory and likewise returns nothing,
            ' so success is known only by the absence of an exception.
            Me.Invoke("mergeChunks", New Object() {originalFilename, Token, CustomerID, UserID})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub mergeChunksAsync(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.mergeChunksAsync(originalFilename, Token, CustomerID, UserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub mergeChunksAsync(ByVal originalFilename As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            ' Caches the delegate for OnmergeChunksOperationCompleted on first use.
            If (Me.mergeChunksOperationCompleted Is Nothing) Then
                Me.mergeChunksOperationCompleted = AddressOf Me.OnmergeChunksOperationCompleted
            End If
            ' Starts the call and returns at once. The outcome arrives through
            ' mergeChunksCompleted.
            Me.InvokeAsync("mergeChunks", New Object() {originalFilename, Token, CustomerID, UserID}, Me.mergeChunksOperationCompleted, userState)
        End Sub
        
        Private Sub OnmergeChunksOperationCompleted(ByVal arg As Object)
            ' Raises mergeChunksCompleted only when a handler is attached.
            If (Not (Me.mergeChunksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the error, cancellation flag and userState. There is no result to pass
                ' on.
                RaiseEvent mergeChunksCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetFile", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetFile(ByVal FullPath As String, ByVal Token As String)
            ' Sends only the path and the token, without the customer or user. Invoke's results
            ' are not read, so this method hands nothing back to its caller.
            Me.Invoke("GetFile", New Object() {FullPath, Token})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFileAsync(ByVal FullPath As String, ByVal Token As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.GetFileAsync(FullPath, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFileAsync(ByVal FullPath As String, ByVal Token As String, ByVal userState As Object)
            ' Caches the delegate for OnGetFileOperationCompleted on first use.
            If (Me.GetFileOperationCompleted Is Nothing) Then
                Me.GetFileOperationCompleted = AddressOf Me.OnGetFileOperationCompleted
            End If
            ' Starts the call and returns at once, with the same two arguments as GetFile.
            Me.InvokeAsync("GetFile", New Object() {FullPath, Token}, Me.GetFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFileOperationCompleted(ByVal arg As Object)
            ' Raises GetFileCompleted only when a handler is attached.
            If (Not (Me.GetFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Like GetFile itself, the event carries no result, only the status fields and
                ' userState.
                RaiseEvent GetFileCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunkedFileInfoByName", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChunkedFileInfoByName(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String) As System.Data.DataSet
            ' Element 0 of the results array holds the deserialized return value of the operation.
            Dim results() As Object = Me.Invoke("GetChunkedFileInfoByName", New Object() {FileName, Token, CustomerID, UserID})
            ' CType from Object throws InvalidCastException when element 0 is not a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetChunkedFileInfoByNameAsync(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.GetChunkedFileInfoByNameAsync(FileName, Token, CustomerID, UserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChunkedFileInfoByNameAsync(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            ' Caches the delegate for OnGetChunkedFileInfoByNameOperationCompleted on first use.
            If (Me.GetChunkedFileInfoByNameOperationCompleted Is Nothing) Then
                Me.GetChunkedFileInfoByNameOperationCompleted = AddressOf Me.OnGetChunkedFileInfoByNameOperationCompleted
            End If
            ' Starts the query and returns at once. The DataSet arrives through
            ' GetChunkedFileInfoByNameCompleted.
            Me.InvokeAsync("GetChunkedFileInfoByName", New Object() {FileName, Token, CustomerID, UserID}, Me.GetChunkedFileInfoByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetChunkedFileInfoByNameOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.GetChunkedFileInfoByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the no-result operations, this hands the whole Results array to its own
                ' event-args type along with the status fields, so the handler can reach the
                ' returned DataSet.
                RaiseEvent GetChunkedFileInfoByNameCompleted(Me, New GetChunkedFileInfoByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunkedFileInfoByID", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChunkedFileInfoByID(ByVal FileID As Integer, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String) As System.Data.DataSet
            ' Same as GetChunkedFileInfoByName except that the file is picked by an Integer
            ' FileID. The ID is boxed into the object array and sent as a number.
            Dim results() As Object = Me.Invoke("GetChunkedFileInfoByID", New Object() {FileID, Token, CustomerID, UserID})
            ' Casts element 0 of the results to DataSet, throwing InvalidCastException on any
            ' other type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetChunkedFileInfoByIDAsync(ByVal FileID As Integer, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.GetChunkedFileInfoByIDAsync(FileID, Token, CustomerID, UserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChunkedFileInfoByIDAsync(ByVal FileID As Integer, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            ' Caches the delegate for OnGetChunkedFileInfoByIDOperationCompleted on first use.
            If (Me.GetChunkedFileInfoByIDOperationCompleted Is Nothing) Then
                Me.GetChunkedFileInfoByIDOperationCompleted = AddressOf Me.OnGetChunkedFileInfoByIDOperationCompleted
            End If
            ' Starts the query and returns at once. The DataSet arrives through
            ' GetChunkedFileInfoByIDCompleted.
            Me.InvokeAsync("GetChunkedFileInfoByID", New Object() {FileID, Token, CustomerID, UserID}, Me.GetChunkedFileInfoByIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetChunkedFileInfoByIDOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.GetChunkedFileInfoByIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array through so the handler can read the DataSet.
                RaiseEvent GetChunkedFileInfoByIDCompleted(Me, New GetChunkedFileInfoByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/RemoveTempFiles", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveTempFiles(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Takes the same four arguments as mergeChunks and returns nothing.
            Me.Invoke("RemoveTempFiles", New Object() {FileName, Token, CustomerID, UserID})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveTempFilesAsync(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.RemoveTempFilesAsync(FileName, Token, CustomerID, UserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveTempFilesAsync(ByVal FileName As String, ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            ' Caches the delegate for OnRemoveTempFilesOperationCompleted on first use.
            If (Me.RemoveTempFilesOperationCompleted Is Nothing) Then
                Me.RemoveTempFilesOperationCompleted = AddressOf Me.OnRemoveTempFilesOperationCompleted
            End If
            ' Starts the call and returns at once. Completion is reported through
            ' RemoveTempFilesCompleted.
            Me.InvokeAsync("RemoveTempFiles", New Object() {FileName, Token, CustomerID, UserID}, Me.RemoveTempFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveTempFilesOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.RemoveTempFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reports status only, since the operation has no result.
                RaiseEvent RemoveTempFilesCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetChunk", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetChunk(ByVal ChunkPath As String, ByVal Token As String)
            ' Has the same shape as GetFile: a path and a token in, and no value read from
            ' Invoke's results.
            Me.Invoke("GetChunk", New Object() {ChunkPath, Token})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChunkAsync(ByVal ChunkPath As String, ByVal Token As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.GetChunkAsync(ChunkPath, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetChunkAsync(ByVal ChunkPath As String, ByVal Token As String, ByVal userState As Object)
            ' Caches the delegate for OnGetChunkOperationCompleted on first use.
            If (Me.GetChunkOperationCompleted Is Nothing) Then
                Me.GetChunkOperationCompleted = AddressOf Me.OnGetChunkOperationCompleted
            End If
            ' Starts the call and returns at once. Completion is reported through
            ' GetChunkCompleted.
            Me.InvokeAsync("GetChunk", New Object() {ChunkPath, Token}, Me.GetChunkOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetChunkOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.GetChunkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reports status only, without a result.
                RaiseEvent GetChunkCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetPasswordExpiration", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPasswordExpiration(ByVal Token As String) As Date
            ' Needs only the token. The returned element is unboxed to Date on the next line.
            Dim results() As Object = Me.Invoke("GetPasswordExpiration", New Object() {Token})
            ' Converts element 0 of the results to Date.
            Return CType(results(0),Date)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPasswordExpirationAsync(ByVal Token As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.GetPasswordExpirationAsync(Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPasswordExpirationAsync(ByVal Token As String, ByVal userState As Object)
            ' Caches the delegate for OnGetPasswordExpirationOperationCompleted on first use.
            If (Me.GetPasswordExpirationOperationCompleted Is Nothing) Then
                Me.GetPasswordExpirationOperationCompleted = AddressOf Me.OnGetPasswordExpirationOperationCompleted
            End If
            ' Starts the call and returns at once. The Date arrives through
            ' GetPasswordExpirationCompleted.
            Me.InvokeAsync("GetPasswordExpiration", New Object() {Token}, Me.GetPasswordExpirationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPasswordExpirationOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.GetPasswordExpirationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array through so the handler can read the returned Date.
                RaiseEvent GetPasswordExpirationCompleted(Me, New GetPasswordExpirationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetToken", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetToken(ByVal ID As String, ByVal PasswordHash As String) As String
            ' Sends the ID and PasswordHash strings exactly as given; no hashing happens in this
            ' method. The returned string is element 0 of the results.
            Dim results() As Object = Me.Invoke("GetToken", New Object() {ID, PasswordHash})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTokenAsync(ByVal ID As String, ByVal PasswordHash As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.GetTokenAsync(ID, PasswordHash, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTokenAsync(ByVal ID As String, ByVal PasswordHash As String, ByVal userState As Object)
            ' Caches the delegate for OnGetTokenOperationCompleted on first use.
            If (Me.GetTokenOperationCompleted Is Nothing) Then
                Me.GetTokenOperationCompleted = AddressOf Me.OnGetTokenOperationCompleted
            End If
            ' Starts the call and returns at once. The string arrives through GetTokenCompleted.
            Me.InvokeAsync("GetToken", New Object() {ID, PasswordHash}, Me.GetTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTokenOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.GetTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array through so the handler can read the returned string.
                RaiseEvent GetTokenCompleted(Me, New GetTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetTokenInfo", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTokenInfo(ByVal CustomerID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long, ByVal UserID As String, ByVal MachineName As String, ByVal DatabaseName As String, ByVal Task As String) As String
            ' Sends eight positional arguments. DatabaseSize is a Long and travels as a 64-bit
            ' number. Because many of the parameters are strings, reordering them would compile
            ' but send the wrong values.
            Dim results() As Object = Me.Invoke("GetTokenInfo", New Object() {CustomerID, PasswordHash, ProgramVersion, DatabaseSize, UserID, MachineName, DatabaseName, Task})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTokenInfoAsync(ByVal CustomerID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long, ByVal UserID As String, ByVal MachineName As String, ByVal DatabaseName As String, ByVal Task As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.GetTokenInfoAsync(CustomerID, PasswordHash, ProgramVersion, DatabaseSize, UserID, MachineName, DatabaseName, Task, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTokenInfoAsync(ByVal CustomerID As String, ByVal PasswordHash As String, ByVal ProgramVersion As String, ByVal DatabaseSize As Long, ByVal UserID As String, ByVal MachineName As String, ByVal DatabaseName As String, ByVal Task As String, ByVal userState As Object)
            ' Caches the delegate for OnGetTokenInfoOperationCompleted on first use.
            If (Me.GetTokenInfoOperationCompleted Is Nothing) Then
                Me.GetTokenInfoOperationCompleted = AddressOf Me.OnGetTokenInfoOperationCompleted
            End If
            ' The argument array has the same order as the synchronous GetTokenInfo.
            Me.InvokeAsync("GetTokenInfo", New Object() {CustomerID, PasswordHash, ProgramVersion, DatabaseSize, UserID, MachineName, DatabaseName, Task}, Me.GetTokenInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTokenInfoOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.GetTokenInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array through so the handler can read the returned string.
                RaiseEvent GetTokenInfoCompleted(Me, New GetTokenInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/ReleaseToken", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReleaseToken(ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String) As Boolean
            ' Returns the service's Boolean answer for the given token, customer and user.
            Dim results() As Object = Me.Invoke("ReleaseToken", New Object() {Token, CustomerID, UserID})
            ' Unboxes element 0 of the results to Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReleaseTokenAsync(ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.ReleaseTokenAsync(Token, CustomerID, UserID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReleaseTokenAsync(ByVal Token As String, ByVal CustomerID As String, ByVal UserID As String, ByVal userState As Object)
            ' Caches the delegate for OnReleaseTokenOperationCompleted on first use.
            If (Me.ReleaseTokenOperationCompleted Is Nothing) Then
                Me.ReleaseTokenOperationCompleted = AddressOf Me.OnReleaseTokenOperationCompleted
            End If
            ' Starts the call and returns at once. The Boolean arrives through
            ' ReleaseTokenCompleted.
            Me.InvokeAsync("ReleaseToken", New Object() {Token, CustomerID, UserID}, Me.ReleaseTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnReleaseTokenOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.ReleaseTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array through so the handler can read the Boolean.
                RaiseEvent ReleaseTokenCompleted(Me, New ReleaseTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/GetUpdateList", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUpdateList(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String) As System.Data.DataSet
            ' Sends the application name, installed version and token, and returns the DataSet
            ' from element 0 of the results.
            Dim results() As Object = Me.Invoke("GetUpdateList", New Object() {ApplicationName, InstalledVersion, Token})
            ' Throws InvalidCastException if element 0 is not a DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUpdateListAsync(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.GetUpdateListAsync(ApplicationName, InstalledVersion, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUpdateListAsync(ByVal ApplicationName As String, ByVal InstalledVersion As String, ByVal Token As String, ByVal userState As Object)
            ' Caches the delegate for OnGetUpdateListOperationCompleted on first use.
            If (Me.GetUpdateListOperationCompleted Is Nothing) Then
                Me.GetUpdateListOperationCompleted = AddressOf Me.OnGetUpdateListOperationCompleted
            End If
            ' Starts the call and returns at once. The DataSet arrives through
            ' GetUpdateListCompleted.
            Me.InvokeAsync("GetUpdateList", New Object() {ApplicationName, InstalledVersion, Token}, Me.GetUpdateListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUpdateListOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.GetUpdateListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array through so the handler can read the DataSet.
                RaiseEvent GetUpdateListCompleted(Me, New GetUpdateListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DIMEserver/Updater/SetNewPassword", RequestNamespace:="http://tempuri.org/DIMEserver/Updater", ResponseNamespace:="http://tempuri.org/DIMEserver/Updater", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetNewPassword(ByVal NewPassword As String, ByVal Token As String) As Boolean
            ' Sends NewPassword as the string it receives; this method applies no hashing. The
            ' Boolean reply is element 0 of the results.
            Dim results() As Object = Me.Invoke("SetNewPassword", New Object() {NewPassword, Token})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetNewPasswordAsync(ByVal NewPassword As String, ByVal Token As String)
            ' Forwards to the full overload with a Nothing userState.
            Me.SetNewPasswordAsync(NewPassword, Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetNewPasswordAsync(ByVal NewPassword As String, ByVal Token As String, ByVal userState As Object)
            ' Caches the delegate for OnSetNewPasswordOperationCompleted on first use.
            If (Me.SetNewPasswordOperationCompleted Is Nothing) Then
                Me.SetNewPasswordOperationCompleted = AddressOf Me.OnSetNewPasswordOperationCompleted
            End If
            ' Starts the call and returns at once. The Boolean arrives through
            ' SetNewPasswordCompleted.
            Me.InvokeAsync("SetNewPassword", New Object() {NewPassword, Token}, Me.SetNewPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetNewPasswordOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached.
            If (Not (Me.SetNewPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the Results array through so the handler can read the Boolean.
                RaiseEvent SetNewPasswordCompleted(Me, New SetNewPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call that was started with this same userState. Its
            ' Completed event then reports Cancelled. Calls started through the overloads without
            ' a userState all share Nothing as their key.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine. Both the constructor and the
        ''' Url setter rely on it to decide whether default credentials apply.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Returns False for a missing URL before the Uri constructor runs, so an absent
            ' endpoint never counts as local and never throws here.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed string makes this constructor throw UriFormatException,
            ' which propagates to the constructor or to the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Needs both conditions: a port of 1024 or higher, and a host equal to localhost
            ' ignoring case. For example, host LOCALHOST on port 8080 returns True. The same host
            ' on port 80, or a non-default port on any other host name, returns False. A URL with
            ' no explicit port is judged by its scheme's default port.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, including a numeric loopback address, falls through to False.
            Return false
        End Function
    End Class
    
End Namespace
