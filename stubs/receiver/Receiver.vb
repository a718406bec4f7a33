' Stand-in for the R-5000 receiver, which these machines lack. It speaks FrmProg's protocol on a pseudo-terminal
' linked at /dev/ttyUSB<n>, where Mono's SerialPort.GetPortNames finds it, and keeps a channel memory.
' Usage: NorneToReceiver <FreqMin> <FreqMax> [file.rx]   (band in 100 Hz units; Enter or Ctrl+C ends it)
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Serves a raw pseudo-terminal under the first free /dev/ttyUSB number on a background thread
''' until Enter is read, then removes the link. Each request starts with an op byte: a port probe
''' echoes each of the next three bytes XOR-ed with &amp;H69, while any other op must be a frame of
''' op, total length 4 to 32, data and two check bytes, or it is silently dropped. A read request
''' sends the channel count, then one channel per acknowledgement; a write request clears the
''' memory, and each later channel frame is kept only if its frequency lies in the band.
''' </summary>
Module Receiver

    <DllImport("libc")> Private Function posix_openpt(flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function grantpt(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function unlockpt(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function ptsname(fd As Integer) As IntPtr
    End Function
    <DllImport("libc")> Private Function open(path As String, flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function tcgetattr(fd As Integer, termios() As Byte) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(termios() As Byte)
    End Sub
    <DllImport("libc")> Private Function tcsetattr(fd As Integer, actions As Integer, termios() As Byte) As Integer
    End Function
    <DllImport("libc")> Private Function read(fd As Integer, buf() As Byte, count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Function write(fd As Integer, buf() As Byte, count As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Function symlink(target As String, path As String) As Integer
    End Function
    <DllImport("libc")> Private Function unlink(path As String) As Integer
    End Function

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    Private Const OP_ACK As Byte = 1
    Private Const OP_CHANNEL_DATA As Byte = 2
    Private Const OP_OUT_OF_RANGE_FREQ As Byte = 3
    Private Const OP_NUMBER_OF_CHANNELS As Byte = 4
    Private Const OP_READ_DATA_FROM_RX As Byte = 5
    Private Const OP_WRITE_DATA_TO_RX As Byte = 6
    Private Const OP_ASK_FMIN_FMAX As Byte = 7
    Private Const OP_FREQ_MIN_MAX As Byte = 165
    Private Const OP_FIND_COM_PORT As Byte = 95

    Private FreqMin, FreqMax As Integer
    ''' <summary>Each stored channel as its frame's data: channel (2 bytes), frequency (4 bytes), text (21 bytes).</summary>
    Private ReadOnly Memoria As New List(Of Byte())
    Private Master As Integer
    Private Link As String

    Sub Main(args() As String)
        FreqMin = CInt(args(0))
        FreqMax = CInt(args(1))
        If args.Length > 2 Then CarregaRx(args(2))

        Master = posix_openpt(O_RDWR Or O_NOCTTY)
        If Master < 0 OrElse grantpt(Master) <> 0 OrElse unlockpt(Master) <> 0 Then Throw New IOException("No pseudo-terminal")
        Dim slave = Marshal.PtrToStringAnsi(ptsname(Master))
        ' Kept open so the line stays up between FrmProg's openings; raw, so every byte passes as it is.
        Dim slaveFd = open(slave, O_RDWR Or O_NOCTTY)
        For Each fd In {Master, slaveFd}
            Dim termios(255) As Byte
            tcgetattr(fd, termios)
            cfmakeraw(termios)
            tcsetattr(fd, 0, termios)
        Next

        Dim n = 0
        Do While File.Exists("/dev/ttyUSB" & n) OrElse Directory.Exists("/dev/ttyUSB" & n)
            n += 1
        Loop
        Link = "/dev/ttyUSB" & n
        If symlink(slave, Link) <> 0 Then Throw New IOException("Cannot link " & Link)
        AddHandler Console.CancelKeyPress, Sub() unlink(Link)
        Console.WriteLine(Link)

        Dim serve As New Threading.Thread(AddressOf Atende) With {.IsBackground = True}
        serve.Start()
        Console.ReadLine()
        unlink(Link)
    End Sub

    ''' <summary>Loads the memory from a .rx file: channel, frequency and text of each line.</summary>
    Private Sub CarregaRx(arquivo As String)
        For Each linha In File.ReadAllLines(arquivo)
            Dim campos = linha.Split(ControlChars.Tab)
            If campos.Length = 4 AndAlso IsNumeric(campos(0)) AndAlso IsNumeric(campos(1).Replace(".", "")) Then
                Memoria.Add(Canal(CInt(campos(0)), CInt(campos(1).Trim.Replace(".", "")), campos(2)))
            End If
        Next
    End Sub

    Private Function Canal(numero As Integer, freq As Integer, texto As String) As Byte()
        Dim data(26) As Byte
        data(0) = CByte(numero >> 8 And &HFF)
        data(1) = CByte(numero And &HFF)
        For i = 0 To 3
            data(2 + i) = CByte(freq >> (24 - 8 * i) And &HFF)
        Next
        texto = texto.PadRight(21).Substring(0, 21)
        For i = 0 To 20
            Dim c = texto(i)
            data(6 + i) = If(c = "♂"c, &H1E, If(c = "♀"c, &H1F, CByte(AscW(c) And &HFF)))
        Next
        Return data
    End Function

    Private Sub Atende()
        Do
            Dim op = LeByte()
            If op = OP_FIND_COM_PORT Then
                For i = 1 To 3
                    Envia({LeByte() Xor &H69})
                Next
                Continue Do
            End If
            Dim data = LeFrame(op)
            If data Is Nothing Then Continue Do
            Select Case op
                Case OP_ASK_FMIN_FMAX
                    Dim band(7) As Byte
                    For i = 0 To 3
                        band(i) = CByte(FreqMin >> (24 - 8 * i) And &HFF)
                        band(4 + i) = CByte(FreqMax >> (24 - 8 * i) And &HFF)
                    Next
                    EnviaFrame(OP_FREQ_MIN_MAX, band)
                Case OP_READ_DATA_FROM_RX
                    EnviaFrame(OP_NUMBER_OF_CHANNELS, {CByte(Memoria.Count >> 8), CByte(Memoria.Count And &HFF)})
                    If Not RecebeuAck() Then Continue Do
                    For Each m In Memoria.ToArray
                        EnviaFrame(OP_CHANNEL_DATA, m)
                        If Not RecebeuAck() Then Exit For
                    Next
                Case OP_WRITE_DATA_TO_RX
                    Memoria.Clear()
                    EnviaFrame(OP_ACK, {})
                Case OP_CHANNEL_DATA
                    Dim freq = CInt(data(2)) << 24 Or CInt(data(3)) << 16 Or CInt(data(4)) << 8 Or data(5)
                    If freq >= FreqMin AndAlso freq <= FreqMax Then
                        Memoria.Add(data)
                        EnviaFrame(OP_ACK, {})
                    Else
                        EnviaFrame(OP_OUT_OF_RANGE_FREQ, {})
                    End If
            End Select
        Loop
    End Sub

    ''' <summary>Reads the rest of a frame that began with op; returns its data, or Nothing for a bad length or CRC.</summary>
    Private Function LeFrame(op As Byte) As Byte()
        Dim total = LeByte()
        If total < 4 OrElse total > 32 Then Return Nothing
        Dim buf(total - 1) As Byte
        buf(0) = op
        buf(1) = total
        For i = 2 To total - 1
            buf(i) = LeByte()
        Next
        If Not New crc16().IsCrcOk(buf, total) Then Return Nothing
        Dim data(total - 5) As Byte
        Array.Copy(buf, 2, data, 0, total - 4)
        Return data
    End Function

    Private Function RecebeuAck() As Boolean
        Dim op = LeByte()
        Return op = OP_ACK AndAlso LeFrame(op) IsNot Nothing
    End Function

    Private Sub EnviaFrame(op As Byte, data() As Byte)
        Dim buf(data.Length + 3) As Byte
        buf(0) = op
        buf(1) = CByte(buf.Length)
        data.CopyTo(buf, 2)
        Dim crc As New crc16
        crc.CrcAppend(buf, buf.Length)
        Envia(buf)
    End Sub

    Private Function LeByte() As Byte
        Dim b(0) As Byte
        Do While read(Master, b, New IntPtr(1)).ToInt64() <> 1
            Threading.Thread.Sleep(10)
        Loop
        Return b(0)
    End Function

    Private Sub Envia(buf() As Byte)
        write(Master, buf, New IntPtr(buf.Length))
    End Sub

End Module
