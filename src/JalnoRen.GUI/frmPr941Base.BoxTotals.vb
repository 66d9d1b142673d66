' Keeps the form's computed boxes in step with user entry by chaining change handlers. Each entry
' field's change event recomputes the total it feeds and then calls the next total in line, so one
' edit can ripple from a rate calculation through 5d, 6e and 10 down to boxes 14 and 15. Three
' columns of 31 fields sum into per-column totals and a grand total, and three month fields sum
' into a total liability. Checkbox handlers keep pairs or trios of boxes from being checked
' together and pass dependent fields' editability to ControlEditable. Most steps sit in empty
' Try/Catch blocks, so an exception stops the rest of that chain without any message.
Imports JalnoRen
Imports NortaNix.SU
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports JalnoRen.GUI.Reports

Imports SasBaseClasses.FormHelpers
Imports EVDEREL

Partial Public Class frmPr941Base
    Inherits frmPrMaint

#Region " Declarations "

    ''' <summary>
    ''' Runs on a change to any of the 31 A fields and re-adds all 31 rather than applying a delta,
    ''' so the total is right whichever field changed and however many changed before.
    ''' </summary>
    Private Sub A_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _
            txtA1.TextBoxTextChanged, txtA2.TextBoxTextChanged, txtA3.TextBoxTextChanged, txtA4.TextBoxTextChanged, txtA5.TextBoxTextChanged, txtA6.TextBoxTextChanged, txtA7.TextBoxTextChanged, _
            txtA8.TextBoxTextChanged, txtA9.TextBoxTextChanged, txtA10.TextBoxTextChanged, txtA11.TextBoxTextChanged, txtA12.TextBoxTextChanged, txtA13.TextBoxTextChanged, txtA14.TextBoxTextChanged, _
            txtA15.TextBoxTextChanged, txtA16.TextBoxTextChanged, txtA17.TextBoxTextChanged, txtA18.TextBoxTextChanged, txtA19.TextBoxTextChanged, txtA20.TextBoxTextChanged, txtA21.TextBoxTextChanged, _
            txtA22.TextBoxTextChanged, txtA23.TextBoxTextChanged, txtA24.TextBoxTextChanged, txtA25.TextBoxTextChanged, txtA26.TextBoxTextChanged, txtA27.TextBoxTextChanged, txtA28.TextBoxTextChanged, _
            txtA29.TextBoxTextChanged, txtA30.TextBoxTextChanged, txtA31.TextBoxTextChanged

        Try
            ' The sum is written through NewData as a user action; if reading or adding any field
            ' throws, the catch leaves txtTotalA as it was and TotalMonths is skipped.
            txtTotalA.NewData(txtA1.TextBoxValue + txtA2.TextBoxValue + txtA3.TextBoxValue + txtA4.TextBoxValue + txtA5.TextBoxValue + _
            txtA6.TextBoxValue + txtA7.TextBoxValue + txtA8.TextBoxValue + txtA9.TextBoxValue + txtA10.TextBoxValue + txtA11.TextBoxValue + _
            txtA12.TextBoxValue + txtA13.TextBoxValue + txtA14.TextBoxValue + txtA15.TextBoxValue + txtA16.TextBoxValue + txtA17.TextBoxValue + _
            txtA18.TextBoxValue + txtA19.TextBoxValue + txtA20.TextBoxValue + txtA21.TextBoxValue + txtA22.TextBoxValue + txtA23.TextBoxValue + _
            txtA24.TextBoxValue + txtA25.TextBoxValue + txtA26.TextBoxValue + txtA27.TextBoxValue + txtA28.TextBoxValue + txtA29.TextBoxValue + _
            txtA30.TextBoxValue + txtA31.TextBoxValue, ValidationCodes.UserAction)

            ' Runs only after txtTotalA holds the new sum, because TotalMonths reads the three
            ' column totals back from their boxes.
            TotalMonths()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same full re-sum as the A column, for the 31 B fields into txtTotalB.
    ''' </summary>
    Private Sub B_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _
            txtB1.TextBoxTextChanged, txtB2.TextBoxTextChanged, txtB3.TextBoxTextChanged, txtB4.TextBoxTextChanged, txtB5.TextBoxTextChanged, txtB6.TextBoxTextChanged, txtB7.TextBoxTextChanged, _
            txtB8.TextBoxTextChanged, txtB9.TextBoxTextChanged, txtB10.TextBoxTextChanged, txtB11.TextBoxTextChanged, txtB12.TextBoxTextChanged, txtB13.TextBoxTextChanged, txtB14.TextBoxTextChanged, _
            txtB15.TextBoxTextChanged, txtB16.TextBoxTextChanged, txtB17.TextBoxTextChanged, txtB18.TextBoxTextChanged, txtB19.TextBoxTextChanged, txtB20.TextBoxTextChanged, txtB21.TextBoxTextChanged, _
            txtB22.TextBoxTextChanged, txtB23.TextBoxTextChanged, txtB24.TextBoxTextChanged, txtB25.TextBoxTextChanged, txtB26.TextBoxTextChanged, txtB27.TextBoxTextChanged, txtB28.TextBoxTextChanged, _
            txtB29.TextBoxTextChanged, txtB30.TextBoxTextChanged, txtB31.TextBoxTextChanged

        Try
            txtTotalB.NewData(txtB1.TextBoxValue + txtB2.TextBoxValue + txtB3.TextBoxValue + txtB4.TextBoxValue + txtB5.TextBoxValue + _
            txtB6.TextBoxValue + txtB7.TextBoxValue + txtB8.TextBoxValue + txtB9.TextBoxValue + txtB10.TextBoxValue + txtB11.TextBoxValue + _
            txtB12.TextBoxValue + txtB13.TextBoxValue + txtB14.TextBoxValue + txtB15.TextBoxValue + txtB16.TextBoxValue + txtB17.TextBoxValue + _
            txtB18.TextBoxValue + txtB19.TextBoxValue + txtB20.TextBoxValue + txtB21.TextBoxValue + txtB22.TextBoxValue + txtB23.TextBoxValue + _
            txtB24.TextBoxValue + txtB25.TextBoxValue + txtB26.TextBoxValue + txtB27.TextBoxValue + txtB28.TextBoxValue + txtB29.TextBoxValue + _
            txtB30.TextBoxValue + txtB31.TextBoxValue, ValidationCodes.UserAction)

            TotalMonths()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the 31 C fields into txtTotalC.
    ''' </summary>
    Private Sub C_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _
            txtC1.TextBoxTextChanged, txtC2.TextBoxTextChanged, txtC3.TextBoxTextChanged, txtC4.TextBoxTextChanged, txtC5.TextBoxTextChanged, txtC6.TextBoxTextChanged, txtC7.TextBoxTextChanged, _
            txtC8.TextBoxTextChanged, txtC9.TextBoxTextChanged, txtC10.TextBoxTextChanged, txtC11.TextBoxTextChanged, txtC12.TextBoxTextChanged, txtC13.TextBoxTextChanged, txtC14.TextBoxTextChanged, _
            txtC15.TextBoxTextChanged, txtC16.TextBoxTextChanged, txtC17.TextBoxTextChanged, txtC18.TextBoxTextChanged, txtC19.TextBoxTextChanged, txtC20.TextBoxTextChanged, txtC21.TextBoxTextChanged, _
            txtC22.TextBoxTextChanged, txtC23.TextBoxTextChanged, txtC24.TextBoxTextChanged, txtC25.TextBoxTextChanged, txtC26.TextBoxTextChanged, txtC27.TextBoxTextChanged, txtC28.TextBoxTextChanged, _
            txtC29.TextBoxTextChanged, txtC30.TextBoxTextChanged, txtC31.TextBoxTextChanged

        Try
            txtTotalC.NewData(txtC1.TextBoxValue + txtC2.TextBoxValue + txtC3.TextBoxValue + txtC4.TextBoxValue + txtC5.TextBoxValue + _
            txtC6.TextBoxValue + txtC7.TextBoxValue + txtC8.TextBoxValue + txtC9.TextBoxValue + txtC10.TextBoxValue + txtC11.TextBoxValue + _
            txtC12.TextBoxValue + txtC13.TextBoxValue + txtC14.TextBoxValue + txtC15.TextBoxValue + txtC16.TextBoxValue + txtC17.TextBoxValue + _
            txtC18.TextBoxValue + txtC19.TextBoxValue + txtC20.TextBoxValue + txtC21.TextBoxValue + txtC22.TextBoxValue + txtC23.TextBoxValue + _
            txtC24.TextBoxValue + txtC25.TextBoxValue + txtC26.TextBoxValue + txtC27.TextBoxValue + txtC28.TextBoxValue + txtC29.TextBoxValue + _
            txtC30.TextBoxValue + txtC31.TextBoxValue, ValidationCodes.UserAction)

            TotalMonths()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Grand total of the three column totals, read from their boxes, so a column total must be
    ''' written first. Example: 1000, 2500 and 750 give 4250. It has no Try of its own, so an
    ''' exception goes to the calling handler's catch.
    ''' </summary>
    Private Sub TotalMonths()
        txtTotal.NewData(txtTotalA.TextBoxValue + txtTotalB.TextBoxValue + txtTotalC.TextBoxValue, ValidationCodes.UserAction)
    End Sub

    ''' <summary>
    ''' Boxes 3 and 5e feed 6e directly, so a change to either skips the 5a–5d rate steps and starts
    ''' the chain at Total6e.
    ''' </summary>
    Private Sub txtBox3Amount_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _
            txtBox3Amount.TextBoxTextChanged, txtBox5eAmount.TextBoxTextChanged
        Total6e()
    End Sub

    Private Sub chkCheckAndGo_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) _
            Handles chkCheckAndGo.CheckStateChangedByUser
        TaxableSSNEditable()
    End Sub

    ''' <summary>
    ''' When chkCheckAndGo is checked, Editable is False and amount fields 5a, 5b and 5c are passed
    ''' to ControlEditable as not editable; unchecked, they are passed as editable. The new 5d
    ''' amount field is not touched here.
    ''' </summary>
    Private Sub TaxableSSNEditable()
        Try
            Dim Editable As Boolean = Not chkCheckAndGo.Checked

            ControlEditable(txtBox5aAmount, Editable, False, Not Editable)
            ControlEditable(txtBox5bAmount, Editable, False, Not Editable)
            ControlEditable(txtBox5cAmount, Editable, False, Not Editable)


        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtBox5aAmount_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtBox5aAmount.TextBoxTextChanged
        ' Rounds to cents with MidpointRounding.AwayFromZero instead of the Math.Round default of
        ' rounding to even: a product of 12.345 becomes 12.35, not 12.34. Total5d then carries the
        ' new figure forward.
        txtBox5aCalc.NewData(Math.Round(txtBox5aAmount.TextBoxValue * _SocialSecurityRate, 2, MidpointRounding.AwayFromZero), ValidationCodes.UserAction)
        Total5d()
    End Sub

    Private Sub txtBox5bAmount_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtBox5bAmount.TextBoxTextChanged
        ' Goes through Box5bCalc so a derived form can override how 5b is computed; an override
        ' that does not call Total5d leaves the totals below unchanged by this edit.
        Box5bCalc()
    End Sub

    Protected Overridable Sub Box5bCalc()
        ' Same cent rounding as 5a, also using _SocialSecurityRate. There is no Try here, so an
        ' exception goes to the caller.
        txtBox5bCalc.NewData(Math.Round(txtBox5bAmount.TextBoxValue * _SocialSecurityRate, 2, MidpointRounding.AwayFromZero), ValidationCodes.UserAction)
        Total5d()
    End Sub

    Private Sub txtBox5cAmount_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtBox5cAmount.TextBoxTextChanged
        Try
            ' 5c uses _MedicareRate1 with the same away-from-zero cent rounding.
            txtBox5cCalc.NewData(Math.Round(txtBox5cAmount.TextBoxValue * _MedicareRate1, 2, MidpointRounding.AwayFromZero), ValidationCodes.UserAction)
            Total5d()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtBox5dAmountNew_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtBox5dAmountNew.TextBoxTextChanged
        Try
            ' The new 5d amount is rated with _MedicareRate2, and its product joins the other
            ' three calculated boxes in Total5d.
            txtBox5dCalcNew.NewData(Math.Round(txtBox5dAmountNew.TextBoxValue * _MedicareRate2, 2, MidpointRounding.AwayFromZero), ValidationCodes.UserAction)
            Total5d()

        Catch ex As Exception

        End Try
    End Sub

    Protected Sub Total5d()
        Try
            ' Adds the four calculated (rated) boxes, not the raw amounts. Example: calculated 5a
            ' 124.00, 5b 0, 5c 29.00 and new 5d 9.00 give 162.00. Total5d is Protected so a
            ' derived form can re-run it after changing a calculated box.
            txtBox5dAmount.NewData(txtBox5aCalc.TextBoxValue + txtBox5bCalc.TextBoxValue + txtBox5cCalc.TextBoxValue + txtBox5dCalcNew.TextBoxValue, ValidationCodes.UserAction)
            ' 6e is recomputed by a direct call rather than through a change event on
            ' txtBox5dAmount.
            Total6e()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Total6e()
        Try
            ' 6e adds box 3, the 5d total and 5e, then hands on to Total10.
            txtBox6eAmount.NewData(txtBox3Amount.TextBoxValue + txtBox5dAmount.TextBoxValue + txtBox5eAmount.TextBoxValue, ValidationCodes.UserAction)
            Total10()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtBox789_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtBox7Amount.TextBoxTextChanged, _
            txtBox8Amount.TextBoxTextChanged, txtBox9Amount.TextBoxTextChanged
        ' Boxes 7, 8 and 9 enter the chain at box 10, below 6e, so their changes leave 5d and 6e
        ' alone.
        Total10()
    End Sub

    Private Sub Total10()
        Try
            ' Box 10 is 6e + 7 + 8 + 9; for example 5000 + 0 + 0 + 150 gives 5150. BalanceDue then
            ' compares it with box 13.
            txtBox10Amount.NewData(txtBox6eAmount.TextBoxValue + txtBox7Amount.TextBoxValue + txtBox8Amount.TextBoxValue + _
                txtBox9Amount.TextBoxValue, ValidationCodes.UserAction)
            BalanceDue()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtBox1112_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtBox11Amount.TextBoxTextChanged, _
            txtBox12aAmount.TextBoxTextChanged
        Try
            ' Box 13 is rewritten from 11 and 12a before BalanceDue runs, since BalanceDue reads
            ' it back from the box.
            txtBox13Amount.NewData(txtBox11Amount.TextBoxValue + txtBox12aAmount.TextBoxValue, ValidationCodes.UserAction)
            BalanceDue()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub BalanceDue()
        Try
            ' Exactly one of boxes 14 and 15 can be non-zero; the other is always written as 0, so
            ' no stale figure survives when the sign of the difference changes.
            Dim Calc As Decimal = txtBox10Amount.TextBoxValue - txtBox13Amount.TextBoxValue

            ' A difference of exactly zero takes this branch, giving 14 = 0 and 15 = 0.
            If Calc >= 0 Then
                txtBox14Amount.NewData(Calc, ValidationCodes.UserAction)
                txtBox15Amount.NewData(0, ValidationCodes.UserAction)

            Else
                ' For a negative difference the excess goes to 15 as a positive number. Example:
                ' box 10 = 1200 and box 13 = 1500 give Calc = -300, so 14 = 0 and 15 = 300.
                txtBox14Amount.NewData(0, ValidationCodes.UserAction)
                txtBox15Amount.NewData(-Calc, ValidationCodes.UserAction)

            End If

            ' Runs after 14 and 15 are set so the two option boxes follow the same comparison.
            BalanceDueEditable()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub BalanceDueEditable()
        ' Uses the same >= test as BalanceDue, so the two options are passed as editable only when
        ' box 15 holds an amount. With equal totals they are passed as not editable, as for a
        ' balance due.
        If txtBox10Amount.TextBoxValue >= txtBox13Amount.TextBoxValue Then
            ControlEditable(chkApplyToNextReturn, False, False, True)
            ControlEditable(chkSendARefund, False, False, True)
        Else
            ControlEditable(chkApplyToNextReturn, True, False, False)
            ControlEditable(chkSendARefund, True, False, False)
        End If
    End Sub

    Private Sub chkApplyToNextReturn_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkApplyToNextReturn.CheckStateChangedByUser
        Try
            ' The two options work as a pair: checking this one calls NewData() with no value on
            ' the other. Unchecking it sets the other to True, so unchecking this box never leaves
            ' both unchecked.
            If chkApplyToNextReturn.Checked Then
                chkSendARefund.NewData()

            Else
                chkSendARefund.NewData(True, ValidationCodes.UserAction)

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkSendARefund_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSendARefund.CheckStateChangedByUser
        Try
            ' Mirror of the handler above, with the roles of the two check boxes swapped.
            If chkSendARefund.Checked Then
                chkApplyToNextReturn.NewData()

            Else
                chkApplyToNextReturn.NewData(True, ValidationCodes.UserAction)

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub bntNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntNext.Click
        ' Only moves the tab control to the second page; nothing is saved or validated here.
        tc941.SelectedTab = tpPage2.Tab
    End Sub

    Private Sub chkLessThan2500_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkLessThan2500.CheckStateChangedByUser
        Try
            ' Checking any one of these three boxes calls NewData() with no value on the other
            ' two. Unchecking does not check another, so all three can end up unchecked.
            If chkLessThan2500.Checked Then
                chkMonthly.NewData()
                chkSemiWeekly.NewData()
            End If

            ' Called whether the box was checked or unchecked, so the month fields follow whatever
            ' state chkMonthly is left in.
            MonthsEditable()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkMonthly_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkMonthly.CheckStateChangedByUser
        Try
            If chkMonthly.Checked Then
                chkLessThan2500.NewData()
                chkSemiWeekly.NewData()
            End If

            MonthsEditable()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkSemiWeekly_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkSemiWeekly.CheckStateChangedByUser
        Try
            If chkSemiWeekly.Checked Then
                chkLessThan2500.NewData()
                chkMonthly.NewData()
            End If

            MonthsEditable()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Months_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtMonth1.TextBoxTextChanged, _
            txtMonth2.TextBoxTextChanged, txtMonth3.TextBoxTextChanged

        Try
            ' Total liability is the plain sum of the three month fields; for example 800 + 900 +
            ' 700 gives 2400.
            txtTotalLiability.NewData(txtMonth1.TextBoxValue + txtMonth2.TextBoxValue + txtMonth3.TextBoxValue, ValidationCodes.UserAction)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub MonthsEditable()
        Try
            ' Only chkMonthly decides. With chkLessThan2500 or chkSemiWeekly checked instead, the
            ' month fields take the not-editable path and txtTotalLiability gets NewData() with no
            ' value.
            Dim Editable As Boolean = chkMonthly.Checked

            ControlEditable(txtMonth1, Editable, Editable, Not Editable)
            ControlEditable(txtMonth2, Editable, Editable, Not Editable)
            ControlEditable(txtMonth3, Editable, Editable, Not Editable)

            If Not Editable Then
                txtTotalLiability.NewData()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkBusinessClosed_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles _
            chkBusinessClosed.CheckStateChangedByUser

        BusinessClosedEditable()
    End Sub

    Private Sub BusinessClosedEditable()
        ' The final wage date field is passed as editable only while chkBusinessClosed is checked.
        Dim Editable As Boolean = chkBusinessClosed.Checked
        ControlEditable(txtFinalWageDate, Editable, Editable, Not Editable)
    End Sub

    Private Sub chkAllowDesignee_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkAllowDesignee.CheckStateChangedByUser
        ' Returns at once while dcMainDataControl.InDataEditEvents is True, so during those events
        ' neither the partner box nor the designee fields are changed.
        If dcMainDataControl.InDataEditEvents Then Exit Sub

        ' Same pairing as the two options above: checking calls NewData() with no value on
        ' chkNoDesignee, and unchecking sets chkNoDesignee to True.
        If chkAllowDesignee.Checked Then
            chkNoDesignee.NewData()

        Else
            chkNoDesignee.NewData(True, ValidationCodes.UserAction)

        End If

        DesigneeEditable()
    End Sub

    Private Sub chkNoDesignee_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkNoDesignee.CheckStateChangedByUser
        ' Mirror of chkAllowDesignee's handler, with the same guard.
        If dcMainDataControl.InDataEditEvents Then Exit Sub

        If chkNoDesignee.Checked Then
            chkAllowDesignee.NewData()

        Else
            chkAllowDesignee.NewData(True, ValidationCodes.UserAction)

        End If

        DesigneeEditable()
    End Sub

    Private Sub DesigneeEditable()
        Try
            ' The name, phone and five PIN fields follow chkAllowDesignee alone; chkNoDesignee
            ' reaches them only through its pairing with that box.
            Dim Editable As Boolean = chkAllowDesignee.Checked

            ControlEditable(txtDesigneeName, Editable, Editable, Not Editable)
            ControlEditable(txtDesigneePhone, Editable, Editable, Not Editable)
            ControlEditable(txtDesigneePin1, Editable, Editable, Not Editable)
            ControlEditable(txtDesigneePin2, Editable, Editable, Not Editable)
            ControlEditable(txtDesigneePin3, Editable, Editable, Not Editable)
            ControlEditable(txtDesigneePin4, Editable, Editable, Not Editable)
            ControlEditable(txtDesigneePin5, Editable, Editable, Not Editable)

        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        ' Starts from the base class's report defaults, then sets two values from this form's
        ' fields: _EIN for the Inc0 parameter type and _ReportDate for RptDate.
        MyBase.ReportParametersSet(ReportDefaults)

        ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.Inc0, _EIN)

        ReportDefaults.SetValues(NortaNix.SU.RwParameterTypes.RptDate, _ReportDate)

    End Sub

#End Region

End Class
