' Declares the state and lifetime code for the frmPrEmployees form, which extends frmPrMaint: the
' constructor builds the designer controls, and Dispose releases them before passing control to
' the base class.
Imports System.ComponentModel
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix
Partial Public Class frmPrEmployees
    Inherits frmPrMaint

    'Required by the Windows Form Designer

    Private bolPayrollInProgress As Boolean = False
    ''' <summary>
    ''' These lookup and record keys start at 0 until assigned.
    ''' </summary>
    Private mintDeductionTypeLkUpKey As Integer = 0
    Private mintRateTypeLkUpKey As Integer = 0
    Private mintPayCodeTypeLkUpKey As Integer = 0
    Private mintBenefitEmployeeKey As Integer = 0
    Private mintBenefitCobraKey As Integer = 0
    Private mintPositionEmployeeKey As Integer = 0
    Private mintContinuingEducationKey As Integer = 0
    Private _SaveXrefChanges As Boolean = False
    Private mbusHumanResources As New HumanResources
    ''' <summary>
    ''' WithEvents lets the form handle events from these grid group-by checkboxes; each one is
    ''' created with the WagesSelectedGroupBy field name.
    ''' </summary>
    Private WithEvents chkWagesSelectedGroupBy As New suGridCheckBoxOnGroupBy(SU.Fields.WagesSelectedGroupBy.ToString)
    Private WithEvents chkTaxesSelectedGroupBy As suGridCheckBoxOnGroupBy = New suGridCheckBoxOnGroupBy(SU.Fields.WagesSelectedGroupBy.ToString)
    Private WithEvents chkDeductionsSelectedGroupBy As suGridCheckBoxOnGroupBy = New suGridCheckBoxOnGroupBy(SU.Fields.WagesSelectedGroupBy.ToString)

    ''' <summary>
    ''' InitializeComponent runs here so designer-created controls exist before any other code uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on explicit disposal and only if any were created;
        ' the base class is disposed in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
