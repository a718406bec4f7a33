<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMakeList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMakeList))
        Me.TxtNumCanais = New System.Windows.Forms.TextBox()
        Me.TxtFinic = New System.Windows.Forms.TextBox()
        Me.LblNumCanais = New System.Windows.Forms.Label()
        Me.LblFinic = New System.Windows.Forms.Label()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.CmdOK = New System.Windows.Forms.Button()
        Me.PanelImg = New System.Windows.Forms.Panel()
        Me.TxtStep = New System.Windows.Forms.TextBox()
        Me.LblStep = New System.Windows.Forms.Label()
        Me.ChkAddText = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'TxtNumCanais
        '
        Me.TxtNumCanais.Location = New System.Drawing.Point(114, 75)
        Me.TxtNumCanais.MaxLength = 3
        Me.TxtNumCanais.Name = "TxtNumCanais"
        Me.TxtNumCanais.Size = New System.Drawing.Size(98, 23)
        Me.TxtNumCanais.TabIndex = 3
        '
        'TxtFinic
        '
        Me.TxtFinic.Location = New System.Drawing.Point(114, 26)
        Me.TxtFinic.MaxLength = 8
        Me.TxtFinic.Name = "TxtFinic"
        Me.TxtFinic.Size = New System.Drawing.Size(218, 23)
        Me.TxtFinic.TabIndex = 4
        '
        'LblNumCanais
        '
        Me.LblNumCanais.AutoSize = True
        Me.LblNumCanais.Location = New System.Drawing.Point(114, 57)
        Me.LblNumCanais.Name = "LblNumCanais"
        Me.LblNumCanais.Size = New System.Drawing.Size(83, 15)
        Me.LblNumCanais.TabIndex = 24
        Me.LblNumCanais.Text = "# of Channels:"
        '
        'LblFinic
        '
        Me.LblFinic.AutoSize = True
        Me.LblFinic.Location = New System.Drawing.Point(114, 8)
        Me.LblFinic.Name = "LblFinic"
        Me.LblFinic.Size = New System.Drawing.Size(104, 15)
        Me.LblFinic.TabIndex = 23
        Me.LblFinic.Text = "Initial Freq. (MHz):"
        '
        'CmdCancel
        '
        Me.CmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.Image = My.Resources.Resources.a_Delete_16
        Me.CmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCancel.Location = New System.Drawing.Point(234, 114)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(98, 33)
        Me.CmdCancel.TabIndex = 0
        Me.CmdCancel.Text = "   Cancel"
        '
        'CmdOK
        '
        Me.CmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdOK.Image = My.Resources.Resources.Check_icon_16
        Me.CmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdOK.Location = New System.Drawing.Point(114, 114)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(98, 33)
        Me.CmdOK.TabIndex = 1
        Me.CmdOK.Text = "Ok"
        '
        'PanelImg
        '
        Me.PanelImg.BackgroundImage = My.Resources.Resources.Txt_Wiz_48
        Me.PanelImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelImg.Location = New System.Drawing.Point(23, 17)
        Me.PanelImg.Name = "PanelImg"
        Me.PanelImg.Size = New System.Drawing.Size(58, 58)
        Me.PanelImg.TabIndex = 21
        '
        'TxtStep
        '
        Me.TxtStep.Location = New System.Drawing.Point(234, 75)
        Me.TxtStep.MaxLength = 4
        Me.TxtStep.Name = "TxtStep"
        Me.TxtStep.Size = New System.Drawing.Size(98, 23)
        Me.TxtStep.TabIndex = 2
        '
        'LblStep
        '
        Me.LblStep.AutoSize = True
        Me.LblStep.Location = New System.Drawing.Point(234, 57)
        Me.LblStep.Name = "LblStep"
        Me.LblStep.Size = New System.Drawing.Size(65, 15)
        Me.LblStep.TabIndex = 26
        Me.LblStep.Text = "Step (KHz):"
        '
        'ChkAddText
        '
        Me.ChkAddText.AutoSize = True
        Me.ChkAddText.Location = New System.Drawing.Point(12, 122)
        Me.ChkAddText.Name = "ChkAddText"
        Me.ChkAddText.Size = New System.Drawing.Size(72, 19)
        Me.ChkAddText.TabIndex = 27
        Me.ChkAddText.Text = "Add Text"
        Me.ChkAddText.UseVisualStyleBackColor = True
        '
        'FrmMakeList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdCancel
        Me.ClientSize = New System.Drawing.Size(343, 157)
        Me.Controls.Add(Me.ChkAddText)
        Me.Controls.Add(Me.TxtStep)
        Me.Controls.Add(Me.LblStep)
        Me.Controls.Add(Me.TxtNumCanais)
        Me.Controls.Add(Me.TxtFinic)
        Me.Controls.Add(Me.LblNumCanais)
        Me.Controls.Add(Me.LblFinic)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.PanelImg)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGeraLista"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create New Channel List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtNumCanais As System.Windows.Forms.TextBox
    Friend WithEvents TxtFinic As System.Windows.Forms.TextBox
    Friend WithEvents LblNumCanais As System.Windows.Forms.Label
    Friend WithEvents LblFinic As System.Windows.Forms.Label
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents PanelImg As System.Windows.Forms.Panel
    Friend WithEvents TxtStep As System.Windows.Forms.TextBox
    Friend WithEvents LblStep As System.Windows.Forms.Label
    Friend WithEvents ChkAddText As System.Windows.Forms.CheckBox
End Class
