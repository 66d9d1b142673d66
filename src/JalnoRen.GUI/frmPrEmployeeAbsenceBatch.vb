Imports JalnoRen.SasControls
Imports JalnoRen.EvderelBaseWinFormControls
Public Class frmPrEmployeeAbsenceBatch

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Protected Overrides Sub FormClosedProcess()
        ' A modal batch form never opens the absence entry screen.
        If Modal Then Exit Sub
        ' Opens entries only for a saved, non-new batch whose close was not cancelled.
        If Not (dcMainDataControl.EditDataRow Is Nothing) And Not dcMainDataControl.DataIsNew And Not FormCanceled Then
            Dim frm As New frmPrEmployeeAbsence
            frm.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
            frm.Show()
        End If
    End Sub

End Class
