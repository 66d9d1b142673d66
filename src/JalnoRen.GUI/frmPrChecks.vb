Option Compare Text

Imports SU = NortaNix.SU
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces

<System.CLSCompliant(False)> Public Class frmPrChecks

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer. 
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call 
    End Sub

    Private Sub frmPrChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Limits the check search to payroll.
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Module", SU.LookUpValues.Modules.Payroll.ToString)}
        ' This screen cannot add checks.
        Me.dcMainDataControl.AllowAddNew = False
    End Sub

    Public Overrides Property BusLayer() As Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal Value As Interfaces.IBusiness)
            ' Always installs a new payroll business layer and ignores the value passed in.
            MyBase.BusLayer = New JalnoRen.Business.Payroll
        End Set
    End Property

    'moved the payroll menu options to this form
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' save the record if Validation is OK ('save+new' shows as 'New')
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Select Case e.Tool.Key
                Case Tools.ChangeCheckDateForBatch.ToString
                    ' Leaves the current record before the batch dates change.
                    dcMainDataControl.DataNew()
                    Dim fmt As New frmPRChangeCheckDate
                    fmt.BusLayer = New JalnoRen.Business.Payroll
                    SubFormPermission(fmt)
                    fmt.ShowDialog(Me)
                    fmt.Dispose()
                    ' Clears the cached search lists so they reload with the new check dates.
                    dcMainDataControl.SearchDataView = Nothing
                    Me.txtCheckNumber.SearchDataView = Nothing
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Left empty so the inherited focus behaviour does not run on this screen.
    ''' </summary>
    Protected Overrides Sub EntryIDTextBoxGotFocus(ByVal sender As Object)
        'i add an abstract method so that we can go without changing this form
    End Sub

End Class
