<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrEmployeeAbsence
    Inherits frmPrPayPeriodEntries

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrEmployeeAbsence))
        Me.txtTeacherEntryKey = New JalnoRen.SasControls.SUEntry()
        CType(Me.chkAbsence, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splTop.Panel1.SuspendLayout()
        Me.splTop.Panel2.SuspendLayout()
        Me.splTop.SuspendLayout()
        Me.panMainEntry.SuspendLayout()
        Me.splEnties.Panel1.SuspendLayout()
        Me.splEnties.Panel2.SuspendLayout()
        Me.splEnties.SuspendLayout()
        Me.splBottom.SuspendLayout()
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGridEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtDollars
        '
        Me.txtDollars.Size = New System.Drawing.Size(187, 22)
        Me.txtDollars.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtUnits
        '
        Me.txtUnits.Size = New System.Drawing.Size(187, 22)
        Me.txtUnits.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtPayCodeKey
        '
        Me.txtPayCodeKey.RequiresAdditionalValidation = True
        '
        'txtHours
        '
        Me.txtHours.Size = New System.Drawing.Size(187, 22)
        Me.txtHours.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtPayRate
        '
        Me.txtPayRate.Size = New System.Drawing.Size(187, 22)
        Me.txtPayRate.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'grpContract
        '
        Me.grpContract.Size = New System.Drawing.Size(544, 85)
        '
        'txtEndDate
        '
        Me.txtEndDate.DefaultText = "12/07/2009"
        Me.txtEndDate.Location = New System.Drawing.Point(313, 153)
        Me.txtEndDate.Size = New System.Drawing.Size(187, 23)
        Me.txtEndDate.TabIndex = 12
        Me.txtEndDate.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtStartDate
        '
        Me.txtStartDate.DefaultText = "12/07/2009"
        Me.txtStartDate.Location = New System.Drawing.Point(313, 130)
        Me.txtStartDate.Size = New System.Drawing.Size(187, 23)
        Me.txtStartDate.TabIndex = 11
        Me.txtStartDate.TextBoxLocation = New System.Drawing.Point(75, 0)
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(18, 158)
        Me.txtComments.Size = New System.Drawing.Size(528, 59)
        Me.txtComments.TabIndex = 13
        '
        'splTop
        '
        Me.splTop.SplitterDistance = 561
        '
        'panMainEntry
        '
        Me.panMainEntry.Controls.Add(Me.txtTeacherEntryKey)
        Me.panMainEntry.Size = New System.Drawing.Size(557, 307)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtTeacherEntryKey, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtComments, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtStartDate, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtEndDate, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.grpContract, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtEmployeeKey, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtPayCodeKey, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.chkAbsence, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtUnits, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtDollars, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtCheckingAccountKey, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtCheckSequence, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtDateSequence, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtHours, 0)
        Me.panMainEntry.Controls.SetChildIndex(Me.txtPayRate, 0)
        '
        'splBottom
        '
        Me.splBottom.Size = New System.Drawing.Size(1004, 298)
        Me.splBottom.SplitterDistance = 503
        '
        'grdDetail
        '
        Me.grdDetail.DisplayLayout.GroupByBox.Hidden = True
        Me.grdDetail.DisplayLayout.Override.GroupByRowDescriptionMask = "[caption]: [value]"
        Me.grdDetail.DisplayLayout.Override.GroupByRowInitialExpansionState = Infragistics.Win.UltraWinGrid.GroupByRowInitialExpansionState.Expanded
        Me.grdDetail.DisplayLayout.Override.GroupBySummaryDisplayStyle = Infragistics.Win.UltraWinGrid.GroupBySummaryDisplayStyle.SummaryCells
        Me.grdDetail.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdDetail.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.grdDetail.Size = New System.Drawing.Size(435, 277)
        '
        'grdGridEntry
        '
        Me.grdGridEntry.AddBlankLine = False
        Me.grdGridEntry.DisplayLayout.ForceSerialization = True
        Me.grdGridEntry.Size = New System.Drawing.Size(1004, 663)
        '
        'txtTeacherEntryKey
        '
        Me.txtTeacherEntryKey.DataFieldName = NortaNix.SU.Fields.SubstituteEntryKey
        Me.txtTeacherEntryKey.DataTableName = NortaNix.SU.Tables.TeacherEntry
        Me.txtTeacherEntryKey.Editable = False
        Me.txtTeacherEntryKey.EditType = JalnoRen.SasControls.EditTypes.SearchList
        Me.txtTeacherEntryKey.FieldSequence = CType(11, Short)
        Me.txtTeacherEntryKey.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtTeacherEntryKey.LabelText = "Subbed For Employee ID"
        Me.txtTeacherEntryKey.Location = New System.Drawing.Point(313, 104)
        Me.txtTeacherEntryKey.MaxLength = 10
        Me.txtTeacherEntryKey.Name = "txtTeacherEntryKey"
        Me.txtTeacherEntryKey.SasForm = Me
        Me.txtTeacherEntryKey.SearchAddButton = False
        Me.txtTeacherEntryKey.SearchEditButton = False
        Me.txtTeacherEntryKey.Size = New System.Drawing.Size(237, 26)
        Me.txtTeacherEntryKey.SuDataControl = Me.dcMainDataControl
        Me.txtTeacherEntryKey.TabIndex = 10
        Me.txtTeacherEntryKey.TabStop = False
        Me.txtTeacherEntryKey.TextBoxLocation = New System.Drawing.Point(75, 0)
        Me.txtTeacherEntryKey.TextBoxReadOnly = True
        '
        'frmPrEmployeeAbsence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 732)
        Me.Name = "frmPrEmployeeAbsence"
        Me.SearchCaption = "Employee Absence Search"
        Me.Text = "Employee Absence Entries"
        Me.TopControl = Me.txtEmployeeKey
        CType(Me.chkAbsence, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splTop.Panel1.ResumeLayout(False)
        Me.splTop.Panel1.PerformLayout()
        Me.splTop.Panel2.ResumeLayout(False)
        Me.splTop.Panel2.PerformLayout()
        Me.splTop.ResumeLayout(False)
        Me.panMainEntry.ResumeLayout(False)
        Me.splEnties.Panel1.ResumeLayout(False)
        Me.splEnties.Panel2.ResumeLayout(False)
        Me.splEnties.ResumeLayout(False)
        Me.splBottom.ResumeLayout(False)
        CType(Me.grdDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGridEntry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtTeacherEntryKey As JalnoRen.SasControls.SUEntry
End Class
