' Lets the user reorder and hide the rows of a sequenced preference table (screen fields, tabs and
' similar) in a grid bound through the main data control. Saving writes a contiguous sequence
' number to each row. The caller configures the form through its write-only properties before it
' loads, and the load handlers read those settings to bind the grid and to hide tools or columns
' by preference type and table. The move tools change only the sequence column and re-sort the
' grid by it. When the owner is frmApInvoices in header mode, the five ApInvHeaderSch rows are
' kept together as one block that moves and hides as a unit.
Option Compare Text
Imports NortaNix
Imports EVDEREL.EVDERELNumbers
Imports JalnoRen.Business
Imports JalnoRen.SasControls

<System.CLSCompliant(False)> _
Partial Public Class frmSuSetScreenPreferences
    Inherits frmSuMaint
#Region " Member Variables "
    ''' <summary>
    ''' Set only by Restore Defaults, so that SaveAdditional returns at once during the save that
    ''' follows the row deletions.
    ''' </summary>
    Private mFormIsClosing As Boolean = False
    ''' <summary>
    ''' Cleared through ShowRestoreDefaults; when False, the load handler hides the Options tool.
    ''' </summary>
    Private mbolRestoreDefaultOption As Boolean = True
    ''' <summary>
    ''' Together with an owner named frmApInvoices, this sends moves to ToolClickMoveInvoiceHeader
    ''' and makes CellValidated copy the hide flag across the ApInvHeaderSch block.
    ''' </summary>
    Private mbolHeader As Boolean = False
    ''' <summary>
    ''' Handed to the grid as its ExtraDataSet once the data view has loaded.
    ''' </summary>
    Private mdsScreenPreferences As dsScreenPreferences
    ''' <summary>
    ''' Number of leading grid rows that the move tools leave in place; Top stops just below them.
    ''' </summary>
    Private mintFixedRows As Integer = 0
    ''' <summary>
    ''' First sequence number written by SaveAdditional; Top adds it to the fixed-row count to get
    ''' the top position.
    ''' </summary>
    Private mintStartingIndex As Integer = 0
    ''' <summary>
    ''' Column keys and table default to the system screen preference columns. The setters let the
    ''' form edit another table that has sequence, name and hide columns.
    ''' </summary>
    Private iFieldSequence As SU.Fields = SU.Fields.SysScreenPrefIndex
    Private iFieldName As SU.Fields = SU.Fields.SysScreenPrefFieldName
    Private iHide As SU.Fields = SU.Fields.SysScreenPrefSkipYn
    Private iTableName As SU.Tables = SU.Tables.SystemScreenPreferences
    ''' <summary>
    ''' Chooses which tools and columns FormLoadedDataView hides.
    ''' </summary>
    Private iPreferenceType As PreferenceTypes = PreferenceTypes.ScreenPreferences
