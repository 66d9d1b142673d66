''' <summary>
''' Payroll values shared by the payroll forms (frmPrEmployees.Wages.vb imports this class).
''' </summary>
Public NotInheritable Class PayrollUtilities

    ''' <summary>
    ''' Wage exception reason codes, as held in the WeCode column of the wage cross-reference rows.
    ''' </summary>
    Public Enum WageExceptionReasonTypes
        AddFringeBenefit = 1
        DeductFringeBenefit = 2
    End Enum

End Class
