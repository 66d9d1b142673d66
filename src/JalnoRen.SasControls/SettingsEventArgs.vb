' Carries column filter and sort arrays plus a saved flag to handlers; the arrays are stored by
' reference, so element changes made by a handler are visible to the caller.
Option Strict On
Option Explicit On

Imports NortaNix

Public Class SettingsEventArgs
    Inherits System.EventArgs

    Public ColumnFilters As ColumnFilter()
    Public ColumnSorts As ColumnSort()
    Public SettingsSaved As Boolean
    Public Cancel As Boolean = False

    Public Sub New(ByVal ColumnFilters As ColumnFilter(), _
                        ByVal ColumnSorts As ColumnSort(), _
                                ByVal SearchSettingsSaved As Boolean)
        Me.SettingsSaved = SearchSettingsSaved
        Me.ColumnFilters = ColumnFilters
        Me.ColumnSorts = ColumnSorts
    End Sub

End Class
