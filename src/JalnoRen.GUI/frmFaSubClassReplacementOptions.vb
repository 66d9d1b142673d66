Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix

''' <summary>
''' Asks which sub class values replace the values of assets. Opened from an asset whose sub class
''' changed (the choice is read back through ChangeOptions), and after a sub class is saved with
''' SubClassKey set, when Execute updates every asset of that sub class.
''' </summary>
Public Class frmFaSubClassReplacementOptions

    ' Same order as the asset form's ChangeOpts: ReplacementCostChangeFactor, UsefulLife,
    ' DepreciationType, DepreciationFirstYearType, DepreciationAccounts, InventoryAccounts.
    Private _ChangeOptions(5) As Boolean
    Private _SubClassKey As Integer = 0

    ''' <summary>
    ''' The options chosen; all False when the form is cancelled.
    ''' </summary>
    Public ReadOnly Property ChangeOptions() As Boolean()
        Get
            Return _ChangeOptions
        End Get
    End Property

    Public Property SubClassKey() As Integer
        Get
            Return _SubClassKey
        End Get
        Set(ByVal Value As Integer)
            _SubClassKey = Value
        End Set
    End Property

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' The floor amount only applies to updating the assets of a saved sub class.
        txtFloorAmount.Visible = _SubClassKey > 0
        MyBase.FormLoadedDataView(FormDataIsLoaded)
    End Sub

    Protected Overrides Sub Execute()
        Try
            _ChangeOptions = New Boolean() {chkReplacementCostChangeFactor.Checked, chkUsefulLife.Checked, _
                                            chkDepreciationType.Checked, chkDepreciationFirstYearType.Checked, _
                                            chkDepreciationAccounts.Checked, chkInventoryAccounts.Checked}
            If _SubClassKey > 0 AndAlso Array.IndexOf(_ChangeOptions, True) >= 0 Then
                FormBusy(True, "Updating assets...")
                Dim fa As New FixedAssets
                fa.SubClassesAssetsUpdate(_SubClassKey, _ChangeOptions(0), _ChangeOptions(1), _ChangeOptions(2), _
                                          _ChangeOptions(3), _ChangeOptions(4), _ChangeOptions(5), txtFloorAmount.TextBoxValue)
                FormBusy(False)
            End If
            FormClose(False)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub ProcessCancel()
        _ChangeOptions = New Boolean(5) {}
        MyBase.ProcessCancel()
    End Sub

End Class
