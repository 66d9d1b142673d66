' Designer half of a tax maintenance form built on frmPrMaint, holding component disposal, a grid
' group-by check box bound to the SelectedFlag field, and per-form lookup views, tax year and key
' state.
Imports System.Math
Imports NortaNix
Imports JalnoRen.SasControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<System.CLSCompliant(False)>
Partial Public Class frmPrTaxes
    Inherits frmPrMaint

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container stays Nothing when the designer adds no components, so it is
        ' checked before disposing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

    Private WithEvents chkSelectedGroupBy As New SuGridCheckBoxOnGroupBy(SU.Fields.SelectedFlag.ToString())

#Region " Part 2 - Class Specific Declarations"
    Private mdvCities As DataView
    Private mdvStates As DataView
    Private mdvTaxGridLayout As DataView
    ''' <summary>
    ''' Today is read once, when the form instance is created.
    ''' </summary>
    Private mintTaxYear As Integer = Today.Year
    ''' <summary>
    ''' Starts as the database null DBNull.Value rather than Nothing.
    ''' </summary>
    Private _StateProvinceKey As Object = System.DBNull.Value
    Private _TaxTypeLkupKey As Integer = 0
#End Region

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so they do not exist until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
