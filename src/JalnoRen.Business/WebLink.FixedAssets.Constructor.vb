' Constructs the FixedAssets web link by passing the user key, source IP, database path and
' application password unchanged to the WebLink base constructor.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports EVDEREL
Imports JalnoRen.Data
Imports SasBaseClasses
Imports NortaNix.SystemSettings
Imports NortaNix.SystemConstants


Partial Public Class WebLink
    Inherits SasBusiness


    Partial Public Class FixedAssets
        Inherits WebLink

        Public Sub New(ByVal UserKey As Integer, ByVal SourceIP As String, ByVal DatabasePath As String, ByVal AppUserPassword As String)
            MyBase.New(UserKey, SourceIP, DatabasePath, AppUserPassword)
        End Sub

    End Class


End Class
'End JalnoRen.Business
