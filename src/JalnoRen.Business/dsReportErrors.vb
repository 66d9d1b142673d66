''' <summary>
''' Problems found in a report-writer layout: the section and control, and what is wrong.
''' </summary>
Partial Public Class dsReportErrors
    Inherits DataSet

    ''' <summary>
    ''' The constructor adds the one table, so ReportErrors can be used as soon as the data set
    ''' exists.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsReportErrors"
        Tables.Add(New ReportErrorsDataTable)
    End Sub

    Public ReadOnly Property ReportErrors() As ReportErrorsDataTable
        Get
            Return CType(Tables("ReportErrors"), ReportErrorsDataTable)
        End Get
    End Property

    Public Enum TableNames
        ReportErrors
    End Enum

    Public Enum Fields
        SectionName
        ControlName
        ErrorMessage
    End Enum

    ''' <summary>
    ''' The values go in the column order SectionName, ControlName, ErrorMessage. All three are
    ''' strings, so swapped arguments still compile but fill the wrong columns.
    ''' </summary>
    Public Function ReportErrorsAddRow(ByVal SectionName As String, ByVal ControlName As String, ByVal ErrorMessage As String) As ReportErrorsRow
        Return ReportErrors.AddRow(SectionName, ControlName, ErrorMessage)
    End Function

    Public Class ReportErrorsDataTable
        Inherits TypedTable(Of ReportErrorsRow)

        Public Sub New()
            ' The column names given here are the ones the two column properties below and the row
            ' properties look up.
            MyBase.New("ReportErrors", "SectionName", GetType(String), "ControlName", GetType(String), "ErrorMessage", GetType(String))
        End Sub

        ''' <summary>
        ''' This returns the same DataColumn object as Columns("SectionName"), for code that needs
        ''' the column itself rather than its name. ErrorMessage has no such property.
        ''' </summary>
        Public ReadOnly Property SectionNameColumn() As DataColumn
            Get
                Return Columns("SectionName")
            End Get
        End Property

        ''' <summary>
        ''' This gives ControlName the same direct access to its column, found by name on each call.
        ''' </summary>
        Public ReadOnly Property ControlNameColumn() As DataColumn
            Get
                Return Columns("ControlName")
            End Get
        End Property
    End Class

    Public Class ReportErrorsRow
        Inherits TypedRow

        ''' <summary>
        ''' Rows are created by the table, as in the other typed rows.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property SectionName() As String
            Get
                Return GetValue(Of String)("SectionName")
            End Get
            Set(ByVal Value As String)
                SetValue("SectionName", Value)
            End Set
        End Property

        Public Property ControlName() As String
            Get
                Return GetValue(Of String)("ControlName")
            End Get
            Set(ByVal Value As String)
                SetValue("ControlName", Value)
            End Set
        End Property

        ''' <summary>
        ''' ErrorMessage holds the text of the problem for the section and control named in the same
        ''' row.
        ''' </summary>
        Public Property ErrorMessage() As String
            Get
                Return GetValue(Of String)("ErrorMessage")
            End Get
            Set(ByVal Value As String)
                SetValue("ErrorMessage", Value)
            End Set
        End Property

    End Class
End Class
