' Declares the designer half of a menu form built on frmMenuParent. The constructor builds the
' WithEvents controls through InitializeComponent, and Dispose tears down the designer's component
' container. The class also holds private state: flags, a database size, two thread handles, a
' refresh timestamp and a Windows Forms timer created with the form.
Imports System.ComponentModel
Imports NortaNix
Imports System.Collections.Generic
Imports JalnoRen.Business.suBusiness
Imports JalnoRen.Controls.suControls
Imports JalnoRen.Interfaces.suInterfaces

<System.CLSCompliant(False)> <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmSuMasterMenu
    Inherits frmMenuParent

    ''' <summary>
    ''' Field initializers such as BackupTimer and _BackupSystemLogin run after the base constructor
    ''' and before InitializeComponent, so they already hold values when the controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A disposing value of False means a finalizer call, where managed objects may already be
        ' gone, so the container is released only on an explicit Dispose.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new object to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents barMenu As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMaint_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents btnReportWriter As System.Windows.Forms.Button
    Friend WithEvents chkGodMode As System.Windows.Forms.CheckBox
    Friend WithEvents splMain As JalnoRen.SasControls.suSplitter
    Friend WithEvents sprRSS As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprRSS_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents picFA As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents picPR As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents picBackup As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents picQ As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents picRw As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents picNg As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents picHR As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents picAP As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents picGL As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents flpFeed As System.Windows.Forms.FlowLayoutPanel

#Region " Properites "
    Private _CustomersModules As DataView

    Private _RSS As Boolean = False
    Private _CheckForUpdates As Boolean = False
    Private _PasswordExpiration As Boolean = False

    Private _DbSize As Long

    Private _Thread As System.Threading.Thread
    Private _UpdateAvailable As Boolean = False

    Private _ClearAllPools As Boolean = False

    Private _Updating As Boolean = False

    ''' <summary>
    ''' Stays DateTime.MinValue until something assigns it.
    ''' </summary>
    Private _LastRefresh As DateTime

    Private _InactiveCustomer As Boolean = False

    ''' <summary>
    ''' 10 × 1024 × 1024 × 1024 = 10,737,418,240, which is beyond Integer's 2,147,483,647 and so
    ''' needs Long, matching _DbSize.
    ''' </summary>
    Private Const EXPRESS_LIMIT As Long = 10737418240 '10 GB
#End Region

#Region " BackUp Timer Form Variables "

    Private _BackupThread As System.Threading.Thread

    Private _BackupSystemLogin As String = NortaNix.SystemSettings.SystemLogin
    Private _BackupTime As String = ""
    ''' <summary>
    ''' A Windows Forms timer starts disabled and raises Tick on the UI thread, so its handlers can
    ''' touch controls directly.
    ''' </summary>
    Private WithEvents BackupTimer As New System.Windows.Forms.Timer()

#End Region

#Region " Other Variables "

    Private _F5Key As Boolean = False

    Private RefreshedChannel As Boolean = False 'Boolean for checking if Data Channel has been refreshed

#End Region

End Class
