Imports JalnoRen.Interfaces
Imports System.Data
Imports DataDynamics.ActiveReports
Imports NortaNix

''' <summary>
''' Holds the default section fonts, either fetched from ReportWriter or taken from a DataSet the
''' caller already has.
''' </summary>
Public Class clsRwDefaultSectionFonts
    Private mdsDefaultSectionFonts As DataSet

    Public Sub New()
        Load()
    End Sub

    Public Sub New(ByVal dsSectionFonts As DataSet)
        Load(dsSectionFonts)
    End Sub

    Default Public ReadOnly Property Item(ByVal i As SectionType) As clsRwDefaultSectionFont
        Get
            ' The SectionType value is used directly as the row index into the first table, so
            ' rows must be stored in the enum's numeric order. A value past the last row throws.
            Dim cRwDefaultSectionFont As New clsRwDefaultSectionFont(mdsDefaultSectionFonts.Tables(0).Rows(i))
            Return cRwDefaultSectionFont
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            If mdsDefaultSectionFonts Is Nothing Then
                Return 0
            End If
            Return mdsDefaultSectionFonts.Tables(0).Rows.Count
        End Get
    End Property

    Private Sub Load(Optional ByVal dsSectionFonts As DataSet = Nothing)
        Try
            If dsSectionFonts Is Nothing Then
                Dim business As IBusiness

                business = New ReportWriter
                mdsDefaultSectionFonts = business.GetDataSet(SU.Procedures.Search.RwDefaultSectionFonts.ToString)
            Else
                ' A supplied DataSet is kept as given, and nothing is fetched.
                mdsDefaultSectionFonts = dsSectionFonts
            End If
        Catch ex As Exception
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
