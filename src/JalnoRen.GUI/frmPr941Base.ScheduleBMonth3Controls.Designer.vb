Partial Public Class frmPr941Base
    Inherits JalnoRen.GUI.frmPrMaint

    Protected WithEvents txtB4 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB27 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB19 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB11 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB3 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB26 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB18 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB10 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB2 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB25 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB17 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB9 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtB1 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtTotalA As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtTotalC As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC24 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC16 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC8 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC31 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC23 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC15 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC7 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC30 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC22 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC14 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC6 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC29 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC21 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC13 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC5 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC28 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC20 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC12 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC4 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC27 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC19 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC11 As JalnoRen.SasControls.suFormEntry
    Protected WithEvents txtC3 As JalnoRen.SasControls.suFormEntry

End Class
