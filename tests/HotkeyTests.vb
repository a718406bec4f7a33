''' <summary>Alt+M and Alt+F pressed for real (xdotool) reach FormMain through the user32 stand-in.</summary>
Public Class HotkeyTests

    ''' <summary>
    ''' xdotool sends real key events to whatever window has focus, so the form must be in front
    ''' when this runs.
    ''' </summary>
    Private Shared Sub Keystroke(keys As String)
        Process.Start("xdotool", "key " & keys).WaitForExit()
    End Sub

    ''' <summary>Types into a cell and puts the caret at the given place, as a key release there would.</summary>
    Private Shared Function Caret(f As NorneTo.FormMain, row As Integer, col As Integer, text As String, place As Integer) As TextBox
        Edit(f, row, col, text)
        Dim tb = DirectCast(f.DataGridMemories.EditingControl, TextBox)
        tb.SelectionStart = place
        Raise(tb, "OnKeyUp", New KeyEventArgs(Keys.Right))
        Return tb
    End Function

    <Fact>
    Sub AltMAndAltFInsertTheirSymbolsAtTheCaret()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList
        Dim f = StartMain()
        Caret(f, 0, 2, "ABC", 1)
        Keystroke("alt+m")
        ' ♂ goes in after "A" at the caret, and the caret moves past it to 2.
        Assert.True(WaitFor(Function() GridText(f, 0, 2) = "A♂BC"))
        Assert.Equal(2, DirectCast(f.DataGridMemories.EditingControl, TextBox).SelectionStart)

        Caret(f, 0, 3, "xy", 2)
        Keystroke("alt+f")
        Assert.True(WaitFor(Function() GridText(f, 0, 3) = "xy♀"))
        Quit(f)
    End Sub

    <Fact>
    Sub SymbolsStayOutOfNumbersAndTextsAreCutTo21()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList
        Dim f = StartMain()
        ' The text is already 21 characters long. With ♀ put in at place 20 it would be 22, and it
        ' is cut back to 21 by dropping the last "1".
        Caret(f, 0, 2, "123456789012345678901", 20)
        Keystroke("alt+f")
        WaitFor(Function() GridText(f, 0, 2).Contains("♀"))
        Assert.Equal("12345678901234567890♀", GridText(f, 0, 2))

        Caret(f, 1, 0, "5", 1)
        Keystroke("alt+m")
        Dim sent = Now
        ' The channel column must not take the symbol, so the test waits a full second and then
        ' checks that "005" is unchanged.
        WaitFor(Function() Now > sent.AddSeconds(1))
        Assert.Equal("005", GridText(f, 1, 0))
        Caret(f, 1, 3, "c", 1)
        Keystroke("alt+m")
        Assert.True(WaitFor(Function() GridText(f, 1, 3) = "c♂"))

        Dim tb = Caret(f, 2, 2, "", 0)
        Process.Start("xdotool", "type ABCDEFGHIJKLMNOPQRSTUVWXYZ").WaitForExit()
        sent = Now
        WaitFor(Function() Now > sent.AddSeconds(1))
        ' Of the 26 letters typed, only the first 21 stay in the box.
        Assert.Equal("ABCDEFGHIJKLMNOPQRSTU", tb.Text)
        Quit(f)
    End Sub

End Class
