' Event argument classes that carry data-related state from a raising control to its handlers:
' validation results, the selected row and dataset for a data group, and a change from one data
' group to another. Each class is a plain holder whose constructor copies its parameters into
' public fields, and handlers read or overwrite those fields directly. Where a Cancel field
' exists, it starts False and no constructor sets it.
Option Strict On
Option Explicit On

Imports System.Data
Imports NortaNix

Public Class DataValidationArgs
    Inherits System.EventArgs

    Public ValidateCode As ValidationCodes
    Public ErrorMessage As String
    Public WarningMessage As String

    ''' <summary>
    ''' Copies the three values as given; either message may be Nothing, since nothing checks them.
    ''' </summary>
    Public Sub New(ByVal ValidateCode As ValidationCodes, _
                        ByVal ErrorMessage As String, _
                                ByVal WarningMessage As String)
        Me.ValidateCode = ValidateCode
        Me.ErrorMessage = ErrorMessage
        Me.WarningMessage = WarningMessage
    End Sub
End Class

Public Class DataEventArgs
    Inherits System.EventArgs

    Public EditDataSet As DataSet

    Public Reloading As Boolean
    Public SelectedDataRow As DataRow
    Public Selection As SearchSelection
    Public DataGroup As String
    ''' <summary>
    ''' Not a constructor parameter, so every instance starts uncancelled and only a handler can set
    ''' it to True.
    ''' </summary>
    Public Cancel As Boolean = False

    Public Sub New(ByVal Selection As SearchSelection, _
                        ByVal SelectedDataRow As DataRow, _
                                ByVal DataGroup As String, _
                                    ByVal EditDataSet As DataSet, _
                                                        ByVal Reloading As Boolean)
        Me.Selection = Selection
        Me.SelectedDataRow = SelectedDataRow
        Me.DataGroup = DataGroup
        Me.EditDataSet = EditDataSet
        Me.Reloading = Reloading
    End Sub

End Class


' DataGroupEventArgs - data arguments for data groups
'------------------------------------------------------
<CLSCompliant(False)> _
Public Class DataGroupEventArgs
    Inherits System.EventArgs


    Public MainDataGroup As String
    Public OldDataGroup As String
    Public NewDataGroup As String
    Public DataChanged As Boolean
    Public CallingControl As Interfaces.ISasControls
    Public PreviousControl As Interfaces.ISasControls
    Public Cancel As Boolean = False

    ''' <summary>
    ''' Stores the old and new group names and both controls as given; Cancel stays False until a
    ''' handler changes it.
    ''' </summary>
    Public Sub New(ByVal MainDataGroup As String, _
                   ByVal OldDataGroup As String, _
                   ByVal NewDataGroup As String, _
                   ByVal DataChanged As Boolean, _
                   ByVal CallingControl As Interfaces.ISasControls, _
                   ByVal PreviousControl As Interfaces.ISasControls)
        Me.MainDataGroup = MainDataGroup
        Me.OldDataGroup = OldDataGroup
        Me.NewDataGroup = NewDataGroup
        Me.DataChanged = DataChanged
        Me.CallingControl = CallingControl
        Me.PreviousControl = PreviousControl
    End Sub

End Class
