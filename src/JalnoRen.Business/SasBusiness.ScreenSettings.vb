' Saves and restores each form's window position and size per machine, and each splitter's
' distance as a per-user preference. It also routes ISasControls arguments to the overload for
' their concrete SasControls type for search, property setting and validation, and reads and
' updates single system field values. On save, ScreenSettings(ISasForms, Splitters) calls
' ScreenSettings(Form), which loads the stored row through ScreenSettings(String), then edits or
' inserts it and saves it. Splitters are written only if that window save succeeded or was
' skipped. Option Compare Text makes the string = comparisons in this file case-insensitive.
Option Compare Text

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports JalnoRen.Data
Imports NortaNix.SU
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable
#Region " Screen Settings "
    ''' <summary>
    ''' Loads the stored layout row for a form on the current machine. Both the form name and
    ''' Environment.MachineName go into the query, so the same form keeps a separate layout on each
    ''' machine. It returns Nothing when the connection string is empty or when an exception is
    ''' logged, so callers must check for Nothing before touching Tables(0).
    ''' </summary>
    Public Function ScreenSettings(ByVal FormName As String) As DataSet Implements IBusiness.ScreenSettings
        Try
            If NortaNix.SystemSettings.connectionString = "" Then
                Return Nothing
            End If
            ' An upper bound of 1 gives two slots, one for each parameter filled below.
            Dim sqlParameters(1) As SqlClient.SqlParameter
            sqlParameters(0) = New SqlClient.SqlParameter("@ID", FormName)
            sqlParameters(1) = New SqlClient.SqlParameter("@MachineName", System.Environment.MachineName)
            'Return a Record Set
            Return GetDataSet(Procedures.[Select].ScreenSettingsSelect.ToString, sqlParameters)
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Interface entry point for saving a form's layout. Window geometry is written only when the
    ''' form reports it moved and is not minimized, so a minimized window's coordinates never
    ''' replace the stored restored layout.
    ''' </summary>
    Public Function ScreenSettings(ByVal SasBaseForm1 As ISasForms, ByVal Splitters As Dictionary(Of String, ISuSplitter)) As NortaNix.UpdateResults Implements IBusiness.ScreenSettings
        'Save the Screen Location and size.
        Try
            If NortaNix.SystemSettings.connectionString = "" Then
                Return Nothing
            End If
            ' Starts as a success result with error 0, so an unmoved form still goes on to the
            ' splitter save.
            Dim updateResults As New NortaNix.UpdateResults(0, "")
            ' And does not short-circuit, so the cast to Form is evaluated even when FormMoved is
            ' False.
            If SasBaseForm1.FormMoved And (CType(SasBaseForm1, Form)).WindowState <> FormWindowState.Minimized Then
                ' The nested call repeats the empty-connection check, but it cannot return Nothing
                ' here because the same check above has already returned.
                updateResults = ScreenSettings(SasBaseForm1.WindowsForm)
            End If
            ' A non-zero error from the window save skips the splitters and returns that error. A
            ' Nothing Splitters dictionary just means there are no splitters to save.
            If updateResults.ErrorNumber = 0 AndAlso Splitters IsNot Nothing Then
                updateResults = ScreenSplittersSave(SasBaseForm1.FormKey, Splitters)
            End If
            Return updateResults
        Catch exp As Exception
            Return SystemExceptionMessage(exp)
        End Try
    End Function
    ''' <summary>
    ''' Does a read-modify-write of the single settings row for this form and machine. If the lookup
    ''' returns no rows, a new row keyed by form name and machine name is built; otherwise row 0 is
    ''' edited in place. Either way the window state and bounds are copied in and the whole dataset
    ''' is passed to suScreenSettingsSave.
    ''' </summary>
    Public Function ScreenSettings(ByVal WindowsForm1 As Windows.Forms.Form) As NortaNix.UpdateResults
        Try
            If NortaNix.SystemSettings.connectionString = "" Then
                Return Nothing
            End If
            With WindowsForm1
                Dim ds As DataSet = ScreenSettings(.Name)
                If ds IsNot Nothing Then
                    Dim row As DataRow
                    If ds.Tables(0).Rows.Count = 0 Then
                        row = ds.Tables(0).NewRow
                        row(Fields.FormName.ToString) = .Name
                        row(Fields.MachineName.ToString) = System.Environment.MachineName
                    Else
                        row = ds.Tables(0).Rows(0)
                    End If
                    ' The FormLocation column holds the WindowState value (Normal or Maximized
                    ' here), not a screen position; position goes in FormTop and FormLeft.
                    row(Fields.FormLocation.ToString) = .WindowState
                    row(Fields.FormTop.ToString) = .Top
                    row(Fields.FormLeft.ToString) = .Left
                    row(Fields.FormHeight.ToString) = .Height
                    row(Fields.FormWidth.ToString) = .Width
                    ' NewRow does not attach the row to the table, so the count is still 0 for a
                    ' new row. The row is added only after every field is set, and an existing row
                    ' is never added twice.
                    If ds.Tables(0).Rows.Count = 0 Then
                        ds.Tables(0).Rows.Add(row)
                    End If
                    Return suScreenSettingsSave(ds)
                Else
                    ' A Nothing dataset means the lookup failed or logged an exception, so it is
                    ' reported as validation result 999 "Connection Error" instead of throwing.
                    Return New NortaNix.UpdateResults(999, "Connection Error", NortaNix.Results.ValidationMessage)
                End If
            End With
        Catch exp As Exception
            Return SystemExceptionMessage(exp)
        End Try
    End Function
    ''' <summary>
    ''' Writes one UserPreferenceUpdate per moved splitter, keyed by the current user, the form key
    ''' and the dictionary key as the preference code, with the splitter distance as the value. It
    ''' stops at the first non-zero error: splitters already written stay saved and later ones are
    ''' not attempted. If the dictionary is empty or no splitter moved, the freshly constructed
    ''' result is returned unchanged.
    ''' </summary>
    Private Function ScreenSplittersSave(ByVal FormKey As Integer, ByVal Splitters As Dictionary(Of String, ISuSplitter)) As NortaNix.UpdateResults
        Dim updateResults As New NortaNix.UpdateResults
        Try
            For Each splitter In Splitters
                If splitter.Value.SplitterHasMoved Then
                    ' Parameter names are built as "@" plus the Fields enum name, for example
                    ' "@FormKey", so they must match the stored procedure's parameter names
                    ' exactly.
                    updateResults = ExecuteStoredProcedure(Procedures.Update.UserPreferenceUpdate.ToString,
                                                 New SqlClient.SqlParameter("@" & Fields.UserKey.ToString, NortaNix.SystemSettings.CurrentUserKey),
                                                 New SqlClient.SqlParameter("@" & Fields.FormKey.ToString, FormKey),
                                                 New SqlClient.SqlParameter("@" & Fields.UserPreferenceCode.ToString, splitter.Key),
                                                 New SqlClient.SqlParameter("@" & Fields.UserPreferenceValue.ToString, splitter.Value.GetSplitterDistance))
                    If updateResults.ErrorNumber <> 0 Then
                        Return updateResults
                    End If
                End If
            Next
        Catch exp As Exception
            Return SystemExceptionMessage(exp)
        End Try
        Return updateResults
    End Function

