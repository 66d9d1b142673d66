' A toolbar docked at the top that carries a Repeat button with the Ctrl+R shortcut and a label
' that shows the last stored text. Callers set RepeatControlName and PreviousTextValue. When
' ToolClick is called, the class raises RepeatButtonClicked with those two values, so listeners
' receive whatever was stored at that moment.
Option Compare Text

#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports Infragistics.Win.UltraWinToolbars
Imports EVDEREL

#End Region

Public Class SuRepeatBar
  Inherits Infragistics.Win.UltraWinToolbars.UltraToolbar
#Region " Private Variables "
  Private strRepeatControlName As String
  Private strPreviousTextValue As String

  ''' <summary>
  ''' Created with the instance. MenuInitialize then sets its properties and adds it to this
  ''' toolbar's tools.
  ''' </summary>
  Private ButtonToolRepeat As New ButtonTool("Repeat")

  Private LabelToolRepeat As New LabelTool("RepeatText")

  Private components As System.ComponentModel.IContainer

#End Region

#Region " Class Events "
  Public Event RepeatButtonClicked(ByVal Sender As Object, ByVal e As RepeatEventArgs)
#End Region

#Region " Constructor "
  Public Sub New()
    ' The string is passed to the base toolbar as its key.
    MyBase.New("mnuRepeat")
    InitializeComponent()
    ' Runs after InitializeComponent; it sets docking and registers both tools on the bar.
    MenuInitialize()
  End Sub
#End Region

#Region " Class Overrides "

#Region " Dispose() "
  ''' <summary>
  ''' Dispose internal components
  ''' </summary>
  ''' <remarks> </remarks>
  Protected Overloads Sub Dispose()
    If Not (Me.components Is Nothing) Then
      Me.components.Dispose()
    End If
    MyBase.Dispose()
  End Sub
#End Region

#Region " InitializeComponent() "
  ''' <summary>
  ''' Set variable values and create child components
  ''' </summary>
  ''' <remarks> </remarks>
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
  End Sub
#End Region

#End Region

  Private Sub MenuInitialize()
    Me.DockedColumn = 2
    Me.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
    Me.DockedRow = 0
    Me.Text = "Repeat"

    ButtonToolRepeat.SharedProps.Category = "Repeat"
    ButtonToolRepeat.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
    ButtonToolRepeat.SharedProps.ToolTipText = "Repeat (Ctrl+R)"

    LabelToolRepeat.SharedProps.Category = "Repeat"
    LabelToolRepeat.SharedProps.AppearancesSmall.AppearanceOnToolbar.TextHAlign = Infragistics.Win.HAlign.Left

    ' Both tools are added to this toolbar's own NonInheritedTools collection.
    Me.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Me.ButtonToolRepeat, _
    Me.LabelToolRepeat})
  End Sub

#Region " Class Properties "

  Public Property RepeatControlName() As String
    Get
      Return strRepeatControlName
    End Get
    Set(ByVal Value As String)
      strRepeatControlName = Value
    End Set
  End Property

  Public Property PreviousTextValue() As String
    Get
      Return strPreviousTextValue
    End Get

    Set(ByVal Value As String)
      strPreviousTextValue = Value
      ' The label caption follows every assignment, so the bar always shows the text that a repeat
      ' would send.
      LabelToolRepeat.SharedProps.Caption = Value
    End Set
  End Property

#End Region '  Class Properties
#Region " Class Methods "
  ''' <summary>
  ''' Has no Handles clause, so it runs only when a caller attaches it to a tool-click event. The
  ''' clicked tool is not checked, so any tool click routed here raises the event.
  ''' </summary>
  Public Sub ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    ' The arguments are built from the property values at click time, so later changes to the
    ' properties are picked up.
    Dim DummyEventArgs As New RepeatEventArgs(Me.RepeatControlName, Me.PreviousTextValue)
    RaiseEvent RepeatButtonClicked(Me, DummyEventArgs)
  End Sub
#End Region

End Class
