<System.CLSCompliant(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPr9412012
    Inherits JalnoRen.GUI.frmPr941Base

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr9412012))
        CType(Me.picPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCheckAndGo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScheduleB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSendARefund, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkApplyToNextReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSemiWeekly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMonthly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLessThan2500, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSeasonalEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBusinessClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNoDesignee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowDesignee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPreparerSelfEmployed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSB4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSB3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSB2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picPage1
        '
        Me.picPage1.BackgroundImage = CType(resources.GetObject("picPage1.BackgroundImage"), System.Drawing.Image)
        Me.picPage1.InitialImage = Nothing
        '
        'picPage2
        '
        Me.picPage2.BackgroundImage = CType(resources.GetObject("picPage2.BackgroundImage"), System.Drawing.Image)
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(187, 119)
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(88, 209)
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(489, 260)
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(412, 260)
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(88, 260)
        '
        'txtEIN9
        '
        Me.txtEIN9.Location = New System.Drawing.Point(574, 77)
        '
        'txtEIN8
        '
        Me.txtEIN8.Location = New System.Drawing.Point(531, 77)
        '
        'txtEIN7
        '
        Me.txtEIN7.Location = New System.Drawing.Point(489, 77)
        '
        'txtEIN6
        '
        Me.txtEIN6.Location = New System.Drawing.Point(445, 77)
        '
        'txtEIN5
        '
        Me.txtEIN5.Location = New System.Drawing.Point(402, 77)
        '
        'txtEIN4
        '
        Me.txtEIN4.Location = New System.Drawing.Point(360, 77)
        '
        'txtEIN3
        '
        Me.txtEIN3.Location = New System.Drawing.Point(316, 77)
        '
        'txtEIN2
        '
        Me.txtEIN2.Location = New System.Drawing.Point(252, 77)
        '
        'txtEIN1
        '
        Me.txtEIN1.Location = New System.Drawing.Point(206, 77)
        '
        'chk4
        '
        Me.chk4.Location = New System.Drawing.Point(650, 223)
        '
        'chk3
        '
        Me.chk3.Location = New System.Drawing.Point(650, 193)
        '
        'chk2
        '
        Me.chk2.Location = New System.Drawing.Point(650, 163)
        '
        'chk1
        '
        Me.chk1.Location = New System.Drawing.Point(650, 130)
        '
        'chkCheckAndGo
        '
        Me.chkCheckAndGo.Location = New System.Drawing.Point(700, 474)
        '
        'txtBox1Count
        '
        Me.txtBox1Count.Location = New System.Drawing.Point(710, 375)
        '
        'txtBox3Amount
        '
        Me.txtBox3Amount.Location = New System.Drawing.Point(710, 442)
        '
        'txtBox2Amount
        '
        Me.txtBox2Amount.Location = New System.Drawing.Point(710, 408)
        '
        'chkSendARefund
        '
        Me.chkSendARefund.Location = New System.Drawing.Point(820, 1076)
        '
        'chkApplyToNextReturn
        '
        Me.chkApplyToNextReturn.Location = New System.Drawing.Point(700, 1076)
        '
        'txtBox15Amount
        '
        Me.txtBox15Amount.Location = New System.Drawing.Point(463, 1076)
        '
        'txtBox14Amount
        '
        Me.txtBox14Amount.Location = New System.Drawing.Point(710, 1043)
        '
        'txtBox13Amount
        '
        Me.txtBox13Amount.Location = New System.Drawing.Point(710, 1009)
        '
        'txtBox12bAmount
        '
        Me.txtBox12bAmount.Location = New System.Drawing.Point(526, 975)
        '
        'txtBox12aAmount
        '
        Me.txtBox12aAmount.Location = New System.Drawing.Point(710, 942)
        '
        'txtBox11Amount
        '
        Me.txtBox11Amount.Location = New System.Drawing.Point(710, 910)
        '
        'txtBox10Amount
        '
        Me.txtBox10Amount.Location = New System.Drawing.Point(710, 853)
        '
        'txtBox9Amount
        '
        Me.txtBox9Amount.Location = New System.Drawing.Point(710, 820)
        '
        'txtBox8Amount
        '
        Me.txtBox8Amount.Location = New System.Drawing.Point(710, 787)
        '
        'txtBox7Amount
        '
        Me.txtBox7Amount.Location = New System.Drawing.Point(710, 754)
        '
        'txtBox6eAmount
        '
        Me.txtBox6eAmount.Location = New System.Drawing.Point(710, 720)
        '
        'txtBox5eAmount
        '
        Me.txtBox5eAmount.Location = New System.Drawing.Point(710, 687)
        '
        'txtBox5dAmount
        '
        Me.txtBox5dAmount.Location = New System.Drawing.Point(710, 653)
        '
        'txtBox5cCalc
        '
        Me.txtBox5cCalc.Location = New System.Drawing.Point(526, 608)
        '
        'txtBox5bCalc
        '
        Me.txtBox5bCalc.Location = New System.Drawing.Point(526, 575)
        '
        'txtBox5aCalc
        '
        Me.txtBox5aCalc.Location = New System.Drawing.Point(526, 543)
        '
        'txtBox5cAmount
        '
        Me.txtBox5cAmount.Location = New System.Drawing.Point(294, 608)
        '
        'txtBox5bAmount
        '
        Me.txtBox5bAmount.Location = New System.Drawing.Point(294, 575)
        '
        'txtBox5aAmount
        '
        Me.txtBox5aAmount.Location = New System.Drawing.Point(294, 543)
        '
        'txtMonth1
        '
        Me.txtMonth1.Location = New System.Drawing.Point(353, 257)
        '
        'chkSemiWeekly
        '
        Me.chkSemiWeekly.Location = New System.Drawing.Point(146, 391)
        '
        'chkMonthly
        '
        Me.chkMonthly.Location = New System.Drawing.Point(146, 206)
        '
        'chkLessThan2500
        '
        Me.chkLessThan2500.Location = New System.Drawing.Point(146, 141)
        '
        'chkSeasonalEmployer
        '
        Me.chkSeasonalEmployer.Location = New System.Drawing.Point(755, 556)
        '
        'chkBusinessClosed
        '
        Me.chkBusinessClosed.Location = New System.Drawing.Point(755, 486)
        '
        'txtTotalLiability
        '
        Me.txtTotalLiability.Location = New System.Drawing.Point(353, 368)
        '
        'txtMonth3
        '
        Me.txtMonth3.Location = New System.Drawing.Point(353, 331)
        '
        'txtMonth2
        '
        Me.txtMonth2.Location = New System.Drawing.Point(353, 294)
        '
        'txtFinalWageDate
        '
        Me.txtFinalWageDate.Location = New System.Drawing.Point(303, 519)
        '
        'txtDesigneePin5
        '
        Me.txtDesigneePin5.Location = New System.Drawing.Point(820, 686)
        '
        'txtDesigneePin4
        '
        Me.txtDesigneePin4.Location = New System.Drawing.Point(784, 686)
        '
        'txtDesigneePin3
        '
        Me.txtDesigneePin3.Location = New System.Drawing.Point(748, 686)
        '
        'txtDesigneePin2
        '
        Me.txtDesigneePin2.Location = New System.Drawing.Point(712, 686)
        '
        'txtDesigneePin1
        '
        Me.txtDesigneePin1.Location = New System.Drawing.Point(674, 686)
        '
        'txtDesigneePhone
        '
        Me.txtDesigneePhone.Location = New System.Drawing.Point(724, 650)
        '
        'txtDesigneeName
        '
        Me.txtDesigneeName.Location = New System.Drawing.Point(388, 650)
        '
        'chkNoDesignee
        '
        Me.chkNoDesignee.Location = New System.Drawing.Point(60, 714)
        '
        'chkAllowDesignee
        '
        Me.chkAllowDesignee.Location = New System.Drawing.Point(60, 647)
        '
        'txtPreparerZip
        '
        Me.txtPreparerZip.Location = New System.Drawing.Point(701, 1150)
        '
        'txtPreparerPhone
        '
        Me.txtPreparerPhone.Location = New System.Drawing.Point(701, 1110)
        '
        'txtPreparerEIN
        '
        Me.txtPreparerEIN.Location = New System.Drawing.Point(701, 1070)
        '
        'txtPreparedDate
        '
        Me.txtPreparedDate.Location = New System.Drawing.Point(701, 1032)
        '
        'txtPreparerPTIN
        '
        Me.txtPreparerPTIN.Location = New System.Drawing.Point(701, 990)
        '
        'txtPreparerCity
        '
        Me.txtPreparerCity.Location = New System.Drawing.Point(161, 1150)
        '
        'txtPreparerAddress
        '
        Me.txtPreparerAddress.Location = New System.Drawing.Point(161, 1110)
        '
        'txtPreparerFirm
        '
        Me.txtPreparerFirm.Location = New System.Drawing.Point(161, 1070)
        '
        'txtPreparerName
        '
        Me.txtPreparerName.Location = New System.Drawing.Point(161, 990)
        '
        'chkPreparerSelfEmployed
        '
        Me.chkPreparerSelfEmployed.Location = New System.Drawing.Point(869, 958)
        '
        'txtSignatureDate
        '
        Me.txtSignatureDate.Location = New System.Drawing.Point(210, 922)
        '
        'txtSignaturePhone
        '
        Me.txtSignaturePhone.Location = New System.Drawing.Point(724, 920)
        '
        'txtSignatureTitle
        '
        Me.txtSignatureTitle.Location = New System.Drawing.Point(676, 870)
        '
        'txtSignatureName
        '
        Me.txtSignatureName.Location = New System.Drawing.Point(676, 829)
        '
        'txtPreparerStateKey
        '
        Me.txtPreparerStateKey.Location = New System.Drawing.Point(533, 1150)
        '
        'bntNext
        '
        Me.bntNext.Location = New System.Drawing.Point(862, 1120)
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.Images.SetKeyName(0, "Delete")
        Me.imgList.Images.SetKeyName(1, "MagnifyingGlass")
        Me.imgList.Images.SetKeyName(2, "CriticalError")
        Me.imgList.Images.SetKeyName(3, "WarningError")
        Me.imgList.Images.SetKeyName(4, "AddNew")
        Me.imgList.Images.SetKeyName(5, "Repeat")
        Me.imgList.Images.SetKeyName(6, "Calendar")
        Me.imgList.Images.SetKeyName(7, "Pencil")
        Me.imgList.Images.SetKeyName(8, "Edit")
        Me.imgList.Images.SetKeyName(9, "Binoc")
        Me.imgList.Images.SetKeyName(10, "Go")
        Me.imgList.Images.SetKeyName(11, "FilterRecords")
        '
        'frmPr9412012
        '
        Me.ClientSize = New System.Drawing.Size(964, 695)
        Me.Name = "frmPr9412012"
        CType(Me.picPage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCheckAndGo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScheduleB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSendARefund, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkApplyToNextReturn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSemiWeekly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMonthly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLessThan2500, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSeasonalEmployer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBusinessClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNoDesignee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllowDesignee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPreparerSelfEmployed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSB4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSB3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSB2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
