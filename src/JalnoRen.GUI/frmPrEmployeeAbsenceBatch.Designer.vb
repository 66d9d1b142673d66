Imports JalnoRen.SasControls
Imports JalnoRen.SasBusinessClasses
Imports JalnoRen.EvderelBaseWinFormControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), CLSCompliant(False)> _
Partial Class frmPrEmployeeAbsenceBatch
    Inherits frmPrPayPeriodEntriesBatch

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployeeAbsenceBatch))
        Me.panInner.SuspendLayout()
        CType(Me.chkRecurringEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkExpensePayroll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUpdatePayRates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panInner
        '
        Me.panInner.Size = New System.Drawing.Size(579, 168)
        '
        'txtBatchDescription
        '
        CType(Me.txtBatchDescription, JalnoRen.SasControls.SuControlParent).DefaultText = "Employee Absence"
        '
        'frmPrEmployeeAbsenceBatch
        '
        Me.BatchType = NortaNix.SU.LookUpValues.BatchTypes.PyPrdEntryAbs
        Me.ClientSize = New System.Drawing.Size(579, 238)
        Me.Name = "frmPrEmployeeAbsenceBatch"
        Me.SearchCaption = "Employee Absence Batch Search"
        Me.SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchType", "PyPrdEntry"), New System.Data.SqlClient.SqlParameter("@BatchTypeLkUpKey", NortaNix.SU.LookUpValues.BatchTypes.PyPrdEntry), New System.Data.SqlClient.SqlParameter("@Posted", False)}
        Me.Text = "Employee Absence Batch"
        Me.panInner.ResumeLayout(False)
        CType(Me.chkRecurringEntries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkExpensePayroll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUpdatePayRates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
