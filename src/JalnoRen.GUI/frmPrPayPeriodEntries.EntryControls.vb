' Declares the form's entry controls, splitters, grids and tool strips as fields of this partial
' class, so every part of the class works with the same control instances. Each field is declared
' WithEvents, so any method marked Handles on one of them is connected to the control assigned to
' that field.
Option Explicit On
Imports System.Data.SqlClient
Imports Infragistics

Partial Public Class frmPrPayPeriodEntries
    Inherits frmPrMaint

    Protected WithEvents txtDollars As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtUnits As JalnoRen.SasControls.SUEntry
    Protected WithEvents chkAbsence As JalnoRen.SasControls.SuCheckBox
    ''' <summary>
    ''' The key fields use SuComboEntry, while the value fields above use SUEntry.
    ''' </summary>
    Protected WithEvents txtPayCodeKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtEmployeeKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtCheckSequence As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtCheckingAccountKey As JalnoRen.SasControls.SuComboEntry
    Protected WithEvents txtDateSequence As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtHours As JalnoRen.SasControls.SUEntry
    Protected WithEvents txtPayRate As JalnoRen.SasControls.SUEntry
    Protected WithEvents grpContract As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The start and end dates use SuDateEntry controls.
    ''' </summary>
    Protected WithEvents txtEndDate As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtStartDate As JalnoRen.SasControls.SuDateEntry
    Protected WithEvents txtComments As JalnoRen.SasControls.SUEntry
    Protected WithEvents splTop As JalnoRen.SasControls.suSplitter
    Protected WithEvents panMainEntry As System.Windows.Forms.Panel
    Protected WithEvents splEnties As JalnoRen.SasControls.suSplitter
    ''' <summary>
    ''' Only splBottom is Public. The others are Protected, so only this class and classes derived
    ''' from it can reach them.
    ''' </summary>
    Public WithEvents splBottom As JalnoRen.SasControls.suSplitter
    Protected WithEvents grdDetail As JalnoRen.SasControls.SuGrid
    Protected WithEvents grdGridEntry As JalnoRen.SasControls.SuGrid
    Protected WithEvents tsExpenseAccounts As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' Each tool strip button is its own WithEvents field, so its events can be handled separately.
    ''' </summary>
    Protected WithEvents tsbSearchEmployeeExpense As System.Windows.Forms.ToolStripButton
    Protected WithEvents tsbCopySubbedForExpense As System.Windows.Forms.ToolStripButton
    Protected WithEvents tsbSearchSubbedForExpense As System.Windows.Forms.ToolStripButton
    Protected WithEvents tsEntries As System.Windows.Forms.ToolStrip
    Protected WithEvents tsbDisplayAllNoTotals As System.Windows.Forms.ToolStripButton
    Protected WithEvents tsbEmployeeOnly As System.Windows.Forms.ToolStripButton
    Protected WithEvents tsbEmployeeAndSubstitute As System.Windows.Forms.ToolStripButton

End Class
