' Declares the public events, private state and error providers of a user control that implements
' ISasControls and ICloneable. InitializeComponent creates a component container and attaches
' epWarning and epCritical to it, each with an icon loaded from the control's resources. It also
' sets the control's default size to 310 by 22. Dispose releases that container before the base
' disposal, so both providers are freed with the control.
Imports System.ComponentModel

<System.CLSCompliant(False)> _
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SuControlParent
    Inherits System.Windows.Forms.UserControl
    Implements Interfaces.ISasControls
    Implements ICloneable

#Region "Events"
    ''' <summary>
    ''' Each event is only declared here, and its delegate type fixes the arguments that handlers
    ''' receive.
    ''' </summary>
    Public Event TextBoxAfterRowFilterChanged As TextBoxAfterRowFilterChangedEventHandler
    Public Event TextBoxAfterSortChange As TextBoxAfterSortChangeEventHandler
    Public Event LabelClick As LabelClickEventHandler
    Public Event TextBoxGotFocus As TextBoxGotFocusEventHandler
    Public Event TextBoxIsModified As TextBoxIsModifiedEventHandler
    Public Event TextBoxKeyDown As TextBoxKeyDownEventHandler
    Public Event TextBoxKeyPress As TextBoxKeyPressEventHandler
    Public Event TextBoxKeyUp As TextBoxKeyUpEventHandler
    Public Event TextBoxLeave As TextBoxLeaveEventHandler
    Public Event TextBoxLostFocus As TextBoxLostFocusEventHandler
    Public Event TextBoxModifiedChanged As TextBoxModifiedChangedEventHandler
    Public Event TextBoxMouseHover As TextBoxMouseHoverEventHandler
    Public Event TextBoxMouseLeave As TextBoxMouseLeaveEventHandler
    Public Event TextBoxMouseEnter As TextBoxMouseEnterEventHandler
    Public Event TextBoxMouseDown As TextBoxMouseDownEventHandler
    Public Event TextBoxMouseMove As TextBoxMouseMoveEventHandler
    Public Event TextBoxMouseUp As TextBoxMouseUpEventHandler
    Public Event TextBoxMouseWheel As TextBoxMouseWheelEventHandler
    Public Event TextBoxTextChanged As TextBoxTextChangedEventHandler
    Public Event TextBoxValidated As TextBoxValidatedEventHandler
    Public Event SearchAdd As SearchAddEventHandler
    Public Event SearchCanceled As SearchCanceledEventHandler
    Public Event SearchClick As SearchClickEventHandler
    Public Event SearchEdit As SearchEditEventHandler
    Public Event SearchSaved As SearchSavedEventHandler
    Public Event SearchSelected As SearchSelectedEventHandler
    Public Event SearchDataViewRefresh As SearchDataViewRefreshEventHandler
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Backing field for Processing; it starts as False, which matches the DefaultValue given on
    ''' the property.
    ''' </summary>
    Private _Processing As Boolean
    Private decMinimum As Decimal
    Private decMaximum As Decimal
    Private grdSearchColumnFilters() As NortaNix.ColumnFilter
    Private grdSearchColumnSorts() As NortaNix.ColumnSort
    Private drSearch As System.Data.DataRow
    Private spCommandParameters() As System.Data.IDbDataParameter
    Private iSasForm As Interfaces.ISasForms
    Private mBusLayer As Interfaces.IBusiness
    Private objValidationInformation As Object
    Private ttManager As Infragistics.Win.UltraWinToolTip.UltraToolTipManager
    Private ttInfo As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo
    Private ttButtonInfo As Infragistics.Win.UltraWinToolTip.UltraToolTipInfo
#End Region

#Region "SuDataControl objects and events"
    ''' <summary>
    ''' With WithEvents, handlers declared with Handles follow whatever object is assigned, so
    ''' replacing the reference moves those handlers to the new object.
    ''' </summary>
    Private WithEvents dcSuDataControl As SuDataControl
    Private WithEvents barRepeat As SuRepeatBar
    ''' <summary>
    ''' Starts as a bare New Control, so the field is never Nothing before a real entry control is
    ''' assigned.
    ''' </summary>
    Friend WithEvents cEntryBox As System.Windows.Forms.Control = New Control
#End Region

#Region "Search Button, Calendar and Label"
#End Region

    Private _DropFormat As String

    ''' <summary>
    ''' Browsable(False) hides the flag from the property grid, and DefaultValue(False) stops the
    ''' designer from serializing the False value.
    ''' </summary>
    <Browsable(False)> _
    <DefaultValue(False)> _
    Public Property Processing() As Boolean
        Get
            Return _Processing
        End Get
        Set(ByVal value As Boolean)
            _Processing = value
        End Set
    End Property

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose and not during finalization;
        ' components stays Nothing if InitializeComponent never ran.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SuControlParent))
        Me.epWarning = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.epCritical = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.epWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.epCritical, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'epWarning
        '
        Me.epWarning.ContainerControl = Me
        Me.epWarning.Icon = CType(resources.GetObject("epWarning.Icon"), System.Drawing.Icon)
        '
        'epCritical
        '
        Me.epCritical.ContainerControl = Me
        Me.epCritical.Icon = CType(resources.GetObject("epCritical.Icon"), System.Drawing.Icon)
        '
        'SuControlParent
        '
        Me.Name = "SuControlParent"
        Me.Size = New System.Drawing.Size(310, 22)
        CType(Me.epWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.epCritical, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Both providers are created with components as their container, so Dispose releases them
    ''' along with it.
    ''' </summary>
    Friend WithEvents epWarning As System.Windows.Forms.ErrorProvider
    Friend WithEvents epCritical As System.Windows.Forms.ErrorProvider

End Class
