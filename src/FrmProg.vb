''' <summary>
''' Moves memory channels in either direction between the computer and the R-5000 receiver over a
''' serial port, showing progress and status on the form. FlgReadMemories, set before the form
''' loads, picks the direction; ListaDeMemorias is the list that a write sends and a read fills, and
''' FlgAtualizaGrid tells the caller that a read produced new data. On load, a chain of one-shot
''' timers finds the receiver's port with a byte handshake, asks for its frequency band, checks the
''' list against that band, and then enables the action button. Each transfer step sends a frame
''' built by PutSerialBuffer (opcode, total length, big-endian data, CRC) and waits for a reply
''' frame from GetSerialBuffer, whose fields are decoded into shared members such as SerialCanal,
''' SerialFreq and SerialTextBuf. All serial I/O runs on the UI thread, and GetSerialByte pumps
''' messages so that TimerPBar can redraw progress from PbarValue in the meantime.
''' </summary>
Public Class FrmProg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fixed length of a channel name on the wire and in ListaDeMemorias; longer names are cut and
    ''' shorter ones are padded with spaces.
    ''' </summary>
    Private Const MY_TEXT_SIZE = 21
    ''' <summary>
    ''' Largest total frame length accepted in either direction; PutSerialBuffer and GetSerialBuffer
    ''' both reject frames whose length is outside 4..32.
    ''' </summary>
    Private Const SERIAL_BUF_SIZE = 32

    ''' <summary>
    ''' Receiver byte values that are converted to and from the ♂ and ♀ characters by the text
    ''' helpers; every other byte is mapped one to one.
    ''' </summary>
    Private Const MALE_SYMBOL As Byte = &H1E
    Private Const FEMALE_SYMBOL As Byte = &H1F

    'OPERATION CODE
    Public FlgAtualizaGrid As Boolean = False
    ''' <summary>
    ''' Must be set before the form is shown, because Load reads it to choose the titles, and
    ''' ReadWrite and ChecaFreqsOutBand branch on it.
    ''' </summary>
    Public FlgReadMemories As Boolean = False
    ''' <summary>
    ''' Copied from the warning dialog in ChecaFreqsOutBand and exposed for the caller; nothing in
    ''' this form acts on it.
    ''' </summary>
    Public FlgDeleteChannelsOutOfRange As Boolean = False


    ''' <summary>
    ''' Each entry is one string: "ccc" TAB "mmm.ffff" TAB name TAB " ", so splitting on TAB must
    ''' give exactly 4 parts or the entry is skipped or rejected.
    ''' </summary>
    Public ListaDeMemorias As New ArrayList
    Public ListaFreqsOutRange As New ArrayList
    ''' <summary>
    ''' Frequencies are integers in units of 1/10000 MHz, so the default 1000000 displays as
    ''' 100.0000 MHz; both limits are replaced when the receiver answers OP_ASK_FMIN_FMAX.
    ''' </summary>
    Public FreqMin As Integer = 1000000
    Public FreqMax As Integer = 9999999

    ''' <summary>
    ''' Set from the warning dialog; when True, TimerHabilitaBotaoReadWrite starts the write at once
    ''' without waiting for a button click.
    ''' </summary>
    Private FlgIgnoreAndWrite As Boolean = False


    'Serial Buffer (Input & Output)
    Private SerialNumCanais As Integer = 0
    Private SerialCanal As Integer = 0
    Private SerialFreq As Integer = 0
    ''' <summary>
    ''' Declared with 22 elements, but only indices 0..20 (MY_TEXT_SIZE bytes) are read or written.
    ''' </summary>
    Private SerialTextBuf(21) As Byte
    Private PbarValue As Integer = 0

    'OPERATION CODE
    Private Const OP_ACK As Byte = 1
    Private Const OP_CHANNEL_DATA As Byte = 2
    Private Const OP_OUT_OF_RANGE_FREQ As Byte = 3
    Private Const OP_NUMBER_OF_CHANNELS As Byte = 4
    ''' <summary>
    ''' Reply opcode to OP_ASK_FMIN_FMAX; it is never sent by this form.
    ''' </summary>
    Private Const OP_FREQ_MIN_MAX As Byte = 165
    Private Const OP_READ_DATA_FROM_RX As Byte = 5
    Private Const OP_WRITE_DATA_TO_RX As Byte = 6
    Private Const OP_ASK_FMIN_FMAX As Byte = 7
    Private Const OP_FIND_COM_PORT As Byte = 95

    'N BYTES
    Private Const ACK_N_BYTES As Integer = 4
    ''' <summary>
    ''' 1 opcode + 1 length + 2 channel + 4 frequency + 21 name bytes = 29, plus 2 CRC bytes.
    ''' </summary>
    Private Const CHANNEL_DATA_N_BYTES As Integer = 31
    Private Const OUT_OF_RANGE_FREQ_N_BYTES As Integer = 4
    ''' <summary>
    ''' Opcode, length, a 2-byte count, 2 CRC bytes; OP_WRITE_DATA_TO_RX uses the same layout.
    ''' </summary>
    Private Const NUMBER_OF_CHANNELS_N_BYTES As Integer = 6
    ''' <summary>
    ''' Opcode, length, 4-byte minimum and 4-byte maximum frequency, 2 CRC bytes.
    ''' </summary>
    Private Const FREQ_MIN_MAX_N_BYTES As Integer = 12
    Private Const READ_DATA_FROM_RX_N_BYTES As Integer = 4
    Private Const WRITE_DATA_TO_RX_N_BYTES As Integer = 6
    Private Const ASK_FMIN_FMAX_N_BYTES As Integer = 4

    'Serial Port
    Private NomePortaSerial As String = My.Settings.NomePortaSerial
    ''' <summary>
    ''' Set by every GetSerialByte call; callers must test it, because the 0 returned on timeout is
    ''' also a valid data byte.
    ''' </summary>
    Private FlgErroSerial As Boolean = False

    'Form Load
    Private Sub FrmProg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LblBand.Visible = False

        ' Only the captions and images change here; the actual direction is chosen again in
        ' ReadWrite from the same flag.
        If FlgReadMemories = True Then
            Me.Text = "Read Data from R-5000"
            PanelImg.BackgroundImage = My.Resources.read_01_32
            CmdReadWrite.Image = My.Resources.read_01_16
            CmdReadWrite.Text = "   Read"
            LblTitulo.Text = "Download data from R-5000 to Computer"
        Else
            Me.Text = "Write Data to R-5000"
            PanelImg.BackgroundImage = My.Resources.edit_02_32
            CmdReadWrite.Image = My.Resources.edit_02_16
            CmdReadWrite.Text = "   Write"
            LblTitulo.Text = "Upload data from Computer to R-5000"
        End If

        PBar.Minimum = 0
        PBar.Maximum = 100
        PBar.Value = 0

        LblPercent.Text = "0%"

        FlgAtualizaGrid = False

        LblStatus.Text = "Looking for R-5000 Receiver..."

        CmdReadWrite.Enabled = False

        ' Starts the one-shot chain: connect, then band query, then button enable; each timer
        ' disables itself before it starts the next.
        TimerConectaSerialPort.Interval = 1000
        TimerConectaSerialPort.Enabled = True

        ' Runs for the life of the form and only mirrors PbarValue, which the transfer loops
        ' update.
        TimerPBar.Interval = 100
        TimerPBar.Enabled = True
    End Sub


    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        Me.Close()
        Return
    End Sub

    ''' <summary>
    ''' A close while the port is open is cancelled and redone from a worker thread once the port is
    ''' closed; the second FormClosing finds the port closed and lets the form go.
    ''' </summary>
    Private Sub FrmProg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        TimerPBar.Enabled = False

        If MyComPort.IsOpen Then
            e.Cancel = True
            ' The close runs off the UI thread so the form does not wait on MyComPort.Close.
            Dim thr As New Threading.Thread(AddressOf CloseSerialPortOnExit)
            thr.Start()
            Return
        End If
    End Sub

    Private Sub CloseSerialPortOnExit()
        Try
            MyComPort.Close()
        Catch ex As Exception
            'well... we tried!
        End Try
        ' Marshals the final Close back onto the UI thread, because a form must be closed from the
        ' thread that owns it.
        Me.Invoke(New EventHandler(AddressOf CloseNow))
        Return
    End Sub

    Private Sub CloseNow(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
        Return
    End Sub

    Private Sub CmdReadWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReadWrite.Click
        ReadWrite()
        Return
    End Sub

    ''' <summary>
    ''' Runs the whole transfer synchronously on the UI thread, with Close, the control box and the
    ''' button disabled so that the user cannot start a second transfer or close midway.
    ''' </summary>
    Private Sub ReadWrite()
        CmdReadWrite.Enabled = False
        CmdReadWrite.Update()

        CmdClose.Enabled = False
        CmdClose.Update()

        Me.ControlBox = False

        Me.Update()

        If FlgReadMemories = True Then
            FlgAtualizaGrid = False
            PbarValue = 0
            ' On failure the form is closed and the caller sees FlgAtualizaGrid False; on success
            ' after a read, FlgAtualizaGrid is True only if channels were received.
            If ReadFromR5000() = False Then
                MsgBox("Read from Memories Error!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
                Me.Close()
            End If
        Else
            FlgAtualizaGrid = False
            PbarValue = 0
            If WriteToR5000() = False Then
                MsgBox("Write to Memories Error!", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error")
                Me.Close()
            End If
        End If

        CmdReadWrite.Enabled = True
        CmdReadWrite.Update()

        CmdClose.Enabled = True
        CmdClose.Update()

        Me.ControlBox = True

        Me.Update()

        Return
    End Sub

    Private Sub TimerConectaSerialPort_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerConectaSerialPort.Tick
        TimerConectaSerialPort.Enabled = False

        If IsConexaoOk() = False Then
            ' Retries every 4 seconds until a receiver answers the handshake.
            TimerConectaSerialPort.Interval = 4000
            TimerConectaSerialPort.Enabled = True
            Return
        End If

        TimerGetFreqMaxFreqMin.Interval = 500
        TimerGetFreqMaxFreqMin.Enabled = True
        Return
    End Sub

    Private Sub TimerGetFreqMaxFreqMin_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerGetFreqMaxFreqMin.Tick
        TimerGetFreqMaxFreqMin.Enabled = False

        ' There is no retry if the band query fails: the timer stays off, the button stays
        ' disabled, and LblBand shows the error.
        If GetFminFmax() = True Then
            'Get Freq-Min and Freq-Max OK!
            TimerHabilitaBotaoReadWrite.Interval = 500
            TimerHabilitaBotaoReadWrite.Enabled = True
            Return
        End If
    End Sub

    Private Sub TimerHabilitaBotaoReadWrite_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerHabilitaBotaoReadWrite.Tick
        TimerHabilitaBotaoReadWrite.Enabled = False

        ' Runs before the button is enabled, so the user sees out-of-band channels before writing;
        ' in read mode it returns at once.
        ChecaFreqsOutBand()

        CmdReadWrite.Enabled = True
        CmdReadWrite.Update()

        ' The dialog can ask to write anyway, which starts the transfer without a button click.
        If FlgIgnoreAndWrite = True Then
            FlgIgnoreAndWrite = False
            ReadWrite()
        End If
    End Sub

    ''' <summary>
    ''' Clamps PbarValue to the bar maximum so that setting Value cannot go out of range.
    ''' </summary>
    Private Sub TimerPBar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPBar.Tick
        If PbarValue <= PBar.Maximum Then
            PBar.Value = PbarValue
        Else
            PbarValue = PBar.Maximum
        End If
        PBar.Update()
        If PBar.Maximum > 0 Then
            ' The percentage is relative to the channel count: with Maximum 50 and PbarValue 25 it
            ' shows 50%; the Else branch covers a count of 0.
            LblPercent.Text = CInt((CDbl(PbarValue) / CDbl(PBar.Maximum)) * 100).ToString & "%"
        Else
            LblPercent.Text = "0%"
        End If

        LblPercent.Update()
        Return
    End Sub

    ''' <summary>
    ''' Always returns exactly MY_TEXT_SIZE characters, trailing padding included.
    ''' </summary>
    Private Function SerialTextBufToString() As String
        Dim S As String = ""
        Dim c As Byte
        Dim i As Integer

        For i = 0 To MY_TEXT_SIZE - 1
            c = SerialTextBuf(i)
            If c = FEMALE_SYMBOL Then
                S += "♀"
            ElseIf c = MALE_SYMBOL Then
                S += "♂"
            Else
                ' Convert.ToChar maps each byte to the Unicode character with the same code,
                ' 0..255.
                S += Convert.ToChar(c).ToString
            End If
        Next

        Return S
    End Function

    ''' <summary>
    ''' Fills SerialTextBuf from a name before PutSerialBuffer sends OP_CHANNEL_DATA.
    ''' </summary>
    Private Sub StringToSerialTextBuf(ByVal strIn As String)
        Dim c As String
        Dim i As Integer

        ' Normalises to exactly MY_TEXT_SIZE characters, so a 5-character name gets 16 trailing
        ' spaces.
        If strIn.Length > MY_TEXT_SIZE Then
            strIn = strIn.Substring(0, MY_TEXT_SIZE)
        Else
            strIn = strIn.PadRight(MY_TEXT_SIZE, CChar(" "))
        End If

        For i = 0 To MY_TEXT_SIZE - 1
            c = strIn.Substring(i, 1)
            If c = "♀" Then
                SerialTextBuf(i) = FEMALE_SYMBOL
            ElseIf c = "♂" Then
                SerialTextBuf(i) = MALE_SYMBOL
            Else
                ' Asc uses the system ANSI code page for characters other than the two symbols.
                SerialTextBuf(i) = Asc(c)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Protocol: send READ, expect the channel count and ACK it, then for each channel expect one
    ''' OP_CHANNEL_DATA frame and ACK it; any other reply aborts and returns False.
    ''' </summary>
    Private Function ReadFromR5000() As Boolean
        'Envia Comando para Ler os Dados da Memoria
        PutSerialBuffer(OP_READ_DATA_FROM_RX, READ_DATA_FROM_RX_N_BYTES)

        'Espera Receber o Buffer
        If RecebeuSerialBuffer() <> OP_NUMBER_OF_CHANNELS Then
            Return False
        End If

        'Ajusta a Pbar
        PBar.Maximum = SerialNumCanais
        ' The bar maximum becomes the channel count, so PbarValue counts channels rather than
        ' percent.
        PbarValue = 0

        'Envia ACK para continuar
        PutSerialBuffer(OP_ACK, ACK_N_BYTES)

        'Se o Numero de Canais Lidos é zero não há nada para ler
        If SerialNumCanais = 0 Then
            ' With no channels, the ACK has already been sent and ListaDeMemorias is left
            ' untouched.
            MsgBox("R-5000 Memories are Cleared." & vbCrLf & "Nothing to Read.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Information")
            FlgAtualizaGrid = False
            Return True
        End If

        Dim i As Integer
        Dim N As Integer
        Dim S_Canal As String
        Dim S_Freq As String
        Dim S_Nome As String


        ' The list is replaced only after a non-zero count arrives; a failure mid-loop leaves a
        ' partial list with FlgAtualizaGrid still False.
        ListaDeMemorias = New ArrayList

        'Agora Lê os Canais
        For i = 0 To SerialNumCanais - 1

            'Espera Receber o Buffer de Dados
            N = RecebeuSerialBuffer()
            If N <> OP_CHANNEL_DATA Then
                Return False
            End If

            'Exibe Progresso na Pbar
            PbarValue = i + 1

            'Decodifica Dados
            S_Canal = SerialCanal.ToString.PadLeft(3, CChar("0"))
            ' Splits the 1/10000 MHz integer into MHz and four decimals: 1234567 becomes
            ' "123.4567", and 1000005 becomes "100.0005" through PadLeft.
            S_Freq = ((SerialFreq \ 10000).ToString & "." & (SerialFreq Mod 10000).ToString.PadLeft(4, CChar("0"))) 'Transforma de Unsigned para String para poder exibir Virgula 999.9999
            S_Nome = SerialTextBufToString()

            'Monta String do Channel: 99 [TAB] Freq [TAB] Nome de 21 chars
            ListaDeMemorias.Add(S_Canal & vbTab & S_Freq & vbTab & S_Nome & vbTab & " ")

            'Avisa que Recebeu os Dados
            PutSerialBuffer(OP_ACK, ACK_N_BYTES)
        Next

        'Marca para Atualizar as Memorias
        FlgAtualizaGrid = True

        'Fim
        Return True
    End Function

    ''' <summary>
    ''' Reads one frame and decodes its fields into the shared members; it returns the opcode for
    ''' the kinds it knows and 0 for an invalid frame or any other opcode.
    ''' </summary>
    Private Function RecebeuSerialBuffer() As Integer
        Dim OP As Integer
        Dim Nbytes As Integer
        Dim tempBuf() As Byte
        Dim i As Integer
        Dim tempFreqMin() As Byte
        Dim tempFreqMax() As Byte

        Dim temp() As Byte = GetSerialBuffer()
        If temp Is Nothing Then Return 0
        If temp.Length < 4 Then Return 0

        OP = temp(0)
        Nbytes = temp(1)

        Select Case OP

            Case OP_CHANNEL_DATA

                'DATA CH LOW Byte
                ReDim tempBuf(3)
                ' The channel number arrives high byte first; the bytes are swapped into a
                ' little-endian buffer for BitConverter, so wire bytes 01 02 give 258.
                tempBuf(1) = temp(2)
                tempBuf(0) = temp(3)
                SerialCanal = CInt(BitConverter.ToUInt32(tempBuf, 0))

                'DATA FREQ LOW Byte
                ReDim tempBuf(5)
                ' The four frequency bytes are big-endian on the wire and are reversed into the
                ' buffer; the two extra zero bytes are not read by ToUInt32.
                tempBuf(0) = temp(7)
                tempBuf(1) = temp(6)
                tempBuf(2) = temp(5)
                tempBuf(3) = temp(4)
                tempBuf(4) = 0
                tempBuf(5) = 0
                SerialFreq = CInt(BitConverter.ToUInt32(tempBuf, 0))

                'DATA Text Buffer Low Byte
                For i = 0 To MY_TEXT_SIZE - 1
                    ' The name starts at byte 8, directly after the 4-byte frequency.
                    SerialTextBuf(i) = temp(i + 8)
                Next

                Return OP

            Case OP_OUT_OF_RANGE_FREQ
                'Como os Ceques Estavam Fora de Faixa Ele Não Grava no Receptor
                Return OP

            Case OP_NUMBER_OF_CHANNELS

                'DATA Number of Channels
                ReDim tempBuf(3)
                ' Same high-byte-first decoding as the channel number, so counts up to 65535.
                tempBuf(1) = temp(2)
                tempBuf(0) = temp(3)
                SerialNumCanais = CInt(BitConverter.ToUInt32(tempBuf, 0))

                Return OP

            Case OP_FREQ_MIN_MAX

                'DATA FREQ MIN
                ReDim tempFreqMin(5)
                ' The minimum occupies bytes 2..5 and the maximum bytes 6..9, each most
                ' significant byte first.
                tempFreqMin(0) = temp(5)
                tempFreqMin(1) = temp(4)
                tempFreqMin(2) = temp(3)
                tempFreqMin(3) = temp(2)
                tempFreqMin(4) = 0
                tempFreqMin(5) = 0
                FreqMin = CInt(BitConverter.ToUInt32(tempFreqMin, 0))

                'DATA FREQ MAX
                ReDim tempFreqMax(5)
                tempFreqMax(0) = temp(9)
                tempFreqMax(1) = temp(8)
                tempFreqMax(2) = temp(7)
                tempFreqMax(3) = temp(6)
                tempFreqMax(4) = 0
                tempFreqMax(5) = 0
                FreqMax = CInt(BitConverter.ToUInt32(tempFreqMax, 0))

                Return OP

        End Select

        ' OP_ACK, OP_OUT_OF_RANGE_FREQ reaching here and unknown opcodes all give 0, which callers
        ' treat as failure.
        Return 0
    End Function

    ''' <summary>
    ''' Protocol: send WRITE with the channel count and wait for ACK, then send one OP_CHANNEL_DATA
    ''' frame per list entry and wait for a reply to each.
    ''' </summary>
    Private Function WriteToR5000() As Boolean
        Dim i As Integer
        Dim S As String
        Dim temp() As String


        ' Nothing is sent to the receiver when the list is empty, and the call still counts as
        ' success.
        If ListaDeMemorias Is Nothing OrElse ListaDeMemorias.Count <= 0 Then
            MsgBox("Nothing to Write.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Information")
            Return True
        End If


        ' The count sent in the WRITE frame is the list size, so the receiver expects exactly that
        ' many channel frames.
        SerialNumCanais = ListaDeMemorias.Count
        ListaFreqsOutRange = New ArrayList

        PBar.Maximum = SerialNumCanais
        PbarValue = 0

        'Envia Comando para Gravar os Dados da Memoria
        If EnviouRecebeuACK(OP_WRITE_DATA_TO_RX, WRITE_DATA_TO_RX_N_BYTES) = False Then Return False

        For i = 0 To SerialNumCanais - 1
            Dim S_Canal As String
            Dim S_Freq As String
            Dim S_Nome As String

            PbarValue = i + 1

            S = ListaDeMemorias(i).ToString
            temp = Split(S, vbTab)

            ' A malformed entry ends the write partway, after some channels have already been
            ' sent.
            If (temp Is Nothing) OrElse (temp.Length <> 4) Then Return False

            S_Canal = temp(0).Trim
            S_Freq = temp(1).Trim
            S_Nome = temp(2).Trim

            ' An empty or non-numeric channel or frequency stops the write: ChecaFreqsOutBand skips such
            ' rows, but their count was already sent.
            If Not IsNumeric(S_Canal) OrElse Not IsNumeric(S_Freq.Replace(".", "")) Then Return False

            SerialCanal = CInt(S_Canal)
            ' Only the dot is removed, so "123.4567" becomes 1234567; the text must carry exactly
            ' four decimals for the value to keep the 1/10000 MHz scale.
            SerialFreq = (CInt(S_Freq.Replace(".", "")))
            StringToSerialTextBuf(S_Nome)

            Dim IsOK = EnviouRecebeuACKouFreqOutRange(OP_CHANNEL_DATA, CHANNEL_DATA_N_BYTES)

            ' An OP_OUT_OF_RANGE_FREQ reply is non-zero and so counts like an ACK: the receiver
            ' skips that channel and the loop continues.
            If IsOK = 0 Then
                Return False
            End If


        Next


        Return True
    End Function

    ''' <summary>
    ''' Builds a frame in a local buffer from the shared Serial* fields chosen by the opcode, adds a
    ''' CRC and writes NbytesTotal bytes; a length outside 4..32 or an opcode of 0 sends nothing.
    ''' </summary>
    Private Sub PutSerialBuffer(ByVal OpCode As Integer, ByVal NbytesTotal As Integer)

        Dim i As Integer
        Dim buf(NbytesTotal) As Byte
        Dim crc As New crc16

        'Testa Coerencia dos Dados
        If NbytesTotal < 4 OrElse NbytesTotal > SERIAL_BUF_SIZE _
        OrElse OpCode = 0 Then Exit Sub

        'Preenche as Constantes do Buffer
        buf(0) = CByte(OpCode)
        ' The second byte carries the total frame length, CRC included, which the receiver uses as
        ' the count of bytes to read.
        buf(1) = CByte(NbytesTotal)

        'Preenche o Buffer pelo OpCode
        'Data(Op Code)(n Bytes)(Data)(CRC LB)(CRC HB)
        Select Case OpCode

            Case OP_ACK

            Case OP_CHANNEL_DATA

                'DATA Canal Low Byte
                Dim temp1() As Byte
                temp1 = BitConverter.GetBytes(SerialCanal)
                ' Takes the two low bytes of the little-endian Integer and sends them high byte
                ' first, so channels above 65535 lose their upper bits.
                buf(2) = temp1(1)
                buf(3) = temp1(0)

                'DATA FREQ Low Byte
                Dim temp2() As Byte
                temp2 = BitConverter.GetBytes(SerialFreq)
                ' All four frequency bytes are sent most significant first, matching the decoding
                ' in RecebeuSerialBuffer.
                buf(4) = temp2(3)
                buf(5) = temp2(2)
                buf(6) = temp2(1)
                buf(7) = temp2(0)

                'DATA Text Buffer Low Byte
                For i = 0 To MY_TEXT_SIZE - 1
                    buf(i + 8) = SerialTextBuf(i)
                Next


            Case OP_READ_DATA_FROM_RX


            Case OP_WRITE_DATA_TO_RX

                'DATA Number of Channels
                Dim temp1() As Byte
                temp1 = BitConverter.GetBytes(SerialNumCanais)
                ' Same 2-byte high-first encoding as the channel number.
                buf(2) = temp1(1)
                buf(3) = temp1(0)

            Case OP_ASK_FMIN_FMAX


        End Select

        'Calcula o CRC e Envia Buffer pela Serial
        'Data(Op Code)(n Bytes)(Data)(CRC LB)(CRC HB)
        crc.CrcAppend(buf, NbytesTotal)
        ' ACK, READ and ASK frames carry no data, so bytes 2 and 3 stay zero before the CRC is
        ' added.
        MyComPort.Write(buf, 0, NbytesTotal)
        Return

    End Sub

    ''' <summary>
    ''' Write mode only: collects entries whose frequency lies outside FreqMin..FreqMax and lets the
    ''' user choose in FrmWarnings; entries that do not parse are skipped rather than reported.
    ''' </summary>
    Private Sub ChecaFreqsOutBand()
        Dim i As Integer
        Dim S As String
        Dim temp() As String


        ' Cleared first, so a stale choice from an earlier check cannot start a write.
        FlgIgnoreAndWrite = False

        If FlgReadMemories = True Then Exit Sub
        If ListaDeMemorias Is Nothing Then Exit Sub
        If ListaDeMemorias.Count <= 0 Then Exit Sub

        ListaFreqsOutRange = New ArrayList

        For i = 0 To ListaDeMemorias.Count - 1
            Dim S_Canal As String
            Dim S_Freq As String

            S = ListaDeMemorias(i).ToString
            temp = Split(S, vbTab)

            If (temp Is Nothing) OrElse (temp.Length <> 4) Then Continue For

            S_Canal = temp(0).Trim
            S_Freq = temp(1).Trim


            Dim nFreq As String = S_Freq.Replace(".", "")

            If String.IsNullOrEmpty(S_Canal) OrElse String.IsNullOrEmpty(S_Freq) OrElse _
                IsNumeric(nFreq) = False Then Continue For

            Dim ifreq As Integer = CInt(nFreq)

            ' Both limits are inclusive; with the default band, 1000000 passes and 999999 is
            ' listed.
            If ifreq < FreqMin OrElse ifreq > FreqMax Then
                ListaFreqsOutRange.Add("Channel: " & S_Canal & "  -   Frequency: " & S_Freq & " MHz")
            End If
        Next


        If ListaFreqsOutRange.Count > 0 Then
            Dim Alert As New FrmWarnings

            Alert.Lista = ListaFreqsOutRange

            Dim FreqMaxStr As String = (FreqMax \ 10000).ToString & "." & (FreqMax Mod 10000).ToString.PadLeft(4, CChar("0"))
            Dim FreqMinStr As String = (FreqMin \ 10000).ToString & "." & (FreqMin Mod 10000).ToString.PadLeft(4, CChar("0"))

            Alert.LblTitulo.Text = "Frequency Out of Band: " & FreqMinStr & "MHz to " & FreqMaxStr & "MHz"
            Alert.ShowDialog()

            ' The dialog's choice is read after ShowDialog returns and before Dispose.
            FlgIgnoreAndWrite = Alert.FlgIgnoreAndWrite
            FlgDeleteChannelsOutOfRange = Alert.FlgDeleteChannelsOutOfRange

            ' Closing here ends the whole operation; when the port is open, FormClosing takes
            ' over.
            If Alert.FlgGoToFormPrincipal = True Then
                Alert.Dispose()
                Me.Close()
            Else
                Alert.Dispose()
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' One request and one reply; on success FreqMin and FreqMax already hold the new values when
    ''' the label is built.
    ''' </summary>
    Private Function GetFminFmax() As Boolean
        'Envia pedido de Freq-Max e Freq-Min
        PutSerialBuffer(OP_ASK_FMIN_FMAX, ASK_FMIN_FMAX_N_BYTES)

        'Espera Freq-Max e Freq-Min
        Dim ret As Integer = RecebeuSerialBuffer()
        If ret = OP_FREQ_MIN_MAX Then
            'Exibe a Faixa
            LblBand.Visible = True
            Dim FreqMaxStr As String = (FreqMax \ 10000).ToString & "." & (FreqMax Mod 10000).ToString.PadLeft(4, CChar("0"))
            Dim FreqMinStr As String = (FreqMin \ 10000).ToString & "." & (FreqMin Mod 10000).ToString.PadLeft(4, CChar("0"))
            LblBand.Text = "Frequency Band: " & FreqMinStr & "MHz to " & FreqMaxStr & "MHz"
            LblBand.Update()
            Return True
        End If

        ' On failure FreqMin and FreqMax keep their previous values.
        LblBand.Visible = True
        LblBand.Text = "Error Reading Freq-Min and Freq-Max!"
        LblBand.Update()

        Return False
    End Function

    ''' <summary>
    ''' Updates LblStatus around SerialPortFound and returns its result; NomePortaSerial has been
    ''' updated by the time it reports success.
    ''' </summary>
    Private Function IsConexaoOk() As Boolean
        LblStatus.Text = "Looking for R-5000 Receiver..."
        LblStatus.Update()

        If SerialPortFound() = True Then
            LblStatus.Text = "R-5000 Receiver Connected to Port: " & NomePortaSerial & "."
            LblStatus.Update()
            Return True
        End If

        LblStatus.Text = "R-5000 Receiver not found!"
        LblStatus.Update()

        Return False
    End Function

    ''' <summary>
    ''' Tries the saved port 3 times first, then makes up to 3 passes over every port the system
    ''' lists; the first port that completes the handshake is kept open in MyComPort.
    ''' </summary>
    Private Function SerialPortFound() As Boolean
        Dim i As Integer
        Dim retstring As String

        'Tenta primeiro com a Ultima Porta Serial Utilizada
        If (String.IsNullOrEmpty(NomePortaSerial) = False) Then
            For i = 1 To 3

                retstring = TryToConnectToSerialPort(NomePortaSerial)
                If retstring <> "" Then
                    'Retornou a Porta Serial que o Receptor R5000 Foi Localizado.
                    Return True
                End If

            Next
        End If


        ' The port list is read again on each pass, so a device plugged in meanwhile can be found.
        For i = 1 To 3

            Dim serialPorts() As String = IO.Ports.SerialPort.GetPortNames()

            For Each name As String In serialPorts

                retstring = TryToConnectToSerialPort(name)
                If (String.IsNullOrEmpty(retstring) = False) Then
                    'Retornou a Porta Serial que o Receptor R5000 Foi Localizado.
                    NomePortaSerial = retstring
                    ' Only a port found by enumeration is saved to settings; success on the saved
                    ' port needs no save.
                    My.Settings.NomePortaSerial = retstring
                    My.Settings.Save()
                    Return True

                End If

            Next
        Next

        'Não encontrou a Porta Serial que o Receptor R5000 está Conectado.
        Return False

    End Function

    ''' <summary>
    ''' Returns the port name when the three-step echo handshake succeeds, or "" otherwise;
    ''' exceptions are caught and also give "".
    ''' </summary>
    Private Function TryToConnectToSerialPort(ByVal QualPorta As String) As String
        Dim retstring As String = ""

        ' Fecha a Porta Serial
        MyComPort.Close()

        Try


            'Tenta Abrir a Porta Serial
            If AbriuPortaSerial(QualPorta) = True Then

                'Envia o Op Code OP_FIND_COM_PORT
                PutByteSerial(OP_FIND_COM_PORT)

                'Envia Byte Mágico 0x43 e Espera Receber Eco Codificado (0x43 Xor 0x69)
                If EnviouRecebeuEcoCodificado(&H43) = True Then

                    'Recebeu ! Agora Envia Byte Mágico 0x53 e Espera Receber Eco Codificado (0x53 Xor 0x69)
                    If EnviouRecebeuEcoCodificado(&H53) = True Then

                        'Recebeu ! Agora Envia Byte Mágico 0x49 e Espera Receber Eco Codificado (0x49 Xor 0x69)
                        If EnviouRecebeuEcoCodificado(&H49) = True Then


                            'Recebeu !!!
                            ' R-5000 Encontrado na Porta QualPorta
                            retstring = QualPorta


                            ' The port stays open so that later frames use it.
                            Return retstring

                        End If

                    End If

                End If

            Else
                'Fecha a Porta Serial
                MyComPort.Close()
            End If

            ' If the handshake fails the port is left open, but the Close at the start of the next
            ' attempt covers it.
            Return retstring

        Catch ex As Exception
            retstring = ""
        End Try


        Return retstring

    End Function

    ''' <summary>
    ''' Configures 9600 baud, no handshake and a 2000 ms read timeout before opening; the result
    ''' comes from IsOpen.
    ''' </summary>
    Private Function AbriuPortaSerial(ByVal SerialName As String) As Boolean
        Try
            If MyComPort.IsOpen Then
                MyComPort.Close()
                MyComPort.PortName = SerialName

            Else
                ' TryToConnectToSerialPort closes the port first, so this branch is the one it
                ' normally takes.
                MyComPort.PortName = SerialName
                MyComPort.BaudRate = 9600
                MyComPort.Handshake = IO.Ports.Handshake.None
                MyComPort.ReadTimeout = 2000
                MyComPort.Open()

            End If

        Catch ex As Exception
            Return False

        End Try

        If MyComPort.IsOpen = True Then
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Sends a single raw byte outside any frame; only the handshake uses it.
    ''' </summary>
    Private Sub PutByteSerial(ByVal b As Byte)
        Dim buf(1) As Byte
        buf(0) = b

        MyComPort.Write(buf, 0, 1)
        Return
    End Sub

    ''' <summary>
    ''' Returns 0 with FlgErroSerial True on a timeout; only TimeoutException is caught.
    ''' </summary>
    Private Function GetSerialByte() As Byte

        MyComPort.ReadTimeout = 2000
        ' DoEvents lets queued messages run during the blocking read, which is how TimerPBar ticks
        ' while a transfer loop runs on the UI thread.
        System.Windows.Forms.Application.DoEvents() 'Bug na Serial Class 

        Try
            'Tenta Receber o Byte
            GetSerialByte = CByte(MyComPort.ReadByte())
            FlgErroSerial = False

        Catch ex As TimeoutException
            GetSerialByte = 0
            FlgErroSerial = True
        End Try

    End Function

    ''' <summary>
    ''' Succeeds on any valid frame whose opcode is OP_ACK; its length and data are not checked.
    ''' </summary>
    Private Function EnviouRecebeuACK(ByVal OpCode As Integer, ByVal NbytesTotal As Integer) As Boolean
        Dim bufResp() As Byte
        Dim retBoolean As Boolean = False

        'Envia Pedido para Atualizar o R5000
        PutSerialBuffer(OpCode, NbytesTotal)

        'Espera R5000 Retornar ACK
        bufResp = GetSerialBuffer()

        If bufResp IsNot Nothing AndAlso bufResp.Length >= 4 Then
            If bufResp(0) = OP_ACK Then
                retBoolean = True
            End If
        End If

        Return retBoolean
    End Function

    ''' <summary>
    ''' Returns OP_ACK, OP_OUT_OF_RANGE_FREQ or 0, letting the caller tell a skipped channel from a
    ''' failure.
    ''' </summary>
    Private Function EnviouRecebeuACKouFreqOutRange(ByVal OpCode As Integer, ByVal NbytesTotal As Integer) As Integer
        Dim bufResp() As Byte

        'Envia Pedido para Atualizar o R5000
        PutSerialBuffer(OpCode, NbytesTotal)


        'Espera R5000 Retornar ACK ou Freq_Out_Range_ACK
        bufResp = GetSerialBuffer()

        If bufResp IsNot Nothing AndAlso bufResp.Length >= 4 Then
            If bufResp(0) = OP_ACK Then
                Return OP_ACK
            End If

            If bufResp(0) = OP_OUT_OF_RANGE_FREQ Then
                Return OP_OUT_OF_RANGE_FREQ
            End If

        End If

        Return 0
    End Function


    ''' <summary>
    ''' The receiver must answer with the byte XORed with &amp;H69; a timeout fails even if the
    ''' returned 0 would match.
    ''' </summary>
    Private Function EnviouRecebeuEcoCodificado(ByVal c As Byte) As Boolean
        Dim retBoolean As Boolean = False

        'Envia Byte Mágico
        PutByteSerial(c)

        'Espera R5000 Retornar o Eco Codificado
        Dim resp As Byte = GetSerialByte()

        If FlgErroSerial = False Then
            If resp = (c Xor &H69) Then
                retBoolean = True
            End If
        End If

        Return retBoolean
    End Function

    ''' <summary>
    ''' Same as EnviouRecebeuEcoCodificado, except that the reply must equal the sent byte itself.
    ''' </summary>
    Private Function EnviouRecebeuEco(ByVal c As Byte) As Boolean
        Dim retBoolean As Boolean = False

        'Envia Byte Mágico
        PutByteSerial(c)

        'Espera R5000 Retornar o Eco
        Dim resp As Byte = GetSerialByte()

        If FlgErroSerial = False Then
            If resp = c Then
                retBoolean = True
            End If
        End If

        Return retBoolean
    End Function

    ''' <summary>
    ''' Reads opcode and length, checks the length is 4..32 and the opcode non-zero, reads the rest
    ''' and checks the CRC; any failure returns Nothing.
    ''' </summary>
    Private Function GetSerialBuffer() As Byte()
        Dim i As Integer
        Dim bufIn() As Byte = Nothing

        'Espera Receber OP Code
        Dim OP As Byte = GetSerialByte()
        If FlgErroSerial = True Then
            Return bufIn
        End If

        'Agora Espera Receber Nbytes
        Dim Nbytes As Byte = GetSerialByte()
        If FlgErroSerial = True Then
            Return bufIn
        End If

        'Testa Coerencia dos Dados
        If Nbytes < 4 OrElse Nbytes > SERIAL_BUF_SIZE OrElse OP = 0 Then Return Nothing

        'Se os Dados Forem Validos Então Recebe o Buffer
        ReDim bufIn(Nbytes)
        ' The first two bytes were read already, so the loop reads the remaining Nbytes - 2, for
        ' example 29 more for a 31-byte channel frame.
        bufIn(0) = OP
        bufIn(1) = Nbytes

        For i = 2 To Nbytes - 1
            bufIn(i) = GetSerialByte()
            If FlgErroSerial = True Then
                bufIn = Nothing
                Exit For
            End If
        Next


        If bufIn IsNot Nothing Then
            'Checa se os Dados estão Ok
            Dim crc As New crc16
            ' The CRC check covers Nbytes bytes, matching the count CrcAppend was given when
            ' sending.
            If crc.IsCrcOk(bufIn, Nbytes) = False Then
                bufIn = Nothing
            End If
        End If

        Return bufIn
    End Function


End Class
