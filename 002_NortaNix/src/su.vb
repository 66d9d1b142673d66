Imports Infragistics.Win
Imports Microsoft.VisualBasic.PowerPacks

<System.CLSCompliant(False)>
Partial Public Structure SU
    ''' <summary>
    ''' Visual Basic requires a structure to declare at least one instance field or event, so
    ''' this field must stay while the structure holds only enums.
    ''' </summary>
    Private x As Boolean 'Just a placeholder for the 'Class Definitions' Comment Statement?

#Region "'Class Definitions'"

#Region "Enumerations"
    Public Enum AdditionalSelectInfo As Integer
        ''' <summary>
        ''' Zero is _none, so an unassigned value requests nothing extra.
        ''' </summary>
        _none = 0
        _TableName = 1
        _ProcedureName = 2
        Balance = 3
        CombineIDs = 4
        Count = 5
        Dprctn = 6
        DprctnCalc = 7
        DprctnCredit = 8
        DprctnDebit = 9
        DprctnPosted = 10
        DprctnUnPosted = 11
        DspslCredit = 12
        DspslDebit = 13
        Expense = 14
        InvntryCredit = 15
        InvntryDebit = 16
        PermissionTypes = 17
        PO = 18
        Revenue = 19
        RplcmntCst = 20
        Subtotals = 21
        SystemField = 22
        Tax = 23
        WebForms = 24
    End Enum
    Public Enum DatabaseType As Integer
        ''' <summary>
        ''' SQL is zero, so an unassigned DatabaseType reads as SQL, not as no choice.
        ''' </summary>
        SQL = 0
        Access = 1
    End Enum
    Public Enum EntityRoles As Integer
        _none = 0
        Employee = 1
        EmployerHistory = 2
        Payee = 3
        ReceivedFrom = 4
        ShipToAddress = 5
        Vendor = 6
    End Enum
    Public Enum FederalFormNames As Integer
        _none = 0
        F1099MISC = 1
        F941 = 2
        FW2 = 3
    End Enum
#End Region

#End Region

End Structure
