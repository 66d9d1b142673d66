Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace updater2
    
    ''' <summary>
    ''' Event data for a finished GetChunkedFileInfoByName call. Result gives back the returned
    ''' DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChunkedFileInfoByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Untyped storage for the call's return values; Result casts index 0 to the class's own
        ''' return type on each read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly. The array is stored by reference, not
        ''' copied. Index 0 holds the call's return value.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' MyBase.New must be the first statement. It stores the error, the cancel flag and the
            ' user state that RaiseExceptionIfNecessary checks later.
            MyBase.New(exception, cancelled, userState)
            ' The field and the parameter share a name, so Me. is what makes this write to the
            ' field. A bare results = results would assign the parameter to itself.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Every read re-runs the status check and the cast, so a handler that reads Result twice
        ''' gets the same object back each time.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' RaiseExceptionIfNecessary has to run before results is read. A failed call
                ' throws a TargetInvocationException wrapping its error, and a cancelled call
                ' throws InvalidOperationException, so no caller gets a value from a call that did
                ' not finish.
                Me.RaiseExceptionIfNecessary
                ' An element of any other type throws InvalidCastException here, while Nothing
                ' passes through as Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Matches the by-name wrapper in every member; only the type name differs, which keeps the two
    ''' events' handlers from being mixed up.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChunkedFileInfoByIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 is read, so the array needs at least one element once the call has
        ''' succeeded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Takes the same four arguments as every wrapper here: the results array first, and the
        ''' rest goes to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Records the error and the cancel flag before anything else, as the language requires
            ' of a base constructor call.
            MyBase.New(exception, cancelled, userState)
            ' Me. selects the field, since the parameter has the same name.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet, so callers handle Nothing before reading its tables.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Error is checked before Cancelled, so a call that both failed and was cancelled
                ' reports the error.
                Me.RaiseExceptionIfNecessary
                ' Nothing stays Nothing, and a value that is not a DataSet throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for a finished GetPasswordExpiration call. Result gives back the returned Date.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPasswordExpirationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the expiry value as an Object; it becomes a Date only when Result is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Construction stays inside this assembly; handlers elsewhere can only read the result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept as passed, so the conversion in Result sees index 0 as it is at
            ' read time.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns a Date, so unlike the DataSet wrappers a missing value cannot come back as
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As Date
            Get
                ' Throws before any conversion when the call failed or was cancelled, so no Date
                ' is produced from an unfinished call.
                Me.RaiseExceptionIfNecessary
                ' Date is a value type, so element 0 is converted by VB rules. If that element is
                ' Nothing, Result returns Date's default value instead of throwing.
                Return CType(Me.results(0),Date)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the other wrappers, with a String Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 is expected to carry the token text; its type is not checked until Result
        ''' converts it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference; an empty array is accepted here and fails only when Result
            ' indexes it.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this on a failed call throws TargetInvocationException, so handlers test Error
        ''' first if they must not throw.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled call throws InvalidOperationException here, even if a token was
                ' already placed in results.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element comes back as Nothing, so callers must allow for a null token.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same String contract as the token wrapper, but a distinct type bound to its own handler
    ''' delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTokenInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the token-info value until Result converts it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored without a length check, like every wrapper in this namespace.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Each read repeats the status check and the conversion.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before the index is read, so a failed call never reaches results.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element comes back as Nothing rather than an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Event data for a finished ReleaseToken call. Result gives back the Boolean the service
    ''' returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReleaseTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 is converted to Boolean only when Result is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference; a Nothing array is accepted here and fails only when Result
            ' indexes it.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A False here can mean the service answered False or that index 0 held Nothing, but never
        ''' that the call failed.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed or cancelled call throws here, before the Boolean conversion runs.
                Me.RaiseExceptionIfNecessary
                ' If element 0 is Nothing, the Boolean conversion gives False rather than
                ' throwing.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the chunked-file lookups, returning the update list as a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUpdateListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the list as an Object until Result casts it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference, so the DataSet returned is whatever index 0 points to at read
            ' time.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns Nothing when index 0 was Nothing, so callers check before reading tables.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Error takes precedence over Cancelled in this check.
                Me.RaiseExceptionIfNecessary
                ' A value of any type other than DataSet throws InvalidCastException; Nothing
                ' passes through.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same Boolean contract as the release wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetNewPasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 becomes a Boolean only on each read of Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept without a copy, like every wrapper here.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A False result comes only from a finished call, since failures throw first.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws TargetInvocationException with the call's error inside, or
                ' InvalidOperationException when cancelled.
                Me.RaiseExceptionIfNecessary
                ' If element 0 is Nothing, the Boolean conversion gives False rather than
                ' throwing.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers of this kind get only the base arguments, so the outcome is read from Error and
    ''' Cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub UploadChunkDirectoryCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' No Result here, so a handler learns of a failure only through Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub UploadChunkCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Base arguments only; a handler checks Error before treating the call as finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub mergeChunksCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Exposes no Result, so any data the call produced is not reachable through e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFileCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Typed with the by-name argument class, so e.Result is a DataSet without a cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetChunkedFileInfoByNameCompletedEventHandler(ByVal sender As Object, ByVal e As GetChunkedFileInfoByNameCompletedEventArgs)
    
    ''' <summary>
    ''' Bound to the by-ID argument class; a by-name handler does not match it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetChunkedFileInfoByIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetChunkedFileInfoByIDCompletedEventArgs)
    
    ''' <summary>
    ''' Base arguments only, with no return value to read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RemoveTempFilesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' No Result; only the base status fields are available.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetChunkCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is a Date that is already converted, so a missing value reads as Date.MinValue.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetPasswordExpirationCompletedEventHandler(ByVal sender As Object, ByVal e As GetPasswordExpirationCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is the token String and may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetTokenCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is the token-info String after the usual status check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTokenInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTokenInfoCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is a Boolean in which Nothing reads as False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub ReleaseTokenCompletedEventHandler(ByVal sender As Object, ByVal e As ReleaseTokenCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is the update list as a DataSet or Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetUpdateListCompletedEventHandler(ByVal sender As Object, ByVal e As GetUpdateListCompletedEventArgs)
    
    ''' <summary>
    ''' sender is typed Object, so a handler casts it itself if it needs the object that raised the
    ''' event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub SetNewPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As SetNewPasswordCompletedEventArgs)
    
End Namespace
