' Designer half of a maintenance form built on frmPrMaint; its private fields are shared with the
' class's other partial declarations.
#Region " Compile Options "

Option Explicit On
Option Strict On

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Public Class frmPr941Base

    Inherits frmPrMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Report State"
    Private TestedNegatives As Boolean
    Private _EIN As String
    Private _ReportDate As Date
    ''' <summary>
    ''' Decimal rates keep percentage arithmetic free of binary floating-point rounding.
    ''' </summary>
    Private _MedicareRate1 As Decimal
    Private _MedicareRate2 As Decimal
    Private _SocialSecurityRate As Decimal
#End Region

#Region "Form Code"
#End Region

End Class 'frmPr941Base
