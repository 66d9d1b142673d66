' Extends a split container so the bar between its panels can be fitted to the first panel's
' visible content on double-click, or set in pixels or as a fraction of the control's size. It can
' also hold a saved position against moves the user did not make. SetSavedSplitterPosition stores
' a position and applies it. After that, SplitterMoved snaps any move that was not a drag back to
' that position, while SplitterMoving marks a drag so that SplitterHasMoved reports it until
' ResetSplitterMoved clears the flag. Fitting walks down through single-child containers to find
' whose children to measure.
Imports EVDEREL
Imports JalnoRen.Interfaces

''' <summary>
''' Summary description for SplitContainer.
''' </summary>
<System.CLSCompliant(False)> Partial Public Class suSplitter
  Implements ISuSplitter

  ' V12.2.20131112 renamed with SU prefix
  ' V13.1.20131112 ISasBaseControl property
  ' V13.3.20131112 ISasControls Interface

#Region " Class Variables "
  ''' <summary>
  ''' The container whose children are measured when fitting. Once it is set, the fitting methods
  ''' stop searching for one.
  ''' </summary>
  Private ctlFixedPanelContainerControl As System.Windows.Forms.Control
  ''' <summary>
  ''' Set when the user drags the bar. It stops the snap-back and makes SplitterHasMoved return
  ''' True.
  ''' </summary>
  Private _SplitterMoved As Boolean = False
  ''' <summary>
  ''' A value of -1 means no saved position. SplitterMoved snaps back only when this is 0 or more.
  ''' </summary>
  Private _SavedSplitterPosition As Integer = -1
#End Region

#Region " Constructor "

  Public Sub New()

    'This call is required by the Windows Form Designer.

    InitializeComponent()

    Me.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.TabStop = False

    'Add any initialization after the InitializeComponent() call

    _SplitterMoved = False

  End Sub

#End Region
#Region " Class Methods "

