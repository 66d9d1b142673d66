''' <summary>
''' An entry box for a month (MM/yyyy); DateValue gives the first day of that month.
''' </summary>
<System.CLSCompliant(False)> _
Public Class SuMonthEntry
    Inherits SUEntry

    Public Sub New()
        MyBase.New()
        EditType = EditTypes.FiscalType
    End Sub

End Class
