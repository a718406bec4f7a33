''' <summary>
''' Seeds the saved memory list with two tab-separated entries, opens the main window and checks
''' that its 999-row grid puts each field in its own column and leaves later rows blank. After
''' quitting, the list must still hold two entries.
''' </summary>
Public Class StartTests

    <Fact>
    Sub MainWindowShowsTheSavedListIn999Rows()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {"001" & vbTab & "145.5000" & vbTab & "A" & vbTab & "x", "002" & vbTab & "146.0000" & vbTab & "B" & vbTab & " "}
        Dim f = StartMain()
        Assert.Equal(999, f.DataGridMemories.Rows.Count)
        Assert.Equal("145.5000", GridText(f, 0, 1))
        Assert.Equal("B", GridText(f, 1, 2))
        Assert.Equal("", GridText(f, 2, 0))
        Quit(f, True)
        Assert.Equal(2, NorneTo.My.Settings.ListaDeMemorias.Count)
    End Sub

End Class
