' Turns trailing zeros of an account code into nines and reads a structure segment's length and
' name from a filtered view.
Option Compare Text
Imports System.Data.SqlClient
Imports EVDEREL
Imports System.Windows.Forms
Imports FarPoint.Excel
Imports JalnoRen.EnumHelper

Partial Public Class GeneralLedger
    Inherits SasBusiness
    Private Function ARGet9s(ByVal Code As String, ByRef Pass As Integer) As String
        Try
            Dim Such As Integer = 0
            Pass = 0
            Code = Code.Trim
            If Code <> "" Then
                ' The loop counts down from the full length, so the first match is the longest run
                ' of trailing zeros; "1200" gives Such 2 and returns "1299" with Pass 2, and "000"
                ' returns "999".
                If Code.EndsWith("0") Then
                    For LCV As Integer = Code.Length To 1 Step -1
                        If Code.EndsWith("".PadRight(LCV, "0"c)) Then
                            Such = LCV
                            Exit For
                        End If
                    Next
                    Pass = Such
                    Code = Code.Substring(0, Code.Length - Such).PadRight(Code.Length, "9"c)
                End If
            End If
        Catch ex As Exception
            ' After a failure, the code is returned as trimmed so far.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Code
    End Function
    Private Sub GetStructurePartLength(ByVal dvSTSS As DataView, ByVal StructureTypeDescription As String, _
    ByVal StructureSegmentDescription As String, ByRef PartLength As Integer, ByRef PartName As String)
        ' The filter stays on the caller's view after return.
        dvSTSS.RowFilter = SU.Fields.STSS_StructureTypeDescription.ToString & "='" & StructureTypeDescription & "' And " & SU.Fields.STSS_StructureSegmentDescription.ToString & "='" & StructureSegmentDescription & "'"
        ' With no matching row, PartLength and PartName keep the caller's values.
        If dvSTSS.Count > 0 Then
            PartLength = EVDERELNumbers.IntegerValue(dvSTSS, SU.Fields.STSS_SegmentLength.ToString)
            PartName = StructureSegmentDescription.Replace(" ", "")
        End If
    End Sub
End Class
