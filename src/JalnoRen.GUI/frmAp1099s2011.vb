#Region " Imports "

Option Explicit On

Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports JalnoRen.Data
Imports JalnoRen.XControls
Imports JalnoRen.XReports

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinStatusBar

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports SasBaseClasses
Imports EVDEREL
Imports JalnoRen.Interfaces.BCL.CPAS


Imports JalnoRen.Interfaces
Imports JalnoRen.Interfaces.BCL.SAS

Imports NortaNix
#End Region

<CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAp1099s2011
    Inherits JalnoRen.GUI.frmApMaint

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtFileStateEmployerID As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkPrintInstructions As JalnoRen.SasControls.SuCheckBox

    ''' <summary>
    ''' This form is totally different from all other forms.
    ''' At present we have a BusinessFunctionality which allows
    ''' us to do updates and inserts.
    ''' Due to the volume of data we can't simply use the DataBind
    ''' mechanism provided in our framework. Based on a criteria selection
    ''' it deals with a large amount of data and produces 1099 forms for
    ''' the selected vendors.
    ''' </summary>
    ''' <remarks></remarks>

    Private _DontAsk As Boolean ' used to avoid asking about negatives in testing
    ''' <summary>
    ''' This starts as False for every new instance of the form, so the negatives check has not been
    ''' marked as done when the screen opens.
    ''' </summary>
    Private TestedNegatives As Boolean = False
    ''' <summary>
    ''' This is Nothing until assigned, so code reading it must allow for an unset value.
    ''' </summary>
    Private _EIN As String
    ''' <summary>
    ''' This holds DateTime.MinValue until assigned. Any code reading it before a value is set sees
    ''' that default rather than a real report date.
    ''' </summary>
    Private _ReportDate As DateTime
    ''' <summary>
    ''' This starts as False, so the form begins in the not-printing state.
    ''' </summary>
    Private _PrintingForms As Boolean = False

    Public Sub New()
        MyBase.New()
        ' InitializeComponent runs after MyBase.New so the inherited form is fully built first.
        ' Until it returns, every control field below is Nothing, so no code in the constructor
        ' may touch them before this call.
        Call InitializeComponent()
    End Sub

#Region " Clean up any resources being used "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is False when called from the finalizer, so the component list is released
        ' only on an explicit Dispose. Components stays Nothing when the designer adds no
        ' components, which is why it is checked first.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose must run on every call, whether disposing is True or False, so
        ' that it releases its own handle and resources after this form's components are gone.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