#End Region

#Region " Search "

    ''' <summary>
    ''' Only SuGrid is handled. Any other control yields Nothing rather than an empty filter array.
    ''' </summary>
    Private Function SearchColumnFilters(ByRef GridControl As ISasControls, ByRef suGridCell As UltraGridCell, ByVal ColumnKey As String) As NortaNix.ColumnFilter() Implements IBusiness.SearchColumnFilters
        If TypeOf GridControl Is SuGrid Then
            Return SearchColumnFilters(DirectCast(GridControl, SuGrid), suGridCell, ColumnKey)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' The SuGrid test comes before the SuControlParent test, so a control matching both takes the
    ''' data-control path.
    ''' </summary>
    Public Function SearchColumnFilters1(ByVal SasControl As ISasControls, ByVal IgnoreSaved As Boolean) As NortaNix.ColumnFilter() Implements IBusiness.SearchColumnFilters
        If TypeOf SasControl Is SuGrid Then
            Dim dataControl = DirectCast(SasControl, SuDataControl)
            Return SearchColumnFilters(dataControl, IgnoreSaved)
        ElseIf TypeOf SasControl Is SuControlParent Then
            Dim parentControl = DirectCast(SasControl, SuControlParent)
            Return SearchColumnFilters(parentControl, IgnoreSaved)
        Else
            Return Nothing
        End If
    End Function
    Public Function SearchDataView1(ByVal Control As ISasControls, ByVal ColumnKey As String, ByVal FullSearch As Boolean) As DataView Implements IBusiness.SearchDataView
        If TypeOf Control Is SuGrid Then
            ' Passing no cell and an empty parent column key makes the grid overload search by
            ' ColumnKey alone.
            Return SearchDataView(DirectCast(Control, SuGrid), Nothing, ColumnKey, "", FullSearch)
        ElseIf TypeOf Control Is SuControlParent Then
            Dim parentControl = DirectCast(Control, SuControlParent)
            Return SearchDataView(parentControl, ColumnKey, FullSearch)
        Else
            Return Nothing
        End If
    End Function
    Public Function SearchDataView(ByVal GridControl As ISasControls, ByVal suGridCell As UltraGridCell, ByVal ColumnKey As String, ByVal FullSearch As Boolean) As DataView Implements IBusiness.SearchDataView
        If TypeOf GridControl Is SuGrid Then
            Return SearchDataView(DirectCast(GridControl, SuGrid), suGridCell, ColumnKey, "", FullSearch)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' The prefered Search Data view
    ''' </summary>
    ''' <param name="Control"></param>
    ''' <param name="ColumnKey"></param>
    ''' <param name="ParentColumnKey"></param>
    ''' <param name="FullSearch"></param>
    ''' <returns></returns>
    Public Function SearchDataView3(ByVal Control As ISasControls, ByVal ColumnKey As String, ByVal ParentColumnKey As String, ByVal FullSearch As Boolean) As DataView Implements IBusiness.SearchDataView
        ' ParentColumnKey reaches only the grid path; the SuControlParent overload is called
        ' without it.
        If TypeOf Control Is SuGrid Then
            Return SearchDataView(DirectCast(Control, SuGrid), Nothing, ColumnKey, ParentColumnKey, FullSearch)
        ElseIf TypeOf Control Is SuControlParent Then
            Dim control1 = DirectCast(Control, SuControlParent)
            Return SearchDataView(control1, ColumnKey, FullSearch)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' There is no Else branch, so a non-grid control falls off the end and returns the default
    ''' SearchSelection value. ReturnedDataRow is left as the caller passed it.
    ''' </summary>
    Private Function SearchScreen(ByVal objGrid As ISasControls, ByVal GridCell As UltraGridCell, ByRef ReturnedDataRow As System.Data.DataRow) As NortaNix.SearchSelection Implements IBusiness.SearchScreen
        If TypeOf objGrid Is SuGrid Then
            Return SearchScreen(DirectCast(objGrid, SuGrid), GridCell, ReturnedDataRow)
        End If
    End Function

    ''' <summary>
    ''' Same dispatch as above, but it also passes SearchDataView ByRef so the grid overload can
    ''' hand back the view it used.
    ''' </summary>
    Private Function SearchScreen(ByVal objGrid As ISasControls, ByVal GridCell As UltraGridCell, ByRef SearchDataView As DataView, ByRef ReturnedDataRow As System.Data.DataRow) As NortaNix.SearchSelection Implements IBusiness.SearchScreen
        If TypeOf objGrid Is SuGrid Then
            Return SearchScreen(DirectCast(objGrid, SuGrid), GridCell, SearchDataView, ReturnedDataRow)
        End If
    End Function

    ''' <summary>
    ''' Only SuControlParent is handled. For any other type the default SearchSelection is returned
    ''' and both ByRef arguments are left untouched.
    ''' </summary>
    Private Function SearchScreen(ByVal controlObject As ISasControls, ByRef SearchDataView As DataView, ByRef ReturnedDataRow As System.Data.DataRow) As NortaNix.SearchSelection Implements IBusiness.SearchScreen
        If TypeOf controlObject Is SuControlParent Then
            Return SearchScreen(DirectCast(controlObject, SuControlParent), SearchDataView, ReturnedDataRow)
        End If
    End Function
#End Region

    ''' <summary>
    ''' Only SuComboEntry controls get properties from the UltraCombo; every other control type is
    ''' silently ignored.
    ''' </summary>
    Public Sub SetControlProperties(ByVal controlObject As ISasControls, ByVal UltraCombo As Infragistics.Win.UltraWinGrid.UltraCombo) Implements IBusiness.SetControlProperties
        If TypeOf controlObject Is SuComboEntry Then
            SetControlProperties(DirectCast(controlObject, SuComboEntry), UltraCombo)
        End If
    End Sub
    Public Sub SetControlProperties(ByVal controlObject As ISasControls, ByVal dr As DataRow) Implements IBusiness.SetControlProperties
        If TypeOf controlObject Is SuControlParent Then
            SetControlProperties(DirectCast(controlObject, SuControlParent), dr)
        End If
    End Sub
    ''' <summary>
    ''' The type tests run top to bottom and the first match wins, so if a listed type derives from
    ''' one tested earlier, its own branch is never reached. Exceptions are logged, not rethrown, so
    ''' a failed setup leaves the control partly configured.
    ''' </summary>
    Public Sub SetControlProperties(ByVal controlObject As ISasControls) Implements IBusiness.SetControlProperties
        Try
            If TypeOf controlObject Is SuControlParent Then
                SetControlProperties(DirectCast(controlObject, SuControlParent))
            ElseIf TypeOf controlObject Is SuCheckBox Then
                SetControlProperties(DirectCast(controlObject, SuCheckBox))
            ElseIf TypeOf controlObject Is SuDataControl Then
                SetControlProperties(DirectCast(controlObject, SuDataControl))
            ElseIf TypeOf controlObject Is SuGrid Then
                SetControlProperties(DirectCast(controlObject, SuGrid))
            ElseIf TypeOf controlObject Is suGridDropDown Then
                SetControlProperties(DirectCast(controlObject, suGridDropDown))
            ElseIf TypeOf controlObject Is SuRadioGroup Then
                SetControlProperties(DirectCast(controlObject, SuRadioGroup))
            End If
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' For each FontTable row, a SectionName equal to HeaderSectionName takes its font and text
    ''' colour from the header control; every other row takes them from the detail control. Under
    ''' Option Compare Text, "HEADER" matches a HeaderSectionName of "Header". Both controls are
    ''' cast to SuControlParent before the loop, so a different control type throws before any row
    ''' changes and is only logged.
    ''' </summary>
    Public Sub SetDefaultFonts(ByRef EditDataSet As DataSet, ByVal HeaderSectionName As String, ByVal HeaderFontControl As ISasControls, ByVal DetailFontControl As ISasControls) Implements IBusiness.SetDefaultFonts
        Try
            Dim dtFontTable = EditDataSet.Tables(Tables.FontTable.ToString)
            Dim fromControl = DirectCast(HeaderFontControl, SuControlParent)
            Dim toControl = DirectCast(DetailFontControl, SuControlParent)
            ' Rows are edited in place in the caller's table, so the changes are visible to the
            ' caller without replacing EditDataSet.
            For row = 0 To dtFontTable.Rows.Count - 1
                Dim dr = dtFontTable.Rows(row)
                Dim fNewFont As Font
                ' A DBNull SectionName makes this CType throw. The loop then stops, and earlier
                ' rows keep their new values while later rows keep their old ones.
                If CType(dr(Fields.SectionName.ToString), String) = HeaderSectionName Then
                    fNewFont = fromControl.TextBoxFontGet
                    ' Colour is stored as a packed ARGB integer, so it round-trips through
                    ' Color.FromArgb.
                    dr(Fields.TextColor.ToString) = fromControl.TextBoxForeColor.ToArgb
                Else
                    fNewFont = toControl.TextBoxFontGet
                    dr(Fields.TextColor.ToString) = toControl.TextBoxForeColor.ToArgb
                End If
                dr(Fields.FontName.ToString) = fNewFont.Name
                dr(Fields.FontSize.ToString) = fNewFont.Size
                dr(Fields.FontBold.ToString) = fNewFont.Bold
                dr(Fields.FontItalic.ToString) = fNewFont.Italic
                dr(Fields.FontUnderline.ToString) = fNewFont.Underline
                dr(Fields.FontStrikeout.ToString) = fNewFont.Strikeout
            Next
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Public Sub SetGridRow1(ByVal objGrid As ISasControls, ByVal GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow) Implements IBusiness.SetGridRow
        Try
            If TypeOf objGrid Is SuGrid Then
                ' PreSetGridRow runs before SetGridRow, on the same grid and row.
                PreSetGridRow(DirectCast(objGrid, SuGrid), GridRow)
                SetGridRow(DirectCast(objGrid, SuGrid), GridRow)
            End If
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#Region " System Data Table "

    ''' <summary>
    ''' Returns the SystemFieldValue of the first row as text. It returns an empty string when there
    ''' is no dataset or no rows. A dataset with no tables makes Tables(0) throw, which is logged
    ''' and also ends in an empty string.
    ''' </summary>
    Public Function SystemDataRead(ByVal SystemFieldName As String, ByVal ModuleLkUpKey As NortaNix.SU.LookUpValues.Modules) As String Implements IBusiness.SystemDataRead
        Try
            Dim ds = SystemDataDataset(SystemFieldName, ModuleLkUpKey)
            If ds Is Nothing OrElse ds.Tables Is Nothing OrElse ds.Tables(0).Rows.Count = 0 _
                    Then
                Return ""
            Else
                Return ds.Tables(0).Rows(0)(Fields.SystemFieldValue.ToString).ToString
            End If
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' Filters the caller's view in place, so the RowFilter stays set on dvSystem after this
    ''' returns. The name sits inside single quotes in the filter expression.
    ''' </summary>
    Protected Function SystemDataValue(ByVal dvSystem As DataView, ByVal SystemFieldName As String) As String
        dvSystem.RowFilter = Fields.SystemFieldname.ToString & "='" & SystemFieldName & "'"
        Return EVDEREL.EVDERELStrings.StringValue(dvSystem, Fields.SystemFieldValue.ToString)
    End Function
    ''' <summary>
    ''' Expects the lookup to return at least one row and overwrites the value in the first row
    ''' only; no row is ever inserted. A Nothing dataset or a missing row throws, is logged, and
    ''' comes back as error -11 carrying the exception message.
    ''' </summary>
    Public Function SystemDataUpdate(ByVal SystemFieldName As String, ByVal ModuleLookUpKey As NortaNix.SU.LookUpValues.Modules, ByVal SystemFieldValue As String) As NortaNix.UpdateResults Implements IBusiness.SystemDataUpdate
        Try
            Dim updateresults As NortaNix.UpdateResults
            updateresults = New NortaNix.UpdateResults(0, "")
            Dim ds = SystemDataDataset(SystemFieldName, ModuleLookUpKey)
            ds.Tables(0).Rows(0)(Fields.SystemFieldValue.ToString) = SystemFieldValue
            Return suSystemFieldValuesSave(ds)
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Dim updateresults As NortaNix.UpdateResults
            updateresults = New NortaNix.UpdateResults(-11, exp.Message)
            Return updateresults
        End Try
    End Function
#End Region

#Region " Validation "
    ''' <summary>
    ''' Picks the ValidateControl overload for the concrete control type, and unlisted types count
    ''' as valid. If an exception is logged, the function ends without a Return and so yields False,
    ''' the Boolean default.
    ''' </summary>
    Public Overridable Function ValidateData(ByVal objEntry As ISasControls) As Boolean Implements IBusiness.ValidateData
        Try
            If TypeOf objEntry Is SuControlParent Then
                Return ValidateControl(DirectCast(objEntry, SuControlParent))
            ElseIf TypeOf objEntry Is SuCheckBox Then
                Return ValidateControl(DirectCast(objEntry, SuCheckBox))
            ElseIf TypeOf objEntry Is suCheckGroup Then
                Return ValidateControl(DirectCast(objEntry, suCheckGroup))
            ElseIf TypeOf objEntry Is SuRadioGroup Then
                Return ValidateControl(DirectCast(objEntry, SuRadioGroup))
            ElseIf TypeOf objEntry Is SuRadioButton Then
                Return ValidateControl(DirectCast(objEntry, SuRadioButton))
            ElseIf TypeOf objEntry Is SuGrid Then
                Return ValidateControl(DirectCast(objEntry, SuGrid))
            ElseIf TypeOf objEntry Is SuSpread Then
                Return ValidateControl(DirectCast(objEntry, SuSpread))
            Else
                Return True
            End If
        Catch exp As Exception
            LogSystemException(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function
    ''' <summary>
    ''' Only grids validate a single cell; every other control is treated as valid.
    ''' </summary>
    Public Overridable Function ValidateData(ByVal objGrid As ISasControls, ByVal GridCell As UltraGridCell) As Boolean Implements IBusiness.ValidateData
        If TypeOf objGrid Is SuGrid Then
            Return ValidateControl(DirectCast(objGrid, SuGrid), GridCell)
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Validates a grid's error event through the grid overload; non-grid controls pass as valid.
    ''' </summary>
    Public Function ValidateData2(ByVal GridControl As ISasControls, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) As Boolean Implements IBusiness.ValidateData
        If TypeOf GridControl Is SuGrid Then
            Return ValidateControl(DirectCast(GridControl, SuGrid), e)
        Else
            Return True
        End If
    End Function

#End Region
#Region " Initialize Tables "
    ''' <summary>
    ''' For a non-grid control this returns a one-element array holding an empty string rather than
    ''' Nothing, so callers can always read element 0.
    ''' </summary>
    Public Overridable Function ValidationColumn(ByVal objGrid As ISasControls, ByVal GridCell As UltraGridCell) As String() Implements IBusiness.ValidationColumn
        If TypeOf objGrid Is SuGrid Then
            Return ValidationColumn(DirectCast(objGrid, SuGrid), GridCell)
        Else
            Dim sValidationColumn(0) As String
            sValidationColumn(0) = ""
            Return sValidationColumn
        End If
    End Function
    ''' <summary>
    ''' Gives code in the same assembly the connection string from the shared system settings.
    ''' </summary>
    Friend Function ConnectionString() As String
        Return NortaNix.SystemSettings.connectionString
    End Function

#End Region

#Region " IDisposable Support "
    ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' After the first call disposedValue is set, so later calls skip the block. The flag is
        ' set even when disposing is False.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose, IBusiness.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Dispose has already done the cleanup, so the finalizer is suppressed.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
