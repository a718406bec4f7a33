Public Class FrmAbout
    Public FlgDoSomething As Boolean = False
    Private FlgHabilitaLabelClick As Boolean = False
    Private FlgHabilitaSendDoSomething As Boolean = False
    ''' <summary>
    ''' The caller must set this before the form loads, because only Load reads it.
    ''' </summary>
    Public FlgSplash As Boolean = False

    Private Sub FrmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LblTitulo.Text = My.Application.Info.Title
        Me.LblDescricao.Text = My.Application.Info.Description
        Me.LblCopyright.Text = String.Concat("Copyright © 2019-", Now.Year.ToString, "  Example Radio Makers Ltd.")
        Me.LblVersao.Text = String.Format("Version: {0}", My.Application.Info.Version.ToString)
        ' Load resets all flags, so a reused instance always starts with the gesture unarmed.
        Me.FlgDoSomething = False
        Me.FlgHabilitaLabelClick = False
        Me.FlgHabilitaSendDoSomething = False

        If Me.FlgSplash Then
            Me.CmdFechar.Visible = False
            Me.TimerSplash.Interval = 1000
            Me.TimerSplash.Enabled = True
        End If
    End Sub

    Private Sub LblLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LblLink.LinkClicked
        Me.Close()
        System.Diagnostics.Process.Start("http://www.radiomaker.example")
    End Sub

    Private Sub TimerSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSplash.Tick
        Me.Close()
    End Sub

    Private Sub CmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFechar.Click
        ' Closing through the link or the splash timer skips this copy, which leaves
        ' FlgDoSomething False.
        Me.FlgDoSomething = Me.FlgHabilitaSendDoSomething
        Me.Close()
    End Sub

    Private Sub PictBPS_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictBPS.DoubleClick
        Me.FlgHabilitaLabelClick = True
        ' Turning the timer off and on again restarts the full three-second countdown.
        Me.TimerResetaFlgDoSomething.Enabled = False
        Me.TimerResetaFlgDoSomething.Interval = 3000
        Me.TimerResetaFlgDoSomething.Enabled = True
    End Sub

    Private Sub LblVersao_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblVersao.DoubleClick
        ' For example, a picture double-click at 0 s and a label double-click at 2 s arm sending
        ' until 5 s.
        If Me.FlgHabilitaLabelClick Then
            Me.FlgHabilitaLabelClick = False
            Me.FlgHabilitaSendDoSomething = True
            Me.TimerResetaFlgDoSomething.Enabled = False
            Me.TimerResetaFlgDoSomething.Interval = 3000
            Me.TimerResetaFlgDoSomething.Enabled = True
        End If

    End Sub

    Private Sub TimerResetaFlgDoSomething_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerResetaFlgDoSomething.Tick
        ' The timer runs once, so it stops itself before clearing both flags.
        Me.TimerResetaFlgDoSomething.Enabled = False
        Me.FlgHabilitaLabelClick = False
        Me.FlgHabilitaSendDoSomething = False
    End Sub

End Class
