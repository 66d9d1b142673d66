' Renumbers purchase orders: the user gives an existing starting and ending number and a corrected
' starting number, and the corrected ending number is derived from them. That derived value is
' recomputed whenever any of the three number fields validates, and again at the start of Execute.
' Execute then either rewrites one purchase order row directly or hands the whole range to a
' stored procedure. Option Compare Text makes the string equality checks between numbers
' case-insensitive.
Option Compare Text

Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL.EVDERELStrings
Imports JalnoRen.SasControls
Imports System.Reflection.MethodBase

<CLSCompliant(False)> _
Partial Public Class frmApPoRenumber
    Inherits frmApMaint

    Private Sub frmApPoRenumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips business-layer setup when the form is hosted in the designer.
        If DesignMode Then Exit Sub

        SetBusinessLayer(panInner)

        'Assign reciprocal validation information to allow
        'cross-validation of the starting and ending numbers
        txtEndingPurchaseOrderNumber.ValidationInformation = txtPurchaseOrderNumber
        txtPurchaseOrderNumber.ValidationInformation = txtEndingPurchaseOrderNumber

    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        ' The derived ending number is only rewritten by CorrectEndingPurchaseOrder, so a new
        ' entry must clear it explicitly.
        txtCorrectEndingPurchaseOrderNumber.TextBoxText = ""
    End Sub

    Protected Overrides Sub Execute()
        Try

            ' Recomputing first lets a length mismatch mark the corrected starting number invalid,
            ' so DataValidate below rejects it before anything is saved.
            CorrectEndingPurchaseOrder()
            If dcMainDataControl.DataValidate Then
                FormBusy(True, "Renumbering purchase order(s)...", False)

                Dim res As UpdateResults
                ' Equal start and end means a single order: its row is loaded by number, its
                ' number field is overwritten with the corrected start, and it is saved, with no
                ' stored procedure involved.
                If txtPurchaseOrderNumber.TextBoxText = txtEndingPurchaseOrderNumber.TextBoxText Then
                    Dim ds As DataSet = mBusLayer.GetDataSet(Procedures.Select.ApPurchaseOrder.ToString, "@ID", txtPurchaseOrderNumber.TextBoxText)
                    ds.Tables(0).Rows(0).Item(Fields.tracc_purchase_order_number.ToString) = txtCorrectStartingPurchaseOrderNumber.TextBoxText
                    res = mBusLayer.SaveDataset(Procedures.Select.ApPurchaseOrder.ToString, ds)
                Else
                    ' Prefix and integer part are sent separately for both starting numbers, but
                    ' the ending number is sent whole.
                    Dim sqlParams() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@NumberType", "P"), _
                    New SqlClient.SqlParameter("@StartingPrefix", NonIntegerPart(txtPurchaseOrderNumber.TextBoxText)), _
                    New SqlClient.SqlParameter("@StartingNumber", IntegerPart(txtPurchaseOrderNumber.TextBoxText)), _
                    New SqlClient.SqlParameter("@EndingNumber", txtEndingPurchaseOrderNumber.TextBoxText), _
                    New SqlClient.SqlParameter("@CorrectStartingPrefix", NonIntegerPart(txtCorrectStartingPurchaseOrderNumber.TextBoxText)), _
                    New SqlClient.SqlParameter("@CorrectStartingNumber", IntegerPart(txtCorrectStartingPurchaseOrderNumber.TextBoxText)), _
                    New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    res = mBusLayer.ExecuteStoredProcedure(Procedures.Process.ApPoRenumber.ToString, sqlParams)
                End If

                ' Only a successful run resets the form and drops the search views; on error the
                ' entries stay for correction, and SaveDone reports either outcome.
                If res.ErrorNumber = 0 Then
                    dcMainDataControl.DataNew()
                    dcMainDataControl.SearchDataView = Nothing
                    txtPurchaseOrderNumber.SearchDataView = Nothing
                    txtEndingPurchaseOrderNumber.SearchDataView = Nothing
                End If
                SaveDone(res, "Purchase orders have been renumbered successfully.", "Error renumbering purchase orders.")
            End If
        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        Finally
            ' Runs on every path, including failed validation and exceptions, so the busy state is
            ' always cleared.
            FormBusy(False)
        End Try

    End Sub

    Private Sub TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtEndingPurchaseOrderNumber.TextBoxValidated, txtPurchaseOrderNumber.TextBoxValidated, txtCorrectStartingPurchaseOrderNumber.TextBoxValidated
        ' Any of the three number fields validating keeps the derived ending number current.
        CorrectEndingPurchaseOrder()
    End Sub

    Private Sub CorrectEndingPurchaseOrder()

        Try
            ' All three fields must be Valid; otherwise the derived ending number is blanked in
            ' the Else branch.
            If txtPurchaseOrderNumber.ValidCode = ValidationCodes.Valid And txtEndingPurchaseOrderNumber.ValidCode = ValidationCodes.Valid _
            And txtCorrectStartingPurchaseOrderNumber.ValidCode = ValidationCodes.Valid Then

                If txtPurchaseOrderNumber.TextBoxText = txtEndingPurchaseOrderNumber.TextBoxText Then
                    txtCorrectEndingPurchaseOrderNumber.TextBoxText = txtCorrectStartingPurchaseOrderNumber.TextBoxText
                    Exit Sub
                End If

                ' Example: integer parts 120 to 125 give a difference of 5; a corrected start of
                ' AB0500 gives 500 + 5 = 505, padded to the original four digits as 0505, so the
                ' corrected end is AB0505.
                Dim difPurchaseOrderNumber As Long = CLng(IntegerPart(txtEndingPurchaseOrderNumber.TextBoxText)) - CLng(IntegerPart(txtPurchaseOrderNumber.TextBoxText))
                Dim startingPrefix As String = NonIntegerPart(txtCorrectStartingPurchaseOrderNumber.TextBoxText)
                Dim correctEndingPurchaseOrderNumber As String = IntegerPart(txtCorrectStartingPurchaseOrderNumber.TextBoxText)
                correctEndingPurchaseOrderNumber = PadLeft((CLng(correctEndingPurchaseOrderNumber) + difPurchaseOrderNumber).ToString, correctEndingPurchaseOrderNumber.Length, "0"c)
                ' Stored as Valid directly, since it is computed rather than typed.
                txtCorrectEndingPurchaseOrderNumber.NewData(startingPrefix & correctEndingPurchaseOrderNumber, ValidationCodes.Valid)
                ' If the sum needs more digits than the corrected start has, for example 999 + 5,
                ' the lengths differ, and the corrected start is marked invalid so that Execute
                ' will not run.
                If (startingPrefix & correctEndingPurchaseOrderNumber).Length <> txtCorrectStartingPurchaseOrderNumber.TextBoxText.Length Then
                    txtCorrectStartingPurchaseOrderNumber.ValidationChange("Cannot match ending purchase order length.", "", ValidationCodes.InValid, True)
                End If

            Else
                txtCorrectEndingPurchaseOrderNumber.TextBoxText = ""
            End If

        Catch ex As Exception
            LogError(ex, GetCurrentMethod.Name, "")
        End Try

    End Sub


End Class
