' Edits the default printer, section font, data format and grid settings, each on its own tab. On
' load, each tab is bound to a business layer under its tab key, and the printer tab becomes the
' main data group. Once data loading is signalled, lookup views for collate, duplex, paper source
' and orientation are filled from a report designer's printer settings before the data find runs.
' Browse buttons in the font and data type grids open dialogs, and accepted results are written
' into the row and committed with RowUpdate. Option Compare Text makes string comparisons in this
' file, including the tab key cases, case-insensitive.
Option Compare Text

Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business
Imports System.Reflection

Public Class frmRwDefaultSettings
  Private Sub frmRwSettingsBaseForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Skipping setup in design mode keeps the forms designer from running business-layer binding
    ' while the form is being edited.
    If DesignMode Then
      Exit Sub
    End If
    SetBusinessLayer(tabPrinterSettings, tabPrinterSettings.Tab.Key)
    SetBusinessLayer(tabSectionFonts, tabSectionFonts.Tab.Key)
    SetBusinessLayer(tabDataFormats, tabDataFormats.Tab.Key)
    SetBusinessLayer(tabGridSettings, tabGridSettings.Tab.Key)

    ' DataGroup starts equal to MainDataGroup, so the first data operations act on the printer
    ' settings group.
    dcMainDataControl.MainDataGroup = tabPrinterSettings.Tab.Key
    dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
    TopControl = txtCollate
  End Sub
  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    Try
      ' The designer is created only to reach its printer's paper sizes and sources, which
      ' FillTables uses to build the lookup tables.
      Dim Designer As New DataDynamics.ActiveReports.Design.Designer
      Dim PaperSizes As System.Drawing.Printing.PrinterSettings.PaperSizeCollection = Designer.Report.Document.Printer.PrinterSettings.PaperSizes
      Dim PaperSources As System.Drawing.Printing.PrinterSettings.PaperSourceCollection = Designer.Report.Document.Printer.PrinterSettings.PaperSources
      Dim PrinterData As New dsPrinterSettings
      Dim OrientationView As DataView

      PrinterData.FillTables(PrinterData, PaperSizes, PaperSources)
      txtCollate.SearchDataView = PrinterData.Collate.DefaultView
      txtDuplex.SearchDataView = PrinterData.Duplex.DefaultView
      txtPaperSource.SearchDataView = PrinterData.PaperSource.DefaultView
      OrientationView = PrinterData.Orientation.DefaultView
      ' Only the orientation lookup is sorted, by its Orientation column; the other three keep
      ' their table order.
      OrientationView.Sort = "Orientation"
      txtOrientation.SearchDataView = OrientationView

      ' DataFind runs only after all four lookup views have been assigned.
      dcMainDataControl.DataFind()
    Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod.Name, "")
    Finally
      ' The flag is set in Finally, so it is recorded even when lookup setup threw and was only
      ' logged.
      bolFormDataIsLoaded = FormDataIsLoaded
    End Try
  End Sub
#Region " SelectedTabChanged "
  Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs)
    MyBase.SelectedTabChanged(sender, e)

    ' Each grid's columns are auto-sized when its tab is selected.
    Select Case e.Tab.Key
      Case tabDataFormats.Tab.Key
        grdDefaultDataTypes.ColumnsAutoResize()
      Case tabSectionFonts.Tab.Key
        grdDefaultSectionFonts.ColumnsAutoResize()
    End Select

  End Sub
