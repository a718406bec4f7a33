<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ContextMenuPrincipal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CMLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMWrite = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMRead = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMDeleteLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMWebSite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.CMExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdLoad = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.CmdSave = New System.Windows.Forms.ToolStripButton()
        Me.CmdExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CmdWrite = New System.Windows.Forms.ToolStripButton()
        Me.CmdRead = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.CmdDeleteLines = New System.Windows.Forms.ToolStripButton()
        Me.CmdClearAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CmdSettings = New System.Windows.Forms.ToolStripDropDownButton()
        Me.CmdCreateChannels = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorSettings = New System.Windows.Forms.ToolStripSeparator()
        Me.CmdWebSite = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CmdHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CmdTests = New System.Windows.Forms.ToolStripButton()
        Me.DataGridMemories = New System.Windows.Forms.DataGridView()
        Me.ColChannel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColFreq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTexts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColComments = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblAviso = New System.Windows.Forms.Label()
        Me.LblMyFontDoGrid = New System.Windows.Forms.Label()
        Me.TimerApagaAviso = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.LblMyFontCabecalho = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuPrincipal.SuspendLayout()
        CType(Me.DataGridMemories, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ContextMenuStrip = Me.ContextMenuPrincipal
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(1)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdLoad, Me.ToolStripSeparator10, Me.CmdSave, Me.CmdExport, Me.ToolStripSeparator3, Me.CmdWrite, Me.CmdRead, Me.ToolStripSeparator14, Me.CmdDeleteLines, Me.CmdClearAll, Me.ToolStripSeparator6, Me.CmdSettings, Me.SeparatorSettings, Me.CmdWebSite, Me.ToolStripSeparator5, Me.CmdHelp, Me.ToolStripSeparator8, Me.CmdTests})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1034, 54)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ContextMenuPrincipal
        '
        Me.ContextMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CMLoad, Me.CMSave, Me.CMExport, Me.ToolStripMenuItem2, Me.CMWrite, Me.CMRead, Me.ToolStripSeparator13, Me.CMDeleteLines, Me.CMClearAll, Me.ToolStripMenuItem4, Me.CMWebSite, Me.ToolStripSeparator12, Me.CMHelp, Me.ToolStripSeparator11, Me.CMExit})
        Me.ContextMenuPrincipal.Name = "ContextMenuPrincipal"
        Me.ContextMenuPrincipal.Size = New System.Drawing.Size(243, 254)
        '
        'CMLoad
        '
        Me.CMLoad.Image = My.Resources.Resources.Open_16
        Me.CMLoad.Name = "CMLoad"
        Me.CMLoad.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.CMLoad.Size = New System.Drawing.Size(242, 22)
        Me.CMLoad.Text = "Load Data File from Disk"
        '
        'CMSave
        '
        Me.CMSave.Image = My.Resources.Resources.Save_02_16
        Me.CMSave.Name = "CMSave"
        Me.CMSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.CMSave.Size = New System.Drawing.Size(242, 22)
        Me.CMSave.Text = "Save Data File to Disk"
        '
        'CMExport
        '
        Me.CMExport.Image = My.Resources.Resources.Pdf_2_16
        Me.CMExport.Name = "CMExport"
        Me.CMExport.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.CMExport.Size = New System.Drawing.Size(242, 22)
        Me.CMExport.Text = "Export to PDF File"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(239, 6)
        '
        'CMWrite
        '
        Me.CMWrite.Image = My.Resources.Resources.edit_02_16
        Me.CMWrite.Name = "CMWrite"
        Me.CMWrite.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.CMWrite.Size = New System.Drawing.Size(242, 22)
        Me.CMWrite.Text = "Write Data to R-5000"
        '
        'CMRead
        '
        Me.CMRead.Image = My.Resources.Resources.read_01_16
        Me.CMRead.Name = "CMRead"
        Me.CMRead.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.CMRead.Size = New System.Drawing.Size(242, 22)
        Me.CMRead.Text = "Read Data from R-5000"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(239, 6)
        '
        'CMDeleteLines
        '
        Me.CMDeleteLines.Image = My.Resources.Resources.Eraser_16
        Me.CMDeleteLines.Name = "CMDeleteLines"
        Me.CMDeleteLines.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.CMDeleteLines.Size = New System.Drawing.Size(242, 22)
        Me.CMDeleteLines.Text = "Delete Selected Rows"
        '
        'CMClearAll
        '
        Me.CMClearAll.Image = My.Resources.Resources.Clear_All_16
        Me.CMClearAll.Name = "CMClearAll"
        Me.CMClearAll.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.CMClearAll.Size = New System.Drawing.Size(242, 22)
        Me.CMClearAll.Text = "Delete All"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(239, 6)
        '
        'CMWebSite
        '
        Me.CMWebSite.Image = My.Resources.Resources.Earth_16
        Me.CMWebSite.Name = "CMWebSite"
        Me.CMWebSite.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.CMWebSite.Size = New System.Drawing.Size(242, 22)
        Me.CMWebSite.Text = "ZENLELIX Web Site"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(239, 6)
        '
        'CMHelp
        '
        Me.CMHelp.Image = My.Resources.Resources.About_16
        Me.CMHelp.Name = "CMHelp"
        Me.CMHelp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.CMHelp.Size = New System.Drawing.Size(242, 22)
        Me.CMHelp.Text = "About"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(239, 6)
        '
        'CMExit
        '
        Me.CMExit.Image = My.Resources.Resources.a_Delete_16
        Me.CMExit.Name = "CMExit"
        Me.CMExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CMExit.Size = New System.Drawing.Size(242, 22)
        Me.CMExit.Text = "Exit"
        '
        'CmdLoad
        '
        Me.CmdLoad.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdLoad.Image = My.Resources.Resources.Open_32
        Me.CmdLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdLoad.Name = "CmdLoad"
        Me.CmdLoad.Size = New System.Drawing.Size(87, 51)
        Me.CmdLoad.Text = "Load from File"
        Me.CmdLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdLoad.ToolTipText = "Load Data File from Disk (Ctrl+L)"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 54)
        '
        'CmdSave
        '
        Me.CmdSave.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSave.Image = My.Resources.Resources.Save_02_32
        Me.CmdSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(70, 51)
        Me.CmdSave.Text = "Save to File"
        Me.CmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdSave.ToolTipText = "Save Data File to Disk (Ctrl+S)"
        '
        'CmdExport
        '
        Me.CmdExport.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdExport.Image = CType(resources.GetObject("CmdExport.Image"), System.Drawing.Image)
        Me.CmdExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(82, 51)
        Me.CmdExport.Text = "Export to PDF"
        Me.CmdExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdExport.ToolTipText = "Export to PDF File (Ctrl+E)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 54)
        '
        'CmdWrite
        '
        Me.CmdWrite.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdWrite.Image = My.Resources.Resources.edit_02_32
        Me.CmdWrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdWrite.Name = "CmdWrite"
        Me.CmdWrite.Size = New System.Drawing.Size(92, 51)
        Me.CmdWrite.Text = "Write to R-5000"
        Me.CmdWrite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdWrite.ToolTipText = "Write Data to R-5000 (Ctrl+W)"
        '
        'CmdRead
        '
        Me.CmdRead.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdRead.Image = CType(resources.GetObject("CmdRead.Image"), System.Drawing.Image)
        Me.CmdRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdRead.Name = "CmdRead"
        Me.CmdRead.Size = New System.Drawing.Size(105, 51)
        Me.CmdRead.Text = "Read from R-5000"
        Me.CmdRead.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdRead.ToolTipText = "Read Data from R-5000 (Ctrl+R)"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 54)
        '
        'CmdDeleteLines
        '
        Me.CmdDeleteLines.Image = My.Resources.Resources.Eraser_32
        Me.CmdDeleteLines.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdDeleteLines.Name = "CmdDeleteLines"
        Me.CmdDeleteLines.Size = New System.Drawing.Size(122, 51)
        Me.CmdDeleteLines.Text = "Delete Selected Rows"
        Me.CmdDeleteLines.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdDeleteLines.ToolTipText = "Delete Selected Rows (Ctrl+Del)"
        '
        'CmdClearAll
        '
        Me.CmdClearAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdClearAll.Image = My.Resources.Resources.Clear_All_32
        Me.CmdClearAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdClearAll.Name = "CmdClearAll"
        Me.CmdClearAll.Size = New System.Drawing.Size(91, 51)
        Me.CmdClearAll.Text = "     Delete All     "
        Me.CmdClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdClearAll.ToolTipText = "Delete All (Ctrl+Shift+Del)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 54)
        '
        'CmdSettings
        '
        Me.CmdSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdCreateChannels})
        Me.CmdSettings.Image = My.Resources.Resources.Setting_32
        Me.CmdSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdSettings.Name = "CmdSettings"
        Me.CmdSettings.Size = New System.Drawing.Size(77, 51)
        Me.CmdSettings.Text = "   Options  "
        Me.CmdSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdSettings.ToolTipText = "Options"
        '
        'CmdCreateChannels
        '
        Me.CmdCreateChannels.Image = My.Resources.Resources.Txt_Wiz_16
        Me.CmdCreateChannels.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CmdCreateChannels.Name = "CmdCreateChannels"
        Me.CmdCreateChannels.Size = New System.Drawing.Size(203, 22)
        Me.CmdCreateChannels.Text = "Create New Channel List"
        Me.CmdCreateChannels.ToolTipText = "Create New Channel List"
        '
        'SeparatorSettings
        '
        Me.SeparatorSettings.Name = "SeparatorSettings"
        Me.SeparatorSettings.Size = New System.Drawing.Size(6, 54)
        '
        'CmdWebSite
        '
        Me.CmdWebSite.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdWebSite.Image = My.Resources.Resources.Earth_32
        Me.CmdWebSite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdWebSite.Name = "CmdWebSite"
        Me.CmdWebSite.Size = New System.Drawing.Size(77, 51)
        Me.CmdWebSite.Text = "ZENLELIX Web Site"
        Me.CmdWebSite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdWebSite.ToolTipText = "Northfield Radio Web Site (Ctrl+I)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 54)
        '
        'CmdHelp
        '
        Me.CmdHelp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdHelp.Image = My.Resources.Resources.About_32
        Me.CmdHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(74, 51)
        Me.CmdHelp.Text = "     About     "
        Me.CmdHelp.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.CmdHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CmdHelp.ToolTipText = "About ZENLELIX R-5000 Programmer (Ctrl+F1)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 54)
        '
        'CmdTests
        '
        Me.CmdTests.Image = My.Resources.Resources.UpDown_32
        Me.CmdTests.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CmdTests.Name = "CmdTests"
        Me.CmdTests.Size = New System.Drawing.Size(44, 51)
        Me.CmdTests.Text = "  Test  "
        Me.CmdTests.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DataGridMemories
        '
        Me.DataGridMemories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridMemories.AllowUserToAddRows = False
        Me.DataGridMemories.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGridMemories.ColumnHeadersHeight = 26
        Me.DataGridMemories.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColChannel, Me.ColFreq, Me.ColTexts, Me.ColComments})
        Me.DataGridMemories.ContextMenuStrip = Me.ContextMenuPrincipal
        Me.DataGridMemories.Location = New System.Drawing.Point(-1, -2)
        Me.DataGridMemories.Name = "DataGridMemories"
        Me.DataGridMemories.Size = New System.Drawing.Size(1036, 497)
        Me.DataGridMemories.TabIndex = 2
        '
        'ColChannel
        '
        Me.ColChannel.HeaderText = "Channel"
        Me.ColChannel.Name = "ColChannel"
        '
        'ColFreq
        '
        Me.ColFreq.HeaderText = "Frequency (MHz)"
        Me.ColFreq.Name = "ColFreq"
        Me.ColFreq.Width = 150
        '
        'ColTexts
        '
        Me.ColTexts.HeaderText = "Text"
        Me.ColTexts.Name = "ColTexts"
        '
        'ColComments
        '
        Me.ColComments.HeaderText = "Comments"
        Me.ColComments.Name = "ColComments"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.ContextMenuStrip = Me.ContextMenuPrincipal
        Me.Panel1.Controls.Add(Me.LblAviso)
        Me.Panel1.Controls.Add(Me.DataGridMemories)
        Me.Panel1.Location = New System.Drawing.Point(-1, 57)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1036, 496)
        Me.Panel1.TabIndex = 6
        '
        'LblAviso
        '
        Me.LblAviso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblAviso.BackColor = System.Drawing.SystemColors.Control
        Me.LblAviso.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAviso.ForeColor = System.Drawing.Color.Red
        Me.LblAviso.Location = New System.Drawing.Point(3, 0)
        Me.LblAviso.Name = "LblAviso"
        Me.LblAviso.Size = New System.Drawing.Size(1008, 24)
        Me.LblAviso.TabIndex = 3
        Me.LblAviso.Text = "Aviso 1 !"
        Me.LblAviso.Visible = False
        '
        'LblMyFontDoGrid
        '
        Me.LblMyFontDoGrid.AutoSize = True
        Me.LblMyFontDoGrid.Font = New System.Drawing.Font("Consolas", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMyFontDoGrid.Location = New System.Drawing.Point(971, 9)
        Me.LblMyFontDoGrid.Name = "LblMyFontDoGrid"
        Me.LblMyFontDoGrid.Size = New System.Drawing.Size(40, 18)
        Me.LblMyFontDoGrid.TabIndex = 3
        Me.LblMyFontDoGrid.Text = "Font"
        Me.LblMyFontDoGrid.Visible = False
        '
        'TimerApagaAviso
        '
        Me.TimerApagaAviso.Interval = 5000
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'LblMyFontCabecalho
        '
        Me.LblMyFontCabecalho.AutoSize = True
        Me.LblMyFontCabecalho.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMyFontCabecalho.ForeColor = System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblMyFontCabecalho.Location = New System.Drawing.Point(971, 33)
        Me.LblMyFontCabecalho.Name = "LblMyFontCabecalho"
        Me.LblMyFontCabecalho.Size = New System.Drawing.Size(33, 17)
        Me.LblMyFontCabecalho.TabIndex = 7
        Me.LblMyFontCabecalho.Text = "Font"
        Me.LblMyFontCabecalho.Visible = False
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1034, 552)
        Me.Controls.Add(Me.LblMyFontCabecalho)
        Me.Controls.Add(Me.LblMyFontDoGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Northfield Radio R-5000 Programmer"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuPrincipal.ResumeLayout(False)
        CType(Me.DataGridMemories, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents CmdLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmdWrite As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmdRead As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmdSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmdWebSite As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CmdExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridMemories As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CmdClearAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmdHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblMyFontDoGrid As System.Windows.Forms.Label
    Friend WithEvents ColChannel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColFreq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTexts As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColComments As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuPrincipal As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CMWebSite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CMWrite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CMHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TimerApagaAviso As System.Windows.Forms.Timer
    Friend WithEvents LblAviso As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CMClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorSettings As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CmdTests As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmdSettings As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CmdCreateChannels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CmdDeleteLines As System.Windows.Forms.ToolStripButton
    Friend WithEvents CMDeleteLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblMyFontCabecalho As System.Windows.Forms.Label
End Class
