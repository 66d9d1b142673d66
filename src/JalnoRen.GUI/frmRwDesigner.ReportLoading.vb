' Loads a report into the ActiveReports designer form and keeps Ctrl+Z keystrokes from reaching
' its controls while it is open. PreFilterMessage inspects key-down messages before any control
' sees them. ShowDlg shows the form, then either creates a report through the settings path or
' loads an existing one by key. It applies the default grid settings, binds the report to the
' designer, explorer and property grid, and finally clears the dirty flags. ReportKey and
' ViewGroupKey should be set before ShowDlg, which reads their backing fields.
Imports DataDynamics.ActiveReports.Design
Imports JalnoRen.Business
Imports JalnoRen.SasControls

Partial Public Class frmRwDesigner
    Inherits SasBaseClasses.SasBaseForm
    Implements IMessageFilter

#Region " Windows Form Designer generated code "

#End Region

    Public Function PreFilterMessage(ByRef msg As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage
        ' Masking with Keys.KeyCode keeps only the virtual-key bits of WParam, so Z compares equal
        ' to Keys.Z; modifier state is read separately from Control.ModifierKeys.
        Dim key As Keys = CType(msg.WParam.ToInt32() And CInt(Keys.KeyCode), Keys)
        If WM_KEYDOWN = msg.Msg OrElse WM_SYSKEYDOWN = msg.Msg _
            Then

            Dim wantUndo As Boolean = True
            ' True for Ctrl+Z even if Shift or Alt is also held, since only the Control bit is
            ' tested.
            If wantUndo = (Keys.Z = key AndAlso (Control.ModifierKeys And Keys.Control) = Keys.Control) Then

                ' Exit Function returns the default False, so under GodMode the keystroke passes
                ' on normally.
                If NortaNix.SystemSettings.GodMode Then
                    Exit Function
                End If
                Console.WriteLine("CTRL-Z")
                ' Returning True consumes the message, so no control receives the Ctrl+Z.
                Return True
            End If
        End If
        Return False
    End Function

    Private WithEvents _cboFontName As Infragistics.Win.UltraWinToolbars.FontListTool
    Private WithEvents _cboFontSize As Infragistics.Win.UltraWinToolbars.ComboBoxTool
    Private WithEvents _cboZoom As Infragistics.Win.UltraWinToolbars.ComboBoxTool

    Friend WriteOnly Property ReportKey() As Integer
        Set(ByVal Value As Integer)
            _ReportKey = Value
        End Set
    End Property
    Friend WriteOnly Property ViewGroupKey() As Integer
        Set(ByVal Value As Integer)
            _ViewGroupKey = Value
        End Set
    End Property
    Friend WriteOnly Property PurchaseOrderFormat() As Boolean
        Set(ByVal Value As Boolean)
            _PurchaseOrderFormat = Value
        End Set
    End Property




    Private Sub ShowDlg(ByVal FormDataIsLoaded As Boolean)

        Dim bolCleanupAndCloseForm As Boolean = False
        Dim AlteredEmbeddedImageLinks As Boolean = False

        ' Showing the form and pumping messages first lets it paint before the slower load, and
        ' the wait cursor then appears over it.
        Try
            Me.Show()
            Application.DoEvents()
            CursorState(True)

            FormIsClosing = False


            ' A key of -1 means there is no saved report yet, so the settings dialog must create
            ' one or the form closes; Exit Sub still runs the Finally block, which does the
            ' closing.
            If _ReportKey = -1 Then
                If Not MenuFile_ReportSettings(_ViewGroupKey) Then
                    MessageBox.Show("Could not save the report.", "Save Failed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    bolCleanupAndCloseForm = True
                    Exit Sub
                End If
                Menu_Maintenance(ToolsMaintenance.CategoriesScreens.ToString)
            Else
                _Report = New clsRwReport(_ReportKey)
            End If
            _DefaultSettings = New clsRwDefaultSettings
            _SectionFonts = New clsRwDefaultSectionFonts
            _DataTypes = New clsRwDefaultDataTypes
            UpdateFormCaption()
            ardMain.DrawGrid = _DefaultSettings.GridDisplay
            ardMain.GridX = _DefaultSettings.GridRows
            ardMain.GridY = _DefaultSettings.GridColumns
            ardMain.LayoutMode = _DefaultSettings.LayoutMode
            _btViewGrid.Checked = ardMain.DrawGrid

            'The default behavior is to automatically bind controls that contain
            'fields to their appropriate DataSource and ValueMember
            DisplayToDesigner(_Report.ActiveReport, True)


            'Initialize the report explorer to display the report
            arReportExplorer.Report = ardMain.Report
            ardMain.Selection.Select(ardMain.Report)
            'Initialize the property grid
            arPropertyGrid.SelectedObject = WrapperClass(ardMain.Selection(0))
            LoadAndDisplayViewGroupDetails()
            MenuViewAdjustFieldNames()
            UpdateSystemAndSpecialFields()
            ' Records whether image paths were rewritten, so the Finally block can leave the
            ' designer dirty.
            AlteredEmbeddedImageLinks = AlterFileNamesToEmbeddedImages()


        Catch exp As Exception
            ' Load errors are logged rather than raised, and the Finally block then closes the
            ' form.
            bolCleanupAndCloseForm = True
            LogError(exp, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Clearing both dirty flags keeps the load itself from counting as an edit; only
            ' rewritten embedded image links leave the designer marked dirty.
            ardMain.IsDirty = False
            ardMain.Report.IsDirty = False
            If AlteredEmbeddedImageLinks Then ardMain.IsDirty = True
            CursorState(False)
            ' Stored even when loading failed.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
            If bolCleanupAndCloseForm Then
                FormClose(False)
            End If
        End Try

    End Sub

End Class
