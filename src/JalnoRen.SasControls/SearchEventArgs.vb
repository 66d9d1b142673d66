' Carries a search selection, its row, the calling control and an extra object to handlers, with a
' Cancel flag a handler may set.
Option Strict On
Option Explicit On

Imports System.Data
Imports NortaNix

Public Class SearchEventArgs
    Inherits System.EventArgs

    Public SearchDataRow As DataRow
    Public Selection As SearchSelection
    Public CallingControl As System.Windows.Forms.Control
    Public OtherObject As Object
    Public Cancel As Boolean = False

    ''' <summary>
    ''' The ByRef parameters are only read, so later changes to these fields never reach the
    ''' caller's variables.
    ''' </summary>
    Public Sub New(ByVal Selection As SearchSelection, _
                        ByVal SearchDataRow As DataRow, _
                            ByRef CallingControl As System.Windows.Forms.Control, _
                             ByRef OtherObject As Object)
        Me.Selection = Selection
        Me.SearchDataRow = SearchDataRow
        Me.CallingControl = CallingControl
        Me.OtherObject = OtherObject
    End Sub

End Class
