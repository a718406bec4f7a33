''' <summary>
''' Exercises the main form's channel grid: what each column keeps after an edit, which typed keys
''' it lets through, its clipboard shortcuts, sorting by the channel header and the question asked
''' before deleting. Each test sets a starting list in My.Settings.ListaDeMemorias, opens the form
''' with StartMain and closes it with Quit. Edit and Raise drive the grid's editing box the way
''' typing and focus changes would.
''' </summary>
Public Class EditTests

    <Fact>
    Sub CellsAreNormalised()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList
        Dim f = StartMain()
        ' A channel number is padded to three digits. "0" and a value with a non-digit leave the
        ' cell empty.
        Assert.Equal("007", Edit(f, 0, 0, "7"))
        Assert.Equal("", Edit(f, 1, 0, "0"))
        Assert.Equal("", Edit(f, 2, 0, "x1"))
        Assert.Equal("005", Edit(f, 1, 0, "5"))
        Assert.False(f.LblAviso.Visible)

        Assert.Equal("145.5000", Edit(f, 0, 1, "145.5"))
        ' Typing 7 into row 1 would repeat row 0's channel 007, so the row keeps 005 and the
        ' notice shows instead.
        Assert.Equal("005", Edit(f, 1, 0, "7"))
        Assert.True(f.LblAviso.Visible)
        Assert.Equal("Channel 007 Already Exists", f.LblAviso.Text)
        Assert.Equal(5000, f.TimerApagaAviso.Interval)

        ' "88", which has no decimal point, becomes 880.0000, while "145.5" kept its point. "0"
        ' clears the cell.
        Assert.Equal("880.0000", Edit(f, 0, 1, "88"))
        Assert.Equal("", Edit(f, 0, 1, "0"))
        Quit(f)
    End Sub

    <Fact>
    Sub KeysAreFilteredAndClipboardKeysWork()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList
        Dim f = StartMain()
        ' Each call first empties the cell, then reports whether the key got through, that is,
        ' whether KeyPress left Handled False.
        Dim typed = Function(col As Integer, c As Char)
                        Edit(f, 0, col, "")
                        Dim e = New KeyPressEventArgs(c)
                        Raise(f.DataGridMemories.EditingControl, "OnKeyPress", e)
                        Return Not e.Handled
                    End Function
        Assert.Equal({True, False, True}, {typed(0, "5"c), typed(0, "a"c), typed(0, ChrW(8))})
        ' A decimal point typed into an empty frequency box is refused; a digit passes.
        Assert.Equal({True, False}, {typed(1, "1"c), typed(1, "."c)})
        ' In the text column a printable "~" passes, but the control codes 7 and 127 do not.
        Assert.Equal({True, False, False}, {typed(2, "~"c), typed(2, ChrW(7)), typed(2, ChrW(127))})

        Dim tb = DirectCast(f.DataGridMemories.EditingControl, TextBox)
        ' Copying "ABC" and pasting at the end gives "ABCABC". Cutting the first four characters
        ' then leaves "BC".
        tb.Text = "ABC"
        tb.SelectAll()
        Raise(tb, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
        tb.Select(3, 0)
        Raise(tb, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.V))
        Assert.Equal("ABCABC", tb.Text)
        tb.Select(0, 4)
        Raise(tb, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.X))
        Assert.Equal("BC", tb.Text)
        Quit(f)
    End Sub

    <Fact>
    Sub ChannelHeaderSortsUpThenDown()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {Line("002", "146.0000", ""), Line("010", "147.0000", ""), Line("001", "145.0000", "")}
        Dim f = StartMain()
        ' A header click on column 0 with row index -1. The first click sorts ascending and the
        ' second descending.
        Dim click = Sub() Raise(f.DataGridMemories, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(0, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        click()
        Assert.Equal({"001", "002", "010"}, {GridText(f, 0, 0), GridText(f, 1, 0), GridText(f, 2, 0)})
        click()
        Assert.Equal({"010", "002", "001"}, {GridText(f, 0, 0), GridText(f, 1, 0), GridText(f, 2, 0)})
        Quit(f)
    End Sub

    <Fact>
    Sub DeletesAskFirst()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {Line("001", "145.0000", ""), Line("002", "146.0000", ""), Line("003", "147.0000", "")}
        Dim f = StartMain()
        Dim selectRows = Sub()
                             f.DataGridMemories.ClearSelection()
                             f.DataGridMemories.Rows(0).Selected = True
                             f.DataGridMemories.Rows(2).Selected = True
                         End Sub
        selectRows()
        ' With rows 0 and 2 selected, "No" keeps all three rows. "Yes" removes both, so 002 moves
        ' to the top.
        Answer(Press("No"))
        f.CmdDeleteLines.PerformClick()
        Assert.Equal("003", GridText(f, 2, 0))
        selectRows()
        Answer(Press("Yes"))
        f.CmdDeleteLines.PerformClick()
        Assert.Equal({"002", ""}, {GridText(f, 0, 0), GridText(f, 1, 0)})

        Answer(Press("No"))
        f.CmdClearAll.PerformClick()
        Assert.Equal("002", GridText(f, 0, 0))
        Answer(Press("Yes"))
        f.CmdClearAll.PerformClick()
        Assert.Equal("", GridText(f, 0, 0))
        ' The delete and clear questions each show one fixed message, whether the answer is Yes or
        ' No.
        Assert.Equal({"Question:    Do You Want to Delete Selected Lines ?", "Question:    Do You Want to Delete All Memories ?"}, Seen.Distinct())
        Quit(f)
    End Sub

End Class
