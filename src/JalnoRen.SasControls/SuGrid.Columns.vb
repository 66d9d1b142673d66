' Column helpers for the grid: per-key metadata (a search DataView and an edit type) kept in
' colColumns, lookups of columns by key, visible position or caption, and setters for style,
' activation, hiding, captions, masks, images and filters. Most methods first check the column
' with ColumnExists, and on failure they log through LogSystemException or quietly return a
' neutral value (False, -1, Nothing, AnyType). The no-argument ColumnFormat runs the full pass: it
' sorts if needed, applies filters, then formats every column of every band. One FirstVisible flag
' is passed by reference through that pass, so in Maintenance style only the first visible column
' in the whole grid gets CaptionStyle. Option Compare Text makes every string "=", "<>" and ">"
' below case-insensitive, including key, caption and type-name tests.
Option Compare Text
Option Explicit On
Option Strict On

Imports System.Drawing
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinMaskedEdit
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports NortaNix

Partial Public Class SuGrid
  Inherits UltraGrid

  'The SasGrid part of the code.
#Region "SasGrid"

  ''' <summary>
  ''' Uses SuggestAppend when the system setting asks for auto-fill and plain Suggest otherwise;
  ''' nothing happens when the column is missing from the band.
  ''' </summary>
  Sub ColumnAutoCompleteMode(ByVal BandIndex As Integer, ByVal ColumnKey As String)
    Try
      If ColumnExists(ColumnKey, BandIndex) Then
        If SystemSettings.AutoFillSearchableFields Then
          DisplayLayout.Bands(BandIndex).Columns(ColumnKey).AutoCompleteMode = Infragistics.Win.AutoCompleteMode.SuggestAppend
        Else
          DisplayLayout.Bands(BandIndex).Columns(ColumnKey).AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Suggest
        End If
      End If
    Catch ex As Exception
      'Ignore error. The "Suggest" setting is not supported if the ValueList is unsorted.
    End Try
  End Sub

  ''' <summary>
  ''' Returns the DataView stored for the key, or Nothing for an empty key, an unknown key or an
  ''' error.
  ''' </summary>
  Function ColumnDataViewGet(ByVal ColumnKey As String) As DataView
    If ColumnKey = "" Then Return Nothing
    Try
      If colColumns.ContainsKey(ColumnKey) Then
        Return colColumns(ColumnKey).SearchDataView
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
    Return Nothing
  End Function

  ''' <summary>
  ''' Creates the colColumns entry on first use, so a key can be given a DataView before any edit
  ''' type is set for it.
  ''' </summary>
  Sub ColumnDataViewSet(ByVal ColumnKey As String, ByVal dv As DataView)
    If ColumnKey = "" Then Exit Sub
    Try
      If Not colColumns.ContainsKey(ColumnKey) Then
        colColumns.Add(ColumnKey, New Columns(ColumnKey))
      End If
      colColumns(ColumnKey).SearchDataView = dv
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' AnyType is the fallback for an empty key, a key never set and an error, so callers can't tell
  ''' these cases apart.
  ''' </summary>
  Function ColumnEditTypeGet(ByVal ColumnKey As String) As EditTypes
    If ColumnKey = "" Then Return EditTypes.AnyType
    Try
      If colColumns.ContainsKey(ColumnKey) Then
        Return colColumns(ColumnKey).ColumnEditType
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
    Return EditTypes.AnyType
  End Function

  ''' <summary>
  ''' Shares the lazy-create pattern of ColumnDataViewSet; both setters write fields of the same
  ''' Columns entry.
  ''' </summary>
  Sub ColumnEditTypeSet(ByVal ColumnKey As String, ByVal EditType As EditTypes)
    If ColumnKey = "" Then Exit Sub
    Try
      If Not colColumns.ContainsKey(ColumnKey) Then
        colColumns.Add(ColumnKey, New Columns(ColumnKey))
      End If
      colColumns(ColumnKey).ColumnEditType = EditType
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' CType does not check the integer against the enum's members, so an undefined number is stored
  ''' as-is.
  ''' </summary>
  Sub ColumnEditTypeSet(ByVal ColumnKey As String, ByVal EditType As Integer)
    If ColumnKey = "" Then Exit Sub
    Try
      If Not colColumns.ContainsKey(ColumnKey) Then
        colColumns.Add(ColumnKey, New Columns(ColumnKey))
      End If
      colColumns(ColumnKey).ColumnEditType = CType(EditType, EditTypes)
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Checks band 0 only.
  ''' </summary>
  Function ColumnExists(ByVal ColumnKey As String) As Boolean
    Return ColumnExists(ColumnKey, 0)
  End Function

  ''' <summary>
  ''' The guards turn a negative or out-of-range band index into False before any indexing. Example:
  ''' a grid with 2 bands and BandIndex 2 fails the Count &gt; BandIndex test. IndexOf gives -1 for
  ''' an absent key.
  ''' </summary>
  Function ColumnExists(ByVal ColumnKey As String, ByVal BandIndex As Integer) As Boolean
    If ColumnKey = "" Then Return False
    If BandIndex < 0 Then Return False
    If Not DisplayLayout.Bands.Count > BandIndex Then Return False
    Try
      Return DisplayLayout.Bands(BandIndex).Columns.IndexOf(ColumnKey) >= 0
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Skips all work while bolDontResizeColumn is set. After sizing to the cell contents, the column
  ''' is resized again to fit its header when headers are shown and header resizing is on.
  ''' </summary>
  Sub ColumnPerformAutoResize(ByVal ColumnKey As String, ByVal PerformAutoSizeType As PerformAutoSizeType, ByVal BandIndex As Integer)
    Dim b As Boolean = False
    If b Or bolDontResizeColumn Then Exit Sub
    Try
      If ColumnExists(ColumnKey, BandIndex) Then
        Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).PerformAutoResize(PerformAutoSizeType, False)
        ' The third argument is True only for Maintenance style, and the buffer comes from
        ' AdditionalBufferCharacters.
        If HeadersVisible And bolAutoResizeHeaders Then ColumnSizeToHeader(Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey), Font, GridStyle = GridStyles.Maintenance, AdditionalBufferCharacters)
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Turns the key into an index and calls the index overload; a missing column (index -1) is
  ''' skipped without logging.
  ''' </summary>
  Sub ColumnStyleSet(ByVal ColumnKey As String, ByVal ColumnStyle As ColumnStyles, ByVal BandIndex As Integer)
    Try
      Dim i As Integer = ColumnIndex(ColumnKey, BandIndex)
      If i >= 0 Then ColumnStyleSet(i, ColumnStyle, BandIndex)
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' The stored setting is converted to an Integer and read as an ARGB value; without a setting the
  ''' system control colour is used.
  ''' </summary>
  Private Function BackColorValue() As Color
    If SystemSettings.Backcolor.HasValue Then
      Return Color.FromArgb(CInt(SystemSettings.Backcolor))
    Else
      Return SystemColors.Control
    End If
  End Function

  ''' <summary>
  ''' Each case sets only its own properties and leaves the rest unchanged, so styles can add up. An
  ''' unknown style value changes nothing, and DefaultStyle resets appearance colours but not
  ''' CellActivation or width.
  ''' </summary>
  Sub ColumnStyleSet(ByVal ColumnIndex As Integer, ByVal ColumnStyle As ColumnStyles, ByVal BandIndex As Integer)
    Try
      With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnIndex)
        Dim c As Color = BackColorValue()
        Select Case ColumnStyle
          ' Gives the cell the background colour and makes its borders transparent in that same
          ' colour, so the cell shows no border.
          Case ColumnStyles.BooleanStyle
            .CellAppearance.BackColor = c
            .CellAppearance.BackColor2 = c
            .CellAppearance.BorderAlpha = Alpha.Transparent
            .CellAppearance.BorderColor = .CellAppearance.BackColor
            .CellAppearance.BorderColor3DBase = .CellAppearance.BackColor
          ' Fixes the column at 23 pixels, shows its button at all times, and lets the cell be
          ' activated but not edited.
          Case ColumnStyles.ButtonOnlyStyle
            .ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
            .CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .MinWidth = 23
            .Width = 23
          ' Sets the disabled colours to the background with normal text colour and blends the
          ' borders the same way as BooleanStyle, so a NoEdit column looks like a label.
          Case ColumnStyles.CaptionStyle
            .CellAppearance.BackColorDisabled = c
            .CellAppearance.BackColorDisabled2 = c
            .CellAppearance.ForeColorDisabled = SystemColors.ControlText
            .CellAppearance.BorderAlpha = Alpha.Transparent
            .CellAppearance.BorderColor = .CellAppearance.BackColorDisabled
            .CellAppearance.BorderColor3DBase = .CellAppearance.BackColorDisabled
            .CellActivation = Activation.NoEdit
          Case ColumnStyles.DefaultStyle
            .CellAppearance.ResetBackColor()
            .CellAppearance.ResetBackColor2()
            .CellAppearance.ResetBackColorAlpha()
            .CellAppearance.ResetBackColorDisabled()
            .CellAppearance.ResetBackColorDisabled2()
            .CellAppearance.ResetBorderAlpha()
            .CellAppearance.ResetBorderColor()
            .CellAppearance.ResetBorderColor2()
            .CellAppearance.ResetBorderColor3DBase()
          ' Like CaptionStyle but keeps the cell borders.
          Case ColumnStyles.DisplayOnly
            .CellAppearance.BackColorDisabled = c
            .CellAppearance.BackColorDisabled2 = c
            .CellAppearance.ForeColorDisabled = SystemColors.ControlText
            .CellActivation = Activation.NoEdit
          ' The disabled text colour equals the background colour, so disabled text can't be seen.
          Case ColumnStyles.DisabledStyle
            .CellAppearance.BackColorDisabled = c
            .CellAppearance.BackColorDisabled2 = c
            .CellAppearance.ForeColorDisabled = c
        End Select
      End With
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' A key missing from the band gives index -1 and the call does nothing.
  ''' </summary>
  Sub ColumnCellActivation(ByVal ColumnKey As String, _
                           ByVal Activation As Activation, Optional ByVal BandIndex As Integer = 0)
    Dim i As Integer
    Try
      i = ColumnIndex(ColumnKey, BandIndex)
      If i >= 0 Then Me.DisplayLayout.Bands(BandIndex).Columns(i).CellActivation = Activation
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Sub ColumnCellClear(ByVal ColumnKey As String, _
      Optional ByVal ValidationCode As ValidationCodes = ValidationCodes.NoValidationCode, Optional ByVal BandIndex As Integer = 0)
    Dim gridEnum As RowEnumerator
    Dim tmpRow As UltraGridRow
    Try
      If ColumnExists(ColumnKey, BandIndex) Then
        gridEnum = CType(Me.Rows.GetEnumerator(), RowEnumerator)
        Do While gridEnum.MoveNext
          tmpRow = gridEnum.Current
          ' The enumerator may return rows of other bands; only rows of the given band are
          ' cleared. An exception on one row is passed over, and later rows are still cleared.
          If tmpRow.Band.Index = BandIndex Then
            Try
              tmpRow.Cells(ColumnKey).Value = DBNull.Value
              ValidationChange(tmpRow.Cells(ColumnKey), "", ValidationCode)
            Catch 'Invalid date could hit here
            End Try
          End If
        Loop
      End If
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Sets the activation on every column except ColumnKey. When IgnoreHidden is True only visible
  ''' columns are changed; when False, hidden ones are changed too.
  ''' </summary>
  Sub ColumnCellDeactivation(ByVal ColumnKey As String, ByVal Activation As Activation, _
                ByVal IgnoreHidden As Boolean, ByVal BandIndex As Integer)
    Dim tmpColumn As UltraGridColumn
    Try
      For Each tmpColumn In Me.DisplayLayout.Bands(BandIndex).Columns
        If Not tmpColumn.Hidden Or Not IgnoreHidden Then
          If tmpColumn.Key <> ColumnKey Then
            tmpColumn.CellActivation = Activation
          End If
        End If
      Next
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Searches band 0 only and returns the index of the first column whose caption matches
  ''' (case-insensitive), or -1. Errors are not logged.
  ''' </summary>
  Function ColumnHeaderIndex(ByVal ColumnHeading As String) As Integer
    Dim tmpColumn As UltraGridColumn
    Try
      For Each tmpColumn In Me.DisplayLayout.Bands(0).Columns
        If tmpColumn.Header.Caption = ColumnHeading Then
          Return tmpColumn.Index
        End If
      Next
      Return -1
    Catch ex As Exception
      Return -1
    End Try
  End Function

  ''' <summary>
  ''' Returns the first column in the band whose header has that visible position, or -1 when none
  ''' does or the band index is bad.
  ''' </summary>
  Function ColumnIndex(ByVal VisiblePosition As Integer, ByVal BandIndex As Integer) As Integer
    Dim tmpColumn As UltraGridColumn
    Try
      For Each tmpColumn In Me.DisplayLayout.Bands(BandIndex).Columns
        If tmpColumn.Header.VisiblePosition = VisiblePosition Then
          Return tmpColumn.Index
        End If
      Next
      Return -1
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
      Return -1
    End Try
  End Function

  Function ColumnIndex(ByVal ColumnKey As String) As Integer
    Return ColumnIndex(ColumnKey, 0)
  End Function

  ''' <summary>
  ''' An invalid band index throws inside the Try and becomes -1 without logging, which is why
  ''' callers can test only for i &gt;= 0.
  ''' </summary>
  Function ColumnIndex(ByVal ColumnKey As String, ByVal BandIndex As Integer) As Integer
    Try
      Return _
          Me.DisplayLayout.Bands(BandIndex).Columns.IndexOf(ColumnKey)
    Catch
      Return -1
    End Try
  End Function

  ''' <summary>
  ''' Pins or unpins the column header; missing columns are ignored.
  ''' </summary>
  Sub ColumnFixed(ByVal ColumnKey As String, ByVal Fixed As Boolean, _
          ByVal BandIndex As Integer)
    Try
      If ColumnExists(ColumnKey, BandIndex) Then
        Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Header.Fixed = Fixed
      End If
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Does nothing for a missing column; the format string is assigned without checking it.
  ''' </summary>
  Sub SetColumnFormat(ByVal ColumnKey As String, ByVal FormatString As String, Optional ByVal BandIndex As Integer = 0)
    Try
      If Not ColumnExists(ColumnKey, BandIndex) Then Exit Sub
      With Me.DisplayLayout.Bands(BandIndex)
        .Columns(ColumnKey).Format = FormatString
      End With
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Formats one column. FirstVisible is ByRef so that the band loop in ColumnFormat(ColumnFilters)
  ''' carries it from one column to the next.
  ''' </summary>
  Sub ColumnFormat(ByVal ColumnIndex As Integer, ByVal BandIndex As Integer, ByRef FirstVisible As Boolean)
    Try
      With Me.DisplayLayout.Bands(BandIndex).Columns(ColumnIndex)
        SharedFunctions.ColumnFormat(Me.DisplayLayout.Bands(BandIndex).Columns(ColumnIndex), Editable)
        If Not AllowUserSort Or GridStyle = GridStyles.Maintenance Then .SortIndicator = SortIndicator.Disabled
        If Not (.Hidden) Then
          ' Captions that are empty or already contain a space are left alone, and so are all
          ' captions when headers are hidden.
          If .Header.Caption > "" And Not .Header.Caption.Contains(" ") And HeadersVisible Then .Header.Caption = EVDERELStrings.FriendlyName(.Header.Caption)
          Select Case GridStyle
            Case GridStyles.DefaultStyle, GridStyles.Search
              If Not bolDontResizeColumn Then
                ' Example: with RowsToResize = 100 and 250 rows, a visible grid sizes on its
                ' visible rows and a hidden one sizes on 100 rows through the integer overload.
                ' With 80 rows, all rows in the band are measured.
                If Me.Rows.Count <= RowsToResize Then
                  .PerformAutoResize(PerformAutoSizeType.AllRowsInBand, False)
                Else
                  If Me.Visible = True Then
                    .PerformAutoResize(PerformAutoSizeType.VisibleRows, False)
                  Else
                    .PerformAutoResize(RowsToResize)
                  End If
                End If
              End If
              If HeadersVisible And bolAutoResizeHeaders Then ColumnSizeToHeader(Me.DisplayLayout.Bands(BandIndex).Columns(ColumnIndex), Font, False, AdditionalBufferCharacters)
            Case GridStyles.Maintenance
              ' Only the first visible column that reaches this point gets CaptionStyle; clearing
              ' the flag stops later columns in any band from getting it.
              If FirstVisible Then
                FirstVisible = False
                ColumnStyleSet(ColumnIndex, ColumnStyles.CaptionStyle, BandIndex)
              End If
              If True And Not bolDontResizeColumn Then
                .PerformAutoResize(PerformAutoSizeType.AllRowsInBand, HeadersVisible And bolAutoResizeHeaders)
                If HeadersVisible And bolAutoResizeHeaders Then ColumnSizeToHeader(Me.DisplayLayout.Bands(BandIndex).Columns(ColumnIndex), Font, True, AdditionalBufferCharacters)
              End If
              ' Compares the .NET type name, so only Boolean columns get BooleanStyle.
              If .DataType.Name = "Boolean" Then
                ColumnStyleSet(ColumnIndex, ColumnStyles.BooleanStyle, BandIndex)
              End If
          End Select
          ' In SelectOnly mode every visible column except the special Selected column can be
          ' activated but not edited.
          If Editable = GridEditOptions.SelectOnly AndAlso .Key <> SpecialColumnKeys.Selected.ToString Then .CellActivation = Activation.ActivateOnly
        End If
      End With
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Extra characters passed to ColumnSizeToHeader: base 4, plus 3 with filtering and 2 with
  ''' pinning. Example: both options on give 4 + 3 + 2 = 9.
  ''' </summary>
  Private Function AdditionalBufferCharacters() As Integer
    Dim i As Integer = 4
    If AllowFiltering Then i += 3
    If AllowUserPinning Then i += 2
    Return i
  End Function

  Sub ColumnFormat()
    ColumnFormat(Nothing)
  End Sub

  ''' <summary>
  ''' DontInitialize is saved in b, forced True for the pass, and restored in Finally, even after an
  ''' error.
  ''' </summary>
  Sub ColumnFormat(ByVal ColumnFilters() As NortaNix.ColumnFilter)
    Dim b As Boolean = DontInitialize
    DontInitialize = True
    Try
      Dim FirstVisible As Boolean
      Dim i, j As Integer
      FirstVisible = True
      ' Sorts only when a search view exists and has no sort expression, so a sort that is already
      ' set is kept.
      If SearchDataView IsNot Nothing Then
        If SearchDataView.Sort = "" Then SortGrid()
      End If
      ' Filters are applied before the per-column formatting and resizing below.
      ColumnFilter(ColumnFilters)
      For j = 0 To Me.DisplayLayout.Bands.Count - 1
        Me.DisplayLayout.Bands(j).ColHeadersVisible = HeadersVisible
        Me.HeaderMessage("", False)
        For i = 0 To Me.DisplayLayout.Bands(j).Columns.Count - 1
          ColumnFormat(i, j, FirstVisible)
        Next
      Next
      ' Reached only when no exception was thrown, so the flag marks a completed pass.
      bolColumnFormatExecuted = True
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    Finally
      DontInitialize = b
    End Try
  End Sub

  ''' <summary>
  ''' A Nothing array keeps the current filters. Any array, even an empty one, first clears every
  ''' band 0 filter.
  ''' </summary>
  Sub ColumnFilter(ByVal ColumnFilters() As NortaNix.ColumnFilter)
    Dim i As Integer
    Try
      If ColumnFilters Is Nothing Then Exit Sub
      Me.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
      For Each rowFilter As NortaNix.ColumnFilter In ColumnFilters
        ' Filters whose key is not in band 0 are skipped. Several filters on one key each add a
        ' condition, and the last one's LogicalOperator is the one kept.
        i = ColumnIndex(rowFilter.ColumnKey)
        If i >= 0 Then
          Me.DisplayLayout.Bands(0).ColumnFilters(i).LogicalOperator = rowFilter.LogicalOperator
          Me.DisplayLayout.Bands(0).ColumnFilters(i).FilterConditions.Add( _
              rowFilter.FilterComparison, rowFilter.FilterValue)
        End If
      Next
    Catch ex As SystemException
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Function ColumnHeader(ByVal ColumnKey As String, ByVal ColumnHeading As String) As Boolean
    Return ColumnHeader(ColumnKey, ColumnHeading, 0)
  End Function

  ''' <summary>
  ''' Returns False for a missing column or when setting the caption or resizing fails; otherwise
  ''' the column is resized to fit its new caption.
  ''' </summary>
  Function ColumnHeader(ByVal ColumnKey As String, ByVal ColumnHeading As String, _
        ByVal BandIndex As Integer) As Boolean
    If Not ColumnExists(ColumnKey, BandIndex) Then Return False
    Try
      Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Header.Caption = _
          ColumnHeading
      ColumnSizeToHeader(Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey), _
          Font, False, AdditionalBufferCharacters)
      Return True
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Same as the public overload but takes the column object and logs errors instead of returning a
  ''' result.
  ''' </summary>
  Private Sub ColumnHeader(ByVal col As UltraGridColumn, ByVal ColumnHeading As String)
    Try
      col.Header.Caption = ColumnHeading
      ColumnSizeToHeader(col, Font, False, AdditionalBufferCharacters)
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  Function ColumnHidden(ByVal ColumnKey As String) As Boolean
    Return ColumnHidden(ColumnKey, 0)
  End Function

  ''' <summary>
  ''' A column that doesn't exist, or an error, counts as hidden (True).
  ''' </summary>
  Function ColumnHidden(ByVal ColumnKey As String, ByVal BandIndex As Integer) As Boolean
    Try
      If Not ColumnExists(ColumnKey, BandIndex) Then Return True
      Return Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Hidden
    Catch
      Return True
    End Try
  End Function

  Function ColumnHide(ByVal ColumnKey As String, Optional ByVal Hide As Boolean = True) As Boolean
    Return ColumnHide(ColumnKey, Hide, 0)
  End Function

  ''' <summary>
  ''' With GodMode on, the column is always made visible, yet True is still returned because the
  ''' assignment worked.
  ''' </summary>
  Function ColumnHide(ByVal ColumnKey As String, ByVal Hide As Boolean, _
        ByVal BandIndex As Integer) As Boolean
    If Not ColumnExists(ColumnKey, BandIndex) Then Return False
    Try
      Me.DisplayLayout.Bands(BandIndex).Columns(ColumnKey).Hidden = _
          Hide And Not SystemSettings.GodMode
      Return True
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Hide = True shows only ColumnKey and hides all other columns; Hide = False does the opposite.
  ''' </summary>
  Sub ColumnHideExcluding(ByVal ColumnKey As String, ByVal Hide As Boolean, _
          ByVal BandIndex As Integer)
    Dim tmpColumn As UltraGridColumn
    Try
      For Each tmpColumn In Me.DisplayLayout.Bands(BandIndex).Columns
        If tmpColumn.Key = ColumnKey Then
          tmpColumn.Hidden = Not Hide
        Else
          tmpColumn.Hidden = Hide
        End If
      Next
    Catch ex As Exception
      LogSystemException(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
    End Try
  End Sub

  ''' <summary>
  ''' Works on band 0 only; the image is chosen by GetImage from the key and image index.
  ''' </summary>
  Function ColumnImage(ByVal ColumnKey As String, ByVal ImageIndex As Integer) As Boolean
    If Not ColumnExists(ColumnKey) Then Return False
    Try
      Me.DisplayLayout.Bands(0).Columns(ColumnKey).CellButtonAppearance.Image = _
          GetImage(ColumnKey, ImageIndex)
      Return True
    Catch
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Works on band 0 only. Returns False for a missing column or when any mask property is
  ''' rejected; properties set before the failure stay set.
  ''' </summary>
  Function ColumnMask(ByVal ColumnKey As String, ByVal MaskInput As String, _
      ByVal MaskDisplayMode As MaskMode, ByVal MaskDataMode As MaskMode, _
      ByVal MaskClipMode As MaskMode) As Boolean
    Try
      If Not ColumnExists(ColumnKey) Then Return False
      With Me.DisplayLayout.Bands(0).Columns(ColumnKey)
        .MaskInput = MaskInput
        .MaskDisplayMode = MaskDisplayMode
        .MaskDataMode = MaskDataMode
        .MaskClipMode = MaskClipMode
      End With
      Return True
    Catch
      Return False
    End Try
  End Function

#End Region


End Class
