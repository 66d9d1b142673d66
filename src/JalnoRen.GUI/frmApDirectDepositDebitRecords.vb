''' <summary>
''' Payables debit record maintenance; its behaviour comes from frmGlDirectDepositDebitRecords.
''' </summary>
<CLSCompliant(False)> Public Class frmApDirectDepositDebitRecords

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