#Region "Set Controls Position"
  Public Sub SetHeightToControls(ByVal ContainerControl As Control)
    Try
      Dim intContainerHeight As Integer
      Dim ctlContained As Control
      ' Height fitting applies only to horizontal orientation, where Panel1 sits above Panel2.
      If Me.Orientation = System.Windows.Forms.Orientation.Vertical Then Exit Sub
      ' The first call searches for the container and caches it. If the search ends at Panel1
      ' itself, nothing is cached and later calls search again.
      If Me.ctlFixedPanelContainerControl Is Nothing Then
        ContainerControl = GetFixedPanelContainerControl(ContainerControl)
        If Not ContainerControl Is Me.Panel1 Then Me.FixedPanelContainerControl = ContainerControl

      End If
      intContainerHeight = 0
      ' Keeps the bottom edge of the lowest child that is shown, judging ISasControls children by
      ' Hidden rather than Visible. For example, children at Top 10, Height 20 and at Top 40,
      ' Height 25 give 65.
      For Each ctlContained In ContainerControl.Controls
        If TypeOf ctlContained Is ISasControls Then
          If CType(ctlContained, ISasControls).Hidden = False And ctlContained.Top + ctlContained.Height > intContainerHeight Then
            intContainerHeight = ctlContained.Top + ctlContained.Height
          End If
        Else
          If ctlContained.Visible And ctlContained.Top + ctlContained.Height > intContainerHeight Then intContainerHeight = ctlContained.Top + ctlContained.Height
        End If
      Next
      ' Child positions are relative to the container, so its own Top is added. With Top 5, the 65
      ' becomes 70, and the added 15 asks for a splitter distance of 85.
      intContainerHeight = (intContainerHeight + ContainerControl.Top)

      SetSplitterDistanceHeight(intContainerHeight + 15)
    Catch ex As Exception
      SharedFunctions.LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
    End Try

  End Sub

  Private Function GetFixedPanelContainerControl(ByVal ContainerControl As Control) As Control
    Try
      ' Descends only while a container has exactly one child. It goes into Panel1 of a nested
      ' suSplitter, or into a plain child that has children of its own. An ISasControls child is
      ' not entered, so its parent is returned.
      If ContainerControl.Controls.Count = 1 Then
        If TypeOf ContainerControl.Controls(0) Is suSplitter Then
          ContainerControl = GetFixedPanelContainerControl(DirectCast(ContainerControl.Controls(0), suSplitter).Panel1)
        ElseIf ContainerControl.Controls(0).HasChildren AndAlso Not TypeOf ContainerControl.Controls(0) Is ISasControls Then
          ContainerControl = GetFixedPanelContainerControl(ContainerControl.Controls(0))
        End If
      End If
    Catch ex As Exception

    End Try
    ' Returns the deepest single-child container reached, or the argument unchanged when no
    ' descent applies.
    Return ContainerControl
  End Function

  Public Sub SetWidthToControls(ByVal ContainerControl As Control)
    Try
      Dim intContainerWidth As Integer
      Dim ctlContained As Control
      If Me.Orientation = System.Windows.Forms.Orientation.Horizontal Then Exit Sub
      If Me.ctlFixedPanelContainerControl Is Nothing Then
        ContainerControl = GetFixedPanelContainerControl(ContainerControl)
        If Not ContainerControl Is Me.Panel1 Then Me.FixedPanelContainerControl = ContainerControl
      End If
      intContainerWidth = 0
      For Each ctlContained In ContainerControl.Controls
        If TypeOf ctlContained Is ISasControls Then
          If CType(ctlContained, ISasControls).Hidden = False And ctlContained.Left + ctlContained.Width > intContainerWidth Then
            intContainerWidth = ctlContained.Left + ctlContained.Width
          End If
        Else
          ' Same measurement as the height case, using right edges: Left plus Width.
          If ctlContained.Visible And ctlContained.Left + ctlContained.Width > intContainerWidth Then intContainerWidth = ctlContained.Left + ctlContained.Width
        End If
      Next
      intContainerWidth = (intContainerWidth + ContainerControl.Left)
      SetSplitterDistanceWidth(intContainerWidth + 15)
    Catch ex As Exception
      SharedFunctions.LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
    End Try
  End Sub

  Private Sub SetSplitterDistanceHeight(ByVal HorizontalDistance As Integer)
    Try
      If Me.Orientation = System.Windows.Forms.Orientation.Vertical Then Exit Sub
      ' The distance is used only if it fits inside the control. Otherwise, a control taller than
      ' 30 gets the bar 15 pixels above its bottom, and at 30 or less nothing changes. For
      ' example, a height of 200 with a distance of 250 sets 185.
      If Me.Height > HorizontalDistance Then
        Me.SplitterDistance = HorizontalDistance
      ElseIf Me.Height > 30 Then
        ' Keep a minimum of 15 pixels for the splitter bar
        Me.SplitterDistance = Me.Height - 15
      End If
    Catch ex As Exception
      SharedFunctions.LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
    End Try
  End Sub

  Private Sub SetSplitterDistanceWidth(ByVal VerticalDistance As Integer)
    Try
      If Me.Orientation = System.Windows.Forms.Orientation.Horizontal Then Exit Sub
      ' Same rule along the width. For example, a width of 100 with a distance of 120 sets 85.
      If Me.Width > VerticalDistance Then
        Me.SplitterDistance = VerticalDistance
      ElseIf Me.Width > 30 Then
        Me.SplitterDistance = Me.Width - 15
      End If
    Catch ex As Exception
      SharedFunctions.LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
    End Try
  End Sub

  ''' <summary>
  ''' This overload takes pixels along the split direction.
  ''' </summary>
  Public Sub SetSplitterDistance(ByVal Distance As Integer) Implements ISuSplitter.SetSplitterDistance
    If Me.Orientation = System.Windows.Forms.Orientation.Vertical Then
      SetSplitterDistanceWidth(Distance)
    Else
      SetSplitterDistanceHeight(Distance)
    End If
  End Sub

  ''' <summary>
  ''' This overload takes a fraction of the full size, converted by EVDERELNumbers.IntegerValue. For
  ''' example, 0.25 of a width of 400 asks for 100, and the range rule then applies.
  ''' </summary>
  Public Sub SetSplitterDistance(ByVal Percent As Double)
    If Me.Orientation = System.Windows.Forms.Orientation.Vertical Then
      SetSplitterDistanceWidth(EVDERELNumbers.IntegerValue(Percent * Me.Width))
    Else
      SetSplitterDistanceHeight(EVDERELNumbers.IntegerValue(Percent * Me.Height))
    End If
  End Sub

  ''' <summary>
  ''' Double-click fits the bar to the first panel's content, measuring the cached container once
  ''' one has been found.
  ''' </summary>
  Private Sub suSplitter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
    Try
      If Me.Orientation = System.Windows.Forms.Orientation.Vertical Then
        If Me.ctlFixedPanelContainerControl Is Nothing Then
          SetWidthToControls(Me.Panel1)
        Else
          SetWidthToControls(Me.ctlFixedPanelContainerControl)
        End If
      Else
        If Me.ctlFixedPanelContainerControl Is Nothing Then
          SetHeightToControls(Me.Panel1)
        Else
          SetHeightToControls(Me.ctlFixedPanelContainerControl)
        End If
      End If
    Catch ex As Exception
      SharedFunctions.LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name(), "")
    End Try
  End Sub

#End Region

#Region "Check if Splitter Moved"
  Private Sub suSplitter_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Me.SplitterMoved
    ' The static flag blocks re-entry, because setting SplitterDistance below raises SplitterMoved
    ' again.
    Static Entered As Boolean = False
    If Entered Then
      Exit Sub
    End If
    Try
      Entered = True
      ' Snaps back only when no drag was seen and a saved position of 0 or more exists, undoing
      ' moves that came from anything other than the user.
      If Not _SplitterMoved AndAlso _SavedSplitterPosition >= 0 AndAlso Me.SplitterDistance <> _SavedSplitterPosition Then
        Me.SplitterDistance = _SavedSplitterPosition
      End If
    Catch ex As Exception

    Finally
      Entered = False
    End Try
  End Sub

  Private Sub suSplitter_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterCancelEventArgs) Handles Me.SplitterMoving
    ' SplitterMoving fires while the user drags, so any later move counts as the user's until
    ' ResetSplitterMoved or SetSavedSplitterPosition clears the flag.
    _SplitterMoved = True
  End Sub

  ''' <summary>
  ''' Check to see if the Splitter is moved by the user.
  ''' </summary>
  ''' <returns>True if moved false otherwise</returns>
  Public Function SplitterHasMoved() As Boolean Implements ISuSplitter.SplitterHasMoved
    ' Returns False when no drag was seen and either no positive saved position exists or the bar
    ' still sits at it; a saved position of 0 counts as none here. A drag, or a bar away from its
    ' saved position, gives True.
    If Not _SplitterMoved AndAlso (_SavedSplitterPosition <= 0 OrElse _SavedSplitterPosition = Me.SplitterDistance) Then
      Return False
    End If
    Return True
  End Function

  Public Function GetSplitterDistance() As Integer Implements ISuSplitter.GetSplitterDistance
    Return Me.SplitterDistance
  End Function

  ''' <summary>
  ''' Reset the _SplitterMoved flag to false. Will return false on SplitterHasMoved function.
  ''' </summary>
  Public Sub ResetSplitterMoved()
    _SplitterMoved = False
  End Sub

  ''' <summary>
  ''' Set the _SavedSplitterPosition. This is useful to prevent splitterbar from moving when loaded.
  ''' </summary>
  ''' <param name="SavedSplitterPosition"></param>
  Public Sub SetSavedSplitterPosition(ByVal SavedSplitterPosition As Integer)
    ' The new position is stored before it is applied, so SplitterMoved does not move the bar back
    ' to the old one, and the flag is then cleared so this change is not reported as the user's.
    _SavedSplitterPosition = SavedSplitterPosition
    ' Zero and negative values are stored but not applied, and a stored negative value also turns
    ' the snap-back off.
    If SavedSplitterPosition > 0 Then
      SetSplitterDistance(SavedSplitterPosition)
    End If
    _SplitterMoved = False
  End Sub

