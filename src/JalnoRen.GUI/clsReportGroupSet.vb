' Value structures for report grouping: a group set's section index range and count, and one group
' header's section, index and display strings.
Imports DataDynamics.ActiveReports

Public Structure clsGroupSet

    Public GroupSet As Integer
    Public SectionIndexStart As Integer
    Public SectionIndexEnd As Integer
    Public Count As Integer
End Structure

Public Structure clsGroupHeader
    Public GroupSet As Integer
    Public ReportSelection As Integer
    ''' <summary>
    ''' This is a reference type, so copies of this structure share the same section object.
    ''' </summary>
    Public GroupHeader As GroupHeader
    Public SectionIndex As Integer
    Public Name As String
    Public NumericDisplay As String
End Structure
