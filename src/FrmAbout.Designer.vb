<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAbout))
        Me.PictAbout = New System.Windows.Forms.Panel()
        Me.LblLink = New System.Windows.Forms.LinkLabel()
        Me.PictBPS = New System.Windows.Forms.PictureBox()
        Me.CmdFechar = New System.Windows.Forms.Button()
        Me.LblDescricao = New System.Windows.Forms.Label()
        Me.LblCopyright = New System.Windows.Forms.Label()
        Me.LblTitulo = New System.Windows.Forms.Label()
        Me.LblVersao = New System.Windows.Forms.Label()
        Me.TimerSplash = New System.Windows.Forms.Timer(Me.components)
        Me.TimerResetaFlgDoSomething = New System.Windows.Forms.Timer(Me.components)
        Me.PictAbout.SuspendLayout()
        CType(Me.PictBPS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictAbout
        '
        Me.PictAbout.Controls.Add(Me.LblLink)
        Me.PictAbout.Controls.Add(Me.PictBPS)
        Me.PictAbout.Controls.Add(Me.CmdFechar)
        Me.PictAbout.Controls.Add(Me.LblDescricao)
        Me.PictAbout.Controls.Add(Me.LblCopyright)
        Me.PictAbout.Controls.Add(Me.LblTitulo)
        Me.PictAbout.Controls.Add(Me.LblVersao)
        Me.PictAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictAbout.Location = New System.Drawing.Point(0, 0)
        Me.PictAbout.Name = "PictAbout"
        Me.PictAbout.Size = New System.Drawing.Size(595, 310)
        Me.PictAbout.TabIndex = 33
        '
        'LblLink
        '
        Me.LblLink.AutoSize = True
        Me.LblLink.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLink.LinkColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.LblLink.Location = New System.Drawing.Point(4, 266)
        Me.LblLink.Name = "LblLink"
        Me.LblLink.Size = New System.Drawing.Size(162, 16)
        Me.LblLink.TabIndex = 43
        Me.LblLink.TabStop = True
        Me.LblLink.Text = "http://www.radiomaker.example"
        Me.LblLink.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(185, Byte), Integer))
        '
        'PictBPS
        '
        Me.PictBPS.BackgroundImage = My.Resources.Resources.ZENLELIX_R5000_about
        Me.PictBPS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictBPS.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictBPS.Location = New System.Drawing.Point(0, 0)
        Me.PictBPS.Name = "PictBPS"
        Me.PictBPS.Size = New System.Drawing.Size(595, 211)
        Me.PictBPS.TabIndex = 42
        Me.PictBPS.TabStop = False
        '
        'CmdFechar
        '
        Me.CmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdFechar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdFechar.Location = New System.Drawing.Point(516, 277)
        Me.CmdFechar.Name = "CmdFechar"
        Me.CmdFechar.Size = New System.Drawing.Size(71, 25)
        Me.CmdFechar.TabIndex = 41
        Me.CmdFechar.Text = "Close"
        Me.CmdFechar.UseVisualStyleBackColor = True
        '
        'LblDescricao
        '
        Me.LblDescricao.AutoSize = True
        Me.LblDescricao.BackColor = System.Drawing.SystemColors.Control
        Me.LblDescricao.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDescricao.Location = New System.Drawing.Point(3, 243)
        Me.LblDescricao.Name = "LblDescricao"
        Me.LblDescricao.Size = New System.Drawing.Size(194, 18)
        Me.LblDescricao.TabIndex = 36
        Me.LblDescricao.Text = "Título Completo da Aplicação"
        Me.LblDescricao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCopyright
        '
        Me.LblCopyright.AutoSize = True
        Me.LblCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.LblCopyright.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCopyright.Location = New System.Drawing.Point(5, 291)
        Me.LblCopyright.Name = "LblCopyright"
        Me.LblCopyright.Size = New System.Drawing.Size(67, 13)
        Me.LblCopyright.TabIndex = 35
        Me.LblCopyright.Text = "Copyright ©"
        Me.LblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblTitulo
        '
        Me.LblTitulo.AutoSize = True
        Me.LblTitulo.BackColor = System.Drawing.SystemColors.Control
        Me.LblTitulo.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitulo.Location = New System.Drawing.Point(2, 216)
        Me.LblTitulo.Name = "LblTitulo"
        Me.LblTitulo.Size = New System.Drawing.Size(167, 23)
        Me.LblTitulo.TabIndex = 34
        Me.LblTitulo.Text = "Título da Aplicação"
        Me.LblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblVersao
        '
        Me.LblVersao.BackColor = System.Drawing.SystemColors.Control
        Me.LblVersao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVersao.Location = New System.Drawing.Point(453, 215)
        Me.LblVersao.Name = "LblVersao"
        Me.LblVersao.Size = New System.Drawing.Size(138, 16)
        Me.LblVersao.TabIndex = 33
        Me.LblVersao.Text = "Version:"
        Me.LblVersao.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TimerSplash
        '
        '
        'TimerResetaFlgDoSomething
        '
        Me.TimerResetaFlgDoSomething.Interval = 1000
        '
        'FrmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdFechar
        Me.ClientSize = New System.Drawing.Size(595, 310)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictAbout)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(-1, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.PictAbout.ResumeLayout(False)
        Me.PictAbout.PerformLayout()
        CType(Me.PictBPS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictAbout As System.Windows.Forms.Panel
    Friend WithEvents PictBPS As System.Windows.Forms.PictureBox
    Friend WithEvents CmdFechar As System.Windows.Forms.Button
    Friend WithEvents LblDescricao As System.Windows.Forms.Label
    Friend WithEvents LblCopyright As System.Windows.Forms.Label
    Friend WithEvents LblTitulo As System.Windows.Forms.Label
    Friend WithEvents LblVersao As System.Windows.Forms.Label
    Friend WithEvents LblLink As System.Windows.Forms.LinkLabel
    Friend WithEvents TimerSplash As System.Windows.Forms.Timer
    Friend WithEvents TimerResetaFlgDoSomething As System.Windows.Forms.Timer
End Class
