' Fills typed lookup tables for printer settings (collate, duplex, orientation, paper size, paper
' source and report type) with rows that pair a stored value with a display description. Each fill
' method builds a row with NewRow, sets its columns and hands it to AddRow. AddRow adds the row to
' the table and quietly drops any row that raises a ConstraintException, so the rest of the fill
' goes on. Any other exception inside a fill method is logged under that method's name, and the
' rows after the failure are not added. The collate, duplex and paper source lists each begin with
' a "Printer Default" row, whose values are 0, -1 and 0 respectively.
Partial Class dsPrinterSettings
    Public Const PRINTER_DEFAULT As String = "Printer Default"

   
    Partial Class OrientationDataTable


    End Class

    Partial Class DuplexDataTable

    End Class

    Partial Class CollateDataTable

    End Class

    Partial Class PaperSizeDataTable

    End Class

    Partial Class PaperSourceDataTable

    End Class

    Partial Class ReportTypeDataTable

    End Class

    ''' <summary>
    ''' Numbered 0 to 13 in declaration order; most value columns are followed directly by their
    ''' description column, while PaperWidth and PaperHeight sit between PaperName and PaperSource.
    ''' </summary>
    Public Enum Fields As Integer
        CollateSetting = 0
        CollateDescription = 1
        Duplex = 2
        DuplexDescription = 3
        Orientation = 4
        OrientationDescription = 5
        PaperKind = 6
        PaperName = 7
        PaperWidth = 8
        PaperHeight = 9
        PaperSource = 10
        PaperSourceName = 11
        ReportType = 12
        ReportTypeDescription = 13
    End Enum


    ''' <summary>
    ''' Lists five of the tables and has no entry for report types.
    ''' </summary>
    Public Enum TableNames As Integer
        Collate = 0
        Duplex = 1
        Orientation = 2
        PaperSize = 3
        PaperSource = 4
    End Enum

    Private Sub ReportTypeFill(ByVal dt As ReportTypeDataTable)
        Try
            Dim dr As ReportTypeRow

            dr = dt.NewRow
            ' ToString on an enum gives the member name, so the stored value is the letter itself
            ' rather than its integer.
            dr.ReportType = NortaNix.SU.RWReportTypes.S.ToString
            dr.ReportTypeDescription = "Select"
            Me.AddRow(dt, dr)

            dr = dt.NewRow
            dr.ReportType = NortaNix.SU.RWReportTypes.C.ToString
            dr.ReportTypeDescription = "Crosstab"
            Me.AddRow(dt, dr)

            dr = dt.NewRow
            dr.ReportType = NortaNix.SU.RWReportTypes.G.ToString
            dr.ReportTypeDescription = "Group By"
            Me.AddRow(dt, dr)

        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub CollateDataTableFill(ByVal dt As dsPrinterSettings.CollateDataTable)
        Try
            Dim dr As CollateRow

            dr = dt.NewRow
            ' The integer settings run 0, 1 and 2, with 0 as the printer-default choice.
            dr.CollateSetting = 0
            dr.CollateDescription = PRINTER_DEFAULT
            Me.AddRow(dt, dr)

            dr = dt.NewRow
            dr.CollateSetting = 1
            ' The description for setting 1 is the enum member name "Collate", not a hand-written
            ' label like the other two rows.
            dr.CollateDescription = DataDynamics.ActiveReports.PageSettings.PrinterCollate.Collate.ToString
            Me.AddRow(dt, dr)

            dr = dt.NewRow
            dr.CollateSetting = 2
            dr.CollateDescription = "Don't Collate"
            Me.AddRow(dt, dr)

        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub DuplexDataTableFill(ByVal dt As dsPrinterSettings.DuplexDataTable)
        Try
            Dim dr As dsPrinterSettings.DuplexRow

            dr = dt.NewRow
            ' -1 is the value of System.Drawing.Printing.Duplex.Default, so this row stands for
            ' letting the printer decide.
            dr.Duplex = -1
            dr.DuplexDescription = PRINTER_DEFAULT
            Me.AddRow(dt, dr)

            dr = dt.NewRow
            dr.Duplex = System.Drawing.Printing.Duplex.Horizontal
            dr.DuplexDescription = System.Drawing.Printing.Duplex.Horizontal.ToString
            Me.AddRow(dt, dr)

            dr = dt.NewRow
            dr.Duplex = System.Drawing.Printing.Duplex.Simplex
            dr.DuplexDescription = System.Drawing.Printing.Duplex.Simplex.ToString
            Me.AddRow(dt, dr)

            dr = dt.NewRow
            dr.Duplex = System.Drawing.Printing.Duplex.Vertical
            dr.DuplexDescription = System.Drawing.Printing.Duplex.Vertical.ToString
            Me.AddRow(dt, dr)

        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub OrientationDataTableFill(ByVal dt As dsPrinterSettings.OrientationDataTable)
        Try
            Dim dr As OrientationRow

            dr = dt.NewRow
            ' GetHashCode on an Integer-based enum returns its underlying value, so the column
            ' gets the numeric orientation code.
            dr.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait.GetHashCode
            dr.OrientationDescription = DataDynamics.ActiveReports.Document.PageOrientation.Portrait.ToString
            Me.AddRow(dt, dr)

            dr = dt.NewRow
            dr.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape.GetHashCode
            dr.OrientationDescription = DataDynamics.ActiveReports.Document.PageOrientation.Landscape.ToString
            Me.AddRow(dt, dr)

        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds no default row, only one row per size the printer reports, in the collection's order.
    ''' </summary>
    Private Sub PaperSizeFill(ByVal dt As dsPrinterSettings.PaperSizeDataTable, ByVal oPaperSizes As System.Drawing.Printing.PrinterSettings.PaperSizeCollection)
        Dim oPaperSize As System.Drawing.Printing.PaperSize
        Dim dr As PaperSizeRow
        Dim X As Integer

        Try
            For X = 0 To oPaperSizes.Count - 1
                oPaperSize = oPaperSizes(X)
                dr = dt.NewRow
                dr.PaperKind = oPaperSize.Kind
                dr.PaperName = oPaperSize.PaperName
                ' PaperSize measures in hundredths of an inch and VB's "/" divides without
                ' truncating, so a Letter size of 850 x 1100 becomes 8.5 x 11 inches.
                dr.PaperWidth = oPaperSize.Width / 100
                dr.PaperHeight = oPaperSize.Height / 100
                ' The loop index keeps the printer's own order available for sorting after rows
                ' are filtered or re-sorted.
                dr.SortKey = X
                Me.AddRow(dt, dr)
            Next

        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub PaperSourceFill(ByVal dt As dsPrinterSettings.PaperSourceDataTable, ByVal oPaperSources As System.Drawing.Printing.PrinterSettings.PaperSourceCollection)
        Dim oPaperSource As System.Drawing.Printing.PaperSource
        Dim dr As PaperSourceRow
        Dim X As Integer

        Try
            dr = dt.NewRow
            ' The default entry uses 0, and the real sources that follow are keyed by RawKind, the
            ' driver's numeric source code.
            dr.PaperSource = 0
            dr.PaperSourceName = PRINTER_DEFAULT
            Me.AddRow(dt, dr)

            For X = 0 To oPaperSources.Count - 1
                oPaperSource = oPaperSources(X)
                dr = dt.NewRow
                dr.PaperSource = oPaperSource.RawKind
                dr.PaperSourceName = oPaperSource.SourceName
                Me.AddRow(dt, dr)
            Next

        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shared by every fill method so that each row is added through the same error handling.
    ''' </summary>
    Private Sub AddRow(ByVal dt As System.Data.DataTable, ByVal dr As System.Data.DataRow)
        Try
            ' A ConstraintException is caught and ignored, so a row that breaks a table constraint
            ' is skipped without any log entry, while other failures are logged.
            dt.Rows.Add(dr)
        Catch ex As ConstraintException
        Catch ex As Exception
            NortaNix.ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