#End Region
#Region " grdDefaultSectionFonts_ButtonClicked "
  Private Sub grdDefaultSectionFonts_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdDefaultSectionFonts.ButtonClicked
    Dim theFont As Font
    Dim strSectionKey As String
    Try
      ' Only a Browse press on an actual row opens the font dialog; other button operations fall
      ' through.
      If e.Operation = ButtonPressed.Browse And e.Row Is Nothing = False Then
        strSectionKey = CStr(e.Row.Cells(Fields.GridFontSections.ToString).Text)
        ' The colour is stored as an ARGB integer, and FromArgb reverses the ToArgb used when
        ' saving it back.
        dlgFonts.Color = System.Drawing.Color.FromArgb(CType(e.Row.Cells(Fields.GridFontColor.ToString).Value, Integer))
        theFont = EVDEREL.EVDERELMisc.FontCreate(CType(e.Row.Cells(Fields.GridFontBold.ToString).Value, Boolean), CType(e.Row.Cells(Fields.GridFontItalic.ToString).Value, Boolean), CType(e.Row.Cells(Fields.GridFontUnderline.ToString).Value, Boolean), CType(e.Row.Cells(Fields.GridFontStrikeout.ToString).Value, Boolean), CStr(e.Row.Cells(Fields.GridFontName.ToString).Text), CSng(e.Row.Cells(Fields.GridFontSizeInPoints.ToString).Value))
        dlgFonts.Font = theFont

        If dlgFonts.ShowDialog = Windows.Forms.DialogResult.OK Then
          ' The appearance is looked up by the row's section text, so that section's preview style
          ' in the grid changes along with the stored values.
          With grdDefaultSectionFonts.DisplayLayout.Appearances(strSectionKey).FontData
            .Name = dlgFonts.Font.Name
            .Bold = SharedFunctions.InfragisticsBoolean(dlgFonts.Font.Bold)
            .Italic = SharedFunctions.InfragisticsBoolean(dlgFonts.Font.Italic)
            .Underline = SharedFunctions.InfragisticsBoolean(dlgFonts.Font.Underline)
            .StrikeOut = SharedFunctions.InfragisticsBoolean(dlgFonts.Font.Strikeout)
            .SizeInPoints = dlgFonts.Font.SizeInPoints
          End With
          grdDefaultSectionFonts.DisplayLayout.Appearances(strSectionKey).ForeColor = dlgFonts.Color

          ' The cells mirror the appearance change so that RowUpdate persists the same font and
          ' colour the grid now shows.
          e.Row.Cells(Fields.GridFontName.ToString).Value = dlgFonts.Font.Name
          e.Row.Cells(Fields.GridFontBold.ToString).Value = dlgFonts.Font.Bold
          e.Row.Cells(Fields.GridFontItalic.ToString).Value = dlgFonts.Font.Italic
          e.Row.Cells(Fields.GridFontUnderline.ToString).Value = dlgFonts.Font.Underline
          e.Row.Cells(Fields.GridFontStrikeout.ToString).Value = dlgFonts.Font.Strikeout
          e.Row.Cells(Fields.GridFontSizeInPoints.ToString).Value = dlgFonts.Font.SizeInPoints
          e.Row.Cells(Fields.GridFontColor.ToString).Value = dlgFonts.Color.ToArgb()
          grdDefaultSectionFonts.RowUpdate(e.Row)
        End If
      End If
    Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub
#End Region
#Region " grdDefaultDataTypes_ButtonClicked "
  Private Sub grdDefaultDataTypes_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdDefaultDataTypes.ButtonClicked
    Try
      If e.Operation = ButtonPressed.Browse And e.Row Is Nothing = False Then
        Using frmRwFormats As New JalnoRen.Business.frmRwFormats

        ' The dialog is seeded with the cell's current format text and the row's data type and
        ' category keys.
        frmRwFormats.UserFormat = e.Cell.Text
        frmRwFormats.DataType = CStr(e.Row.Cells(Fields.DataTypeLkUpKey.ToString).Text)
        frmRwFormats.DataTypeCategory = CStr(e.Row.Cells(Fields.DataTypeCategoryLkUpKey.ToString).Text)
        frmRwFormats.ShowDialog()

        ' A cancelled dialog leaves the cell unchanged, and the row is not updated.
        If frmRwFormats.Canceled = False Then
          e.Cell.Value = frmRwFormats.UserFormat
          grdDefaultDataTypes.RowUpdate(e.Row)
        End If
        End Using
      End If
    Catch ex As Exception
      LogError(ex, MethodBase.GetCurrentMethod.Name, "")
    End Try

  End Sub
#End Region
End Class
