Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.ARControl
Imports DataDynamics.ActiveReports.Toolbar
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRwViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRwViewer))
    Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
    Me.mnuFile = New System.Windows.Forms.MenuItem
    Me.mnuFileExport = New System.Windows.Forms.MenuItem
    Me.mnuFileSep1 = New System.Windows.Forms.MenuItem
    Me.mnuFileExit = New System.Windows.Forms.MenuItem
    Me.mnuView = New System.Windows.Forms.MenuItem
    Me.mnuViewFind = New System.Windows.Forms.MenuItem
    Me.MenuItem1 = New System.Windows.Forms.MenuItem
    Me.mnuViewRuler = New System.Windows.Forms.MenuItem
    Me.sb = New System.Windows.Forms.StatusBar
    Me.sbpStatus = New System.Windows.Forms.StatusBarPanel
    Me.arViewer = New DataDynamics.ActiveReports.Viewer.Viewer
    CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'MainMenu1
    '
    Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView})
    '
    'mnuFile
    '
    Me.mnuFile.Index = 0
    Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileExport, Me.mnuFileSep1, Me.mnuFileExit})
    Me.mnuFile.Text = "&File"
    '
    'mnuFileExport
    '
    Me.mnuFileExport.Index = 0
    Me.mnuFileExport.Text = "&Export..."
    '
    'mnuFileSep1
    '
    Me.mnuFileSep1.Index = 1
    Me.mnuFileSep1.Text = "-"
    '
    'mnuFileExit
    '
    Me.mnuFileExit.Index = 2
    Me.mnuFileExit.Text = "E&xit"
    '
    'mnuView
    '
    Me.mnuView.Index = 1
    Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewFind, Me.MenuItem1, Me.mnuViewRuler})
    Me.mnuView.Text = "&View"
    '
    'mnuViewFind
    '
    Me.mnuViewFind.Index = 0
    Me.mnuViewFind.Text = "&Find..."
    '
    'MenuItem1
    '
    Me.MenuItem1.Index = 1
    Me.MenuItem1.Text = "-"
    '
    'mnuViewRuler
    '
    Me.mnuViewRuler.Checked = True
    Me.mnuViewRuler.Index = 2
    Me.mnuViewRuler.Text = "&Ruler"
    '
    'sb
    '
    Me.sb.Location = New System.Drawing.Point(0, 512)
    Me.sb.Name = "sb"
    Me.sb.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpStatus})
    Me.sb.ShowPanels = True
    Me.sb.Size = New System.Drawing.Size(616, 22)
    Me.sb.TabIndex = 1
    '
    'sbpStatus
    '
    Me.sbpStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
    Me.sbpStatus.Name = "sbpStatus"
    Me.sbpStatus.Text = "Ready"
    Me.sbpStatus.Width = 599
    '
    'arViewer
    '
    Me.arViewer.BackColor = System.Drawing.SystemColors.Control
    Me.arViewer.Dock = System.Windows.Forms.DockStyle.Fill
    Me.arViewer.Document = New DataDynamics.ActiveReports.Document.Document("ARNet Document")
    Me.arViewer.Location = New System.Drawing.Point(0, 0)
    Me.arViewer.Name = "arViewer"
    Me.arViewer.ReportViewer.CurrentPage = 0
    Me.arViewer.ReportViewer.MultiplePageCols = 3
    Me.arViewer.ReportViewer.MultiplePageRows = 2
    Me.arViewer.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.Normal
    Me.arViewer.Size = New System.Drawing.Size(616, 512)
    Me.arViewer.TabIndex = 0
    Me.arViewer.TableOfContents.Text = "Table Of Contents"
    Me.arViewer.TableOfContents.Width = 200
    Me.arViewer.TabTitleLength = 35
    Me.arViewer.Toolbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    '
    'frmRwViewer
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(616, 534)
    Me.Controls.Add(Me.arViewer)
    Me.Controls.Add(Me.sb)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Menu = Me.MainMenu1
    Me.Name = "frmRwViewer"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Print Preview"
    CType(Me.sbpStatus, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
  Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
  Friend WithEvents mnuFileSep1 As System.Windows.Forms.MenuItem
  Friend WithEvents sb As System.Windows.Forms.StatusBar
  Friend WithEvents sbpStatus As System.Windows.Forms.StatusBarPanel
  Friend WithEvents mnuView As System.Windows.Forms.MenuItem
  Friend WithEvents mnuViewRuler As System.Windows.Forms.MenuItem
  Friend WithEvents mnuViewFind As System.Windows.Forms.MenuItem
  Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
  Friend WithEvents mnuFileExport As System.Windows.Forms.MenuItem
  Friend WithEvents arViewer As DataDynamics.ActiveReports.Viewer.Viewer
  Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
End Class
