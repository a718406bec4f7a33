Imports System.IO

Public Class DialogTests

    ''' <summary>
    ''' OnLostFocus is raised after each value so that the dialog's own checking and reformatting
    ''' run, as they would when the user tabs away.
    ''' </summary>
    Private Shared Sub Fill(d As NorneTo.FrmMakeList, freq As String, count As String, stepKHz As String, labels As Boolean)
        For Each t In {(d.TxtFinic, freq), (d.TxtNumCanais, count), (d.TxtStep, stepKHz)}
            t.Item1.Text = t.Item2
            Raise(t.Item1, "OnLostFocus", EventArgs.Empty)
        Next
        d.ChkAddText.Checked = labels
    End Sub

    <Fact>
    Sub MakeListCreatesChannelsAndRemembersInputs()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList
        Dim f = StartMain()
        Edit(f, 0, 0, "5")
        Edit(f, 0, 1, "150.5")
        ' Answers are used in the order the dialogs open: first the make-list dialog, then the
        ' overwrite warning. The warning appears because the grid already holds channel 005, and
        ' it lands in Seen(1).
        Answer(Sub(d)
                   Fill(DirectCast(d, NorneTo.FrmMakeList), "145.0000", "10", "12.5", True)
                   DirectCast(d, NorneTo.FrmMakeList).CmdOK.PerformClick()
               End Sub, Press("Yes"))
        f.CmdCreateChannels.PerformClick()
        Assert.StartsWith("Warning!: The contents of the current channel list", Seen(1))
        ' Rows step by 12.5 kHz from 145.0000: row 1 is 145.0125, and row 9 is 145.0000 + 9 ×
        ' 0.0125 = 145.1125. With 10 channels, row 10 stays empty.
        Assert.Equal({"001", "145.0000", "♂001 C001:145.0000MHz"}, {GridText(f, 0, 0), GridText(f, 0, 1), GridText(f, 0, 2)})
        Assert.Equal({"002", "145.0125", "♀001 C002:145.0125MHz"}, {GridText(f, 1, 0), GridText(f, 1, 1), GridText(f, 1, 2)})
        Assert.Equal({"010", "145.1125", ""}, {GridText(f, 9, 0), GridText(f, 9, 1), GridText(f, 10, 0)})

        Dim shown As String() = Nothing
        ' On the second opening, shown records what the dialog comes back with, which proves it
        ' remembers the last inputs.
        Answer(Sub(d)
                   Dim m = DirectCast(d, NorneTo.FrmMakeList)
                   shown = {m.TxtFinic.Text, m.TxtNumCanais.Text, m.TxtStep.Text, m.ChkAddText.Checked.ToString}
                   ' A step of "." alone becomes "0" once focus leaves the box, which gives the
                   ' "12.5|0" checked below.
                   Fill(m, "145.0000", "10", ".", False)
                   shown(2) &= "|" & m.TxtStep.Text
                   ' 999 channels from 999.0000 would end at 999.0000 + 998 × 0.0125 = 1011.4750
                   ' MHz. OK then raises an error, answered by Press("OK"), and Cancel closes the
                   ' dialog with the grid unchanged.
                   Fill(m, "999.0000", "999", "12.5", False)
                   m.CmdOK.PerformClick()
                   m.CmdCancel.PerformClick()
               End Sub, Press("OK"))
        f.CmdCreateChannels.PerformClick()
        Assert.Equal({"145.0000", "10", "12.5|0", "True"}, shown)
        ' Seen(2) is the reopened make-list dialog and Seen(3) its error; Seen is cleared only by
        ' StartMain.
        Assert.StartsWith("Error: The Last Frequency: 1011.4750MHz will be greater", Seen(3))
        Assert.Contains("than the Maximum Frequency: 999.9999MHz!", Seen(3))
        Assert.Equal("010", GridText(f, 9, 0))
        Quit(f)
    End Sub

    <Fact>
    Sub AboutSequenceTogglesOptionsAndIsRemembered()
        NorneTo.My.Settings.ButtonOptionsVisible = False
        NorneTo.My.Settings.MeuSize = New Size(600, 400)
        Dim f = StartMain()
        ' The About dialog is not open before the help button is clicked.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(x) TypeOf x Is NorneTo.FrmAbout)
        Dim labels As String() = Nothing
        Dim about = Sub(pictureFirst As Boolean)
                        Answer(Sub(d)
                                   Dim a = DirectCast(d, NorneTo.FrmAbout)
                                   labels = {a.LblTitulo.Text, a.LblDescricao.Text, a.LblVersao.Text, a.LblCopyright.Text}
                                   If pictureFirst Then Raise(a.PictBPS, "OnDoubleClick", EventArgs.Empty)
                                   Raise(a.LblVersao, "OnDoubleClick", EventArgs.Empty)
                                   a.CmdFechar.PerformClick()
                               End Sub)
                        f.CmdHelp.PerformClick()
                    End Sub
        ' Double-clicking only the version label leaves the option hidden. The second call
        ' double-clicks the picture first, and only then is the option shown and saved.
        about(False)
        Assert.False(NorneTo.My.Settings.ButtonOptionsVisible)
        about(True)
        Assert.True(f.CmdSettings.Available)
        Assert.True(NorneTo.My.Settings.ButtonOptionsVisible)
        Assert.Equal({"NorneTo", "R-5000 Receiver Programming Interface", "Version: 1.0.0.0"}, labels.Take(3))
        Assert.StartsWith("Copyright © 2019-", labels(3))
        Quit(f)
    End Sub

    <Fact>
    Sub ExitSavesBoundsAndListForTheNextStart()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList
        Dim f = StartMain()
        Edit(f, 0, 0, "12")
        Edit(f, 0, 1, "150")
        f.Bounds = New Rectangle(40, 50, 700, 500)
        ' The window is left through the Exit menu item instead of Close. The next StartMain makes
        ' a new window, which must come back with these bounds and this row.
        Quit(f, True)

        f = StartMain()
        Assert.Equal(New Rectangle(40, 50, 700, 500), f.Bounds)
        Assert.Equal({"012", "150.0000"}, {GridText(f, 0, 0), GridText(f, 0, 1)})
        Quit(f)
    End Sub

End Class
