' Renumbers one requisition or a range of them so that they begin at a corrected starting number.
' Whenever any of the three input boxes validates, CorrectEndingRequisition works out the
' corrected ending number by shifting the corrected start by the size of the original range.
' Execute runs that step again before validating and saving. A single requisition is saved through
' a dataset round trip, and a range goes to a stored procedure as prefix and number parts. Option
' Compare Text makes the string equality tests below case-insensitive.
Option Compare Text

#Region "Option Strict On"

Option Strict On

#End Region

Imports NortaNix
Imports NortaNix.SystemSettings
Imports NortaNix.SasGlobal
Imports EVDEREL.EVDERELStrings
Imports NortaNix.SU

Public Class frmApRequisitionRenumber

#Region "Designer Area"

    Private Sub frmApRequisitionRenumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If we are in design mode, just get out
        If Me.DesignMode Then Exit Sub
        'This form is a maint form. This routine wil find and attach textbox entry fields, etc, to the SasBusiness object behind this form.
        Call SetBusinessLayer(panInner)
        ' Links the starting and ending range boxes to each other in both directions through
        ' ValidationInformation.
        txtEndingRequisitionNumber.ValidationInformation = txtRequisitionNumber
        txtRequisitionNumber.ValidationInformation = txtEndingRequisitionNumber
    End Sub

#End Region

#Region "Form Handlers"

    ''' <summary>
    ''' Always returns False, whatever the form's state.
    ''' </summary>
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

#End Region

#Region "Core Area"

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ' Clears the derived corrected ending number when a new record begins, so a value from an
        ' earlier range is not left showing.
        txtCorrectEndingRequisitionNumber.TextBoxText = ""
    End Sub

    Protected Overrides Sub Execute()
        Try
            ' Recomputed first so that the invalid flags it may set on the corrected start box are
            ' current when DataValidate runs.
            Call CorrectEndingRequisition()
            If dcMainDataControl.DataValidate Then
                'It is ok to save
                Call FormBusy(True, "Renumbering requisition(s)...", False)
                Dim results As UpdateResults
                ' Equal start and end means a single requisition. Rows(0) below needs the select
                ' to return a row, or the exception is logged by the Catch.
                If txtRequisitionNumber.TextBoxText = txtEndingRequisitionNumber.TextBoxText Then
                    Dim dsStarting As DataSet = mBusLayer.GetDataSet(SU.Procedures.[Select].ApRequisitionRenumber.ToString, "@ID", txtRequisitionNumber.TextBoxText)
                    dsStarting.Tables(0).Rows(0)(SU.Fields.CorrectStartingRequisitionNumber.ToString) = txtCorrectStartingRequisitionNumber.TextBoxText
                    results = mBusLayer.SaveDataset(SU.Procedures.[Select].ApRequisitionRenumber.ToString, dsStarting)
                Else
                    ' p(6) gives seven slots, indexes 0 to 6. The ending number is passed whole,
                    ' while both starting numbers are split into prefix and number.
                    Dim p(6) As System.Data.SqlClient.SqlParameter
                    p(0) = New System.Data.SqlClient.SqlParameter("@NumberType", "R")
                    p(1) = New System.Data.SqlClient.SqlParameter("@StartingPrefix", NonIntegerPart(txtRequisitionNumber.TextBoxText))
                    p(2) = New System.Data.SqlClient.SqlParameter("@StartingNumber", IntegerPart(txtRequisitionNumber.TextBoxText))
                    p(3) = New System.Data.SqlClient.SqlParameter("@EndingNumber", txtEndingRequisitionNumber.TextBoxText)
                    p(4) = New System.Data.SqlClient.SqlParameter("@CorrectStartingPrefix", NonIntegerPart(txtCorrectStartingRequisitionNumber.TextBoxText))
                    p(5) = New System.Data.SqlClient.SqlParameter("@CorrectStartingNumber", IntegerPart(txtCorrectStartingRequisitionNumber.TextBoxText))
                    p(6) = New System.Data.SqlClient.SqlParameter("@CurrentUserKey", CurrentUserKey)
                    results = mBusLayer.ExecuteStoredProcedure(SU.Procedures.Process.ApRenumber.ToString, p)
                End If
                If results.ErrorNumber = 0 Then
                    ' On success the form is reset for new entry, and the search views are dropped
                    ' because the numbers they held have just changed.
                    Call dcMainDataControl.DataNew()
                    dcMainDataControl.SearchDataView = Nothing
                    txtRequisitionNumber.SearchDataView = Nothing
                    txtEndingRequisitionNumber.SearchDataView = Nothing
                End If
                Call SaveDone(results, "Requisitions have been renumbered successfully.", "Error renumbering requisitions.")
            End If
        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even when validation failed and FormBusy(True) was never called.
            Call FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' One handler for all three boxes, so the corrected ending number follows any change to an
    ''' input.
    ''' </summary>
    Private Sub TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCorrectStartingRequisitionNumber.TextBoxValidated, txtRequisitionNumber.TextBoxValidated, txtEndingRequisitionNumber.TextBoxValidated
        Call CorrectEndingRequisition()
    End Sub

    Private Sub CorrectEndingRequisition()
        Try
            ' All three boxes must be valid, or the derived value is cleared at the Else.
            If txtRequisitionNumber.ValidCode = SasControls.ValidationCodes.Valid And txtEndingRequisitionNumber.ValidCode = SasControls.ValidationCodes.Valid And _
                    txtCorrectStartingRequisitionNumber.ValidCode = SasControls.ValidationCodes.Valid Then
                'if identical then just set
                If txtRequisitionNumber.TextBoxText = txtEndingRequisitionNumber.TextBoxText Then
                    txtCorrectEndingRequisitionNumber.TextBoxText = txtCorrectStartingRequisitionNumber.TextBoxText
                    Return
                End If
                ' If the number parts of start and end are 10 and 15, the offset i is 5.
                Dim i As Long = CLng(IntegerPart(txtEndingRequisitionNumber.TextBoxText)) - CLng(IntegerPart(txtRequisitionNumber.TextBoxText))
                Dim nipart As String, ipart As String
                nipart = NonIntegerPart(txtCorrectStartingRequisitionNumber.TextBoxText)
                ipart = IntegerPart(txtCorrectStartingRequisitionNumber.TextBoxText)
                If ipart = "" Then
                    txtCorrectStartingRequisitionNumber.ValidationChange("There must be a numeric portion.", "", SasControls.ValidationCodes.Invalid, True)
                Else
                    ' Adds the offset and left-pads to the original digit width: "0100" plus 5
                    ' gives "0105". If "99" plus 5 gives "104", the result grows and the length
                    ' test below flags it.
                    ipart = PadLeft((CLng(ipart) + i).ToString, ipart.Length, "0"c)
                    txtCorrectEndingRequisitionNumber.NewData(nipart & ipart, SasControls.ValidationCodes.Valid)
                    If (nipart & ipart).Length <> txtCorrectStartingRequisitionNumber.TextBoxText.Length Then
                        txtCorrectStartingRequisitionNumber.ValidationChange("Cannot match ending requisition length.", "", SasControls.ValidationCodes.Invalid, True)
                    End If
                End If
            Else
                txtCorrectEndingRequisitionNumber.TextBoxText = ""
            End If
        Catch ex As Exception
            ' Errors are logged, not rethrown, so the derived box may keep its old value.
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