#End Region


#End Region
#Region " Class Properties "
  ''' <summary>
  ''' Nothing here makes the fitting methods search from the container they are given. The first
  ''' successful search stores its result through this property.
  ''' </summary>
  <System.ComponentModel.DefaultValue(CType(Nothing, System.Windows.Forms.Control)), System.ComponentModel.Category("Layout"), System.ComponentModel.Description("The container control to resize splitter bar on double-click.")> _
                          Public Property FixedPanelContainerControl() As Control
    Get
      Return Me.ctlFixedPanelContainerControl
    End Get
    Set(ByVal Value As Control)
      Me.ctlFixedPanelContainerControl = Value
    End Set
  End Property
  Public Property SasForm As ISasForms Implements ISuSplitter.SasForm


  ' 1. set splitter dock to bottom.
  ' This will allow button or other toolbar controls be visible.
  ' 2. set splitter width to the full width of the control.
  Public Sub FixPosition() Implements ISuSplitter.FixPosition
    ' Needs a parent. Each size is set to end 2 pixels short of the parent's edge and is left
    ' unchanged when that would be zero or less. For example, a parent width of 500 and a Left of
    ' 10 give a width of 488.
    If Me.Parent.Width - Me.Left - 2 > 0 Then Me.Width = Me.Parent.Width - Me.Left - 2
    If Me.Parent.Height - Me.Top - 2 > 0 Then Me.Height = Me.Parent.Height - Me.Top - 2
  End Sub
#End Region '  Class Properties
End Class
