<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.CLSCompliant(False)> _
Partial Class frmSuEmail
    Inherits JalnoRen.GUI.frmSuMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuEmail))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.mdsEmail = New JalnoRen.Business.dsEmailOptions
        Me.panInner = New System.Windows.Forms.Panel
        Me.splEmail = New JalnoRen.SasControls.suSplitter
        Me.txtMailServer = New JalnoRen.SasControls.SUEntry
        Me.splMessages = New JalnoRen.SasControls.suSplitter
        Me.txtMessage = New JalnoRen.SasControls.SUEntry
        Me.txtDisclaimer = New JalnoRen.SasControls.SUEntry
        Me.txtUserName = New JalnoRen.SasControls.SUEntry
        Me.chkRememberCredentials = New JalnoRen.SasControls.SuCheckBox
        Me.txtPassword = New JalnoRen.SasControls.SUEntry
        Me.txtAttachment = New JalnoRen.SasControls.SUEntry
        Me.chkEnableSSL = New JalnoRen.SasControls.SuCheckBox
        Me.txtSubject = New JalnoRen.SasControls.SUEntry
        Me.txtFromEmail = New JalnoRen.SasControls.SUEntry
        Me.txtFromDisplayName = New JalnoRen.SasControls.SUEntry
        Me.grdRecipients = New JalnoRen.SasControls.SuGrid
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        CType(Me.mdsEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panInner.SuspendLayout()
        Me.splEmail.Panel1.SuspendLayout()
        Me.splEmail.Panel2.SuspendLayout()
        Me.splEmail.SuspendLayout()
        Me.splMessages.Panel1.SuspendLayout()
        Me.splMessages.Panel2.SuspendLayout()
        Me.splMessages.SuspendLayout()
        CType(Me.chkRememberCredentials, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEnableSSL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRecipients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSuToolTip
        '
        Me.lblSuToolTip.Location = New System.Drawing.Point(681, 526)
        '
        'mdsEmail
        '
        Me.mdsEmail.DataSetName = "dsEmailOptions"
        Me.mdsEmail.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'panInner
        '
        Me.panInner.AutoScroll = True
        Me.panInner.AutoScrollMinSize = New System.Drawing.Size(605, 330)
        Me.panInner.Controls.Add(Me.splEmail)
        Me.panInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panInner.Location = New System.Drawing.Point(0, 22)
        Me.panInner.Name = "panInner"
        Me.panInner.Size = New System.Drawing.Size(767, 487)
        Me.panInner.TabIndex = 0
        '
        'splEmail
        '
        Me.splEmail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splEmail.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splEmail.Location = New System.Drawing.Point(0, 0)
        Me.splEmail.Name = "splEmail"
        '
        'splEmail.Panel1
        '
        Me.splEmail.Panel1.Controls.Add(Me.txtMailServer)
        Me.splEmail.Panel1.Controls.Add(Me.splMessages)
        Me.splEmail.Panel1.Controls.Add(Me.txtUserName)
        Me.splEmail.Panel1.Controls.Add(Me.chkRememberCredentials)
        Me.splEmail.Panel1.Controls.Add(Me.txtPassword)
        Me.splEmail.Panel1.Controls.Add(Me.txtAttachment)
        Me.splEmail.Panel1.Controls.Add(Me.chkEnableSSL)
        Me.splEmail.Panel1.Controls.Add(Me.txtSubject)
        Me.splEmail.Panel1.Controls.Add(Me.txtFromEmail)
        Me.splEmail.Panel1.Controls.Add(Me.txtFromDisplayName)
        '
        'splEmail.Panel2
        '
        Me.splEmail.Panel2.Controls.Add(Me.grdRecipients)
        Me.splEmail.Size = New System.Drawing.Size(767, 487)
        Me.splEmail.SplitterDistance = 354
        Me.splEmail.TabIndex = 0
        Me.splEmail.TabStop = False
        '
        'txtMailServer
        '
        Me.txtMailServer.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMailServer.LabelText = "Mail Server"
        Me.txtMailServer.Location = New System.Drawing.Point(13, 13)
        Me.txtMailServer.Name = "txtMailServer"
        Me.txtMailServer.Required = True
        Me.txtMailServer.SasForm = Me
        Me.txtMailServer.SearchImage = JalnoRen.SasControls.SearchImages.Ellipsis3Dots
        Me.txtMailServer.Size = New System.Drawing.Size(331, 22)
        Me.txtMailServer.SuDataControl = Me.dcMainDataControl
        Me.txtMailServer.TabIndex = 0
        Me.txtMailServer.TextBoxLocation = New System.Drawing.Point(128, 0)
        '
        'splMessages
        '
        Me.splMessages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles) 
        Me.splMessages.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMessages.Location = New System.Drawing.Point(3, 213)
        Me.splMessages.Name = "splMessages"
        Me.splMessages.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splMessages.Panel1
        '
        Me.splMessages.Panel1.Controls.Add(Me.txtMessage)
        '
        'splMessages.Panel2
        '
        Me.splMessages.Panel2.Controls.Add(Me.txtDisclaimer)
        Me.splMessages.Size = New System.Drawing.Size(349, 269)
        Me.splMessages.SplitterDistance = 133
        Me.splMessages.TabIndex = 9
        Me.splMessages.TabStop = False
        '
        'txtMessage
        '
        Me.txtMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMessage.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtMessage.LabelPosition = JalnoRen.SasControls.LabelPositions.Above
        Me.txtMessage.LabelText = "Email Message"
        Me.txtMessage.Location = New System.Drawing.Point(0, 0)
        Me.txtMessage.MultiLine = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Required = True
        Me.txtMessage.SasForm = Me
        Me.txtMessage.SearchImage = JalnoRen.SasControls.SearchImages.Ellipsis3Dots
        Me.txtMessage.Size = New System.Drawing.Size(345, 129)
        Me.txtMessage.SuDataControl = Me.dcMainDataControl
        Me.txtMessage.TabIndex = 0
        Me.txtMessage.TextBoxLocation = New System.Drawing.Point(0, 22)
        '
        'txtDisclaimer
        '
        Me.txtDisclaimer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDisclaimer.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtDisclaimer.LabelPosition = JalnoRen.SasControls.LabelPositions.Above
        Me.txtDisclaimer.LabelText = "Disclaimer"
        Me.txtDisclaimer.Location = New System.Drawing.Point(0, 0)
        Me.txtDisclaimer.MultiLine = True
        Me.txtDisclaimer.Name = "txtDisclaimer"
        Me.txtDisclaimer.SasForm = Me
        Me.txtDisclaimer.SearchImage = JalnoRen.SasControls.SearchImages.Ellipsis3Dots
        Me.txtDisclaimer.Size = New System.Drawing.Size(345, 128)
        Me.txtDisclaimer.SuDataControl = Me.dcMainDataControl
        Me.txtDisclaimer.TabIndex = 0
        Me.txtDisclaimer.TextBoxLocation = New System.Drawing.Point(0, 22)
        '
        'txtUserName
        '
        Me.txtUserName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtUserName.LabelText = "User Name"
        Me.txtUserName.Location = New System.Drawing.Point(13, 35)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.SasForm = Me
        Me.txtUserName.SearchImage = JalnoRen.SasControls.SearchImages.Ellipsis3Dots
        Me.txtUserName.Size = New System.Drawing.Size(331, 22)
        Me.txtUserName.SuDataControl = Me.dcMainDataControl
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.TextBoxLocation = New System.Drawing.Point(128, 0)
        '
        'chkRememberCredentials
        '
        Appearance1.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkRememberCredentials.Appearance = Appearance1
        Me.chkRememberCredentials.Location = New System.Drawing.Point(13, 79)
        Me.chkRememberCredentials.Name = "chkRememberCredentials"
        Me.chkRememberCredentials.Size = New System.Drawing.Size(142, 20)
        Me.chkRememberCredentials.SuDataControl = Me.dcMainDataControl
        Me.chkRememberCredentials.TabIndex = 3
        Me.chkRememberCredentials.Text = "Remember Credentials"
        '
        'txtPassword
        '
        Me.txtPassword.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtPassword.LabelText = "Password"
        Me.txtPassword.Location = New System.Drawing.Point(13, 57)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.SasForm = Me
        Me.txtPassword.SearchImage = JalnoRen.SasControls.SearchImages.Ellipsis3Dots
        Me.txtPassword.Size = New System.Drawing.Size(331, 22)
        Me.txtPassword.SuDataControl = Me.dcMainDataControl
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.TextBoxLocation = New System.Drawing.Point(128, 0)
        '
        'txtAttachment
        '
        Me.txtAttachment.Editable = False
        Me.txtAttachment.EditType = JalnoRen.SasControls.EditTypes.DataButton
        Me.txtAttachment.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtAttachment.LabelText = "Attachment File Name"
        Me.txtAttachment.Location = New System.Drawing.Point(13, 163)
        Me.txtAttachment.Name = "txtAttachment"
        Me.txtAttachment.SasForm = Me
        Me.txtAttachment.SearchPerform = False
        Me.txtAttachment.Size = New System.Drawing.Size(331, 22)
        Me.txtAttachment.SuDataControl = Me.dcMainDataControl
        Me.txtAttachment.TabIndex = 7
        Me.txtAttachment.TabStop = False
        Me.txtAttachment.TextBoxLocation = New System.Drawing.Point(128, 0)
        Me.txtAttachment.TextBoxReadOnly = True
        '
        'chkEnableSSL
        '
        Appearance3.ForeColorDisabled = System.Drawing.SystemColors.WindowText
        Me.chkEnableSSL.Appearance = Appearance3
        Me.chkEnableSSL.Location = New System.Drawing.Point(13, 99)
        Me.chkEnableSSL.Name = "chkEnableSSL"
        Me.chkEnableSSL.Size = New System.Drawing.Size(142, 20)
        Me.chkEnableSSL.SuDataControl = Me.dcMainDataControl
        Me.chkEnableSSL.TabIndex = 4
        Me.chkEnableSSL.Text = "Enable SSL"
        '
        'txtSubject
        '
        Me.txtSubject.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtSubject.LabelText = "Email Subject"
        Me.txtSubject.Location = New System.Drawing.Point(13, 185)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Required = True
        Me.txtSubject.SasForm = Me
        Me.txtSubject.SearchImage = JalnoRen.SasControls.SearchImages.Ellipsis3Dots
        Me.txtSubject.Size = New System.Drawing.Size(331, 22)
        Me.txtSubject.SuDataControl = Me.dcMainDataControl
        Me.txtSubject.TabIndex = 8
        Me.txtSubject.TextBoxLocation = New System.Drawing.Point(128, 0)
        '
        'txtFromEmail
        '
        Me.txtFromEmail.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromEmail.LabelText = "From Email Address"
        Me.txtFromEmail.Location = New System.Drawing.Point(13, 119)
        Me.txtFromEmail.Name = "txtFromEmail"
        Me.txtFromEmail.Required = True
        Me.txtFromEmail.SasForm = Me
        Me.txtFromEmail.SearchImage = JalnoRen.SasControls.SearchImages.Ellipsis3Dots
        Me.txtFromEmail.Size = New System.Drawing.Size(331, 22)
        Me.txtFromEmail.SuDataControl = Me.dcMainDataControl
        Me.txtFromEmail.TabIndex = 5
        Me.txtFromEmail.TextBoxLocation = New System.Drawing.Point(128, 0)
        '
        'txtFromDisplayName
        '
        Me.txtFromDisplayName.LabelLocation = New System.Drawing.Point(0, 0)
        Me.txtFromDisplayName.LabelText = "From Display Name"
        Me.txtFromDisplayName.Location = New System.Drawing.Point(13, 141)
        Me.txtFromDisplayName.Name = "txtFromDisplayName"
        Me.txtFromDisplayName.Required = True
        Me.txtFromDisplayName.SasForm = Me
        Me.txtFromDisplayName.SearchImage = JalnoRen.SasControls.SearchImages.Ellipsis3Dots
        Me.txtFromDisplayName.Size = New System.Drawing.Size(331, 22)
        Me.txtFromDisplayName.SuDataControl = Me.dcMainDataControl
        Me.txtFromDisplayName.TabIndex = 6
        Me.txtFromDisplayName.TextBoxLocation = New System.Drawing.Point(128, 0)
        '
        'grdRecipients
        '
        Me.grdRecipients.DataView = Nothing
        Me.grdRecipients.DeleteButton = True
        Appearance4.BackColor = System.Drawing.Color.LightYellow
        Appearance4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.grdRecipients.DisplayLayout.Override.ActiveRowAppearance = Appearance4
        Me.grdRecipients.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop
        Me.grdRecipients.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Synchronized
        Appearance2.BackColor = System.Drawing.SystemColors.Control
        Appearance2.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Me.grdRecipients.DisplayLayout.Override.CellButtonAppearance = Appearance2
        Me.grdRecipients.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.VisibleRows
        Me.grdRecipients.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdRecipients.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.grdRecipients.DisplayLayout.Override.TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Show
        Me.grdRecipients.DisplayLayout.Override.WrapHeaderText = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdRecipients.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.grdRecipients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRecipients.ImageList = Me.imgList
        Me.grdRecipients.Location = New System.Drawing.Point(0, 0)
        Me.grdRecipients.Name = "grdRecipients"
        Me.grdRecipients.Size = New System.Drawing.Size(405, 483)
        Me.grdRecipients.TabIndex = 0
        Me.grdRecipients.Text = "Recipients"
        '
        'dlgOpen
        '
        Me.dlgOpen.AddExtension = False
        Me.dlgOpen.Title = "File to Import"
        '
        'frmSuEmail
        '
        Me.ClientSize = New System.Drawing.Size(767, 557)
        Me.Controls.Add(Me.panInner)
        Me.ExportableGrid = Me.grdRecipients
        Me.Name = "frmSuEmail"
        Me.PrintableGrid = Me.grdRecipients
        Me.ShowExportGrid = True
        Me.ShowPrintGrid = True
        Me.ShowRepeatBar = False
        Me.Text = "Email Manager"
        Me.Controls.SetChildIndex(Me.panInner, 0)
        Me.Controls.SetChildIndex(Me.lblSuToolTip, 0)
        CType(Me.mdsEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panInner.ResumeLayout(False)
        Me.splEmail.Panel1.ResumeLayout(False)
        Me.splEmail.Panel2.ResumeLayout(False)
        Me.splEmail.ResumeLayout(False)
        Me.splMessages.Panel1.ResumeLayout(False)
        Me.splMessages.Panel2.ResumeLayout(False)
        Me.splMessages.ResumeLayout(False)
        CType(Me.chkRememberCredentials, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEnableSSL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRecipients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mdsEmail As JalnoRen.Business.dsEmailOptions
    Friend WithEvents panInner As System.Windows.Forms.Panel
    Friend WithEvents txtUserName As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMailServer As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromEmail As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkEnableSSL As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents txtPassword As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtMessage As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtSubject As JalnoRen.SasControls.SUEntry
    Friend WithEvents txtFromDisplayName As JalnoRen.SasControls.SUEntry
    Friend WithEvents grdRecipients As JalnoRen.SasControls.SuGrid
    Friend WithEvents txtAttachment As JalnoRen.SasControls.SUEntry
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtDisclaimer As JalnoRen.SasControls.SUEntry
    Friend WithEvents chkRememberCredentials As JalnoRen.SasControls.SuCheckBox
    Friend WithEvents splEmail As JalnoRen.SasControls.suSplitter
    Friend WithEvents splMessages As JalnoRen.SasControls.suSplitter
End Class
