<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmPr9412013

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr9412013))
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
        '
        'picPage2
        '
        Me.picPage2.BackgroundImage = CType(resources.GetObject("picPage2.BackgroundImage"), System.Drawing.Image)
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(182, 102)
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(88, 178)
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(488, 220)
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(415, 220)
        Me.txtState.Size = New System.Drawing.Size(50, 24)
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(88, 220)
        '
        'txtEIN9
        '
        Me.txtEIN9.Location = New System.Drawing.Point(574, 64)
        '
        'txtEIN8
        '
        Me.txtEIN8.Location = New System.Drawing.Point(530, 64)
        '
        'txtEIN7
        '
        Me.txtEIN7.Location = New System.Drawing.Point(488, 64)
        '
        'txtEIN6
        '
        Me.txtEIN6.Location = New System.Drawing.Point(445, 64)
        '
        'txtEIN5
        '
        Me.txtEIN5.Location = New System.Drawing.Point(402, 64)
        '
        'txtEIN4
        '
        Me.txtEIN4.Location = New System.Drawing.Point(360, 64)
        '
        'txtEIN3
        '
        Me.txtEIN3.Location = New System.Drawing.Point(316, 64)
        '
        'txtEIN2
        '
        Me.txtEIN2.Location = New System.Drawing.Point(250, 64)
        '
        'txtEIN1
        '
        Me.txtEIN1.Location = New System.Drawing.Point(210, 64)
        '
        'chk4
        '
        Me.chk4.Location = New System.Drawing.Point(662, 184)
        '
        'chk3
        '
        Me.chk3.Location = New System.Drawing.Point(662, 156)
        '
        'chk2
        '
        Me.chk2.Location = New System.Drawing.Point(662, 128)
        '
        'chk1
        '
        Me.chk1.Location = New System.Drawing.Point(662, 100)
        '
        'chkCheckAndGo
        '
        Me.chkCheckAndGo.Location = New System.Drawing.Point(698, 430)
        '
        'txtBox1Count
        '
        Me.txtBox1Count.Location = New System.Drawing.Point(705, 318)
        '
        'txtBox3Amount
        '
        Me.txtBox3Amount.Location = New System.Drawing.Point(705, 395)
        '
        'txtBox2Amount
        '
        Me.txtBox2Amount.Location = New System.Drawing.Point(705, 357)
        '
        'chkSendARefund
        '
        Me.chkSendARefund.Location = New System.Drawing.Point(820, 1100)
        '
        'chkApplyToNextReturn
        '
        Me.chkApplyToNextReturn.Location = New System.Drawing.Point(699, 1100)
        '
        'txtBox15Amount
        '
        Me.txtBox15Amount.Location = New System.Drawing.Point(461, 1098)
        '
        'txtBox14Amount
        '
        Me.txtBox14Amount.Location = New System.Drawing.Point(705, 1060)
        '
        'txtBox13Amount
        '
        Me.txtBox13Amount.Location = New System.Drawing.Point(705, 1022)
        '
        'txtBox12bAmount
        '
        Me.txtBox12bAmount.Location = New System.Drawing.Point(521, 984)
        '
        'txtBox12aAmount
        '
        Me.txtBox12aAmount.Location = New System.Drawing.Point(705, 946)
        '
        'txtBox11Amount
        '
        Me.txtBox11Amount.Location = New System.Drawing.Point(705, 908)
        '
        'txtBox10Amount
        '
        Me.txtBox10Amount.Location = New System.Drawing.Point(705, 851)
        '
        'txtBox9Amount
        '
        Me.txtBox9Amount.Location = New System.Drawing.Point(705, 812)
        '
        'txtBox8Amount
        '
        Me.txtBox8Amount.Location = New System.Drawing.Point(705, 775)
        '
        'txtBox7Amount
        '
        Me.txtBox7Amount.Location = New System.Drawing.Point(705, 737)
        '
        'txtBox6eAmount
        '
        Me.txtBox6eAmount.Location = New System.Drawing.Point(705, 699)
        '
        'txtBox5eAmount
        '
        Me.txtBox5eAmount.Location = New System.Drawing.Point(705, 661)
        '
        'txtBox5dAmount
        '
        Me.txtBox5dAmount.Location = New System.Drawing.Point(705, 623)
        '
        'txtBox5cCalc
        '
        Me.txtBox5cCalc.Location = New System.Drawing.Point(548, 547)
        '
        'txtBox5bCalc
        '
        Me.txtBox5bCalc.Location = New System.Drawing.Point(548, 518)
        '
        'txtBox5aCalc
        '
        Me.txtBox5aCalc.Location = New System.Drawing.Point(548, 489)
        '
        'txtBox5cAmount
        '
        Me.txtBox5cAmount.Location = New System.Drawing.Point(319, 547)
        '
        'txtBox5bAmount
        '
        Me.txtBox5bAmount.Location = New System.Drawing.Point(319, 518)
        '
        'txtBox5aAmount
        '
        Me.txtBox5aAmount.Location = New System.Drawing.Point(319, 489)
        '
        'txtMonth1
        '
        Me.txtMonth1.Location = New System.Drawing.Point(353, 256)
        '
        'chkSemiWeekly
        '
        Me.chkSemiWeekly.Location = New System.Drawing.Point(146, 390)
        '
        'chkMonthly
        '
        Me.chkMonthly.Location = New System.Drawing.Point(146, 204)
        '
        'chkLessThan2500
        '
        Me.chkLessThan2500.Location = New System.Drawing.Point(146, 139)
        '
        'chkSeasonalEmployer
        '
        Me.chkSeasonalEmployer.Location = New System.Drawing.Point(755, 553)
        '
        'chkBusinessClosed
        '
        Me.chkBusinessClosed.Location = New System.Drawing.Point(755, 482)
        '
        'txtTotalLiability
        '
        Me.txtTotalLiability.Location = New System.Drawing.Point(353, 367)
        '
        'txtMonth3
        '
        Me.txtMonth3.Location = New System.Drawing.Point(353, 330)
        '
        'txtMonth2
        '
        Me.txtMonth2.Location = New System.Drawing.Point(353, 293)
        '
        'txtFinalWageDate
        '
        Me.txtFinalWageDate.Location = New System.Drawing.Point(304, 518)
        '
        'txtDesigneePin5
        '
        Me.txtDesigneePin5.Location = New System.Drawing.Point(819, 688)
        '
        'txtDesigneePin4
        '
        Me.txtDesigneePin4.Location = New System.Drawing.Point(783, 688)
        '
        'txtDesigneePin3
        '
        Me.txtDesigneePin3.Location = New System.Drawing.Point(747, 688)
        '
        'txtDesigneePin2
        '
        Me.txtDesigneePin2.Location = New System.Drawing.Point(711, 688)
        '
        'txtDesigneePin1
        '
        Me.txtDesigneePin1.Location = New System.Drawing.Point(675, 688)
        '
        'txtDesigneePhone
        '
        Me.txtDesigneePhone.Location = New System.Drawing.Point(724, 649)
        '
        'txtDesigneeName
        '
        Me.txtDesigneeName.Location = New System.Drawing.Point(388, 649)
        '
        'chkNoDesignee
        '
        Me.chkNoDesignee.Location = New System.Drawing.Point(58, 716)
        '
        'chkAllowDesignee
        '
        Me.chkAllowDesignee.Location = New System.Drawing.Point(58, 646)
        '
        'txtPreparerZip
        '
        Me.txtPreparerZip.Location = New System.Drawing.Point(700, 1149)
        '
        'txtPreparerPhone
        '
        Me.txtPreparerPhone.Location = New System.Drawing.Point(700, 1110)
        '
        'txtPreparerEIN
        '
        Me.txtPreparerEIN.Location = New System.Drawing.Point(700, 1069)
        '
        'txtPreparedDate
        '
        Me.txtPreparedDate.Location = New System.Drawing.Point(700, 1031)
        '
        'txtPreparerPTIN
        '
        Me.txtPreparerPTIN.Location = New System.Drawing.Point(700, 990)
        '
        'txtPreparerCity
        '
        Me.txtPreparerCity.Location = New System.Drawing.Point(160, 1149)
        '
        'txtPreparerAddress
        '
        Me.txtPreparerAddress.Location = New System.Drawing.Point(160, 1110)
        '
        'txtPreparerFirm
        '
        Me.txtPreparerFirm.Location = New System.Drawing.Point(160, 1069)
        '
        'txtPreparerName
        '
        Me.txtPreparerName.Location = New System.Drawing.Point(160, 990)
        '
        'chkPreparerSelfEmployed
        '
        Me.chkPreparerSelfEmployed.Location = New System.Drawing.Point(869, 958)
        '
        'txtSignatureDate
        '
        Me.txtSignatureDate.Location = New System.Drawing.Point(209, 921)
        '
        'txtSignaturePhone
        '
        Me.txtSignaturePhone.Location = New System.Drawing.Point(724, 919)
        '
        'txtSignatureTitle
        '
        Me.txtSignatureTitle.Location = New System.Drawing.Point(676, 869)
        '
        'txtSignatureName
        '
        Me.txtSignatureName.Location = New System.Drawing.Point(675, 829)
        '
        'txtPreparerStateKey
        '
        Me.txtPreparerStateKey.Location = New System.Drawing.Point(532, 1149)
        '
        'bntNext
        '
        Me.bntNext.Location = New System.Drawing.Point(863, 1136)
        '
        'txtBox5dCalcNew
        '
        Me.txtBox5dCalcNew.Location = New System.Drawing.Point(548, 585)
        Me.txtBox5dCalcNew.Visible = True
        '
        'txtBox5dAmountNew
        '
        Me.txtBox5dAmountNew.Location = New System.Drawing.Point(319, 585)
        Me.txtBox5dAmountNew.Visible = True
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
        'frmPr9412013
        '
        Me.ClientSize = New System.Drawing.Size(964, 695)
        Me.Name = "frmPr9412013"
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
