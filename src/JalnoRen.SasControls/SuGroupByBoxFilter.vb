' Adds buttons to an UltraGrid's group-by box, each spanning the headers of a range of columns.
' The filter keeps the list of GroupByButtonProperties it was built with. After the grid creates
' the group-by box's children, each entry whose start and end column keys both exist is turned
' into a ButtonUIElement. The button runs from the start header's left edge to the end header's
' right edge, at the box's full height.
Option Compare Text
Option Explicit On
Option Strict On

Imports Infragistics.Win

''' <summary>
''' This is a class used to draw special buttons in the GroupByBox of an UltraGrid.
''' </summary>
<System.CLSCompliant(False)> _
Public Class suGridGroupByBoxCreationFilter
    Implements Infragistics.Win.IUIElementCreationFilter
    ''' <summary>
    ''' Read on every rebuild of the group-by box, so changes to the list show up the next time the
    ''' box is laid out.
    ''' </summary>
    Private _GroupByButtonProperties As List(Of GroupByButtonProperties)

    Public Sub New(ByVal GroupByButtonProperties As List(Of GroupByButtonProperties))
        _GroupByButtonProperties = GroupByButtonProperties

    End Sub
    'IUIElementCreationFilter : addcreateelement
    Public Sub AfterCreateChildElements(ByVal parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements

        If TypeOf parent Is Infragistics.Win.UltraWinGrid.GroupByBoxUIElement Then
            Dim intX, intY, intWidth, intHeight As Integer
            For Each objGridGroupBookButtonProperties As GroupByButtonProperties In _GroupByButtonProperties
                Dim grid As SuGrid = CType(parent.Control, SuGrid)
                ' Both keys are checked first, so the band 0 column lookups below are only made
                ' for existing columns.
                If grid.ColumnExists(objGridGroupBookButtonProperties._StartingColumnKey) = True _
                    And grid.ColumnExists(objGridGroupBookButtonProperties._EndingColumnKey) = True Then

                    Dim objButtonUIElement As New Infragistics.Win.ButtonUIElement(parent)
                    objButtonUIElement.Text = objGridGroupBookButtonProperties._ButtonText
                    Dim bteYear As Infragistics.Win.UIElement = _
                        grid.DisplayLayout.Bands(0).Columns(objGridGroupBookButtonProperties._StartingColumnKey).Header.GetUIElement()
                    Dim bteDayOfWeek As Infragistics.Win.UIElement = _
                        grid.DisplayLayout.Bands(0).Columns(objGridGroupBookButtonProperties._EndingColumnKey).Header.GetUIElement()
                    ' A header that is scrolled out of view or not yet drawn can have no UI
                    ' element, and then no button is added for that entry.
                    If bteYear IsNot Nothing AndAlso bteDayOfWeek IsNot Nothing Then
                    intX = parent.Rect.X + bteYear.Rect.X
                    intY = parent.Rect.Y
                    ' Example: start header X=100, end header X=250 with width 80 gives 250+80-100
                    ' = 230.
                    intWidth = bteDayOfWeek.Rect.X + bteDayOfWeek.Rect.Width - bteYear.Rect.X
                    intHeight = parent.Rect.Height
                    ' An end column placed left of the start column gives zero or negative width,
                    ' so that entry is skipped.
                    If intWidth > 0 And intHeight > 0 Then
                        objButtonUIElement.Rect = New System.Drawing.Rectangle(intX, intY, intWidth, intHeight)
                        parent.ChildElements.Add(objButtonUIElement)
                    End If
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns False, so the grid still creates its own child elements before
    ''' AfterCreateChildElements adds the buttons.
    ''' </summary>
    Public Function BeforeCreateChildElements(ByVal parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements
    End Function

End Class

''' <summary>
''' Properties to pass complex information through the AddButtonUIElement()
''' </summary>
Public Class GroupByButtonProperties

    ''' <summary>
    ''' Keys are matched against band 0 column keys of the grid.
    ''' </summary>
    Friend _StartingColumnKey As String
    Friend _EndingColumnKey As String
    Friend _ButtonText As String

    Public Sub New(ByVal StartingColumnKey As String, ByVal EndingColumnKey As String, ByVal ButtonText As String)
        _StartingColumnKey = StartingColumnKey
        _EndingColumnKey = EndingColumnKey
        _ButtonText = ButtonText

    End Sub

End Class
