Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ts1
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChunkedFileInfoByNameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only the first element is ever read; any further elements are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Must come first in the constructor. The error and cancel flag it stores are what the
            ' status check in Result tests on every read.
            MyBase.New(exception, cancelled, userState)
            ' Stores the caller's array itself, so later writes to it change what Result returns.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws before results(0) is read: a failed call's Error comes back wrapped in a
                ' TargetInvocationException, and a cancelled call throws
                ' InvalidOperationException, so neither reaches the index below.
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through as Nothing, and any other non-DataSet value throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetChunkedFileInfoByIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Needs at least one element: an empty array passes the status check and then fails with
        ''' IndexOutOfRangeException when Result indexes it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Takes the base constructor's three arguments plus the leading results array, and passes
        ''' those three straight through.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing exception as Nothing and cancelled as False marks a successful call, which
            ' is the only case in which Result returns a value.
            MyBase.New(exception, cancelled, userState)
            ' Me. picks the field over the parameter of the same name. Without it, the statement
            ' would assign the parameter to itself and leave the field Nothing, so Result would
            ' throw NullReferenceException.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Same order as the other wrappers: the error or cancel check runs before the
                ' index, so a failed call never reads results.
                Me.RaiseExceptionIfNecessary
                ' A DataSet or Nothing passes through, and a value of any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPasswordExpirationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the expiry as an Object until Result converts it on each read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor contract as the other wrappers: the results array first, then the
        ''' error, the cancel flag and the user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is kept by reference, so the Date that Result returns is converted from
            ' whatever index 0 holds at read time.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Date
            Get
                ' Reports failure before the conversion below runs, so a failed call throws rather
                ' than yielding a default Date.
                Me.RaiseExceptionIfNecessary
                ' A Nothing first element converts to the default Date (midnight, 1/1/0001) rather
                ' than throwing, so callers cannot tell a missing expiry from that date.
                Return CType(Me.results(0),Date)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 is expected to carry the token; nothing checks its type until Result converts
        ''' it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Construction is limited to this assembly; handlers only read the finished arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored without a length check, so an empty array is accepted here and only fails
            ' later in Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled call throws InvalidOperationException here even if results already
                ' holds a token, because the flag is checked before the index.
                Me.RaiseExceptionIfNecessary
                ' Result may be Nothing; it is not checked here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTokenInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the token-info return value; Result converts index 0 to String on each read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference like the other wrappers, so later writes to the caller's array
            ' show through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' An error thrown here arrives wrapped in TargetInvocationException, so the
                ' service's own exception is in InnerException.
                Me.RaiseExceptionIfNecessary
                ' Result may be Nothing; it is not checked here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReleaseTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 is converted to Boolean only when Result is read, not here.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept without checks; a Nothing array is accepted here and fails only when Result
            ' indexes it.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed or cancelled call throws here before the conversion, so a False from
                ' Result always comes from a call that finished.
                Me.RaiseExceptionIfNecessary
                ' A Nothing first element converts to False, so a missing answer reads the same as
                ' a False one.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUpdateListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the update list as an Object until Result casts it to DataSet.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference, so the DataSet Result returns is whatever object index 0 points
            ' to at read time.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Runs before the cast, so a Nothing DataSet from Result means the call finished
                ' and index 0 held Nothing.
                Me.RaiseExceptionIfNecessary
                ' Nothing passes through as Nothing, and any other non-DataSet value throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetNewPasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 is converted to Boolean on each read of Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference, not copied, like every wrapper in this namespace.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed call throws here, so only a finished call can produce the False that a
                ' Nothing value turns into.
                Me.RaiseExceptionIfNecessary
                ' A Nothing first element converts to False, so a missing answer reads the same as
                ' a False one.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' These delegates are separate types from the same-named ones in the other namespaces, so a
    ''' handler declared with another namespace's delegate or argument type does not match these
    ''' events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub UploadChunkDirectoryCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Gets only the base event arguments: no Result, just Error, Cancelled and UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub UploadChunkCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Reports completion without a return value, so Error is the only sign that the call failed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub mergeChunksCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Carries no Result, so any data the call produced is not exposed through these arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFileCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' e is the typed class, so a handler reads e.Result directly and gets a DataSet or Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetChunkedFileInfoByNameCompletedEventHandler(ByVal sender As Object, ByVal e As GetChunkedFileInfoByNameCompletedEventArgs)
    
    ''' <summary>
    ''' Same typed contract as the by-name handler, but bound to the by-ID argument class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetChunkedFileInfoByIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetChunkedFileInfoByIDCompletedEventArgs)
    
    ''' <summary>
    ''' Base arguments only: a handler checks Error to learn whether the call failed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RemoveTempFilesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' No Result is exposed here either; only the base status fields are available.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetChunkCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result gives the converted Date and throws if the call failed or was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetPasswordExpirationCompletedEventHandler(ByVal sender As Object, ByVal e As GetPasswordExpirationCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result gives the token String, which may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTokenCompletedEventHandler(ByVal sender As Object, ByVal e As GetTokenCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result gives the token-info String after the same status check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTokenInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetTokenInfoCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result gives a Boolean in which Nothing reads as False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub ReleaseTokenCompletedEventHandler(ByVal sender As Object, ByVal e As ReleaseTokenCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result gives the update list as a DataSet or Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetUpdateListCompletedEventHandler(ByVal sender As Object, ByVal e As GetUpdateListCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result gives a Boolean, and reading it throws on a failed or cancelled call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub SetNewPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As SetNewPasswordCompletedEventArgs)
    
End Namespace
