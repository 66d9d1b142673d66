' Holds the outcome of an update attempt for handlers to read: error number, message, detail,
' table, data group and primary key.
Option Strict On
Option Explicit On

Imports NortaNix

' Update Event Args
'-----------------------------------------------------------
'  Used to return messages to the calling controls after an update
'  is attempted


Public Class UpdateEventArgs
    Inherits System.EventArgs

    Public ErrorNumber As Integer
    Public Message As String
    Public UpdateOption As UpdateOptions
    Public DataGroup As String
    Public ErrorDetail As String
    Public TableName As String
    Public Cancel As Boolean = False    'depends on calling control
    ''' <summary>
    ''' The default of 0 is always replaced, since the only constructor assigns PrimaryKey from its
    ''' argument.
    ''' </summary>
    Public PrimaryKey As Long = 0

    ''' <summary>
    ''' Copies all seven arguments unchanged; Cancel is the one field it leaves at its default.
    ''' </summary>
    Public Sub New(ByVal ErrorNumber As Integer, _
                    ByVal Message As String, _
                        ByVal UpdateOption As UpdateOptions, _
                            ByVal DataGroup As String, _
                                ByVal ErrorDetail As String, _
                                    ByVal TableName As String, _
                                        ByVal PrimaryKey As Long)
        Me.ErrorNumber = ErrorNumber
        Me.Message = Message
        Me.UpdateOption = UpdateOption
        Me.DataGroup = DataGroup
        Me.ErrorDetail = ErrorDetail
        Me.TableName = TableName
        Me.PrimaryKey = PrimaryKey
    End Sub

End Class
