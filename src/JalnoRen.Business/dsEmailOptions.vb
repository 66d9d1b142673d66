''' <summary>
''' The recipients of an e-mail run: address, display name, the file to attach and the result of sending.
''' </summary>
Partial Public Class dsEmailOptions
    Inherits DataSet

    Public Sub New()
        DataSetName = "dsEmailOptions"
        Tables.Add(New RecipientsDataTable)
    End Sub

    Public ReadOnly Property Recipients() As RecipientsDataTable
        Get
            Return CType(Tables("Recipients"), RecipientsDataTable)
        End Get
    End Property

    Public Enum TableNames
        Recipients
    End Enum

    Public Enum Fields
        AttachmentPath
        DisplayName
        EmailAddress
        Results
    End Enum

    ''' <summary>
    ''' Values go to AddRow in the column order set by the RecipientsDataTable constructor:
    ''' AttachmentPath, DisplayName, EmailAddress, Results. All four are strings, so swapped
    ''' arguments still compile but land in the wrong columns.
    ''' </summary>
    Public Function RecipientsAddRow(ByVal AttachmentPath As String, ByVal DisplayName As String, ByVal EmailAddress As String, ByVal Results As String) As RecipientsRow
        Return Recipients.AddRow(AttachmentPath, DisplayName, EmailAddress, Results)
    End Function

    Public Class RecipientsDataTable
        Inherits TypedTable(Of RecipientsRow)

        Public Sub New()
            ' After the table name, the base constructor takes the columns as name and type pairs.
            ' The names here must match the text that Recipients and the row properties look up.
            MyBase.New("Recipients", "AttachmentPath", GetType(String), "DisplayName", GetType(String), "EmailAddress", GetType(String), "Results", GetType(String))
        End Sub
    End Class

    Public Class RecipientsRow
        Inherits TypedRow

        ''' <summary>
        ''' Friend, so rows are built by their table through a DataRowBuilder and not created by
        ''' callers.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property AttachmentPath() As String
            Get
                Return GetValue(Of String)("AttachmentPath")
            End Get
            Set(ByVal Value As String)
                SetValue("AttachmentPath", Value)
            End Set
        End Property

        Public Property DisplayName() As String
            Get
                Return GetValue(Of String)("DisplayName")
            End Get
            Set(ByVal Value As String)
                SetValue("DisplayName", Value)
            End Set
        End Property

        Public Property EmailAddress() As String
            Get
                Return GetValue(Of String)("EmailAddress")
            End Get
            Set(ByVal Value As String)
                SetValue("EmailAddress", Value)
            End Set
        End Property

        ''' <summary>
        ''' Results is a plain string column, separate from the address and attachment of the same
        ''' recipient row.
        ''' </summary>
        Public Property Results() As String
            Get
                Return GetValue(Of String)("Results")
            End Get
            Set(ByVal Value As String)
                SetValue("Results", Value)
            End Set
        End Property

    End Class
End Class
