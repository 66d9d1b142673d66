Option Explicit On

Imports NortaNix
Imports JalnoRen.Interfaces
Imports JalnoRen.Data

''' <summary>
''' Values are read from the stored record on every property access and are not cached. A DBNull
''' column makes its conversion throw.
''' </summary>
Public Class clsRwDefaultSettings
    ' Summary: Wraps default settings for a report.
    '***MODULE LEVEL VARIABLE DECLARATIONS***
    Private mds As DataSet
    Private mdr As DataRow

    Public Sub New()
        ' Summary:
        '   Instantiates a default settings object.
        '   Loads the stored default settings and keeps the first record in mdr.
        Load()
    End Sub


    ''' <summary>
    ''' PaperWidth, PaperHeight and PaperKind are fixed at Letter, 8.5 by 11 inches, and ignore
    ''' the stored record. Change all three together so they stay consistent.
    ''' </summary>
    Public ReadOnly Property PaperWidth() As Single
        ' Summary:
        '   Gets the width of the paper.
        Get
            Return 8.5F
        End Get
    End Property
    Public ReadOnly Property PaperHeight() As Single
        ' Summary:
        '   Gets HEIGHT(portrait height) of the paper.
        Get
            Return 11.0F
        End Get
    End Property
    Public ReadOnly Property PaperKind() As System.Drawing.Printing.PaperKind
        ' Summary:
        '   Gets the traditional paper sizes ie letter, legal etc.
        Get
            PaperKind = System.Drawing.Printing.PaperKind.Letter
        End Get
    End Property
    Public ReadOnly Property PaperSource() As System.Drawing.Printing.PaperSourceKind
        ' Summary:
        '   Gets the bin from which to pull the paper.
        Get
            ' The stored value must convert to a PaperSourceKind value. Column names are the
            ' Fields member names, so renaming a member breaks the lookup.
            Return CType(mdr(Fields.PaperSource.ToString), System.Drawing.Printing.PaperSourceKind)
        End Get
    End Property
    Public ReadOnly Property Duplex() As System.Drawing.Printing.Duplex
        ' Summary:
        '   Gets whether to print one sided or two.
        Get
            Return CType(mdr(Fields.Duplex.ToString), System.Drawing.Printing.Duplex)
        End Get
    End Property
    Public ReadOnly Property Collate() As DataDynamics.ActiveReports.PageSettings.PrinterCollate
        ' Summary:
        '   Gets whether to stack copies page by page.
        Get
            Return CType(mdr(Fields.Collate.ToString), DataDynamics.ActiveReports.PageSettings.PrinterCollate)
        End Get
    End Property
    Public ReadOnly Property Orientation() As DataDynamics.ActiveReports.Document.PageOrientation
        ' Summary:
        '   Gets the page orientation - Landscape or Portrait
        Get
            Return CType(mdr(Fields.Orientation.ToString), DataDynamics.ActiveReports.Document.PageOrientation)
        End Get
    End Property
    Public ReadOnly Property MarginLeft() As Single
        ' Summary:
        '   Gets the left margin of the report.
        Get
            Return CSng(mdr(Fields.MarginLeft.ToString))
        End Get
    End Property
    Public ReadOnly Property MarginTop() As Single
        ' Summary:
        '   Gets the top margin of the report.
        Get
            Return CSng(mdr(Fields.MarginTop.ToString))
        End Get
    End Property
    Public ReadOnly Property MarginRight() As Single
        ' Summary:
        '   Gets the right margin of the report.
        Get
            Return CSng(mdr(Fields.MarginRight.ToString))
        End Get
    End Property
    Public ReadOnly Property MarginBottom() As Single
        ' Summary:
        '   Gets the botton margin of the report.
        Get
            Return CSng(mdr(Fields.MarginBottom.ToString))
        End Get
    End Property
    Public ReadOnly Property GridDisplay() As Boolean
        ' Summary:
        '   Gets whether to display the grid for the report.
        Get
            Return CBool(mdr(Fields.GridDisplay.ToString))
        End Get
    End Property
    Public ReadOnly Property LayoutMode() As DataDynamics.ActiveReports.Design.LayoutMode
        ' Summary:
        '   Gets the layout mode of the report.
        Get
            ' The stored text must match a LayoutMode member name exactly, or be a numeric
            ' string. Anything else makes Enum.Parse throw ArgumentException.
            Dim mode As String = mdr(Fields.LayoutMode.ToString).ToString
            Return CType([Enum].Parse(GetType(DataDynamics.ActiveReports.Design.LayoutMode), mode), DataDynamics.ActiveReports.Design.LayoutMode)
        End Get
    End Property
    Public ReadOnly Property GridColumns() As Integer
        ' Summary:
        '   Gets the number of columns in the grid.
        Get
            Return CInt(mdr(Fields.GridColumns.ToString))
        End Get
    End Property
    Public ReadOnly Property GridRows() As Integer
        ' Summary:
        '   Gets the number of rows in the grid.
        Get
            Return CInt(mdr(Fields.GridRows.ToString))
        End Get
    End Property
    Public ReadOnly Property AutoInsertHeading() As Boolean
        ' Summary:
        '   Gets whether to insert a header on sort or fetch.
        Get
            Return CBool(mdr(Fields.AutoInsertHeading.ToString))
        End Get
    End Property
    Public ReadOnly Property AutoInsertSubtotals() As Boolean
        ' Summary:
        '   Gets whether to insert a group or corss tabe for sort or fetch.
        Get
            Return CBool(mdr(Fields.AutoInsertSubtotals.ToString))
        End Get
    End Property

    ''' <summary>
    ''' Failures are logged and swallowed, so the constructor never throws from here. If the
    ''' load fails, mdr stays Nothing and every property that reads it fails when accessed.
    ''' </summary>
    Private Sub Load()
        ' Summary:
        '   Gets the stored default settings.
        Try
            Dim biz As IBusiness = New ReportWriter

            mds = biz.GetDataSet(NameOf(Procedures.Search))
            ' Only the first row is used and any further rows are ignored. An empty table
            ' throws here and is caught below, leaving mdr Nothing.
            mdr = mds.Tables(0).Rows(0)
        Catch objException As Exception

            'Log the exception
            ExceptionHandling.LogException(objException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub
End Class
