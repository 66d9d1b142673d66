Imports JalnoRen.Interfaces
Imports System.Data
Imports Infragistics.Win.UltraWinGrid
Imports DataDynamics.ActiveReports
Imports NortaNix

''' <summary>
''' Read-only view over one DataRow of the default data type result set. Every property reads the
''' row again on each access, so later edits to the row show through. A DBNull in a column read with
''' CInt, CBool or CStr throws InvalidCastException.
''' </summary>
Public Class clsRwDefaultDataType
    Private mdr As DataRow

    Public Sub New(ByVal dr As DataRow)
        mdr = dr
    End Sub

    Public ReadOnly Property DefaultDataTypeKey() As Integer
        Get
            Return CInt(mdr(SU.Fields.DefaultDataTypeKey.ToString))
        End Get
    End Property

    <CLSCompliant(False)> _
    Public ReadOnly Property DataType() As SU.RWDataTypes
        Get
            Dim strDataType As String = CStr(mdr(SU.Fields.DataType.ToString))
            ' The column holds the type as text, and RWDataType turns that text into the enum
            ' value.
            Return RWDataType(strDataType)
        End Get
    End Property

    Public ReadOnly Property DataTypeLength() As Integer
        Get
            Return CInt(mdr(SU.Fields.DataTypeLength.ToString))
        End Get
    End Property

    <CLSCompliant(False)> _
    Public ReadOnly Property DataTypeCategory() As SU.RWDataTypeCategories
        Get
            Dim strDataTypeCategory As String = CStr(mdr(SU.Fields.DataTypeCategory.ToString))
            Return RWDataTypeCategories(strDataTypeCategory)
        End Get
    End Property

    Public ReadOnly Property DefaultValue() As String
        Get
            ' DBNull becomes Nothing rather than an empty string, which is what lets GetFormat
            ' tell a missing user format apart from a blank one.
            If mdr(SU.Fields.DefaultValue.ToString) Is DBNull.Value Then
                Return Nothing
            End If
            Return CStr(mdr(SU.Fields.DefaultValue.ToString))
        End Get
    End Property

    Public ReadOnly Property DefaultFormat() As String
        Get
            If mdr(SU.Fields.DefaultFormat.ToString) Is DBNull.Value Then
                Return Nothing
            End If
            Return CStr(mdr(SU.Fields.DefaultFormat.ToString))
        End Get
    End Property

    Public ReadOnly Property UserFormat() As String
        Get
            If mdr(SU.Fields.UserFormat.ToString) Is DBNull.Value Then
                Return Nothing
            End If
            Return CStr(mdr(SU.Fields.UserFormat.ToString))
        End Get
    End Property

    Public Function Alignment() As TextAlignment
        Dim strAlignment As String
        
        strAlignment = CStr(mdr(SU.Fields.Alignment.ToString))

        ' Codes must match exactly, so "R" gives Right, but "r" or any unknown code falls through
        ' to Left, the same as "L".
        If strAlignment = "L" Then
            Return TextAlignment.Left
        ElseIf strAlignment = "R" Then
            Return TextAlignment.Right
        ElseIf strAlignment = "C" Then
            Return TextAlignment.Center
        ElseIf strAlignment = "J" Then
            Return TextAlignment.Justify
        Else
            Return TextAlignment.Left
        End If
    End Function

    Public ReadOnly Property FormatEditable() As Boolean
        Get
            Return CBool(mdr(SU.Fields.FormatEditable.ToString))
        End Get
    End Property

    Public ReadOnly Property UserSelectable() As Boolean
        Get
            Return CBool(mdr(SU.Fields.UserSelectable.ToString))
        End Get
    End Property

    Public Function GetFormat() As String
        ' The user format wins whenever its column is not DBNull, even when it holds an empty
        ' string. Only a DBNull user format falls back to DefaultFormat, which may itself be
        ' Nothing.
        If UserFormat IsNot Nothing Then
            Return UserFormat
        End If
        Return DefaultFormat
    End Function

End Class
