''' <summary>
''' Runs the regular depreciation process. On load it sets the form title. It passes the shared
''' BatchFound loader the base-summary process and the depreciation summary select, and passes
''' Execute the base fixed-assets posting procedure. On cancel it truncates the base-summary work
''' table, and batch edits open frmFaBatchDepreciation.
''' </summary>
<CLSCompliant(False)> _
Public Class frmFaProcessDepreciation
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmFaProcessDepreciation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormText = "Process Depreciation"

    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Try
            Me.FormBusy(True, "Deleting work tables...")
            mBusLayer.ExecuteStoredProcedure(NortaNix.SU.Procedures.Truncate.DepreciationBaseSummary.ToString, Nothing)
            ' The Catch path also yields False, because the function falls through to its default
            ' return value.
            Return False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        Finally
            Me.FormBusy(False, "")

        End Try

    End Function

    Friend Overrides Sub BatchFound()
        BatchFound(NortaNix.SU.Procedures.Process.DepreciationBaseSummary, _
                   NortaNix.SU.Procedures.Select.DepreciationSummary)
    End Sub

    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmFaBatchDepreciation)

    End Sub

    Protected Overrides Sub Execute()
        'do the GL posting
        Execute(NortaNix.SU.Procedures.Process.DepreciationBaseFixedAssets)

    End Sub

End Class
