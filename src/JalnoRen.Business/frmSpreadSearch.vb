' Lets the user pick a cell or a worksheet from an Excel file shown in a Spread control, and
' returns the choice to the caller. The caller sets FileName, WorksheetNumber and
' SearchForWorkSheetNumber before the form loads. FormLoadedDataView opens the file, selects the
' sheet and trims it through SpreadFormat. A cell or tab double-click then stores the result in
' SelectedCell and WorksheetNumber and closes the form.
Option Compare Text

Imports FarPoint.Win.Spread
Imports EVDEREL.EVDERELMisc

<CLSCompliant(False)> _
Public Class frmSpreadSearch

    Private _FileName As String = ""
    ''' <summary>
    ''' One-based on input and on output, while the control's ActiveSheetIndex is zero-based.
    ''' </summary>
    Private _WorksheetNumber As Integer
    ''' <summary>
    ''' Stays empty unless a cell is double-clicked, and is cleared when a tab double-click closes
    ''' the form.
    ''' </summary>
    Private _SelectedCell As String = ""
    Private _SearchForWorkSheetNumber As Boolean = False

#Region "Properties"
    Public WriteOnly Property FileName() As String
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    ''' <summary>
    ''' Passed in worksheet number to Open
    ''' </summary>
    Public Property WorksheetNumber() As Integer
        Get
            Return _WorksheetNumber
        End Get
        Set(ByVal value As Integer)
            _WorksheetNumber = value
        End Set
    End Property

    ''' <summary>
    ''' User's selected cell ie D21
    ''' </summary>
    Public ReadOnly Property SelectedCell() As String
        Get
            Return _SelectedCell
        End Get
    End Property

    ''' <summary>
    ''' To overwrite the default open on a CellDoubleClick
    ''' </summary>
    Public WriteOnly Property SearchForWorkSheetNumber() As Boolean
        Set(ByVal value As Boolean)
            _SearchForWorkSheetNumber = value
        End Set
    End Property
#End Region
#Region "Form Methods"
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            Me.FormBusy(True)
            Me.Text = FormText
            ' Without a file name the form closes without opening anything.
            If _FileName = "" Then
                Me.FormClose(False)
                Exit Sub
            End If

            Try
                sprSearch.OpenExcel(_FileName)
            Catch ex As Exception
                Me.FormBusy(False, "")
                ' An error message that starts with "The index" is shown as an invalid worksheet
                ' number; any other error shows its raw message.
                If ex.Message.StartsWith("The index") Then
                    MessageBox.Show("Invalid worksheet number.", "Error Opening Spreadsheet", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(ex.Message, "Error Opening Spreadsheet", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                Me.FormClose(False)
                Exit Sub
            End Try

            'Set worksheet.
            Try
                ' For example, 3 becomes index 2, while 0 stays 0. An index the control rejects is
                ' ignored, so whichever sheet was active after opening stays active.
                sprSearch.ActiveSheetIndex = If(_WorksheetNumber > 0, _WorksheetNumber - 1, _WorksheetNumber)
            Catch ex As Exception
            End Try

            SpreadFormat()

            sprSearch.TabStripPolicy = CType(2, TabStripPolicy)
            sprSearch.TabStripInsertTab = False
            sprSearch.TabStrip.ButtonPolicy = CType(2, TabStripButtonPolicy)
            sprSearch.TabStripPlacement = 2
            sprSearch.EditModePermanent = False
            sprSearch.EditModeReplace = False
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The outer Finally also runs after the early Exit Sub calls, so busy state, window
            ' state and focus are reset even when the form is closing.
            bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False)
            Me.WindowState = FormWindowState.Normal
            Me.BringToFront()
            sprSearch.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Cuts the active sheet's column and row counts to just past its last cell with data. For
    ''' example, if the last data column index is 5, ColumnCount becomes 6. Counts stay unchanged
    ''' when that index is 0 or 1. Any error is ignored, and the control is hidden during the work
    ''' and shown again in Finally.
    ''' </summary>
    Private Sub SpreadFormat()
        Dim intLastColumn As Integer
        Dim intLastRow As Integer

        Try
            Me.FormBusy(True, "Loading...")
            sprSearch.Visible = False

            With sprSearch.ActiveSheet
                intLastColumn = .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                If intLastColumn > 1 Then .ColumnCount = intLastColumn + 1

                intLastRow = .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If intLastRow > 1 Then .RowCount = intLastRow + 1

                ' Necessary to prevent circular reference calculation problems
                .Protect = True
            End With

        Catch ex As Exception
        Finally
            Me.FormBusy(False, "")
            sprSearch.Visible = True
        End Try
    End Sub

#End Region
#Region "Spread Events"
    ''' <summary>
    ''' When double clicking a tab.
    ''' </summary>
    Private Sub sprSearch_ActiveSheetChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sprSearch.ActiveSheetChanged
        ' Trimming is per sheet, so it runs again each time another sheet becomes active.
        SpreadFormat()
    End Sub
    ''' <summary>
    ''' When double clikc a cell.
    ''' </summary>
    Private Sub sprSearch_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprSearch.CellDoubleClick
        ' Negative indexes, such as header clicks, are ignored. Row index 20 becomes "21" after
        ' the column letters.
        If e.Row >= 0 And e.Column >= 0 Then
            _SelectedCell = ExcelColumnLetter(e.Column) & CStr(e.Row + 1)
            _WorksheetNumber = sprSearch.ActiveSheetIndex + 1
            Me.FormClose(False)
        End If
    End Sub

    Private Sub sprSearch_SheetTabDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SheetTabDoubleClickEventArgs) Handles sprSearch.SheetTabDoubleClick
        If sprSearch.ActiveSheet IsNot Nothing Then
            ' The sheet number is always updated, but the form closes only when
            ' SearchForWorkSheetNumber was set. SelectedCell is then cleared so the caller gets
            ' just the sheet.
            _WorksheetNumber = sprSearch.ActiveSheetIndex + 1
            If _SearchForWorkSheetNumber Then
                _SelectedCell = ""
                Me.FormClose(False)
            End If
        End If
    End Sub
#End Region
End Class