#End Region

    ''' <summary>
    ''' RepeatOnly hides the move toolbar and the Required and SkipYn columns. OrderOnly hides the
    ''' Options tool. TabControl hides the name column and retitles the grid. ScreenPreferences
    ''' leaves everything showing.
    ''' </summary>
    Friend Enum PreferenceTypes
        ScreenPreferences
        OrderOnly
        TabControl
        RepeatOnly
    End Enum

    ''' <summary>
    ''' Binds the data control and the grid to the business layer and to the table chosen by the
    ''' caller. Owner.Name is read here and again by the move and validation handlers, so the form
    ''' must be shown with an owner; without one, the exception here is only logged.
    ''' </summary>
    Private Sub frmSuSetScreenPreferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            dcMainDataControl.BusLayer = mBusLayer
            SetBusinessLayer(panInner)
            grdScreenPreferences.OwnerName = Me.Owner.Name
            grdScreenPreferences.DataTableName = iTableName
            If mbolRestoreDefaultOption = False Then
                mainMenuBar.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs once data is loaded. It gives the grid its extra dataset, refreshes the search view and
    ''' sizes the field column to the visible rows, then applies the rules for each preference type
    ''' and table. The Finally block records the loaded flag and clears the busy state even when an
    ''' earlier step fails.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Dim ugc As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try
            grdScreenPreferences.ExtraDataSet = mdsScreenPreferences
            dcMainDataControl.SearchDataViewRefresh()
            grdScreenPreferences.ColumnAutoResize(SU.Fields.ScreenPreferenceFields.ToString, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)

            Select Case iPreferenceType
                Case PreferenceTypes.RepeatOnly
                    barMenu.Toolbars.Item(frmMaint.ToolBars.mnuMove.ToString).Visible = False
                    grdScreenPreferences.ColumnHide(SU.Fields.ScreenPreferences_Required.ToString, True)
                    grdScreenPreferences.ColumnHide(SU.Fields.SysScreenPrefSkipYn.ToString, True)
                Case PreferenceTypes.ScreenPreferences
                Case PreferenceTypes.OrderOnly
                    mainMenuBar.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
                Case PreferenceTypes.TabControl
                    grdScreenPreferences.ColumnHide(SU.Fields.SysScreenPrefName.ToString, True)
                    grdScreenPreferences.Text = "Tab Order"
            End Select

            Select Case iTableName
                Case SU.Tables.SystemScreenPreferences
                    With grdScreenPreferences
                        ' For frmApInvoices, the five scheduled-task rows are shaded so they read
                        ' as one block; any of them not found in the grid is skipped.
                        If .OwnerName = SU.Forms.frmApInvoices.ToString Then
                            'SCHEDULED TASK
                            ugc = .SearchGrid(.ColumnIndex(SU.Fields.SysScreenPrefFieldName.ToString), -1, SU.Fields.ApInvHeaderSchStart.ToString)
                            If Not ugc Is Nothing Then
                                ugc.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
                            End If
                            ugc = .SearchGrid(.ColumnIndex(SU.Fields.SysScreenPrefFieldName.ToString), -1, SU.Fields.ApInvHeaderSchUnits.ToString)
                            If Not ugc Is Nothing Then
                                ugc.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
                            End If
                            ugc = .SearchGrid(.ColumnIndex(SU.Fields.SysScreenPrefFieldName.ToString), -1, SU.Fields.ApInvHeaderSchPeriod.ToString)
                            If Not ugc Is Nothing Then
                                ugc.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
                            End If
                            ugc = .SearchGrid(.ColumnIndex(SU.Fields.SysScreenPrefFieldName.ToString), -1, SU.Fields.ApInvHeaderSchStopType.ToString)
                            If Not ugc Is Nothing Then
                                ugc.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
                            End If
                            ugc = .SearchGrid(.ColumnIndex(SU.Fields.SysScreenPrefFieldName.ToString), -1, SU.Fields.ApInvHeaderSchStopValue.ToString)
                            If Not ugc Is Nothing Then
                                ugc.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
                            End If
                        End If
                    End With
                ' Tables other than the system screen preferences table never show the Options
                ' tool, whatever ShowRestoreDefaults was set to.
                Case Else
                    mainMenuBar.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The setters below configure the form. Table name, restore option, preference type and
    ''' dataset are read while loading, so they must be set before the form loads.
    ''' </summary>
    Friend WriteOnly Property ScreenPreferencesDataset() As dsScreenPreferences
        Set(ByVal value As dsScreenPreferences)
            mdsScreenPreferences = value
        End Set
    End Property

    Friend WriteOnly Property FieldSequence() As SU.Fields
        Set(ByVal Value As SU.Fields)
            iFieldSequence = Value
        End Set
    End Property

    Friend WriteOnly Property FieldName() As SU.Fields
        Set(ByVal Value As SU.Fields)
            iFieldName = Value
        End Set
    End Property

    Friend WriteOnly Property FieldHide() As SU.Fields
        Set(ByVal Value As SU.Fields)
            iHide = Value
        End Set
    End Property

    Friend WriteOnly Property FixedRows() As Integer
        Set(ByVal Value As Integer)
            mintFixedRows = Value
        End Set
    End Property

    Friend WriteOnly Property Header() As Boolean
        Set(ByVal Value As Boolean)
            mbolHeader = Value
        End Set
    End Property

    Friend WriteOnly Property PreferenceType() As PreferenceTypes
        Set(ByVal Value As PreferenceTypes)
            iPreferenceType = Value
        End Set
    End Property

    Friend WriteOnly Property ShowRestoreDefaults() As Boolean
        Set(ByVal Value As Boolean)
            mbolRestoreDefaultOption = Value
        End Set
    End Property

    Friend WriteOnly Property StartingIndex() As Integer
        Set(ByVal Value As Integer)
            mintStartingIndex = Value
        End Set
    End Property

    Friend WriteOnly Property TableName() As SU.Tables
        Set(ByVal Value As SU.Tables)
            iTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' Restore Defaults, once confirmed with OK, hides the form, deletes every grid row without a
    ''' per-row prompt, saves through the data control and closes. Choosing Cancel leaves everything
    ''' unchanged.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case frmMaint.Tools.RestoreDefaults.ToString
                If MessageBox.Show("The screen preferences you selected will appear the next time the screen is refreshed (i.e. close/reopen or advance to the next record).", _
                                             SystemSettings.ApplicationTitle, _
                                             MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                    ' Set before the save, so SaveAdditional does not try to renumber the emptied
                    ' grid.
                    mFormIsClosing = True
                    With Me
                        .Visible = False
                        With grdScreenPreferences
                            ' Always deletes the first row, since each deletion shifts the
                            ' remaining rows up, until none are left.
                            While .Rows.Count > 0
                                .Rows(0).Delete(False)
                            End While
                        End With
                    End With
                    dcMainDataControl.DataSaveAll()
                    Me.Close()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Clears the changed flag before closing, so the data control no longer reports pending edits
    ''' as the form closes.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        dcMainDataControl.DataIsChanged = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs during a save and rewrites every row's sequence number in the current grid order,
    ''' starting at mintStartingIndex. This removes the gaps or repeats that moves may leave.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)

        Dim intFieldSequence As Integer
        Dim I As Integer

        If mFormIsClosing Then Exit Sub

        Try
            intFieldSequence = mintStartingIndex
            With grdScreenPreferences
                ' For the system screen preferences table, the business layer saves its extra
                ' values first. Visible rows are then numbered before hidden ones. Example with
                ' start 0 and rows A visible, B hidden, C visible: A gets 0, C gets 1 and B gets
                ' 2.
                Select Case iTableName
                    Case SU.Tables.SystemScreenPreferences
                        BusLayer.SaveAdditionalValues(grdScreenPreferences, Nothing)
                        For I = 0 To .Rows.Count - 1
                            If CBool(.Rows(I).Cells(iHide.ToString).Value) = False Then
                                .Rows(I).Cells(iFieldSequence.ToString).Value = intFieldSequence
                                .Rows(I).Update()
                                intFieldSequence = intFieldSequence + 1
                            End If
                        Next
                        For I = 0 To .Rows.Count - 1
                            If CBool(.Rows(I).Cells(iHide.ToString).Value) = True Then
                                .Rows(I).Cells(iFieldSequence.ToString).Value = intFieldSequence
                                .Rows(I).Update()
                                intFieldSequence = intFieldSequence + 1
                            End If
                        Next
                    ' Other tables get plain consecutive numbers in grid order, and the hide
                    ' column is not read.
                    Case Else
                        For I = 0 To .Rows.Count - 1
                            .Rows(I).Cells(iFieldSequence.ToString).Value = intFieldSequence
                            .Rows(I).Update()
                            intFieldSequence = intFieldSequence + 1
                        Next
                End Select
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the block-aware moves only when the owner is frmApInvoices and the header flag is set;
    ''' every other case gets the plain move.
    ''' </summary>
    Protected Overrides Sub ToolClickMove(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        If Me.Owner.Name = frmApInvoices.Name And mbolHeader Then
            ToolClickMoveInvoiceHeader(e.Tool.Key)
        Else
            ToolClickMove(e.Tool.Key)
        End If
    End Sub

    ''' <summary>
    ''' Moves the active row by editing sequence numbers only, then sorts the grid's view by
    ''' sequence so the rows reorder. Each branch leaves in OldOrdinal the number the active row
    ''' takes. The arithmetic assumes neighbouring rows hold consecutive numbers, as SaveAdditional
    ''' leaves them.
    ''' </summary>
    Protected Overrides Sub ToolClickMove(ByVal ToolKey As String)
        Dim drv As Infragistics.Win.UltraWinGrid.UltraGridRow = Nothing
        Dim ugc As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim strScreenPreferenceFieldName As String
        Dim Ordinal As Integer
        Dim OldOrdinal As Integer
        Dim I As Integer

        Try
            With grdScreenPreferences
                ugc = .ActiveRow
                If ugc Is Nothing Then Exit Sub
                ' Commits any pending cell edit so the values read below are current.
                ugc.Update()
                Ordinal = ugc.Index
                OldOrdinal = IntegerValue(ugc.Cells(iFieldSequence.ToString).Value)
                strScreenPreferenceFieldName = ugc.Cells(iFieldName.ToString).Text
                ' Rows inside the fixed leading block never move.
                If Ordinal < mintFixedRows Then Exit Sub
                Select Case ToolKey
                    ' Top: every row between the fixed rows and the active row gains one. Example
                    ' with 1 fixed row, start 0, sequences 0, 1, 2, 3 and the fourth row active:
                    ' rows two and three become 2 and 3, and the active row gets 1.
                    Case frmMaint.Tools.Top.ToString
                        OldOrdinal = mintFixedRows + mintStartingIndex
                        For I = ugc.Index - 1 To mintFixedRows Step -1
                            .Rows(I).Cells(iFieldSequence.ToString).Value = IntegerValue(.Rows(I).Cells(iFieldSequence.ToString).Value) + 1
                            .Rows(I).Update()
                        Next
                    ' Up swaps numbers with the row above. On the first movable row, OldOrdinal
                    ' keeps the active row's own value, so nothing changes.
                    Case frmMaint.Tools.Up.ToString
                        If Ordinal > mintFixedRows Then
                            OldOrdinal = IntegerValue(.Rows(ugc.Index - 1).Cells(iFieldSequence.ToString).Value)
                            .Rows(ugc.Index - 1).Cells(iFieldSequence.ToString).Value = OldOrdinal + 1
                            .Rows(ugc.Index - 1).Update()
                        End If
                    ' Down swaps numbers with the row below; on the last row nothing changes.
                    Case frmMaint.Tools.Down.ToString
                        If ugc.Index < .Rows.Count - 1 Then
                            OldOrdinal = IntegerValue(.Rows(ugc.Index + 1).Cells(iFieldSequence.ToString).Value)
                            .Rows(ugc.Index + 1).Cells(iFieldSequence.ToString).Value = OldOrdinal - 1
                            .Rows(ugc.Index + 1).Update()
                        End If
                    ' Bottom: each following row loses one, and OldOrdinal ends holding the last
                    ' row's original number. Example with sequences 0 to 4 and the second row
                    ' active: the rows after it become 1, 2, 3, and it gets 4.
                    Case frmMaint.Tools.Bottom.ToString
                        For I = ugc.Index + 1 To .Rows.Count - 1
                            OldOrdinal = IntegerValue(.Rows(I).Cells(iFieldSequence.ToString).Value)
                            .Rows(I).Cells(iFieldSequence.ToString).Value = OldOrdinal - 1
                            .Rows(I).Update()
                        Next
                End Select
                ugc.Cells(iFieldSequence.ToString).Value = OldOrdinal
                ugc.Update()
                ' Sorting moves the active row, so it is found again by field name and
                ' reactivated.
                .DataView.Sort = iFieldSequence.ToString
                drv = .SearchGrid(.ColumnIndex(iFieldName.ToString), -1, strScreenPreferenceFieldName)
                If Not drv Is Nothing Then
                    drv.Activate()
                End If
                dcMainDataControl.DataIsChanged = True
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Moves rows while keeping the five ApInvHeaderSch rows together as a block led by
    ''' ApInvHeaderSchStart. Moving the Start row carries the whole block, and the other four cannot
    ''' be moved. Any other row either jumps over the block as a unit or falls back to the plain
    ''' move. Edits go through a separate DataView on the grid's table, so the grid view's own sort
    ''' and filter are not changed.
    ''' </summary>
    Private Sub ToolClickMoveInvoiceHeader(ByVal ToolKey As String)
        ' Guards against re-entry while a move runs. The Finally block resets it, including after
        ' the early exits inside the Try.
        Static blnToolClickMoveInvoiceHeader As Boolean
        If blnToolClickMoveInvoiceHeader Then Exit Sub
        Dim dv As New DataView
        Dim blnCorrectOrder As Boolean
        Dim intFieldSequence As Integer
        Dim intOldValue As Integer
        Dim siFieldName As SU.Fields
        Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim drv As Infragistics.Win.UltraWinGrid.UltraGridRow = Nothing
        Dim strSql As String
        Dim I As Integer

        Try
            blnToolClickMoveInvoiceHeader = True
            blnCorrectOrder = False
            With grdScreenPreferences
                ugr = .ActiveRow
                If ugr Is Nothing Then Exit Sub
                ugr.Update()
                intFieldSequence = CInt(ugr.Cells(grdScreenPreferences.ColumnIndex(iFieldSequence.ToString)).Value)
                siFieldName = 0
                ' A row whose name is not an SU.Fields member is not moved.
                Try
                    siFieldName = System.Enum.Parse(GetType(SU.Fields), _
                                                    ugr.Cells(iFieldName.ToString).Text)
                Catch ex As Exception
                    Exit Sub
                End Try
                dv.Table = .DataView.Table
                ' Filter that selects exactly the five block rows by name.
                strSql = iFieldName.ToString & " IN ('" & _
                         SU.Fields.ApInvHeaderSchStart.ToString & "','" & _
                         SU.Fields.ApInvHeaderSchUnits.ToString & "','" & _
                         SU.Fields.ApInvHeaderSchPeriod.ToString & "','" & _
                         SU.Fields.ApInvHeaderSchStopType.ToString & "','" & _
                         SU.Fields.ApInvHeaderSchStopValue.ToString & "')"
                Select Case siFieldName
                    Case SU.Fields.ApInvHeaderSchStart
                        Select Case ToolKey
                            ' Start to Top: rows before the block gain five so they sit after it,
                            ' then the block shifts down by Start's number so that Start lands on
                            ' 0. Example with the block at 3 to 7: rows 0, 1, 2 become 5, 6, 7 and
                            ' the block becomes 0 to 4. The view is sorted by name and the loop
                            ' runs backwards, so rows that leave the sequence filter as they
                            ' change are not skipped.
                            Case frmMaint.Tools.Top.ToString
                                If intFieldSequence > 0 Then
                                    dv.Sort = iFieldName.ToString
                                    dv.RowFilter = iFieldSequence.ToString & "<" & intFieldSequence
                                    For I = dv.Count - 1 To 0 Step -1
                                        InvoiceFieldSequenceIncrement(dv.Item(I), 5)
                                    Next
                                    dv.RowFilter = strSql
                                    For I = 0 To dv.Count - 1
                                        InvoiceFieldSequenceIncrement(dv.Item(I), -intFieldSequence)
                                    Next
                                    blnCorrectOrder = True
                                End If
                            ' Start Up: the row just before the block gains five to go after it,
                            ' and each block row loses one. Example with the block at 3 to 7: the
                            ' row at 2 becomes 7 and the block becomes 2 to 6.
                            Case frmMaint.Tools.Up.ToString
                                If intFieldSequence > 0 Then
                                    dv.Sort = iFieldSequence.ToString
                                    dv.RowFilter = iFieldSequence.ToString & "<" & intFieldSequence
                                    InvoiceFieldSequenceIncrement(dv.Item(dv.Count - 1), 5)
                                    dv.Sort = iFieldName.ToString
                                    dv.RowFilter = strSql
                                    For I = 0 To dv.Count - 1
                                        InvoiceFieldSequenceIncrement(dv.Item(I), -1)
                                    Next
                                    blnCorrectOrder = True
                                End If
                            ' Start Down: the fifth-from-last number is where Start sits when the
                            ' block already fills the end, and no move happens then. Otherwise the
                            ' first non-block row after Start takes Start's number and each block
                            ' row gains one. With the block at 3 to 7 and a row at 8, that row
                            ' becomes 3 and the block becomes 4 to 8.
                            Case frmMaint.Tools.Down.ToString
                                dv.Sort = iFieldSequence.ToString
                                If intFieldSequence < CInt(dv.Item(dv.Count - 5).Item(iFieldSequence.ToString)) Then
                                    dv.RowFilter = iFieldSequence.ToString & ">" & intFieldSequence & " And Not " & strSql
                                    InvoiceFieldSequenceSet(dv.Item(0), intFieldSequence)
                                    dv.Sort = iFieldName.ToString
                                    dv.RowFilter = strSql
                                    For I = 0 To dv.Count - 1
                                        InvoiceFieldSequenceIncrement(dv.Item(I), 1)
                                    Next
                                    blnCorrectOrder = True
                                End If
                            ' Start Bottom: intOldValue is the number Start needs for the block to
                            ' fill the last five places. Every later non-block row loses five, and
                            ' the block gains the difference. Example with rows 0 to 9 and the
                            ' block at 3 to 7: rows 8 and 9 become 3 and 4, and the block becomes
                            ' 5 to 9.
                            Case frmMaint.Tools.Bottom.ToString
                                dv.Sort = iFieldSequence.ToString
                                intOldValue = CInt(dv.Item(dv.Count - 5).Item(iFieldSequence.ToString))
                                If intFieldSequence < intOldValue Then
                                    dv.Sort = iFieldName.ToString
                                    dv.RowFilter = iFieldSequence.ToString & ">" & intFieldSequence & " And Not " & strSql
                                    For I = dv.Count - 1 To 0 Step -1
                                        InvoiceFieldSequenceIncrement(dv.Item(I), -5)
                                    Next
                                    dv.RowFilter = strSql
                                    For I = 0 To dv.Count - 1
                                        InvoiceFieldSequenceIncrement(dv.Item(I), intOldValue - intFieldSequence)
                                    Next
                                    blnCorrectOrder = True
                                End If
                        End Select
                    ' The four trailing block rows stay put; with blnCorrectOrder False, nothing
                    ' is reactivated or marked changed.
                    Case SU.Fields.ApInvHeaderSchUnits, _
                         SU.Fields.ApInvHeaderSchPeriod, _
                         SU.Fields.ApInvHeaderSchStopType, _
                         SU.Fields.ApInvHeaderSchStopValue
                        blnCorrectOrder = False
                    Case Else
                        Select Case ToolKey
                            ' Top and Bottom use the plain move, which shifts each row it passes
                            ' by one, so the block stays contiguous and in order.
                            Case frmMaint.Tools.Top.ToString
                                ToolClickMove(ToolKey)
                            ' Up for a row outside the block: in the view sorted by sequence,
                            ' Start sixth from the end means the five rows directly above are the
                            ' block. In that case the row takes Start's number and the block gains
                            ' one. Example with the block at 3 to 7 and the row at 8: the row
                            ' becomes 3 and the block becomes 4 to 8. Otherwise the plain move
                            ' runs.
                            Case frmMaint.Tools.Up.ToString
                                dv.Sort = iFieldSequence.ToString
                                dv.RowFilter = iFieldSequence.ToString & " <= " & intFieldSequence.ToString
                                If dv.Count < 6 Then
                                    ToolClickMove(ToolKey)
                                ElseIf dv.Item(dv.Count - 6).Item(iFieldName.ToString).ToString = SU.Fields.ApInvHeaderSchStart.ToString Then
                                    InvoiceFieldSequenceSet(dv.Item(dv.Count - 1), _
                                                            dv.Item(dv.Count - 6).Item(iFieldSequence.ToString).ToString)
                                    dv.Sort = iFieldName.ToString
                                    dv.RowFilter = strSql
                                    For I = 0 To dv.Count - 1
                                        InvoiceFieldSequenceIncrement(dv.Item(I), 1)
                                    Next
                                    blnCorrectOrder = True
                                Else
                                    ToolClickMove(ToolKey)
                                End If
                            ' Down for a row outside the block: on the last row nothing happens.
                            ' When the next row is Start, the row gains five to pass the block and
                            ' each block row loses one. Example with the row at 2 and the block at
                            ' 3 to 7: the row becomes 7 and the block becomes 2 to 6.
                            Case frmMaint.Tools.Down.ToString
                                dv.Sort = iFieldSequence.ToString
                                dv.RowFilter = iFieldSequence.ToString & " >= " & intFieldSequence.ToString
                                If dv.Count = 1 Then
                                ElseIf dv.Item(1).Item(iFieldName.ToString).ToString = SU.Fields.ApInvHeaderSchStart.ToString Then
                                    InvoiceFieldSequenceIncrement(dv.Item(0), 5)
                                    dv.Sort = iFieldName.ToString
                                    dv.RowFilter = strSql
                                    For I = 0 To dv.Count - 1
                                        InvoiceFieldSequenceIncrement(dv.Item(I), -1)
                                    Next
                                    blnCorrectOrder = True
                                Else
                                    ToolClickMove(ToolKey)
                                End If
                            Case frmMaint.Tools.Bottom.ToString
                                ToolClickMove(ToolKey)
                        End Select
                End Select
                ' Only the block-aware branches set this; the plain move reactivates its own row
                ' and marks the change itself.
                If blnCorrectOrder = True Then
                    drv = .SearchGrid(.ColumnIndex(iFieldName.ToString), -1, siFieldName.ToString)
                    If Not drv Is Nothing Then
                        drv.Activate()
                    End If
                    dcMainDataControl.DataIsChanged = True
                End If
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            dv.Dispose()
            blnToolClickMoveInvoiceHeader = False
        End Try
    End Sub

    ''' <summary>
    ''' Adds IncrementValue to the row's sequence through the DataRowView, which writes to the
    ''' underlying table row.
    ''' </summary>
    Private Sub InvoiceFieldSequenceIncrement(ByVal drv As DataRowView, ByVal IncrementValue As Integer)
        drv.Item(iFieldSequence.ToString) = CInt(drv.Item(iFieldSequence.ToString)) + IncrementValue
    End Sub

    ''' <summary>
    ''' Overwrites the row's sequence with SetValue.
    ''' </summary>
    Private Sub InvoiceFieldSequenceSet(ByVal drv As DataRowView, ByVal SetValue As Integer)
        drv.Item(iFieldSequence.ToString) = SetValue
    End Sub

    ''' <summary>
    ''' Grid-row form of the increment, which also commits the change with Update.
    ''' </summary>
    Private Sub InvoiceFieldSequenceIncrement(ByRef row As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal IncrementValue As Integer)
        row.Cells(iFieldSequence.ToString).Value = CInt(row.Cells(iFieldSequence.ToString).Value) + IncrementValue
        row.Update()
    End Sub

    ''' <summary>
    ''' For frmApInvoices in header mode, a validated SkipYn cell on the ApInvHeaderSchStart row
    ''' copies its value to the other four block rows, so the block is hidden or shown together.
    ''' Changes to the other four rows' SkipYn cells are not copied.
    ''' </summary>
    Private Sub grdScreenPreferences_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdScreenPreferences.CellValidated
        Dim drvHeaderHide As DataView
        Dim drv As DataRowView
        Dim strTemp() As String

        If Me.Owner.Name = frmApInvoices.Name And mbolHeader Then
            If e.Row.Cells(iFieldName.ToString).Text = SU.Fields.ApInvHeaderSchStart.ToString And _
               e.Cell.Column.Key = SU.Fields.SysScreenPrefSkipYn.ToString Then
                drvHeaderHide = New DataView
                drvHeaderHide.Table = grdScreenPreferences.DataView.Table
                strTemp = { _
                            iFieldName.ToString & " IN ('" & SU.Fields.ApInvHeaderSchUnits.ToString & "','" & _
                            SU.Fields.ApInvHeaderSchPeriod.ToString & "','" & _
                            SU.Fields.ApInvHeaderSchStopType.ToString & "','" & _
                            SU.Fields.ApInvHeaderSchStopValue.ToString & "')"}

                drvHeaderHide.RowFilter = String.Concat(strTemp)
                For Each drv In drvHeaderHide
                    drv.Item(SU.Fields.SysScreenPrefSkipYn.ToString) = e.Cell.Value
                Next
            End If
        End If
    End Sub
End Class
