' Declares the designer half of a wizard form: fields for its panels, Infragistics tab pages,
' grid, splitter, entry boxes, labels, a group box and a file-open dialog, plus construction and
' disposal. The constructor calls InitializeComponent right away. None of the fields has an
' initializer, so each stays Nothing until something assigns it. Dispose releases the components
' container only when disposal is explicit, then always passes control to the base form.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.CLSCompliant(False)> _
Partial Public Class frmSuWizardBaseForm
    Inherits frmSuWizardBaseFunction

    ''' <summary>
    ''' Holds non-control components owned by the form; it may remain Nothing, which Dispose checks
    ''' before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, as on the finalizer path, managed objects such as the container
        ' are left alone and only the base call runs.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths and after the container is released, so the base class does its own
        ' cleanup last.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses; Friend makes
    ''' every field reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents tpWizardShared As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tpFieldSelection As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpSortingAndGrouping As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents panFieldSlection As System.Windows.Forms.Panel
    Friend WithEvents lblFieldSelection As System.Windows.Forms.Label
    Friend WithEvents panSortingAndGrouping As System.Windows.Forms.Panel
    Friend WithEvents lblSortingAndGrouping As System.Windows.Forms.Label
    Friend WithEvents splMainReport As JalnoRen.SasControls.suSplitter
    Friend WithEvents grdWizardReport As JalnoRen.SasControls.SuGrid
    Friend WithEvents tpGeneral As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tpChecks As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    ''' <summary>
    ''' Top, Left and Width entries come in parallel sets for Date, Name, Numbers and Words,
    ''' matching the lblTop, lblLeft and lblWidth labels.
    ''' </summary>
    Friend WithEvents txtDateTop As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNameTop As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNumbersTop As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtWordsTop As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblLeft As System.Windows.Forms.Label
    Friend WithEvents txtDateLeft As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents txtNameLeft As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNumbersLeft As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtWordsLeft As JalnoRen.SasControls.SUEntry
    Friend WithEvents grpSignatureImages As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Signature image entries pair up by suffix 1 and 2, each suffix having Path, Left, Top, Width
    ''' and Height.
    ''' </summary>
    Friend WithEvents txtSignatureImagePath2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSignatureImageLeft2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSignatureImageTop2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblImagePath As System.Windows.Forms.Label
    Friend WithEvents txtSignatureImagePath1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblSigLeft As System.Windows.Forms.Label
    Friend WithEvents txtSignatureImageLeft1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblSigTop As System.Windows.Forms.Label
    Friend WithEvents txtSignatureImageTop1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSignatureImageHeight2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblSigHeight As System.Windows.Forms.Label
    Friend WithEvents txtSignatureImageHeight1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSignatureImageWidth2 As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblSigWidth As System.Windows.Forms.Label
    Friend WithEvents txtSignatureImageWidth1 As JalnoRen.SasControls.SUEntry
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents txtNameWidth As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtNumbersWidth As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtWordsWidth As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtDateWidth As JalnoRen.SasControls.SUEntry
    Friend WithEvents panCheckPositions As System.Windows.Forms.Panel
    Friend WithEvents dlgSignature As System.Windows.Forms.OpenFileDialog

End Class
