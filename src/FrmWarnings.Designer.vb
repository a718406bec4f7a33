<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWarnings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWarnings))
        Me.LblTitulo = New System.Windows.Forms.Label
        Me.LstFreqs = New System.Windows.Forms.ListBox
        Me.CmdIgnoreAndWrite = New System.Windows.Forms.Button
        Me.CmdDeleteChannels = New System.Windows.Forms.Button
        Me.CmdGoBack = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblTitulo
        '
        Me.LblTitulo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitulo.ForeColor = System.Drawing.Color.Red
        Me.LblTitulo.Location = New System.Drawing.Point(12, 9)
        Me.LblTitulo.Name = "LblTitulo"
        Me.LblTitulo.Size = New System.Drawing.Size(478, 29)
        Me.LblTitulo.TabIndex = 4
        Me.LblTitulo.Text = "Frequency Out of Band"
        Me.LblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LstFreqs
        '
        Me.LstFreqs.Location = New System.Drawing.Point(12, 41)
        Me.LstFreqs.Name = "LstFreqs"
        Me.LstFreqs.Size = New System.Drawing.Size(478, 184)
        Me.LstFreqs.TabIndex = 3
        '
        'CmdIgnoreAndWrite
        '
        Me.CmdIgnoreAndWrite.Image = My.Resources.Resources.edit_02_16
        Me.CmdIgnoreAndWrite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdIgnoreAndWrite.Location = New System.Drawing.Point(12, 234)
        Me.CmdIgnoreAndWrite.Name = "CmdIgnoreAndWrite"
        Me.CmdIgnoreAndWrite.Size = New System.Drawing.Size(150, 33)
        Me.CmdIgnoreAndWrite.TabIndex = 0
        Me.CmdIgnoreAndWrite.Text = "   Ignore and Write"
        '
        'CmdDeleteChannels
        '
        Me.CmdDeleteChannels.Image = My.Resources.Resources.Eraser_16
        Me.CmdDeleteChannels.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDeleteChannels.Location = New System.Drawing.Point(176, 234)
        Me.CmdDeleteChannels.Name = "CmdDeleteChannels"
        Me.CmdDeleteChannels.Size = New System.Drawing.Size(150, 33)
        Me.CmdDeleteChannels.TabIndex = 1
        Me.CmdDeleteChannels.Text = "   Delete Channels"
        '
        'CmdGoBack
        '
        Me.CmdGoBack.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdGoBack.Image = My.Resources.Resources.a_Delete_16
        Me.CmdGoBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdGoBack.Location = New System.Drawing.Point(340, 234)
        Me.CmdGoBack.Name = "CmdGoBack"
        Me.CmdGoBack.Size = New System.Drawing.Size(150, 33)
        Me.CmdGoBack.TabIndex = 2
        Me.CmdGoBack.Text = "   Go Back"
        '
        'FrmWarnings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CmdGoBack
        Me.ClientSize = New System.Drawing.Size(502, 279)
        Me.Controls.Add(Me.LblTitulo)
        Me.Controls.Add(Me.LstFreqs)
        Me.Controls.Add(Me.CmdIgnoreAndWrite)
        Me.Controls.Add(Me.CmdDeleteChannels)
        Me.Controls.Add(Me.CmdGoBack)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmWarnings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Warning!"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblTitulo As System.Windows.Forms.Label
    Friend WithEvents LstFreqs As System.Windows.Forms.ListBox
    Friend WithEvents CmdIgnoreAndWrite As System.Windows.Forms.Button
    Friend WithEvents CmdDeleteChannels As System.Windows.Forms.Button
    Friend WithEvents CmdGoBack As System.Windows.Forms.Button
End Class
