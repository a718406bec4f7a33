<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProg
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmProg))
        Me.PBar = New System.Windows.Forms.ProgressBar
        Me.MyComPort = New System.IO.Ports.SerialPort(Me.components)
        Me.LblTitulo = New System.Windows.Forms.Label
        Me.LblPercent = New System.Windows.Forms.Label
        Me.CmdClose = New System.Windows.Forms.Button
        Me.CmdReadWrite = New System.Windows.Forms.Button
        Me.TimerConectaSerialPort = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPBar = New System.Windows.Forms.Timer(Me.components)
        Me.LblStatus = New System.Windows.Forms.Label
        Me.PanelImg = New System.Windows.Forms.Panel
        Me.LblBand = New System.Windows.Forms.Label
        Me.TimerGetFreqMaxFreqMin = New System.Windows.Forms.Timer(Me.components)
        Me.TimerHabilitaBotaoReadWrite = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'PBar
        '
        Me.PBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PBar.Location = New System.Drawing.Point(51, 44)
        Me.PBar.Name = "PBar"
        Me.PBar.Size = New System.Drawing.Size(478, 17)
        Me.PBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar.TabIndex = 2
        '
        'LblTitulo
        '
        Me.LblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblTitulo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitulo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblTitulo.Location = New System.Drawing.Point(51, 9)
        Me.LblTitulo.Name = "LblTitulo"
        Me.LblTitulo.Size = New System.Drawing.Size(478, 29)
        Me.LblTitulo.TabIndex = 5
        Me.LblTitulo.Text = "Upload Data to from Computer to R-5000"
        Me.LblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblPercent
        '
        Me.LblPercent.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPercent.Location = New System.Drawing.Point(140, 62)
        Me.LblPercent.Name = "LblPercent"
        Me.LblPercent.Size = New System.Drawing.Size(297, 19)
        Me.LblPercent.TabIndex = 6
        Me.LblPercent.Text = "0%"
        Me.LblPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CmdClose
        '
        Me.CmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdClose.Image = My.Resources.a_Delete_16
        Me.CmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdClose.Location = New System.Drawing.Point(480, 106)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(90, 29)
        Me.CmdClose.TabIndex = 1
        Me.CmdClose.Text = "  Close"
        '
        'CmdReadWrite
        '
        Me.CmdReadWrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdReadWrite.Image = My.Resources.read_01_16
        Me.CmdReadWrite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdReadWrite.Location = New System.Drawing.Point(480, 70)
        Me.CmdReadWrite.Name = "CmdReadWrite"
        Me.CmdReadWrite.Size = New System.Drawing.Size(90, 29)
        Me.CmdReadWrite.TabIndex = 0
        Me.CmdReadWrite.Text = "   Write"
        '
        'TimerConectaSerialPort
        '
        Me.TimerConectaSerialPort.Interval = 4000
        '
        'LblStatus
        '
        Me.LblStatus.AutoSize = True
        Me.LblStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblStatus.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LblStatus.Location = New System.Drawing.Point(6, 106)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(268, 17)
        Me.LblStatus.TabIndex = 7
        Me.LblStatus.Text = "R-5000 Receiver Connected to Port: COM21"
        '
        'PanelImg
        '
        Me.PanelImg.BackgroundImage = My.Resources.read_01_32
        Me.PanelImg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PanelImg.Location = New System.Drawing.Point(1, 11)
        Me.PanelImg.Name = "PanelImg"
        Me.PanelImg.Size = New System.Drawing.Size(47, 44)
        Me.PanelImg.TabIndex = 4
        '
        'LblBand
        '
        Me.LblBand.AutoSize = True
        Me.LblBand.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBand.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LblBand.Location = New System.Drawing.Point(6, 122)
        Me.LblBand.Name = "LblBand"
        Me.LblBand.Size = New System.Drawing.Size(283, 17)
        Me.LblBand.TabIndex = 8
        Me.LblBand.Text = "Frequency Band: 148.000MHz to 152.0000MHz"
        '
        'TimerGetFreqMaxFreqMin
        '
        Me.TimerGetFreqMaxFreqMin.Interval = 500
        '
        'TimerHabilitaBotaoReadWrite
        '
        Me.TimerHabilitaBotaoReadWrite.Interval = 500
        '
        'FrmProg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdClose
        Me.ClientSize = New System.Drawing.Size(579, 142)
        Me.Controls.Add(Me.LblBand)
        Me.Controls.Add(Me.LblStatus)
        Me.Controls.Add(Me.LblPercent)
        Me.Controls.Add(Me.LblTitulo)
        Me.Controls.Add(Me.PanelImg)
        Me.Controls.Add(Me.PBar)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdReadWrite)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmProg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Write Data to R-1000"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdReadWrite As System.Windows.Forms.Button
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents PBar As System.Windows.Forms.ProgressBar
    Friend WithEvents MyComPort As System.IO.Ports.SerialPort
    Friend WithEvents LblTitulo As System.Windows.Forms.Label
    Friend WithEvents LblPercent As System.Windows.Forms.Label
    Friend WithEvents TimerConectaSerialPort As System.Windows.Forms.Timer
    Friend WithEvents TimerPBar As System.Windows.Forms.Timer
    Friend WithEvents LblStatus As System.Windows.Forms.Label
    Friend WithEvents PanelImg As System.Windows.Forms.Panel
    Friend WithEvents LblBand As System.Windows.Forms.Label
    Friend WithEvents TimerGetFreqMaxFreqMin As System.Windows.Forms.Timer
    Friend WithEvents TimerHabilitaBotaoReadWrite As System.Windows.Forms.Timer
End Class
