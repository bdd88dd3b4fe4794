<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Me.components = New System.ComponentModel.Container()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.cmdPatch = New System.Windows.Forms.Button()
        Me.cmdRestore = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblHide = New System.Windows.Forms.Label()
        Me.lblReplace = New System.Windows.Forms.Label()
        Me.txtReplace = New System.Windows.Forms.TextBox()
        Me.lblFind = New System.Windows.Forms.Label()
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.rdoEscargot = New System.Windows.Forms.RadioButton()
        Me.chkPatchAllStandard = New System.Windows.Forms.CheckBox()
        Me.rdoLocalhost = New System.Windows.Forms.RadioButton()
        Me.rdoCustom = New System.Windows.Forms.RadioButton()
        Me.txtMSNP = New System.Windows.Forms.TextBox()
        Me.lblConfig = New System.Windows.Forms.Label()
        Me.txtNexus = New System.Windows.Forms.TextBox()
        Me.lblPassport = New System.Windows.Forms.Label()
        Me.txtPassport = New System.Windows.Forms.TextBox()
        Me.lblNexus = New System.Windows.Forms.Label()
        Me.txtMsgrConfig = New System.Windows.Forms.TextBox()
        Me.lblMSNP = New System.Windows.Forms.Label()
        Me.cmdAnyPatch = New System.Windows.Forms.Button()
        Me.cmdBrowseStandard = New System.Windows.Forms.Button()
        Me.frmSimple = New System.Windows.Forms.GroupBox()
        Me.tabFrame = New System.Windows.Forms.TabControl()
        Me.tabStandard = New System.Windows.Forms.TabPage()
        Me.frmPatchType = New System.Windows.Forms.Panel()
        Me.chkAutoOverwriteStandard = New System.Windows.Forms.CheckBox()
        Me.cmdPatchStandard = New System.Windows.Forms.Button()
        Me.txtFilesStandard = New System.Windows.Forms.TextBox()
        Me.rdoPatchFileStandard = New System.Windows.Forms.RadioButton()
        Me.rdoAutopatchStandard = New System.Windows.Forms.RadioButton()
        Me.tabArbitrary = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkAutoOverwriteArbitrary = New System.Windows.Forms.CheckBox()
        Me.chkPatchAllArbitrary = New System.Windows.Forms.CheckBox()
        Me.txtFilesArbitrary = New System.Windows.Forms.TextBox()
        Me.cmdBrowseArbitrary = New System.Windows.Forms.Button()
        Me.rdoPatchFileArbitrary = New System.Windows.Forms.RadioButton()
        Me.rdoAutopatchArbitrary = New System.Windows.Forms.RadioButton()
        Me.tipTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmSimple.SuspendLayout()
        Me.tabFrame.SuspendLayout()
        Me.tabStandard.SuspendLayout()
        Me.frmPatchType.SuspendLayout()
        Me.tabArbitrary.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOutput
        '
        Me.txtOutput.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutput.Location = New System.Drawing.Point(9, 21)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOutput.Size = New System.Drawing.Size(546, 227)
        Me.txtOutput.TabIndex = 1
        Me.txtOutput.TabStop = False
        '
        'cmdPatch
        '
        Me.cmdPatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPatch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPatch.Location = New System.Drawing.Point(460, 254)
        Me.cmdPatch.Name = "cmdPatch"
        Me.cmdPatch.Size = New System.Drawing.Size(95, 33)
        Me.cmdPatch.TabIndex = 1
        Me.cmdPatch.Text = "Patch"
        Me.cmdPatch.UseVisualStyleBackColor = True
        '
        'cmdRestore
        '
        Me.cmdRestore.Location = New System.Drawing.Point(359, 254)
        Me.cmdRestore.Name = "cmdRestore"
        Me.cmdRestore.Size = New System.Drawing.Size(95, 34)
        Me.cmdRestore.TabIndex = 3
        Me.cmdRestore.Text = "Restore"
        Me.cmdRestore.UseVisualStyleBackColor = True
        Me.cmdRestore.Visible = False
        '
        'cmdExit
        '
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(9, 254)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(95, 33)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'lblHide
        '
        Me.lblHide.BackColor = System.Drawing.SystemColors.Control
        Me.lblHide.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHide.Location = New System.Drawing.Point(110, 254)
        Me.lblHide.Name = "lblHide"
        Me.lblHide.Size = New System.Drawing.Size(344, 34)
        Me.lblHide.TabIndex = 0
        Me.lblHide.Text = "Escargot Autopatcher 1.2 by snailfan"
        Me.lblHide.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReplace
        '
        Me.lblReplace.AutoSize = True
        Me.lblReplace.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblReplace.Location = New System.Drawing.Point(11, 48)
        Me.lblReplace.Name = "lblReplace"
        Me.lblReplace.Size = New System.Drawing.Size(46, 14)
        Me.lblReplace.TabIndex = 19
        Me.lblReplace.Text = "Replace"
        '
        'txtReplace
        '
        Me.txtReplace.Location = New System.Drawing.Point(63, 44)
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.Size = New System.Drawing.Size(487, 20)
        Me.txtReplace.TabIndex = 16
        '
        'lblFind
        '
        Me.lblFind.AutoSize = True
        Me.lblFind.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFind.Location = New System.Drawing.Point(30, 20)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.Size = New System.Drawing.Size(27, 14)
        Me.lblFind.TabIndex = 21
        Me.lblFind.Text = "Find"
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(63, 16)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(487, 20)
        Me.txtFind.TabIndex = 15
        '
        'rdoEscargot
        '
        Me.rdoEscargot.AutoSize = True
        Me.rdoEscargot.Checked = True
        Me.rdoEscargot.Location = New System.Drawing.Point(15, 15)
        Me.rdoEscargot.Name = "rdoEscargot"
        Me.rdoEscargot.Size = New System.Drawing.Size(115, 18)
        Me.rdoEscargot.TabIndex = 4
        Me.rdoEscargot.TabStop = True
        Me.rdoEscargot.Text = "Patch for Escargot"
        Me.tipTooltip.SetToolTip(Me.rdoEscargot, "Preset for connecting to Escargot")
        Me.rdoEscargot.UseVisualStyleBackColor = True
        '
        'chkPatchAllStandard
        '
        Me.chkPatchAllStandard.AutoSize = True
        Me.chkPatchAllStandard.Location = New System.Drawing.Point(120, 3)
        Me.chkPatchAllStandard.Name = "chkPatchAllStandard"
        Me.chkPatchAllStandard.Size = New System.Drawing.Size(162, 18)
        Me.chkPatchAllStandard.TabIndex = 12
        Me.chkPatchAllStandard.Text = "Patch unsupported versions"
        Me.tipTooltip.SetToolTip(Me.chkPatchAllStandard, "Skip version compatibility test and patch anyway")
        Me.chkPatchAllStandard.UseVisualStyleBackColor = True
        '
        'rdoLocalhost
        '
        Me.rdoLocalhost.AutoSize = True
        Me.rdoLocalhost.Location = New System.Drawing.Point(15, 45)
        Me.rdoLocalhost.Name = "rdoLocalhost"
        Me.rdoLocalhost.Size = New System.Drawing.Size(115, 18)
        Me.rdoLocalhost.TabIndex = 5
        Me.rdoLocalhost.Text = "Patch for localhost"
        Me.tipTooltip.SetToolTip(Me.rdoLocalhost, "Preset for connecting to localhost")
        Me.rdoLocalhost.UseVisualStyleBackColor = True
        '
        'rdoCustom
        '
        Me.rdoCustom.AutoSize = True
        Me.rdoCustom.Location = New System.Drawing.Point(15, 73)
        Me.rdoCustom.Name = "rdoCustom"
        Me.rdoCustom.Size = New System.Drawing.Size(107, 18)
        Me.rdoCustom.TabIndex = 6
        Me.rdoCustom.Text = "Patch for custom"
        Me.tipTooltip.SetToolTip(Me.rdoCustom, "Custom settings for all other servers")
        Me.rdoCustom.UseVisualStyleBackColor = True
        '
        'txtMSNP
        '
        Me.txtMSNP.Enabled = False
        Me.txtMSNP.Location = New System.Drawing.Point(267, 15)
        Me.txtMSNP.Name = "txtMSNP"
        Me.txtMSNP.Size = New System.Drawing.Size(284, 20)
        Me.txtMSNP.TabIndex = 7
        Me.txtMSNP.Text = "m1.msgr-relay.example"
        Me.tipTooltip.SetToolTip(Me.txtMSNP, "Configure MSNP server address")
        '
        'lblConfig
        '
        Me.lblConfig.AutoSize = True
        Me.lblConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblConfig.Location = New System.Drawing.Point(201, 103)
        Me.lblConfig.Name = "lblConfig"
        Me.lblConfig.Size = New System.Drawing.Size(62, 14)
        Me.lblConfig.TabIndex = 17
        Me.lblConfig.Text = "MsgrConfig"
        '
        'txtNexus
        '
        Me.txtNexus.Enabled = False
        Me.txtNexus.Location = New System.Drawing.Point(267, 43)
        Me.txtNexus.Name = "txtNexus"
        Me.txtNexus.Size = New System.Drawing.Size(284, 20)
        Me.txtNexus.TabIndex = 8
        Me.txtNexus.Text = "https://m1.msgr-relay.example/nexus-mock"
        Me.tipTooltip.SetToolTip(Me.txtNexus, "Configure authentication nexus address")
        '
        'lblPassport
        '
        Me.lblPassport.AutoSize = True
        Me.lblPassport.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPassport.Location = New System.Drawing.Point(187, 75)
        Me.lblPassport.Name = "lblPassport"
        Me.lblPassport.Size = New System.Drawing.Size(76, 14)
        Me.lblPassport.TabIndex = 16
        Me.lblPassport.Text = "PassportURLs"
        '
        'txtPassport
        '
        Me.txtPassport.Enabled = False
        Me.txtPassport.Location = New System.Drawing.Point(267, 71)
        Me.txtPassport.Name = "txtPassport"
        Me.txtPassport.Size = New System.Drawing.Size(284, 20)
        Me.txtPassport.TabIndex = 9
        Me.txtPassport.Text = "Passporturls"
        Me.tipTooltip.SetToolTip(Me.txtPassport, "Configure PassportURLs string")
        '
        'lblNexus
        '
        Me.lblNexus.AutoSize = True
        Me.lblNexus.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNexus.Location = New System.Drawing.Point(190, 47)
        Me.lblNexus.Name = "lblNexus"
        Me.lblNexus.Size = New System.Drawing.Size(74, 14)
        Me.lblNexus.TabIndex = 15
        Me.lblNexus.Text = "Nexus Server"
        '
        'txtMsgrConfig
        '
        Me.txtMsgrConfig.Enabled = False
        Me.txtMsgrConfig.Location = New System.Drawing.Point(267, 99)
        Me.txtMsgrConfig.Name = "txtMsgrConfig"
        Me.txtMsgrConfig.Size = New System.Drawing.Size(284, 20)
        Me.txtMsgrConfig.TabIndex = 10
        Me.txtMsgrConfig.Text = "https://msgr-relay.example/etc/MsgrConfig?padding=qqqq"
        Me.tipTooltip.SetToolTip(Me.txtMsgrConfig, "Configure MSN 6.0+ configuration URL")
        '
        'lblMSNP
        '
        Me.lblMSNP.AutoSize = True
        Me.lblMSNP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMSNP.Location = New System.Drawing.Point(190, 19)
        Me.lblMSNP.Name = "lblMSNP"
        Me.lblMSNP.Size = New System.Drawing.Size(71, 14)
        Me.lblMSNP.TabIndex = 14
        Me.lblMSNP.Text = "MSNP Server"
        '
        'cmdAnyPatch
        '
        Me.cmdAnyPatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAnyPatch.Location = New System.Drawing.Point(449, 84)
        Me.cmdAnyPatch.Name = "cmdAnyPatch"
        Me.cmdAnyPatch.Size = New System.Drawing.Size(95, 33)
        Me.cmdAnyPatch.TabIndex = 20
        Me.cmdAnyPatch.Text = "Patch Arbitrary"
        Me.cmdAnyPatch.UseVisualStyleBackColor = True
        '
        'cmdBrowseStandard
        '
        Me.cmdBrowseStandard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowseStandard.Location = New System.Drawing.Point(449, 45)
        Me.cmdBrowseStandard.Name = "cmdBrowseStandard"
        Me.cmdBrowseStandard.Size = New System.Drawing.Size(95, 33)
        Me.cmdBrowseStandard.TabIndex = 13
        Me.cmdBrowseStandard.Text = "Select &file(s)..."
        Me.tipTooltip.SetToolTip(Me.cmdBrowseStandard, "Choose files to patch")
        Me.cmdBrowseStandard.UseVisualStyleBackColor = True
        '
        'frmSimple
        '
        Me.frmSimple.BackColor = System.Drawing.SystemColors.Control
        Me.frmSimple.Controls.Add(Me.lblHide)
        Me.frmSimple.Controls.Add(Me.txtOutput)
        Me.frmSimple.Controls.Add(Me.cmdPatch)
        Me.frmSimple.Controls.Add(Me.cmdRestore)
        Me.frmSimple.Controls.Add(Me.cmdExit)
        Me.frmSimple.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.frmSimple.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmSimple.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmSimple.Location = New System.Drawing.Point(15, 13)
        Me.frmSimple.Name = "frmSimple"
        Me.frmSimple.Size = New System.Drawing.Size(564, 297)
        Me.frmSimple.TabIndex = 0
        Me.frmSimple.TabStop = False
        Me.frmSimple.Text = "Simple Patcher"
        '
        'tabFrame
        '
        Me.tabFrame.Controls.Add(Me.tabStandard)
        Me.tabFrame.Controls.Add(Me.tabArbitrary)
        Me.tabFrame.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabFrame.Location = New System.Drawing.Point(15, 326)
        Me.tabFrame.Name = "tabFrame"
        Me.tabFrame.SelectedIndex = 0
        Me.tabFrame.Size = New System.Drawing.Size(566, 287)
        Me.tabFrame.TabIndex = 3
        '
        'tabStandard
        '
        Me.tabStandard.BackColor = System.Drawing.Color.Honeydew
        Me.tabStandard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabStandard.Controls.Add(Me.frmPatchType)
        Me.tabStandard.Controls.Add(Me.rdoEscargot)
        Me.tabStandard.Controls.Add(Me.lblMSNP)
        Me.tabStandard.Controls.Add(Me.txtMsgrConfig)
        Me.tabStandard.Controls.Add(Me.lblNexus)
        Me.tabStandard.Controls.Add(Me.txtPassport)
        Me.tabStandard.Controls.Add(Me.rdoLocalhost)
        Me.tabStandard.Controls.Add(Me.lblPassport)
        Me.tabStandard.Controls.Add(Me.rdoCustom)
        Me.tabStandard.Controls.Add(Me.txtNexus)
        Me.tabStandard.Controls.Add(Me.txtMSNP)
        Me.tabStandard.Controls.Add(Me.lblConfig)
        Me.tabStandard.Location = New System.Drawing.Point(4, 23)
        Me.tabStandard.Name = "tabStandard"
        Me.tabStandard.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStandard.Size = New System.Drawing.Size(558, 260)
        Me.tabStandard.TabIndex = 0
        Me.tabStandard.Text = "Standard Patcher"
        Me.tabStandard.ToolTipText = "Standard patcher for simple configuration of MSN clients"
        '
        'frmPatchType
        '
        Me.frmPatchType.BackColor = System.Drawing.Color.Honeydew
        Me.frmPatchType.Controls.Add(Me.chkAutoOverwriteStandard)
        Me.frmPatchType.Controls.Add(Me.cmdPatchStandard)
        Me.frmPatchType.Controls.Add(Me.txtFilesStandard)
        Me.frmPatchType.Controls.Add(Me.cmdBrowseStandard)
        Me.frmPatchType.Controls.Add(Me.rdoPatchFileStandard)
        Me.frmPatchType.Controls.Add(Me.rdoAutopatchStandard)
        Me.frmPatchType.Controls.Add(Me.chkPatchAllStandard)
        Me.frmPatchType.Location = New System.Drawing.Point(6, 135)
        Me.frmPatchType.Name = "frmPatchType"
        Me.frmPatchType.Size = New System.Drawing.Size(550, 117)
        Me.frmPatchType.TabIndex = 18
        '
        'chkAutoOverwriteStandard
        '
        Me.chkAutoOverwriteStandard.AutoSize = True
        Me.chkAutoOverwriteStandard.Location = New System.Drawing.Point(315, 3)
        Me.chkAutoOverwriteStandard.Name = "chkAutoOverwriteStandard"
        Me.chkAutoOverwriteStandard.Size = New System.Drawing.Size(138, 18)
        Me.chkAutoOverwriteStandard.TabIndex = 15
        Me.chkAutoOverwriteStandard.Text = "Auto-overwrite backup"
        Me.tipTooltip.SetToolTip(Me.chkAutoOverwriteStandard, "Skip version compatibility test and patch anyway")
        Me.chkAutoOverwriteStandard.UseVisualStyleBackColor = True
        Me.chkAutoOverwriteStandard.Visible = False
        '
        'cmdPatchStandard
        '
        Me.cmdPatchStandard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPatchStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPatchStandard.Location = New System.Drawing.Point(449, 84)
        Me.cmdPatchStandard.Name = "cmdPatchStandard"
        Me.cmdPatchStandard.Size = New System.Drawing.Size(95, 33)
        Me.cmdPatchStandard.TabIndex = 14
        Me.cmdPatchStandard.Text = "Patch"
        Me.cmdPatchStandard.UseVisualStyleBackColor = True
        '
        'txtFilesStandard
        '
        Me.txtFilesStandard.Location = New System.Drawing.Point(28, 53)
        Me.txtFilesStandard.Multiline = True
        Me.txtFilesStandard.Name = "txtFilesStandard"
        Me.txtFilesStandard.ReadOnly = True
        Me.txtFilesStandard.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFilesStandard.Size = New System.Drawing.Size(416, 60)
        Me.txtFilesStandard.TabIndex = 12
        Me.txtFilesStandard.TabStop = False
        '
        'rdoPatchFileStandard
        '
        Me.rdoPatchFileStandard.AutoSize = True
        Me.rdoPatchFileStandard.Location = New System.Drawing.Point(9, 28)
        Me.rdoPatchFileStandard.Name = "rdoPatchFileStandard"
        Me.rdoPatchFileStandard.Size = New System.Drawing.Size(130, 18)
        Me.rdoPatchFileStandard.TabIndex = 9
        Me.rdoPatchFileStandard.Text = "Patch &selected file(s):"
        Me.tipTooltip.SetToolTip(Me.rdoPatchFileStandard, "Patch a single or multiple specific files, click browse to choose select files")
        Me.rdoPatchFileStandard.UseVisualStyleBackColor = True
        '
        'rdoAutopatchStandard
        '
        Me.rdoAutopatchStandard.AutoSize = True
        Me.rdoAutopatchStandard.Checked = True
        Me.rdoAutopatchStandard.Location = New System.Drawing.Point(9, 3)
        Me.rdoAutopatchStandard.Name = "rdoAutopatchStandard"
        Me.rdoAutopatchStandard.Size = New System.Drawing.Size(75, 18)
        Me.rdoAutopatchStandard.TabIndex = 11
        Me.rdoAutopatchStandard.TabStop = True
        Me.rdoAutopatchStandard.Text = "&Autopatch"
        Me.tipTooltip.SetToolTip(Me.rdoAutopatchStandard, "Search preset MSN installation directories and patch msmsgs.exe and msnmsgr.exe w" &
        "here found")
        Me.rdoAutopatchStandard.UseVisualStyleBackColor = True
        '
        'tabArbitrary
        '
        Me.tabArbitrary.BackColor = System.Drawing.Color.Linen
        Me.tabArbitrary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabArbitrary.Controls.Add(Me.Panel1)
        Me.tabArbitrary.Controls.Add(Me.txtFind)
        Me.tabArbitrary.Controls.Add(Me.lblReplace)
        Me.tabArbitrary.Controls.Add(Me.txtReplace)
        Me.tabArbitrary.Controls.Add(Me.lblFind)
        Me.tabArbitrary.Location = New System.Drawing.Point(4, 23)
        Me.tabArbitrary.Name = "tabArbitrary"
        Me.tabArbitrary.Padding = New System.Windows.Forms.Padding(3)
        Me.tabArbitrary.Size = New System.Drawing.Size(558, 260)
        Me.tabArbitrary.TabIndex = 1
        Me.tabArbitrary.Text = "Arbitrary Patcher"
        Me.tabArbitrary.ToolTipText = "Advanced patcher for arbitrary substitution of strings in a file or folder"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Linen
        Me.Panel1.Controls.Add(Me.chkAutoOverwriteArbitrary)
        Me.Panel1.Controls.Add(Me.chkPatchAllArbitrary)
        Me.Panel1.Controls.Add(Me.txtFilesArbitrary)
        Me.Panel1.Controls.Add(Me.cmdAnyPatch)
        Me.Panel1.Controls.Add(Me.cmdBrowseArbitrary)
        Me.Panel1.Controls.Add(Me.rdoPatchFileArbitrary)
        Me.Panel1.Controls.Add(Me.rdoAutopatchArbitrary)
        Me.Panel1.Location = New System.Drawing.Point(6, 135)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(550, 117)
        Me.Panel1.TabIndex = 23
        '
        'chkAutoOverwriteArbitrary
        '
        Me.chkAutoOverwriteArbitrary.AutoSize = True
        Me.chkAutoOverwriteArbitrary.Location = New System.Drawing.Point(315, 3)
        Me.chkAutoOverwriteArbitrary.Name = "chkAutoOverwriteArbitrary"
        Me.chkAutoOverwriteArbitrary.Size = New System.Drawing.Size(138, 18)
        Me.chkAutoOverwriteArbitrary.TabIndex = 21
        Me.chkAutoOverwriteArbitrary.Text = "Auto-overwrite backup"
        Me.tipTooltip.SetToolTip(Me.chkAutoOverwriteArbitrary, "Skip version compatibility test and patch anyway")
        Me.chkAutoOverwriteArbitrary.UseVisualStyleBackColor = True
        Me.chkAutoOverwriteArbitrary.Visible = False
        '
        'chkPatchAllArbitrary
        '
        Me.chkPatchAllArbitrary.AutoSize = True
        Me.chkPatchAllArbitrary.Location = New System.Drawing.Point(120, 3)
        Me.chkPatchAllArbitrary.Name = "chkPatchAllArbitrary"
        Me.chkPatchAllArbitrary.Size = New System.Drawing.Size(162, 18)
        Me.chkPatchAllArbitrary.TabIndex = 18
        Me.chkPatchAllArbitrary.Text = "Patch unsupported versions"
        Me.tipTooltip.SetToolTip(Me.chkPatchAllArbitrary, "Skip version compatibility test and patch anyway")
        Me.chkPatchAllArbitrary.UseVisualStyleBackColor = True
        '
        'txtFilesArbitrary
        '
        Me.txtFilesArbitrary.Location = New System.Drawing.Point(28, 53)
        Me.txtFilesArbitrary.Multiline = True
        Me.txtFilesArbitrary.Name = "txtFilesArbitrary"
        Me.txtFilesArbitrary.ReadOnly = True
        Me.txtFilesArbitrary.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFilesArbitrary.Size = New System.Drawing.Size(416, 60)
        Me.txtFilesArbitrary.TabIndex = 19
        Me.txtFilesArbitrary.TabStop = False
        '
        'cmdBrowseArbitrary
        '
        Me.cmdBrowseArbitrary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowseArbitrary.Location = New System.Drawing.Point(449, 45)
        Me.cmdBrowseArbitrary.Name = "cmdBrowseArbitrary"
        Me.cmdBrowseArbitrary.Size = New System.Drawing.Size(95, 33)
        Me.cmdBrowseArbitrary.TabIndex = 19
        Me.cmdBrowseArbitrary.Text = "Select &file(s)..."
        Me.tipTooltip.SetToolTip(Me.cmdBrowseArbitrary, "Choose files to patch")
        Me.cmdBrowseArbitrary.UseVisualStyleBackColor = True
        '
        'rdoPatchFileArbitrary
        '
        Me.rdoPatchFileArbitrary.AutoSize = True
        Me.rdoPatchFileArbitrary.Location = New System.Drawing.Point(9, 28)
        Me.rdoPatchFileArbitrary.Name = "rdoPatchFileArbitrary"
        Me.rdoPatchFileArbitrary.Size = New System.Drawing.Size(130, 18)
        Me.rdoPatchFileArbitrary.TabIndex = 9
        Me.rdoPatchFileArbitrary.Text = "Patch &selected file(s):"
        Me.tipTooltip.SetToolTip(Me.rdoPatchFileArbitrary, "Patch a single or multiple specific files, click browse to choose select files")
        Me.rdoPatchFileArbitrary.UseVisualStyleBackColor = True
        '
        'rdoAutopatchArbitrary
        '
        Me.rdoAutopatchArbitrary.AutoSize = True
        Me.rdoAutopatchArbitrary.Checked = True
        Me.rdoAutopatchArbitrary.Location = New System.Drawing.Point(9, 3)
        Me.rdoAutopatchArbitrary.Name = "rdoAutopatchArbitrary"
        Me.rdoAutopatchArbitrary.Size = New System.Drawing.Size(75, 18)
        Me.rdoAutopatchArbitrary.TabIndex = 17
        Me.rdoAutopatchArbitrary.TabStop = True
        Me.rdoAutopatchArbitrary.Text = "&Autopatch"
        Me.tipTooltip.SetToolTip(Me.rdoAutopatchArbitrary, "Search preset MSN installation directories and patch msmsgs.exe and msnmsgr.exe w" &
        "here found")
        Me.rdoAutopatchArbitrary.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(595, 647)
        Me.Controls.Add(Me.tabFrame)
        Me.Controls.Add(Me.frmSimple)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.Text = "Escargot Autopatcher 1.2"
        Me.frmSimple.ResumeLayout(False)
        Me.frmSimple.PerformLayout()
        Me.tabFrame.ResumeLayout(False)
        Me.tabStandard.ResumeLayout(False)
        Me.tabStandard.PerformLayout()
        Me.frmPatchType.ResumeLayout(False)
        Me.frmPatchType.PerformLayout()
        Me.tabArbitrary.ResumeLayout(False)
        Me.tabArbitrary.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents cmdPatch As System.Windows.Forms.Button
    Friend WithEvents cmdRestore As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblHide As System.Windows.Forms.Label
    Friend WithEvents lblReplace As System.Windows.Forms.Label
    Friend WithEvents txtReplace As System.Windows.Forms.TextBox
    Friend WithEvents lblFind As System.Windows.Forms.Label
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents rdoEscargot As System.Windows.Forms.RadioButton
    Friend WithEvents chkPatchAllStandard As System.Windows.Forms.CheckBox
    Friend WithEvents rdoLocalhost As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCustom As System.Windows.Forms.RadioButton
    Friend WithEvents txtMSNP As System.Windows.Forms.TextBox
    Friend WithEvents lblConfig As System.Windows.Forms.Label
    Friend WithEvents txtNexus As System.Windows.Forms.TextBox
    Friend WithEvents lblPassport As System.Windows.Forms.Label
    Friend WithEvents txtPassport As System.Windows.Forms.TextBox
    Friend WithEvents lblNexus As System.Windows.Forms.Label
    Friend WithEvents txtMsgrConfig As System.Windows.Forms.TextBox
    Friend WithEvents lblMSNP As System.Windows.Forms.Label
    Friend WithEvents cmdAnyPatch As System.Windows.Forms.Button
    Friend WithEvents cmdBrowseStandard As System.Windows.Forms.Button
    Friend WithEvents frmSimple As System.Windows.Forms.GroupBox
    Friend WithEvents tabFrame As System.Windows.Forms.TabControl
    Friend WithEvents tabStandard As System.Windows.Forms.TabPage
    Friend WithEvents tabArbitrary As System.Windows.Forms.TabPage
    Friend WithEvents frmPatchType As System.Windows.Forms.Panel
    Friend WithEvents rdoPatchFileStandard As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAutopatchStandard As System.Windows.Forms.RadioButton
    Friend WithEvents tipTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents txtFilesStandard As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtFilesArbitrary As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowseArbitrary As System.Windows.Forms.Button
    Friend WithEvents rdoPatchFileArbitrary As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAutopatchArbitrary As System.Windows.Forms.RadioButton
    Friend WithEvents cmdPatchStandard As System.Windows.Forms.Button
    Friend WithEvents chkPatchAllArbitrary As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoOverwriteStandard As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoOverwriteArbitrary As System.Windows.Forms.CheckBox

End Class
