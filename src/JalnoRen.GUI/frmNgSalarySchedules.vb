' Declares the designer half of a frmNgMaint-derived form: event-bound check boxes, grids, data
' controls, a panel and an entry field, plus private step, lane, orientation and module state with
' starting values. The constructor builds the form through InitializeComponent, and Dispose
' releases the component container before the base form.
Option Strict Off
Option Explicit On

Imports NortaNix.SU
Imports NortaNix.SU.Validations
Imports NortaNix.SU.Employees
Imports NortaNix.SU.Enums
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Imports System.Data.OleDb
Imports PayLandUtilities
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Documents.Excel
Imports FarPoint.Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<CLSCompliant(False)> _
Partial Public Class frmNgSalarySchedules
    Inherits frmNgMaint

#Region "Private Components"

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses bind to these controls' events.
    ''' </summary>
    Friend WithEvents chkFTE As SasControls.SuCheckBox
    Friend WithEvents chkSalaryPercents As SasControls.SuCheckBox
    Friend WithEvents grdRecalatePercents As SasControls.SuGrid
    Friend WithEvents dcRecalcPcts As SasControls.SuDataControl
    Friend WithEvents dcRecalcAmounts As SasControls.SuDataControl
    Friend WithEvents dcRecalcSalaryTotals As SasControls.SuDataControl
    Friend WithEvents dcRecalcBenefitTotals As SasControls.SuDataControl
    Friend WithEvents grdRecalcAmts As SasControls.SuGrid
    Friend WithEvents grdRecalcSalaryTots As SasControls.SuGrid
    Friend WithEvents panBenefitTotals As System.Windows.Forms.Panel
    Friend WithEvents txtPayPeriodsPerYear As SasControls.SUEntry
    Private _Step As Decimal = 0
    Private _Lane As Integer = 0
    ''' <summary>
    ''' Step and lane start at zero, orientation at a fixed code, and the module at None.
    ''' </summary>
    Private _StepOrientation As Integer = 16601
    Private _EmployeeModule As LookUpValues.Modules = LookUpValues.Modules.None

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal, not on the finalizer path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs in both cases, after the container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
