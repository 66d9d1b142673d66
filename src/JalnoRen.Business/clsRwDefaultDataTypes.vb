Imports JalnoRen.Interfaces
Imports System.Data
Imports NortaNix

''' <summary>
''' Loads the default data types once, in the constructor, and answers every lookup from the first
''' table of that DataSet.
''' </summary>
Public Class clsRwDefaultDataTypes
    Private mdsDefaultDataTypes As DataSet

    Public Sub New()
        Load()
    End Sub

    <CLSCompliant(False)> _
    Default Public ReadOnly Property Item(ByVal vDataType As SU.RWDataTypes) As clsRwDefaultDataType
        Get
            Dim dvw As New DataView

            dvw.Table = mdsDefaultDataTypes.Tables(0)
            ' Filters on the enum's name, so a vDataType of Char gives DataType = 'Char'. Only the
            ' first matching row is wrapped, and no match returns Nothing.
            dvw.RowFilter = SU.Fields.DataType.ToString & " = '" & vDataType.ToString & "'"
            If dvw.Count() = 0 Then
                Return Nothing
            End If

            Dim cRwDefaultDataType As New clsRwDefaultDataType(dvw(0).Row)
            Return cRwDefaultDataType
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            If mdsDefaultDataTypes Is Nothing Then
                Return 0
            End If
            Return mdsDefaultDataTypes.Tables(0).Rows.Count
        End Get
    End Property

    Private Sub Load()
        Try
            Dim business As IBusiness

            business = New ReportWriter
            mdsDefaultDataTypes = business.GetDataSet(SU.Procedures.Search.RwDefaultDataTypes.ToString)
        Catch ex As Exception
            ' Load failures are only logged and leave the DataSet as Nothing, which Count reports
            ' as 0.
            ExceptionHandling.LogException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
