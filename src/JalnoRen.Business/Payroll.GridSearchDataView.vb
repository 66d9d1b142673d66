' Customizes grid lookups for payroll. SearchDataView intercepts searches on the PayCodeType
' column of a grid bound to the Select procedure's table and filters the fetched rows by
' ChargeToCreditID. SearchTitle titles PayClassifications searches with the current row's
' PayClassification text. Every other case defers to the base class.
Option Compare Text
Option Strict On

Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL.EVDERELNumbers

Partial Public Class Payroll
    Inherits SasBusiness
#Region " Private Data "
#End Region
#Region " Search Values "
    Protected Overrides Function SearchDataView(ByRef suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String, ByVal strSearchProc As String, ByVal Parameters() As System.Data.SqlClient.SqlParameter) As System.Data.DataView
        If Not (suGrid1.DataView Is Nothing) Then
            With suGrid1
                Dim strProcedure As String = .DataView.Table.TableName
                ' Option Compare Text makes these comparisons case-insensitive, so TableName and
                ' ColumnKey match regardless of casing.
                If strProcedure = NameOf(SU.Procedures.Select) AndAlso ColumnKey = SU.Fields.PayCodeType.ToString Then
                    If TypeOf (.ValidationInformation) Is SU.LookUpValues.PayCodeTypes Then
                        Dim dvSearch As DataView = GetDataView(strSearchProc, Parameters)
                        ' When ValidationInformation is 1063, only rows whose ChargeToCreditID is
                        ' 1063 stay. Any other PayCodeTypes value keeps exactly the rest, so the
                        ' two cases split the same list.
                        If IntegerValue(.ValidationInformation) = 1063 Then
                            dvSearch.RowFilter = SU.Fields.ChargeToCreditID.ToString & " = " & (1063).ToString
                        Else
                            dvSearch.RowFilter = SU.Fields.ChargeToCreditID.ToString & " <> " & (1063).ToString
                        End If
                        Return dvSearch
                    End If
                End If
            End With
        End If
        Return MyBase.searchDataView(suGrid1, suGridCell, ColumnKey, strSearchProc, Parameters)
    End Function
    Friend Overrides Function SearchTitle(ByVal suGrid1 As SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As String
        Try
            With suGrid1
                If Not (.DataView Is Nothing) Then
                    Select Case .DataView.Table.TableName
                        Case SU.Tables.PayClassifications.ToString : Return suGridCell.Row.Cells(SU.Fields.PayClassification.ToString).Text & " Search"
                        Case Else
                    End Select
                End If
            End With
            Return MyBase.SearchTitle(suGrid1, suGridCell)
        Catch ex As Exception
            ' Any exception, such as a missing PayClassification cell, yields an empty title
            ' instead of propagating.
            Return ""
        End Try
    End Function
#End Region
End Class
