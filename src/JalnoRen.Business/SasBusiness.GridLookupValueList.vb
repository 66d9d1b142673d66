' Works out which lookup column a grid cell really refers to, and attaches drop-down value lists
' from the database to grid columns. For the generic mods column, the key is taken from the row's
' text-field-name cell, falling back to its bus_bol_corp_name cell when that is empty or cmbx.
' Option Compare Text makes these string comparisons case-insensitive.
Option Compare Text
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Resources

Imports JalnoRen.Data
Imports SasControls = JalnoRen.SasControls
Imports SuCollections = JalnoRen.SasControls.Collections

Imports NortaNix.SU
Imports SU = NortaNix.SU
Imports JalnoRen.Interfaces
Imports JalnoRen.SasCustomAttributes

Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabs
Imports Infragistics.Win.UltraWinStatusBar

Partial Public Class SasBusiness
    Implements IBusiness, IDisposable

#Region "Form Functions"

    Protected Function CellColumnKey(ByVal suGridCell As UltraGridCell) As String
        CellColumnKey = suGridCell.Column.Key
        If CellColumnKey = SU.Fields.mods.ToString Then
            CellColumnKey = suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text
            ' Example: a mods cell whose row text field is "" yields the row's bus_bol_corp_name
            ' text.
            If CellColumnKey = "" Or CellColumnKey = SU.Fields.cmbx.ToString Then
                CellColumnKey = suGridCell.Row.Cells(SU.Fields.bus_bol_corp_name.ToString).Text
            End If
        End If
    End Function

#End Region

#Region " Lookup Value List "

    Friend Sub GridLookupValueList(ByRef suGrid1 As SasControls.SuGrid, ByVal LookUpListDescription As LookUpValues.LookUpListDescriptions, ByVal ColumnKey As SU.Fields, ByVal IsOptional As Boolean)
        ' Uses usr_security_level as the key field and usr_security_group as the display field.
        GridLookupValueList(suGrid1, LookUpListDescription, ColumnKey, IsOptional, Fields.usr_security_level, Fields.usr_security_group)
    End Sub
    Friend Sub GridLookupValueList(ByRef suGrid1 As SasControls.SuGrid, ByVal LookUpListDescription As LookUpValues.LookUpListDescriptions, ByVal ColumnKey As SU.Fields, ByVal IsOptional As Boolean, _
                                   ByVal KeyField As SU.Fields, ByVal DisplayField As SU.Fields)
        Try
            Dim dv As New DataView
            dv = GetDataView(NameOf(Procedures.Search), "@Description", LookUpListDescription.ToString)
            ' An empty search result leaves the column without a drop-down.
            If dv.Count > 0 Then
                dv.Sort = DisplayField.ToString
                ' IsOptional is inverted before being passed, and the rows are sorted by the
                ' display field.
                Dim col As SasControls.suGridDropDown = suGrid1.DropDownList(0, ColumnKey.ToString, KeyField.ToString, DisplayField.ToString, "", DisplayField.ToString, EVDEREL.EVDERELStrings.FriendlyName(LookUpListDescription.ToString), SasControls.EditTypes.Combo, 0, Not IsOptional, dv, False, "")
            End If
        Catch ex As Exception
            ' Errors are logged, not rethrown, so callers cannot tell that the column got no list.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Lookup Procedure"

    Protected Sub LookupProcedureKeys(ByVal suGridCell As UltraGridCell, ByVal e As ErrorEventArgs, ByRef strRef As String, ByRef strColKey As String)
        ' strRef keeps the caller's value unless the error carries an invalid value.
        If (e IsNot Nothing) AndAlso (e.DataErrorInfo.InvalidValue IsNot Nothing) Then
            strRef = e.DataErrorInfo.InvalidValue.ToString
        End If
        ' Resolves the caller's key by the same rule as CellColumnKey, but it is compared against
        ' Fields rather than SU.Fields.
        If strColKey = Fields.mods.ToString Then
            strColKey = suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text
            If strColKey = vbNullString Or strColKey = Fields.cmbx.ToString Then
                strColKey = suGridCell.Row.Cells(SU.Fields.bus_bol_corp_name.ToString).Text
            End If
        End If
    End Sub

#End Region

End Class
