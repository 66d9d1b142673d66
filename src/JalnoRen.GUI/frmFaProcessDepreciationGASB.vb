''' <summary>
''' Runs catch-up depreciation with the same loader and posting flow as the regular run, but with
''' the bump procedures. It passes the loader the bump-summary process and the Total100Summary
''' select, and passes Execute the bump fixed-assets posting. On cancel it truncates the
''' bump-summary work table, and batch edits open frmFaBatchDepreciationGASB.
''' </summary>
<CLSCompliant(False)> _
Public Class frmFaProcessDepreciationGASB

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmFaProcessDepreciationGASB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormText = "Process Catch-Up Depreciation"

    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Try
            Me.FormBusy(True, "Deleting work tables...")
            mBusLayer.ExecuteStoredProcedure(NortaNix.SU.Procedures.Truncate.DepreciationBumpSummary.ToString, Nothing)
            ' If the truncate throws, the Catch path logs the error and the function still returns
            ' its default value, False.
            Return False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        Finally
            Me.FormBusy(False, "")

        End Try

    End Function

    Friend Overrides Sub BatchFound()
        BatchFound(NortaNix.SU.Procedures.Process.DepreciationBumpSummary, _
                   NortaNix.SU.Procedures.Select.Total100Summary)
    End Sub

    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmFaBatchDepreciationGASB)

    End Sub

    Protected Overrides Sub Execute()
        'do the GL posting
        Execute(NortaNix.SU.Procedures.Process.DepreciationBumpFixedAssets)

    End Sub

End Class
