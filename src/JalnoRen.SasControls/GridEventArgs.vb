' Event argument classes raised by grid, repeat, group, tree and group-by check box controls. Most
' are field holders filled by their constructors. GridEventArgs also derives the bound DataRow
' from the grid row. GroupByCheckBoxEventArgs exposes read-only properties except CheckState,
' which stays writable so a handler can replace it.
Option Strict On
Option Explicit On

Imports System.Data
Imports NortaNix
Imports Infragistics.Win.UltraWinGrid

Public Class GridEventArgs
    Inherits System.EventArgs

    Public Cell As UltraGridCell
    Public Row As UltraGridRow
    Public DataGroup As String
    Public Operation As ButtonPressed
    Public DataRow As DataRow
    Public Cancel As Boolean = False

    Public Sub New(ByVal Row As UltraGridRow, _
                        ByVal Cell As UltraGridCell, _
                            ByVal DataGroup As String, _
                                ByVal Operation As ButtonPressed)
        Me.Row = Row
        Me.Cell = Cell
        Me.DataGroup = DataGroup
        Me.Operation = Operation
        ' The grid row's ListObject is expected to be a DataRowView. If Row is Nothing, ListObject
        ' is Nothing, or ListObject is some other type, the cast or the Row() call throws and
        ' DataRow falls back to Nothing. For example, a Row of Nothing raises a
        ' NullReferenceException here, which is swallowed, leaving Cell, DataGroup and Operation
        ' set but DataRow empty.
        Try
            DataRow = CType(Row.ListObject, DataRowView).Row()
        Catch ex As Exception
            DataRow = Nothing
        End Try

    End Sub
End Class

Public Class RepeatEventArgs
    Inherits System.EventArgs

    Public RepeatControlName As String
    Public PreviousText As String

    Public Sub New(ByVal RepeatControlName As String, _
                            ByVal PreviousText As String)
        Me.RepeatControlName = RepeatControlName
        Me.PreviousText = PreviousText

    End Sub

End Class

Public Class GroupEventArgs
    Inherits System.EventArgs

    Public ClickedControl As System.Windows.Forms.Control
    Public PreviousValue As String
    Public NewValue As String

    Public Sub New(ByVal ClickedControl As System.Windows.Forms.Control, _
                        ByVal PreviousValue As String, _
                            ByVal NewValue As String)
        Me.ClickedControl = ClickedControl
        Me.PreviousValue = PreviousValue
        Me.NewValue = NewValue
    End Sub

End Class


Public Class TreeEventArgs
    Inherits System.EventArgs

    Public Node As Infragistics.Win.UltraWinTree.UltraTreeNode
    Public SelectedField As String
    Public SelectedFieldType As String

    Public Sub New(ByVal Node As Infragistics.Win.UltraWinTree.UltraTreeNode, _
                        ByVal SelectedField As String, _
                            ByVal SelectedFieldType As String)
        Me.Node = Node
        Me.SelectedField = SelectedField
        Me.SelectedFieldType = SelectedFieldType
    End Sub

End Class

' Grid Group By Check Box event args
'-------------------------------------

Public Class GroupByCheckBoxEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Backing fields assigned once in the constructor; the column key and group-by row have no
    ''' setters afterwards.
    ''' </summary>
    Private _ColumnKey As String
    Private _GroupByRow As UltraGridGroupByRow
    Private _CheckState As CheckState

    Public Sub New(ByVal GroupByRow As UltraGridGroupByRow, _
         ByVal ColumnKey As String, _
         ByVal CheckState As CheckState)

        _GroupByRow = GroupByRow
        _CheckState = CheckState
        _ColumnKey = ColumnKey

    End Sub

    Public ReadOnly Property ColumnKey() As String
        Get
            Return _ColumnKey
        End Get
    End Property

    Public ReadOnly Property GroupByRow() As UltraGridGroupByRow
        Get
            Return _GroupByRow
        End Get
    End Property

    ''' <summary>
    ''' The only settable property, so a handler can change the check state while the row and column
    ''' key stay fixed as constructed.
    ''' </summary>
    Public Property CheckState() As CheckState
        Get
            Return _CheckState
        End Get
        Set(ByVal Value As CheckState)
            _CheckState = Value
        End Set
    End Property

End Class
