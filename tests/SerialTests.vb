Imports System.IO

''' <summary>Write and read through FrmProg against the receiver stand-in (band 108.0000 to 174.0000 MHz).</summary>
Public Class SerialTests
    Implements IDisposable

    Private ReadOnly Receiver As Process

    Public Sub New()
        ' The band arguments are in 100 Hz units: 1080000 × 100 Hz = 108.0000 MHz and 1740000 ×
        ' 100 Hz = 174.0000 MHz. The receiver has no file, so each test starts with an empty
        ' memory.
        Receiver = Process.Start(New ProcessStartInfo("mono", "../../../stubs/receiver/bin/Debug/NorneToReceiver.exe 1080000 1740000") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        ' The stub prints its port link only after creating it, so reading this line waits until
        ' FrmProg can find the port.
        Receiver.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing standard input ends the stub's wait for Enter, after which it removes its link.
        Receiver.StandardInput.Close()
        Receiver.WaitForExit(5000)
    End Sub

    ''' <summary>An answer for FrmProg: presses Read/Write once the receiver is found if asked, and closes when done.</summary>
    Private Shared Function RunProg(press As Boolean, done As Func(Of NorneTo.FrmProg, Boolean)) As Action(Of Form)
        ' A timer polls every 200 ms. It presses Read/Write at most once, as soon as it is
        ' enabled, and only then lets done decide when to press Close. It stops once FrmProg is
        ' disposed.
        Return Sub(d)
                   Dim p = DirectCast(d, NorneTo.FrmProg)
                   Dim t As New Timer With {.Interval = 200}
                   AddHandler t.Tick, Sub()
                                          If p.IsDisposed Then
                                              t.Stop()
                                          ElseIf press AndAlso p.CmdReadWrite.Enabled Then
                                              ' press is cleared before the click so that later
                                              ' ticks move on to the done check.
                                              press = False
                                              p.CmdReadWrite.PerformClick()
                                          ElseIf Not press AndAlso p.CmdClose.Enabled AndAlso done(p) Then
                                              t.Stop()
                                              p.CmdClose.PerformClick()
                                          End If
                                      End Sub
                   t.Start()
               End Sub
    End Function

    Private Shared Function Written(p As NorneTo.FrmProg) As Boolean
        Return p.LblPercent.Text = "100%"
    End Function

    <Fact>
    Sub WriteAllThenReadBackWhatTheBandHolds()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {Line("001", "145.5000", "A♂"), Line("002", "430.1250", "B♀"), Line("003", "146.0000", "♀C")}
        Dim f = StartMain()
        Dim warning As String() = Nothing
        ' FrmProg opens first, then the warning over it. Ignore-and-write sends all three
        ' channels, but the stub refuses 430.1250 MHz because 4301250 is above 1740000, so only
        ' 001 and 003 come back.
        Answer(RunProg(False, AddressOf Written),
               Sub(d)
                   Dim w = DirectCast(d, NorneTo.FrmWarnings)
                   warning = {w.LblTitulo.Text, String.Join(";", w.LstFreqs.Items.Cast(Of String))}
                   w.CmdIgnoreAndWrite.PerformClick()
               End Sub)
        f.CmdWrite.PerformClick()
        Assert.Equal({"Frequency Out of Band: 108.0000MHz to 174.0000MHz", "Channel: 002  -   Frequency: 430.1250 MHz"}, warning)

        ' Yes answers the clear-all question. Reading is done once FrmProg sets FlgAtualizaGrid.
        Answer(Press("Yes"), RunProg(True, Function(p) p.FlgAtualizaGrid))
        f.CmdClearAll.PerformClick()
        f.CmdRead.PerformClick()
        Assert.Equal({"001", "145.5000", "A♂"}, {GridText(f, 0, 0), GridText(f, 0, 1), GridText(f, 0, 2)})
        Assert.Equal({"003", "146.0000", "♀C", ""}, {GridText(f, 1, 0), GridText(f, 1, 1), GridText(f, 1, 2), GridText(f, 2, 0)})
        Assert.Empty(Unexpected)
        Quit(f)
    End Sub

    <Fact>
    Sub OutOfBandChannelsCanBeDeletedBeforeWritingOrTheWriteLeft()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {Line("001", "99.0000", "low"), Line("002", "146.0000", "in")}
        Dim f = StartMain()
        ' done never holds, so RunProg never presses Close. Going back leaves channel 001 at
        ' 99.0000 MHz, below 108, in the grid.
        Answer(RunProg(False, Function(p) False), Sub(d) DirectCast(d, NorneTo.FrmWarnings).CmdGoBack.PerformClick())
        f.CmdWrite.PerformClick()
        Assert.Equal("001", GridText(f, 0, 0))

        ' The answers come in this order: the first FrmProg, the warning's delete button, Yes to
        ' the delete question, then a second FrmProg that writes what is left.
        Answer(RunProg(False, Function(p) False), Sub(d) DirectCast(d, NorneTo.FrmWarnings).CmdDeleteChannels.PerformClick(),
               Press("Yes"), RunProg(True, AddressOf Written))
        f.CmdWrite.PerformClick()
        Assert.Equal({"002", ""}, {GridText(f, 0, 0), GridText(f, 1, 0)})
        Assert.Contains("Question:    Do You Want to Delete Frequencies Out of Range ?", Seen)
        Assert.Empty(Unexpected)
        Quit(f)
    End Sub

    <Fact>
    Sub AFrequencyThatIsNoNumberStopsTheWriteWithAnError()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {Line("001", "145.5000", "ok"), Line("002", "abc", "bad")}
        Dim f = StartMain()
        ' Seen(0) is FrmProg and Seen(1) the error that the "abc" frequency brings up.
        Answer(RunProg(True, Function(p) False), Press("OK"))
        f.CmdWrite.PerformClick()
        Assert.Equal("Error: Write to Memories Error!", Seen(1))
        Quit(f)
    End Sub

    <Fact>
    Sub ReadingAnEmptyReceiverKeepsTheGrid()
        NorneTo.My.Settings.ListaDeMemorias = New ArrayList From {Line("001", "145.5000", "kept")}
        Dim f = StartMain()
        Answer(RunProg(True, Function(p) True), Press("OK"))
        f.CmdRead.PerformClick()
        ' A fresh receiver reports zero channels, so FrmProg only informs and the grid keeps its
        ' row.
        Assert.Equal("Information: R-5000 Memories are Cleared." & vbCrLf & "Nothing to Read.", Seen(1))
        Assert.Equal("kept", GridText(f, 0, 2))
        Quit(f)
    End Sub

    <Fact>
    Sub WithoutReceiverFrmProgKeepsLooking()
        ' Stopping the receiver first removes its port link. FrmProg must then show "not found"
        ' while its connect timer stays enabled.
        Dispose()
        Dim f = StartMain()
        Dim status As String = Nothing
        Answer(RunProg(False, Function(p)
                                  status = p.LblStatus.Text
                                  Return status = "R-5000 Receiver not found!" AndAlso p.TimerConectaSerialPort.Enabled
                              End Function))
        f.CmdRead.PerformClick()
        Assert.Equal("R-5000 Receiver not found!", status)
        Quit(f)
    End Sub

    <Fact>
    Sub FramesCarryAModbusCrcHighByteFirst()
        Dim crc As New NorneTo.crc16
        Dim buf = Text.Encoding.ASCII.GetBytes("123456789  ")
        crc.CrcAppend(buf, buf.Length)
        ' For "123456789" the CRC-16/MODBUS check value is 0x4B37. The two trailing spaces are
        ' overwritten with it, high byte first, and flipping one data bit makes the check fail.
        Assert.Equal({&H4B, &H37}, {CInt(buf(9)), CInt(buf(10))})
        Assert.True(crc.IsCrcOk(buf, buf.Length))
        buf(3) = buf(3) Xor 1
        Assert.False(crc.IsCrcOk(buf, buf.Length))
    End Sub

    <Fact>
    Sub ChannelTextTravelsAs21BytesWithSymbolCodes()
        Dim p As New NorneTo.FrmProg
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' Only the first 21 characters go out, with ♂ as 0x1E and ♀ as 0x1F. Counting from 0,
        ' place 20 is the "9" that ends the second run of digits.
        GetType(NorneTo.FrmProg).GetMethod("StringToSerialTextBuf", flags).Invoke(p, {"A♂♀ 3456789012345678901234"})
        Dim wire = DirectCast(GetType(NorneTo.FrmProg).GetField("SerialTextBuf", flags).GetValue(p), Byte())
        Assert.Equal({65, &H1E, &H1F, 32, 51}, wire.Take(5).Select(Function(b) CInt(b)))
        Assert.Equal(CByte(Asc("9")), wire(20))
        Assert.Equal("A♂♀ 34567890123456789", CStr(GetType(NorneTo.FrmProg).GetMethod("SerialTextBufToString", flags).Invoke(p, Nothing)))
        p.Dispose()
    End Sub

End Class
