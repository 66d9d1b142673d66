' Sets up the batch window for reversing GAAP beginning-balance entries. The title comes from the
' batch row's journal entry description, and batch editing opens a GAAP beginning-balance batch
' form.
Option Strict On
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Reflection.MethodBase
Imports JalnoRen.GUI.AppInstance
Imports JalnoRen.Interfaces
Imports NortaNix.GlobalDataTypes
Imports NortaNix.GlobalProcedures
Imports NortaNix.SU
Imports NortaNix.SystemSettings
Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports JalnoRen.SasControls
Imports System.Runtime.InteropServices
Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmGlGaapBeginningBalances

#Region "Overrides"
    Protected Overrides Sub BatchText()
        Me.Text = "Reversing GAAP Beginning Balance Entries - " & _
                  BatchDataRow.Item(SU.Fields.JournalEntryDescription.ToString).ToString
    End Sub

    Protected Overrides Function EntryType() As SU.LookUpValues.EntryTypes
        Return SU.LookUpValues.EntryTypes.GaapBeginningBalance
    End Function

    Protected Overrides Sub BatchEdit()
        ' Each call passes a newly created batch form to the inherited BatchEdit overload.
        BatchEdit(New frmGlGaapBeginningBalancesBatch)
    End Sub
#End Region

End Class
