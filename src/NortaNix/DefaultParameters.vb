''' <summary>
''' Holds one report parameter in one of two forms. The first is a single value with its SQL literal
''' and display text. The second is a from/to range. Each constructor fills the other form's fields
''' with empty strings or Nothing.
''' </summary>
Public Structure DefaultParameters
    Public SqlString As String
    Public DisplayString As String
    Public ParameterValue As Object
    Public SelectFrom As Object
    Public SelectTo As Object
    Public Sub New(ByVal SqlString As String, ByVal DisplayString As String, ByVal ParameterValue As Object)
        Me.SqlString = SqlString
        Me.DisplayString = DisplayString
        Me.ParameterValue = ParameterValue
        Me.SelectFrom = Nothing
        Me.SelectTo = Nothing
    End Sub
    Public Sub New(ByVal FromValue As Object, ByVal ToValue As Object)
        Me.SqlString = ""
        Me.DisplayString = ""
        Me.ParameterValue = ""
        Me.SelectFrom = FromValue
        Me.SelectTo = ToValue
    End Sub
End Structure
