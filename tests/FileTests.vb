Imports System.IO

Public Class FileTests

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "norneto-tests")

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test starts with an empty folder.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Dir)
        For Each f In Directory.GetFiles(Dir)
            File.Delete(f)
        Next
    End Sub

    Private Function RxFile() As String
        Dim rx = Path.Combine(Dir, "in.rx")
        File.WriteAllLines(rx, {"001" & vbTab & "145.5000" & vbTab & "A♂B" & vbTab & "first",
                                "002" & vbTab & "" & vbTab & "no frequency" & vbTab & "",
                                "003" & vbTab & "146.0000",
                                "004" & vbTab & "430.1250" & vbTab & "♀" & vbTab & "",
                                "005" & vbTab & "144.0000" & vbTab & "" & vbTab & "last"})
        Return rx
    End Function

    <Fact>
    Sub CommandLineFileFillsTheTopRows()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {Line("009", "150.0000", "kept")}
        ' A file name that does not exist leaves the list saved in the settings in place.
        Dim f = StartMain(Path.Combine(Dir, "missing.rx"))
        Assert.Equal("009", GridText(f, 0, 0))
        Quit(f)

        f = StartMain(RxFile())
        Assert.Equal({"001", "004", "005", ""}, {GridText(f, 0, 0), GridText(f, 1, 0), GridText(f, 2, 0), GridText(f, 3, 0)})
        Assert.Equal("A♂B", GridText(f, 0, 2))
        ' After loading, the current cell is on the first empty row, right below the three loaded
        ' lines.
        Assert.Equal(3, f.DataGridMemories.CurrentCell.RowIndex)
        Quit(f)

        ' Lines past the grid's 999 rows are left out.
        Dim big = Path.Combine(Dir, "big.rx")
        ' 1000 lines are written, but only rows 0 to 998 exist, so row 998 holds 999.
        File.WriteAllLines(big, Enumerable.Range(1, 1000).Select(Function(i) Line(CStr(i).PadLeft(3, "0"c), "145.0000", "")))
        f = StartMain(big)
        Assert.Equal("999", GridText(f, 998, 0))
        Quit(f)
    End Sub

    <Fact>
    Sub LoadAndSaveKeepTheLines()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList
        Dim f = StartMain()
        Answer(PickFile(RxFile()))
        f.CMLoad.PerformClick()
        Assert.Equal("430.1250", GridText(f, 1, 1))

        Dim saved = Path.Combine(Dir, "out.rx")
        ' A bare name is taken in the folder of the file just loaded.
        Answer(PickFile("out.rx"))
        f.CMSave.PerformClick()
        ' Each saved line is padded the way Line pads it: text to 21 characters and comment to
        ' 128. The file is read back as UTF-8 so that ♂ and ♀ compare.
        Assert.Equal({Line("001", "145.5000", "A♂B", "first"), Line("004", "430.1250", "♀"), Line("005", "144.0000", "", "last")},
                     File.ReadAllLines(saved, Text.Encoding.UTF8))

        ' The clear-all question is answered Yes. Saving the empty grid then creates no file, and
        ' no dialog may arrive without an answer.
        Answer(Press("Yes"), PickFile(Path.Combine(Dir, "empty.rx")))
        f.CMClearAll.PerformClick()
        f.CMSave.PerformClick()
        Assert.False(File.Exists(Path.Combine(Dir, "empty.rx")))
        Assert.Empty(Unexpected)
        Quit(f)
    End Sub

    <Fact>
    Sub ExportWritesAReadablePdf()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {Line("001", "145.5000", "A♂B", "first"), Line("002", "146.0000", "♀")}
        Dim f = StartMain()
        Dim pdf = Path.Combine(Dir, "list.pdf")
        Answer(PickFile(pdf))
        f.CMExport.PerformClick()
        ' pdftotext turns the PDF back into UTF-8 text on its standard output, so the symbols and
        ' labels can be searched for.
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-enc UTF-8 """ & pdf & """ -") With {.RedirectStandardOutput = True, .UseShellExecute = False})
        Dim text = p.StandardOutput.ReadToEnd()
        For Each s In {"Northfield Radio Co.", "R-5000 Receiver Programming Interface", "Channel", "Frequency", "Comment", "145.5000 MHz", "A♂B", "♀", "first"}
            Assert.Contains(s, text)
        Next
        Quit(f)
    End Sub

End Class
