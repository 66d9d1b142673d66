' Carries the settings of one report column: header text, data type, whether it is visible,
' whether it is reported, a default value and a maximum length. The shorter constructors all
' forward to the full one.
Option Compare Text

Public Class ReportColumns
    Friend ColumnHeader As String
    Friend ColumnType As System.Type
    Friend ColumnVisible As Boolean
    Friend ColumnReported As Boolean
    Friend DefaultValue As Object
    Friend MaxLength As Integer

    Friend Sub New(ByVal ColumnType As System.Type)
        Me.New("", ColumnType, True, True, Nothing, 0)
    End Sub

    Friend Sub New(ByVal ColumnType As System.Type, ByVal DefaultValue As Object)
        Me.New("", ColumnType, True, True, DefaultValue, 0)
    End Sub

    Friend Sub New(ByVal ColumnHeader As String, ByVal ColumnType As System.Type)
        Me.New(ColumnHeader, ColumnType, True, True, Nothing, 0)
    End Sub

    ''' <summary>
    ''' Assigns every setting as given; the shorter overloads pass an empty header, True for both
    ''' flags, Nothing as the default and 0 as the length.
    ''' </summary>
    Friend Sub New(ByVal ColumnHeader As String, ByVal ColumnType As System.Type, ByVal ColumnVisible As Boolean, _
                   ByVal ColumnReported As Boolean, ByVal DefaultValue As Object, ByVal MaxLength As Integer)
        Me.ColumnHeader = ColumnHeader
        Me.ColumnType = ColumnType
        Me.ColumnVisible = ColumnVisible
        Me.ColumnReported = ColumnReported
        Me.DefaultValue = DefaultValue
        Me.MaxLength = MaxLength
    End Sub
End Class
