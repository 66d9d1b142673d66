Imports NortaNix

Partial Class frmPr941Base
    Inherits frmPrMaint

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPr941Base))
    Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
    Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
    Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
    Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
    Me.txtYear2.TabIndex = 11
    Me.txtYear2.TabStop = False
    Me.txtYear2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtYear2.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtYear2.TextBoxReadOnly = True
    Me.txtYear2.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtYear1.BackColor = System.Drawing.Color.White
    Me.txtYear1.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtYear1.Location = New System.Drawing.Point(196, 215)
    Me.txtYear1.Name = "txtYear1"
    Me.txtYear1.SasForm = Me
    Me.txtYear1.Size = New System.Drawing.Size(26, 20)
    Me.txtYear1.TabIndex = 10
    Me.txtYear1.TabStop = False
    Me.txtYear1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtYear1.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtYear1.TextBoxReadOnly = True
    Me.txtYear1.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN9.BackColor = System.Drawing.Color.White
    Me.txtSBEIN9.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN9.Location = New System.Drawing.Point(555, 120)
    Me.txtSBEIN9.Name = "txtSBEIN9"
    Me.txtSBEIN9.SasForm = Me
    Me.txtSBEIN9.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN9.TabIndex = 8
    Me.txtSBEIN9.TabStop = False
    Me.txtSBEIN9.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN9.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN9.TextBoxReadOnly = True
    Me.txtSBEIN9.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN8.BackColor = System.Drawing.Color.White
    Me.txtSBEIN8.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN8.Location = New System.Drawing.Point(513, 120)
    Me.txtSBEIN8.Name = "txtSBEIN8"
    Me.txtSBEIN8.SasForm = Me
    Me.txtSBEIN8.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN8.TabIndex = 7
    Me.txtSBEIN8.TabStop = False
    Me.txtSBEIN8.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN8.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN8.TextBoxReadOnly = True
    Me.txtSBEIN8.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN7.BackColor = System.Drawing.Color.White
    Me.txtSBEIN7.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN7.Location = New System.Drawing.Point(472, 120)
    Me.txtSBEIN7.Name = "txtSBEIN7"
    Me.txtSBEIN7.SasForm = Me
    Me.txtSBEIN7.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN7.TabIndex = 6
    Me.txtSBEIN7.TabStop = False
    Me.txtSBEIN7.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN7.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN7.TextBoxReadOnly = True
    Me.txtSBEIN7.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN6.BackColor = System.Drawing.Color.White
    Me.txtSBEIN6.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN6.Location = New System.Drawing.Point(431, 120)
    Me.txtSBEIN6.Name = "txtSBEIN6"
    Me.txtSBEIN6.SasForm = Me
    Me.txtSBEIN6.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN6.TabIndex = 5
    Me.txtSBEIN6.TabStop = False
    Me.txtSBEIN6.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN6.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN6.TextBoxReadOnly = True
    Me.txtSBEIN6.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN5.BackColor = System.Drawing.Color.White
    Me.txtSBEIN5.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN5.Location = New System.Drawing.Point(388, 120)
    Me.txtSBEIN5.Name = "txtSBEIN5"
    Me.txtSBEIN5.SasForm = Me
    Me.txtSBEIN5.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN5.TabIndex = 4
    Me.txtSBEIN5.TabStop = False
    Me.txtSBEIN5.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN5.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN5.TextBoxReadOnly = True
    Me.txtSBEIN5.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN4.BackColor = System.Drawing.Color.White
    Me.txtSBEIN4.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN4.Location = New System.Drawing.Point(346, 120)
    Me.txtSBEIN4.Name = "txtSBEIN4"
    Me.txtSBEIN4.SasForm = Me
    Me.txtSBEIN4.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN4.TabIndex = 3
    Me.txtSBEIN4.TabStop = False
    Me.txtSBEIN4.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN4.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN4.TextBoxReadOnly = True
    Me.txtSBEIN4.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN3.BackColor = System.Drawing.Color.White
    Me.txtSBEIN3.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN3.Location = New System.Drawing.Point(303, 120)
    Me.txtSBEIN3.Name = "txtSBEIN3"
    Me.txtSBEIN3.SasForm = Me
    Me.txtSBEIN3.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN3.TabIndex = 2
    Me.txtSBEIN3.TabStop = False
    Me.txtSBEIN3.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN3.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN3.TextBoxReadOnly = True
    Me.txtSBEIN3.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN2.BackColor = System.Drawing.Color.White
    Me.txtSBEIN2.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN2.Location = New System.Drawing.Point(239, 120)
    Me.txtSBEIN2.Name = "txtSBEIN2"
    Me.txtSBEIN2.SasForm = Me
    Me.txtSBEIN2.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN2.TabIndex = 1
    Me.txtSBEIN2.TabStop = False
    Me.txtSBEIN2.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN2.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN2.TextBoxReadOnly = True
    Me.txtSBEIN2.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtSBEIN1.BackColor = System.Drawing.Color.White
    Me.txtSBEIN1.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN1.Location = New System.Drawing.Point(195, 120)
    Me.txtSBEIN1.Name = "txtSBEIN1"
    Me.txtSBEIN1.SasForm = Me
    Me.txtSBEIN1.Size = New System.Drawing.Size(26, 20)
    Me.txtSBEIN1.TabIndex = 0
    Me.txtSBEIN1.TabStop = False
    Me.txtSBEIN1.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBEIN1.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBEIN1.TextBoxReadOnly = True
    Me.txtSBEIN1.TextTextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Me.chkSB4.Appearance = Appearance1
    Me.chkSB4.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.chkSB4.InSystemDataChangeFunctions = False
    Me.chkSB4.Location = New System.Drawing.Point(646, 248)
    Me.chkSB4.Name = "chkSB4"
    Me.chkSB4.Size = New System.Drawing.Size(21, 24)
    Me.chkSB4.TabIndex = 17
    Me.chkSB4.TabStop = False
    Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Me.chkSB3.Appearance = Appearance3
    Me.chkSB3.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.chkSB3.InSystemDataChangeFunctions = False
    Me.chkSB3.Location = New System.Drawing.Point(646, 215)
    Me.chkSB3.Name = "chkSB3"
    Me.chkSB3.Size = New System.Drawing.Size(21, 24)
    Me.chkSB3.TabIndex = 16
    Me.chkSB3.TabStop = False
    Appearance4.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Me.chkSB2.Appearance = Appearance4
    Me.chkSB2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.chkSB2.InSystemDataChangeFunctions = False
    Me.chkSB2.Location = New System.Drawing.Point(646, 181)
    Me.chkSB2.Name = "chkSB2"
    Me.chkSB2.Size = New System.Drawing.Size(21, 24)
    Me.chkSB2.TabIndex = 15
    Me.chkSB2.TabStop = False
    Appearance2.ForeColorDisabled = System.Drawing.SystemColors.WindowText
    Me.chkSB1.Appearance = Appearance2
    Me.chkSB1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.chkSB1.InSystemDataChangeFunctions = False
    Me.chkSB1.Location = New System.Drawing.Point(646, 147)
    Me.chkSB1.Name = "chkSB1"
    Me.chkSB1.Size = New System.Drawing.Size(21, 24)
    Me.chkSB1.TabIndex = 14
    Me.chkSB1.TabStop = False
    Me.txtSBName.BackColor = System.Drawing.Color.White
    Me.txtSBName.DataFieldName = SU.Fields.POInformationName
    Me.txtSBName.DataTableName = SU.Tables.PayrollHistDetail
    Me.txtSBName.IgnoreSave = True
    Me.txtSBName.LabelLocation = New System.Drawing.Point(0, 0)
    Me.txtSBName.Location = New System.Drawing.Point(170, 162)
    Me.txtSBName.Name = "txtSBName"
    Me.txtSBName.SasForm = Me
    Me.txtSBName.Size = New System.Drawing.Size(413, 24)
    Me.txtSBName.SuDataControl = Me.dcMainDataControl
    Me.txtSBName.TabIndex = 9
    Me.txtSBName.TabStop = False
    Me.txtSBName.TextBorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSBName.TextBoxLocation = New System.Drawing.Point(0, 0)
    Me.txtSBName.TextBoxReadOnly = True
    Me.picScheduleB.BackgroundImage = CType(resources.GetObject("picScheduleB.BackgroundImage"), System.Drawing.Image)
    Me.picScheduleB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.picScheduleB.Location = New System.Drawing.Point(0, 0)
    Me.picScheduleB.Name = "picScheduleB"
    Me.picScheduleB.Size = New System.Drawing.Size(923, 1374)
    Me.picScheduleB.TabIndex = 0
    Me.picScheduleB.TabStop = False
    '
    'tc941
    '
    Me.tc941.Controls.Add(Me.tpShared941)
    Me.tc941.Controls.Add(Me.tpPage1)
    Me.tc941.Controls.Add(Me.tpPage2)
    Me.tc941.Controls.Add(Me.tpScheduleB)
    Me.tc941.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tc941.Location = New System.Drawing.Point(0, 22)
    Me.tc941.Name = "tc941"
    Me.tc941.SharedControlsPage = Me.tpShared941
    Me.tc941.Size = New System.Drawing.Size(964, 625)
    Me.tc941.TabIndex = 0
    UltraTab1.Key = "Page1"
    UltraTab1.TabPage = Me.tpPage1
    UltraTab1.Text = "Page 1"
    UltraTab2.Key = "Page2"
    UltraTab2.TabPage = Me.tpPage2
    UltraTab2.Text = "Page 2"
    UltraTab3.Key = "ScheduleB"
    UltraTab3.TabPage = Me.tpScheduleB
    UltraTab3.Text = "Schedule B"
    Me.tc941.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
    '
    'tpShared941
    '
    Me.tpShared941.Location = New System.Drawing.Point(-10000, -10000)
    Me.tpShared941.Name = "tpShared941"
    Me.tpShared941.Size = New System.Drawing.Size(960, 599)
    '
    'frmPr941Base
    '
    Me.ClientSize = New System.Drawing.Size(964, 695)
    Me.Controls.Add(Me.tc941)
    Me.Name = "frmPr941Base"
    Me.ProcedureSelect = SU.Procedures.Select.PrintPaycheckReportsSelect
    Me.ShowRepeatBar = False
    Me.TabControl = Me.tc941
    Me.Text = "Quarterly 941s"
    Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
    Me.Controls.SetChildIndex(Me.tc941, 0)
    Me.tpPage1.ResumeLayout(False)
    Me.panPage1.ResumeLayout(False)
    CType(Me.chkSendARefund, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkApplyToNextReturn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chk4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chk3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chk2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chk1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkCheckAndGo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picPage1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tpPage2.ResumeLayout(False)
    Me.panPage2.ResumeLayout(False)
    CType(Me.chkPreparerSelfEmployed, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkNoDesignee, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkAllowDesignee, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSeasonalEmployer, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkBusinessClosed, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSemiWeekly, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkMonthly, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkLessThan2500, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picPage2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tpScheduleB.ResumeLayout(False)
    Me.panScheduleB.ResumeLayout(False)
    CType(Me.chkSB4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSB3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSB2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkSB1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.picScheduleB, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tc941, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tc941.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
