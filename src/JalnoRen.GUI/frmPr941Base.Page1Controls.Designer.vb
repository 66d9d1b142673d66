Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.SasControls
Partial Class frmPr941Base
    Inherits JalnoRen.GUI.frmPrMaint

    Friend WithEvents tc941 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tpShared941 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpPage1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panPage1 As System.Windows.Forms.Panel
    Protected WithEvents picPage1 As System.Windows.Forms.PictureBox
    Friend WithEvents tpPage2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpScheduleB As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Protected WithEvents picPage2 As System.Windows.Forms.PictureBox
    Protected WithEvents txtName As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtAddress As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtZipCode As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtState As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtCity As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN9 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN8 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN7 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN6 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN5 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN4 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN3 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN2 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtEIN1 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents chk4 As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chk3 As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chk2 As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chk1 As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chkCheckAndGo As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents picScheduleB As System.Windows.Forms.PictureBox
    Friend WithEvents panScheduleB As System.Windows.Forms.Panel
    Friend WithEvents panPage2 As System.Windows.Forms.Panel
    Protected WithEvents txtBox1Count As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox3Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox2Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents chkSendARefund As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chkApplyToNextReturn As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents txtBox15Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox14Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox13Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox12bAmount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox12aAmount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox11Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox10Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox9Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox8Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox7Amount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox6eAmount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox5eAmount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox5dAmount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox5cCalc As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox5bCalc As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox5aCalc As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox5cAmount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox5bAmount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtBox5aAmount As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtMonth1 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents chkSemiWeekly As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chkMonthly As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chkLessThan2500 As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chkSeasonalEmployer As JalnoRen.SasControls.SuCheckBox
    Protected WithEvents chkBusinessClosed As JalnoRen.SasControls.SuCheckBox

End Class
