' Edits a table of up to 999 receiver memory channels, each a channel number, a frequency in MHz,
' a short text and a comment. It moves that table between the grid, the saved user settings,
' tab-separated data files, a PDF report and the FrmProg and FrmMakeList dialogs. The grid's fixed
' rows are where editing happens, and ListaDeMemorias is the packed copy that every load, save,
' sort, delete and dialog goes through. GridViewToListaDeMemorias reads the grid into the list and
' ListaDeMemoriasToGridView writes it back, so each action ends the open edit, rebuilds the list,
' changes it and redraws the grid. Per-column KeyPress and Leave handlers, attached each time an
' edit starts, filter and normalize what is typed, and two Alt hot keys insert symbols at the last
' caret position. Settings are read before the grid is built on load and are written back when the
' form closes.
Imports System.Threading
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.pdf.draw
Imports iTextSharp.text.html

''' <summary>
''' Each ListaDeMemorias entry is one line of four tab-separated fields: channel, frequency, text
''' and comment. After Canal_Leave and Freq_Leave a typed channel is three digits and a frequency
''' looks like 145.5000. When the list is built from the grid, the text is padded with spaces to
''' MY_TEXT_SIZE and the comment to 128. Every reader trims the fields, so the padding never shows
''' in a cell or in the PDF.
''' </summary>
Public Class FormMain

    '------------------------------------------------------------------------------------
    'Declaracoes de DLL
    '-----------------------------------------------------------------------------------
    Declare Function RegisterHotKey Lib "user32" Alias "RegisterHotKey" (ByVal hwnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal vk As Integer) As Integer
    Declare Function UnregisterHotKey Lib "user32" Alias "UnregisterHotKey" (ByVal hwnd As IntPtr, ByVal id As Integer) As Integer


    '------------------------------------------------------------------------------------
    'Constantes Principais
    '------------------------------------------------------------------------------------
    Const MY_TEXT_SIZE As Integer = 21
    ''' <summary>
    ''' Number of grid rows, all created once by SetaDataGrid. Row indexes run from 0 to 998, which
    ''' is why 998 stands for the last row in the navigation code.
    ''' </summary>
    Const NUM_CANAIS As Integer = 999
    Const FREQ_MIN As Integer = 1000000
    Const FREQ_MAX As Integer = 9999999


    '------------------------------------------------------------------------------------
    'Variaveis Globais Do Menu Principal
    '------------------------------------------------------------------------------------
    Private ListaDeMemorias As New ArrayList

    ''' <summary>
    ''' Stays False until the grid has been set up in FormMain_Load. LoadSettings assigns Me.Size,
    ''' which raises Resize before then, and SetSize must not size columns that are not ready.
    ''' </summary>
    Private FlgJaCarregouFormulario As Boolean = False

    ''' <summary>
    ''' Read by SortListaDeMemorias and flipped after each sort, so the first click on the Channel
    ''' header sorts ascending and the next one descending.
    ''' </summary>
    Private FlgSortInReverseDirection As Boolean = False

    ''' <summary>
    ''' Channel text as it was when the current channel edit began. Canal_Leave puts it back when
    ''' the newly typed number is already used by another row.
    ''' </summary>
    Private strLastCanal As String = ""

    ''' <summary>
    ''' Caret position in the text or comment cell being edited. AtualizaMySelectionStart keeps it
    ''' and each CellEnter resets it to 0. InsereCaracterEspecial inserts its symbol at this
    ''' position.
    ''' </summary>
    Private MySelectionStart As Integer = 0

    '------------------------------------------------------------------------------------
    'Declaracoes e Variaveis para o HotKey
    '------------------------------------------------------------------------------------
    Public Const NO_KEY As Integer = 0

    'Modifiers:
    Public Const ALT_KEY As Integer = &H1
    ''' <summary>
    ''' Like ALT_KEY, these values are the RegisterHotKey modifier flags MOD_ALT, MOD_CONTROL,
    ''' MOD_SHIFT and MOD_WIN. Only ALT_KEY is passed in this form.
    ''' </summary>
    Public Const CTRL_KEY As Integer = &H2
    Public Const SHIFT_KEY As Integer = &H4
    Public Const WIN_KEY As Integer = &H8

    ''' <summary>
    ''' Ids for the two hot keys. WndProc tells them apart by the id that arrives in WParam, and
    ''' UnregisterHotKey must be given the same id to release each one.
    ''' </summary>
    Const ALT_M_ID As Integer = 12345
    Const ALT_F_ID As Integer = 54321

    ''' <summary>
    ''' Message that Windows posts to the registering window when one of its hot keys is pressed.
    ''' </summary>
    Public Const WM_HOTKEY As Integer = &H312

    '------------------------------------------------------------------------------------
    'Constantes
    '------------------------------------------------------------------------------------
    Const ESTILO_NORMAL As Integer = 0
    ''' <summary>
    ''' Style values handed to iTextSharp fonts. They match its Font.BOLD, ITALIC and UNDERLINE bits
    ''' and can be added, e.g. ESTILO_BOLD + ESTILO_SUBLINHADO = 5 for bold underlined text.
    ''' </summary>
    Const ESTILO_BOLD As Integer = 1
    Const ESTILO_ITALICO As Integer = 2
    Const ESTILO_SUBLINHADO As Integer = 4

    ''' <summary>
    ''' Cell alignment values for iTextSharp: 0, 1 and 2 are its Element.ALIGN_LEFT, ALIGN_CENTER
    ''' and ALIGN_RIGHT.
    ''' </summary>
    Const ALINHA_ESQUERDA As Integer = 0
    Const ALINHA_CENTRO As Integer = 1
    Const ALINHA_DIREITA As Integer = 2

    ''' <summary>
    ''' The steps run in a set order. LoadSettings fills ListaDeMemorias before SetaDataGrid builds
    ''' the rows, the flag is set before SetSize so columns are sized only once they exist, and a
    ''' file named on the command line is loaded last so it replaces the list restored from
    ''' settings.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load

        Application.EnableVisualStyles()

        CmdSettings.Visible = My.Settings.ButtonOptionsVisible
        SeparatorSettings.Visible = CmdSettings.Available

        ' The form is hidden while the about box serves as a splash. Update and DoEvents paint the
        ' splash now, because the message loop does not run until Load returns.
        Me.Opacity = 0

        Dim frmAb As New FrmAbout
        frmAb.StartPosition = FormStartPosition.CenterScreen
        frmAb.CmdFechar.Visible = False
        frmAb.Show()
        frmAb.Update() 'Faz o frmAb se redesenhar
        Application.DoEvents()

        CmdTests.Visible = False

        ListaDeMemorias = New ArrayList 'Reinicia a ArrayList para evitar que ela acumule output

        LblAviso.Visible = False

        LoadSettings() 'Carrega as Configuracoes

        SetaDataGrid() 'Seta as propriedades principais do DataGrid


        FlgJaCarregouFormulario = True

        SetSize()

        ' Puts the list restored by LoadSettings into the freshly built rows.
        ListaDeMemoriasToGridView()



        Me.Update()
        Me.Refresh()
        ' Keeps the splash on screen for a second before the main form is made visible.
        Thread.Sleep(1000)

        Me.Opacity = 100

        frmAb.Close()

        ' Hot keys are registered against this form's handle. FormMain_FormClosing releases them
        ' with the same ids.
        RegistraMyHotKeys()

        CarregaArquivoViaCommandLineArgs()

    End Sub

    ''' <summary>
    ''' Saving happens before the hot keys are released. It reads the grid into the list, so channel
    ''' edits still sitting in the grid are persisted too.
    ''' </summary>
    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        SalvaSettings() 'Salva as configurações

        '---------------------------------------------------------------------------------------------------------
        'Desprograma as Hot Keys
        '---------------------------------------------------------------------------------------------------------
        DesRegistraMyHotKeys()

    End Sub

    ''' <summary>
    ''' Re-fits the columns to the new width. SetSize does nothing until loading has finished.
    ''' </summary>
    Private Sub FormMain_Resize(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Resize

        SetSize()

    End Sub

    ''' <summary>
    ''' With no saved size (width 0), the window takes the primary screen less a third in each
    ''' direction and is centred in the working area. For example, a 1920 x 1080 screen gives 1280 x
    ''' 720, at x = (1920 - 1280) / 2 = 320 when the working area is as wide as the screen. A saved
    ''' list is used only when it has entries; otherwise the list starts empty.
    ''' </summary>
    Private Sub LoadSettings()

        Dim MyPercentMargin As Integer

        If My.Settings.MeuSize.Width = 0 Then

            MyPercentMargin = 3

            Me.Size = New System.Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - (CInt(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / MyPercentMargin)), System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - (CInt(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height / MyPercentMargin)))

            Me.Location = New System.Drawing.Point((System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2, (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2)

            Me.WindowState = FormWindowState.Normal

        Else

            Me.Size = My.Settings.MeuSize
            Me.Location = My.Settings.MeuLocation
            Me.WindowState = My.Settings.MeuWindowState

        End If

        If My.Settings.ListaDeMemorias IsNot Nothing AndAlso My.Settings.ListaDeMemorias.Count > 0 Then

            ListaDeMemorias = My.Settings.ListaDeMemorias

        Else

            ListaDeMemorias = New ArrayList

        End If

        '---------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Bounds are stored only when both coordinates are non-negative, so a window left of or above
    ''' the primary screen's origin keeps the previously saved bounds. When the window is maximized
    ''' or minimized, RestoreBounds supplies its normal-state size and position instead of the
    ''' current ones.
    ''' </summary>
    Private Sub SalvaSettings()

        My.Settings.MeuWindowState = Me.WindowState

        '--------------------------------
        'Tem de colocar ate a Location
        If Me.WindowState = FormWindowState.Normal Then

            If Me.Location().X >= 0 AndAlso Me.Location().Y >= 0 Then

                My.Settings.MeuSize = Me.Size
                My.Settings.MeuLocation = Me.Location

            End If

        Else

            If Me.RestoreBounds.Location().X >= 0 AndAlso Me.RestoreBounds.Location().Y >= 0 Then

                My.Settings.MeuSize = Me.RestoreBounds.Size
                My.Settings.MeuLocation = Me.RestoreBounds.Location

            End If

        End If

        '----------------------------------------------------------------------------------

        GridViewToListaDeMemorias()


        ' An empty grid is saved as a new empty list rather than keeping the previous one, so
        ' memories cleared in this session stay cleared on the next start.
        If ListaDeMemorias IsNot Nothing AndAlso ListaDeMemorias.Count > 0 Then

            My.Settings.ListaDeMemorias = ListaDeMemorias

        Else

            My.Settings.ListaDeMemorias = New ArrayList

        End If

        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Hot key presses arrive as WM_HOTKEY with the registered id in WParam. Every message, hot key
    ''' or not, still goes on to the base handler, so normal window processing is unchanged.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = WM_HOTKEY AndAlso m.WParam.ToInt32 = ALT_M_ID Then

            On_Alt_M()

        ElseIf m.Msg = WM_HOTKEY AndAlso m.WParam.ToInt32 = ALT_F_ID Then

            On_Alt_F()

        End If

        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' Asc gives 77 for "M" and 70 for "F". These are also the virtual-key codes of those letter
    ''' keys, because letter keys use their uppercase ASCII values. A hot key registered this way is
    ''' system-wide, so Alt+M and Alt+F reach this form even while another window has focus.
    ''' </summary>
    Private Sub RegistraMyHotKeys()
        '---------------------------------------------------------------------------------------------------------
        'Programa as Hot Keys Alt+M e Alt+F
        '---------------------------------------------------------------------------------------------------------
        RegisterHotKey(Me.Handle, ALT_M_ID, ALT_KEY, Asc("M"))
        RegisterHotKey(Me.Handle, ALT_F_ID, ALT_KEY, Asc("F"))

        '---------------------------------------------------------------------------------------------------------

    End Sub

    Private Sub DesRegistraMyHotKeys()
        '---------------------------------------------------------------------------------------------------------
        'Desprograma as Hot Keys
        '---------------------------------------------------------------------------------------------------------
        UnregisterHotKey(Me.Handle, ALT_M_ID)
        UnregisterHotKey(Me.Handle, ALT_F_ID)

        '---------------------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Alt+M inserts the male sign and Alt+F the female sign into the text or comment cell being
    ''' edited.
    ''' </summary>
    Private Sub On_Alt_M()
        InsereCaracterEspecial("♂")
    End Sub

    Private Sub On_Alt_F()
        InsereCaracterEspecial("♀")
    End Sub

    ''' <summary>
    ''' Acts only in the text (column 2) and comment (column 3) cells. The open edit is committed
    ''' and restarted, and the cell value is copied into the editing TextBox. The symbol is then
    ''' inserted at MySelectionStart and the result cut to the column's limit. Example: text "ABC"
    ''' with the caret at 1 and symbol "♂" gives "A♂BC", and the caret moves to 2. A text already 21
    ''' characters long loses its last character after the insertion.
    ''' </summary>
    Private Sub InsereCaracterEspecial(ByVal symbol As String)

        ' Commits what was typed, so the cell value read below holds the current text.
        DataGridMemories.EndEdit()

        Dim ColIndex As Integer
        Dim RowIndex As Integer

        ColIndex = DataGridMemories.CurrentCell.ColumnIndex
        RowIndex = DataGridMemories.CurrentCell.RowIndex

        If ColIndex = 2 OrElse ColIndex = 3 Then

            Dim IndexOfString As Integer
            Dim oRow As DataGridViewRow
            Dim NewStr As String
            Dim NewStrLen As Integer

            ' The grid edits only programmatically, so BeginEdit is what makes EditingControl the
            ' TextBox cast below.
            DataGridMemories.BeginEdit(False)

            oRow = DataGridMemories.Rows(RowIndex)

            ' An empty cell has Value Nothing; setting it to "" lets the ToString call below work.
            If oRow.Cells(ColIndex).Value Is Nothing Then oRow.Cells(ColIndex).Value = ""

            Dim tb As TextBox = DirectCast(DataGridMemories.EditingControl, TextBox)

            NewStr = oRow.Cells(ColIndex).Value.ToString
            tb.Text = NewStr
            IndexOfString = MySelectionStart

            NewStr = tb.Text.Insert(IndexOfString, symbol)

            ' The limits repeat the MaxInputLength set for these columns in SetaDataGrid, because
            ' assigning Text is not held back by the TextBox's MaxLength.
            If ColIndex = 2 Then

                If Not NewStr.Length <= MY_TEXT_SIZE Then NewStr = NewStr.Substring(0, MY_TEXT_SIZE)

            End If

            If ColIndex = 3 Then

                If Not NewStr.Length <= 128 Then NewStr = NewStr.Substring(0, 128)

            End If

            tb.Text = NewStr

            NewStrLen = symbol.Length

            ' Both symbols are one character long, so the caret lands just after the inserted
            ' symbol.
            tb.SelectionStart = IndexOfString + NewStrLen

            'Muda os valores da Cell
            DataGridMemories.CurrentCell.Value = tb.Text


        End If

    End Sub

    ''' <summary>
    ''' Columns 0 to 2 get the measured width of a sample string. Columns 0 and 1 measure
    ''' "-Channel-" and "--Frequency (MHz)--" in the header font. Column 2 measures 21 wide "M"
    ''' letters between dashes in the grid font, so a full-length text fits. Column 3 takes what is
    ''' left of the grid's width, less the vertical scroll bar when it shows and 3 more pixels, so
    ''' the four columns fit across the grid.
    ''' </summary>
    Private Sub SetSize()

        '------------------------------------------------------------------------------------
        'Retorna a ReLocalizacao e o ReDimensionamento dos controles do form com o redimensionamento
        '------------------------------------------------------------------------------------

        If FlgJaCarregouFormulario Then

            Dim grfx As System.Drawing.Graphics
            Dim MyStr As String
            Dim MyLenX As Single
            Dim VSB As VScrollBar
            Dim VSB_width As Integer

            With DataGridMemories

                grfx = Me.CreateGraphics

                MyStr = "-Channel-"
                MyLenX = grfx.MeasureString(MyStr, LblMyFontCabecalho.Font).Width
                .Columns(0).Width = MyLenX

                MyStr = "--Frequency (MHz)--"
                MyLenX = grfx.MeasureString(MyStr, LblMyFontCabecalho.Font).Width
                .Columns(1).Width = MyLenX

                MyStr = "--" & StrDup(MY_TEXT_SIZE, "M") & "--"
                MyLenX = grfx.MeasureString(MyStr, LblMyFontDoGrid.Font).Width
                .Columns(2).Width = MyLenX
                grfx.Dispose()

                ' The grid's own vertical scroll bar is found among its child controls, and its
                ' Visible state decides whether its width is subtracted.
                VSB = .Controls.OfType(Of VScrollBar)().SingleOrDefault

                If Not VSB.Visible Then

                    .Columns(3).Width = .Width - .Columns(0).Width - .Columns(1).Width - .Columns(2).Width - 3

                Else

                    VSB_width = VSB.Width
                    .Columns(3).Width = .Width - .Columns(0).Width - .Columns(1).Width - .Columns(2).Width - VSB_width - 3

                End If

            End With

        End If

    End Sub

    ''' <summary>
    ''' The four columns come from the designer; this method gives them fonts, alignment, input
    ''' limits and sort modes, and adds the 999 empty rows once. No other method adds or removes
    ''' rows, so every later change only rewrites cell values in these rows.
    ''' </summary>
    Private Sub SetaDataGrid()

        '----------------------------------------------------------------------------------------------
        'Seta as propriedades principais do DataGrid
        '----------------------------------------------------------------------------------------------

        Dim icol, rr As Integer

        With DataGridMemories

            .Font = LblMyFontDoGrid.Font

            '-------------------------------------------------------------------
            .RowHeadersVisible = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .BackgroundColor = SystemColors.Window


            ' Selected cells, in the grid and its headers, keep the normal text colour on a light
            ' background instead of the default highlight.
            .DefaultCellStyle.SelectionForeColor = .DefaultCellStyle.ForeColor
            .DefaultCellStyle.SelectionBackColor = SystemColors.GradientInactiveCaption
            .ColumnHeadersDefaultCellStyle.SelectionForeColor = .DefaultCellStyle.ForeColor
            .ColumnHeadersDefaultCellStyle.SelectionBackColor = SystemColors.GradientInactiveCaption

            ' Wrapping together with AllCells row sizing lets a long comment raise its row's
            ' height instead of being cut off at the cell edge.
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells


            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            '------------------------------------------------------------------------------------------

            .Columns(0).SortMode = DataGridViewColumnSortMode.Programmatic
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable

            '------------------------------------------------------------------------------------------

            For icol = 0 To .Columns.Count - 1

                ' The header fonts and colours set in this loop are shown only while
                ' EnableHeadersVisualStyles is off.
                .EnableHeadersVisualStyles = False

                .Columns(icol).HeaderCell.Style.Font = LblMyFontCabecalho.Font

                .ColumnHeadersDefaultCellStyle.ForeColor = LblMyFontCabecalho.ForeColor

            Next

            '==========================================================================================================

            DirectCast(.Columns(0), DataGridViewTextBoxColumn).MaxInputLength = 3
            ' Together with column 0's limit of 3, these feed the editing TextBox's MaxLength in
            ' DataGridMemories_EditingControlShowing. The limits are three digits for channels up
            ' to 999, eight characters for a frequency such as 145.5000, MY_TEXT_SIZE for the text
            ' and 128 for the comment.
            DirectCast(.Columns(1), DataGridViewTextBoxColumn).MaxInputLength = 8
            DirectCast(.Columns(2), DataGridViewTextBoxColumn).MaxInputLength = MY_TEXT_SIZE
            DirectCast(.Columns(3), DataGridViewTextBoxColumn).MaxInputLength = 128

            ' Grid-level copying is off; copy, cut and paste inside a cell are handled by
            ' Celula_KeyDown on the editing TextBox.
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.Disable
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ' No cell enters edit mode by itself; DataGridMemories_CellEnter and
            ' GoToPrimeiraLinhaVazia call BeginEdit explicitly.
            .EditMode = DataGridViewEditMode.EditProgrammatically

            ' The loop adds rows 0 through 998, NUM_CANAIS rows in all.
            rr = 0
            Do
                .Rows.Add("", "", "", "")
                rr = rr + 1
            Loop Until rr > 998

            GoToPrimeiraLinhaVazia()

        End With

    End Sub

    ''' <summary>
    ''' Starting the edit on entry with all text selected means typing replaces the cell at once.
    ''' The caret memory is reset because a fresh cell's selection starts at 0 until
    ''' AtualizaMySelectionStart records otherwise.
    ''' </summary>
    Private Sub DataGridMemories_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridMemories.CellEnter

        DataGridMemories.BeginEdit(True)
        MySelectionStart = 0

    End Sub

    ''' <summary>
    ''' The list is packed at the top of the grid, so its count is the index of the first empty row.
    ''' A list of 999 or more moves to the last row, 998, instead. Editing then starts in that row's
    ''' channel cell.
    ''' </summary>
    Private Sub GoToPrimeiraLinhaVazia()

        Dim rr As Integer

        rr = ListaDeMemorias.Count

        If rr >= NUM_CANAIS Then rr = 998

        SelecionaAndMostraLinha(rr)
        DataGridMemories.CurrentCell = DataGridMemories.Rows(rr).Cells(0)
        DataGridMemories.BeginEdit(False)

    End Sub

    ''' <summary>
    ''' Selects one row and scrolls only when it is off screen, placing it on the last fully shown
    ''' line. Example: with 20 full rows visible, row 50 makes row 31 the first shown, so row 50 is
    ''' the 20th. Row 5 gives -14, which is raised to 0. An index of 999 becomes 998, the last row.
    ''' </summary>
    Private Sub SelecionaAndMostraLinha(ByVal IndiceDaLinha As Integer)
        Dim i As Integer
        Dim LinhasCompletasDataGrid As Integer

        If IndiceDaLinha = NUM_CANAIS Then IndiceDaLinha = 998

        LinhasCompletasDataGrid = DataGridMemories.DisplayedRowCount(False)

        DataGridMemories.Rows(IndiceDaLinha).Selected = True

        If Not DataGridMemories.SelectedRows.Item(0).Displayed Then

            i = DataGridMemories.SelectedRows.Item(0).Index

            i = i - (LinhasCompletasDataGrid - 1)

            If i < 0 Then i = 0

            DataGridMemories.FirstDisplayedScrollingRowIndex = i

        End If

    End Sub

    ''' <summary>
    ''' The grid is read first, so changes not yet in the list are sorted too. The list is then
    ''' redrawn packed from row 0, and the cursor goes to the first empty row after the entries.
    ''' </summary>
    Private Sub DataGridMemories_ColumnHeaderClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridMemories.ColumnHeaderMouseClick

        Select Case e.ColumnIndex
            Case 0

                GridViewToListaDeMemorias()

                SortListaDeMemorias()

                FlgSortInReverseDirection = Not FlgSortInReverseDirection

                ListaDeMemoriasToGridView()

                GoToPrimeiraLinhaVazia()

        End Select

    End Sub

    ''' <summary>
    ''' Entries are whole lines, and ArrayList.Sort orders them as strings. Because typed channels
    ''' are zero-padded to three digits, "007..." comes before "012..." and the string order is also
    ''' the numeric order. Descending order is the ascending result reversed.
    ''' </summary>
    Private Sub SortListaDeMemorias()

        ListaDeMemorias.Sort()

        If FlgSortInReverseDirection Then
            ListaDeMemorias.Reverse()
        End If

    End Sub

    ''' <summary>
    ''' The editing TextBox takes the column's MaxInputLength, and handlers for the current column
    ''' are attached. Columns 0 to 2 get a KeyPress filter, and every column gets a Leave handler
    ''' that normalizes or commits the text. Columns 2 and 3 also track the caret for the hot keys.
    ''' </summary>
    Private Sub DataGridMemories_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridMemories.EditingControlShowing

        Dim tb As TextBox = DirectCast(e.Control, TextBox)
        tb.MaxLength = DirectCast(DataGridMemories.CurrentCell.OwningColumn, DataGridViewTextBoxColumn).MaxInputLength

        ' The grid reuses the same editing TextBox, so the handlers of the last edit are removed first.
        RemoveHandler tb.KeyDown, AddressOf Celula_KeyDown
        RemoveHandler tb.KeyPress, AddressOf Canal_KeyPress
        RemoveHandler tb.KeyPress, AddressOf Freq_KeyPress
        RemoveHandler tb.KeyPress, AddressOf Text_KeyPress
        RemoveHandler tb.Leave, AddressOf Canal_Leave
        RemoveHandler tb.Leave, AddressOf Freq_Leave
        RemoveHandler tb.Leave, AddressOf Text_Leave
        RemoveHandler tb.Leave, AddressOf Comment_Leave
        RemoveHandler tb.KeyUp, AddressOf AtualizaMySelectionStart
        RemoveHandler tb.MouseClick, AddressOf AtualizaMySelectionStart
        RemoveHandler tb.MouseDoubleClick, AddressOf AtualizaMySelectionStart

        AddHandler tb.KeyDown, AddressOf Celula_KeyDown
        'Filtra alguns Key Events

        Select Case DataGridMemories.CurrentCell.ColumnIndex

            Case 0

                ' Remembered before any typing, so Canal_Leave can restore it when the new channel
                ' turns out to be a duplicate.
                strLastCanal = tb.Text

                '--------------------------------------------------------------
                AddHandler tb.KeyPress, AddressOf Canal_KeyPress
                'Filtra alguns Key Presses

                AddHandler tb.Leave, AddressOf Canal_Leave
                'Foi colocada esta opção para ativar um Validating Event Handler
                '--------------------------------------------------------------

                '--------------------------------------------------------------
            Case 1

                AddHandler tb.KeyPress, AddressOf Freq_KeyPress
                'Filtra alguns Key Presses

                AddHandler tb.Leave, AddressOf Freq_Leave
                'Foi colocada esta opção para ativar um Validating Event Handler
                '--------------------------------------------------------------

                '--------------------------------------------------------------
            Case 2

                AddHandler tb.KeyPress, AddressOf Text_KeyPress
                'Filtra alguns Key Presses

                AddHandler tb.Leave, AddressOf Text_Leave
                'Foi colocada esta opção para ativar um Validating Event Handler

                'Guarda sempre o ultimo Selection Start do campo
                AddHandler tb.KeyUp, AddressOf AtualizaMySelectionStart
                AddHandler tb.MouseClick, AddressOf AtualizaMySelectionStart
                AddHandler tb.MouseDoubleClick, AddressOf AtualizaMySelectionStart

                '--------------------------------------------------------------

                '------------------------------------------------------------------------------------------------------------
            Case 3

                ' The comment column has no KeyPress filter, so any character can be typed there
                ' up to the 128-character limit.
                AddHandler tb.Leave, AddressOf Comment_Leave
                'Foi colocada esta opção para ativar um Validating Event Handler

                'Guarda sempre o ultimo Selection Start do campo
                AddHandler tb.KeyUp, AddressOf AtualizaMySelectionStart
                AddHandler tb.MouseClick, AddressOf AtualizaMySelectionStart
                AddHandler tb.MouseDoubleClick, AddressOf AtualizaMySelectionStart

                '------------------------------------------------------------------------------------------------------------

        End Select

    End Sub

    ''' <summary>
    ''' Clipboard shortcuts act directly on the TextBox and are marked Handled. Ctrl+V always
    ''' pastes, while Ctrl+C and Ctrl+X act only when text is selected. Pasted text raises no
    ''' KeyPress, so it skips the column filters; the Leave handlers still normalize channel and
    ''' frequency text afterwards.
    ''' </summary>
    Private Sub Celula_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '-----------------------------------------------------------------------------------------------------------------
        'Util para controlar alguns KeyDown events
        '-----------------------------------------------------------------------------------------------------------------
        Dim t As TextBox

        If Not e.Handled Then

            t = CType(sender, TextBox)

            e.SuppressKeyPress = False

            If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.V Then
                t.Paste()
                e.SuppressKeyPress = True
                e.Handled = True

            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.C Then
                If t.SelectionLength > 0 Then
                    t.Copy()
                    e.SuppressKeyPress = True
                End If
                e.Handled = True

            ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.X Then
                If t.SelectionLength > 0 Then
                    t.Cut()
                    e.SuppressKeyPress = True
                End If
                e.Handled = True

            End If


        End If

    End Sub

    ''' <summary>
    ''' Allows only digits and backspace. The handler stays on the editing TextBox until the next
    ''' edit starts, maybe in another column, so it acts only while the current cell is in column 0.
    ''' Char.IsNumber also accepts non-ASCII numerals; Canal_Leave clears text that IsNumeric
    ''' rejects.
    ''' </summary>
    Private Sub Canal_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '----------------------------------------------------------------------------------------------------------
        'Util para controlar os Canal KeyPress events
        If DataGridMemories.CurrentCell.ColumnIndex = 0 Then

            e.Handled = True

            If Char.IsNumber(e.KeyChar) Then

                e.Handled = False

            End If

            If e.KeyChar = ChrW(Keys.Back) Then
                e.Handled = False
            End If


        End If
    End Sub


    ''' <summary>
    ''' Allows digits and backspace, plus a single dot typed when exactly three characters are in
    ''' the box. Example: "145" then "." gives "145.", while a dot after "14" or a second dot is
    ''' refused. Like the other filters, it acts only while the current cell is in its own column,
    ''' column 1.
    ''' </summary>
    Private Sub Freq_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '-----------------------------------------------------------------------------------------------------
        'Util para controlar os KeyPress events
        '-----------------------------------------------------------------------------------------------------

        If DataGridMemories.CurrentCell.ColumnIndex = 1 Then
            Dim t As TextBox

            t = CType(sender, TextBox)

            e.Handled = True

            If Char.IsNumber(e.KeyChar) Then

                e.Handled = False

            End If

            If e.KeyChar = ChrW(Keys.Back) Then
                e.Handled = False
            End If

            'Controla a entrada do ponto
            If e.KeyChar = "." AndAlso t.Text.IndexOf(".") = -1 AndAlso t.Text.Length = 3 Then
                e.Handled = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Allows printable ASCII, codes 32 (space) to 126, plus backspace, and only in column 2.
    ''' Symbols from InsereCaracterEspecial are not affected because they are assigned through Text
    ''' rather than typed.
    ''' </summary>
    Private Sub Text_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If DataGridMemories.CurrentCell.ColumnIndex = 2 Then

            e.Handled = True

            If Asc(e.KeyChar) >= 32 And Asc(e.KeyChar) <= 126 Then
                e.Handled = False
            End If

            If e.KeyChar = ChrW(Keys.Back) Then
                e.Handled = False
            End If

        End If

    End Sub

    '--------------------------------------------------------------
    Private Sub Canal_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Normalizes the typed channel and writes it to both the TextBox and the cell. A number is
        ' left-padded to three digits, e.g. "7" becomes "007". Zero, typed as "0" or "000", and
        ' text IsNumeric rejects both become empty. A non-empty result already used in another row
        ' beeps, shows a five-second warning and reverts to strLastCanal.
        If DataGridMemories.CurrentCell.ColumnIndex = 0 Then

            Dim t As TextBox
            Dim str As String

            t = CType(sender, TextBox)

            str = t.Text

            ' Checking the size first keeps the CInt below from overflowing on a long run of
            ' digits.
            If IsNumeric(str) AndAlso Val(str) < Integer.MaxValue Then

                str = str.PadLeft(3, "0")

                Dim iCanal As Integer = CInt(str)

                If Not (iCanal = 0) Then

                Else

                    str = ""

                End If


            Else

                str = ""

            End If

            If Not String.IsNullOrEmpty(str) Then

                If IsCanalRepetido(str, DataGridMemories.CurrentCell.RowIndex) Then

                    Media.SystemSounds.Beep.Play()
                    LigaAviso(5000, "Channel " & str & " Already Exists")
                    str = strLastCanal

                End If

            End If

            t.Text = str
            DataGridMemories.CurrentCell.Value = str

        End If

    End Sub
    '-------------------------------------------------------------------------------


    '--------------------------------------------------------------
    Private Sub Freq_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Turns the typed value into a frequency with three digits before the dot and four after.
        ' The dot is removed and zeros are appended up to seven digits: "145.5" becomes "1455",
        ' then "1455000", then "145.5000". Likewise "88" becomes "8800000" and then "880.0000". A
        ' zero value or text IsNumeric rejects becomes empty.
        If DataGridMemories.CurrentCell.ColumnIndex = 1 Then

            Dim t As TextBox
            Dim str As String

            t = CType(sender, TextBox)

            str = t.Text

            If IsNumeric(str) Then

                str = str.Replace(".", "")
                str = str.PadRight(7, "0")

                ' Checked before CInt, which would overflow above Integer.MaxValue.
                If Val(str) < Integer.MaxValue Then

                    Dim iFreq As Integer = CInt(str)

                    str = str.Substring(0, 3) & "." & str.Substring(3, 4)

                    If Not (iFreq = 0) Then

                    Else

                        str = ""

                    End If

                Else

                    str = ""

                End If

            Else

                str = ""

            End If

            t.Text = str
            DataGridMemories.CurrentCell.Value = str

        End If

    End Sub
    '-------------------------------------------------------------------------------

    Private Sub Text_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Copies the edited text into the current cell unchanged when focus leaves the editing
        ' box; no normalizing is done for the text column.
        If DataGridMemories.CurrentCell.ColumnIndex = 2 Then

            Dim t As TextBox
            Dim str As String

            t = CType(sender, TextBox)

            str = t.Text
            DataGridMemories.CurrentCell.Value = str
        End If
    End Sub

    Private Sub Comment_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same as Text_Leave, for the comment column.
        If DataGridMemories.CurrentCell.ColumnIndex = 3 Then

            Dim t As TextBox
            Dim str As String

            t = CType(sender, TextBox)

            str = t.Text
            DataGridMemories.CurrentCell.Value = str
        End If
    End Sub

    ''' <summary>
    ''' Runs on key release and mouse clicks in the text and comment columns. MySelectionStart
    ''' therefore holds the latest caret position for InsereCaracterEspecial, which reads it after
    ''' its EndEdit.
    ''' </summary>
    Private Sub AtualizaMySelectionStart(ByVal sender As Object, ByVal e As System.EventArgs)

        If DataGridMemories.CurrentCell.ColumnIndex >= 2 Then

            Dim t As TextBox
            t = CType(sender, TextBox)
            MySelectionStart = t.SelectionStart

        End If

    End Sub

    ''' <summary>
    ''' Scans every row except LinhaIndex for a channel cell whose text equals sCanalIn exactly. The
    ''' match is on text, so it relies on channels being padded alike: "007" does not match "7".
    ''' Empty cells never match, and any Nothing channel value is set to "" along the way.
    ''' </summary>
    Private Function IsCanalRepetido(ByVal sCanalIn As String, ByVal LinhaIndex As Integer) As Boolean

        If Not DataGridMemories Is Nothing AndAlso DataGridMemories.Rows.Count > 0 Then

            Dim RowIndex As Integer
            Dim oRow As DataGridViewRow
            Dim CanalIndexStr As String


            For RowIndex = 0 To DataGridMemories.Rows.Count - 1

                If Not RowIndex = LinhaIndex Then

                    oRow = DataGridMemories.Rows(RowIndex)

                    If Not oRow Is Nothing Then

                        If oRow.Cells(0).Value Is Nothing Then oRow.Cells(0).Value = ""

                        CanalIndexStr = oRow.Cells(0).Value.ToString

                        'Checagem em relacao a classificao estabelecida
                        If Not String.IsNullOrEmpty(CanalIndexStr) AndAlso CanalIndexStr = sCanalIn Then

                            Return True

                        End If

                    End If

                End If

            Next

        End If


        Return False

    End Function


    ''' <summary>
    ''' Clears all 999 rows, then fills them by list position, not by channel number. Lines past
    ''' the 999 rows are left out. A line that does not split into exactly four tab-separated fields
    ''' leaves its row blank. The next pass through GridViewToListaDeMemorias drops that row.
    ''' </summary>
    Private Sub ListaDeMemoriasToGridView()

        '--------------------------------------------------------
        'LIMPA o GridView
        Dim rr As Integer

        ' Ends the open edit first, so its stale text cannot be committed over the new values.
        DataGridMemories.EndEdit()

        rr = 0

        Do

            DataGridMemories.Rows(rr).Cells(0).Value = ""
            DataGridMemories.Rows(rr).Cells(1).Value = ""
            DataGridMemories.Rows(rr).Cells(2).Value = ""
            DataGridMemories.Rows(rr).Cells(3).Value = ""

            rr = rr + 1

        Loop Until rr > 998
        '------------------------------------------------------

        If Not ListaDeMemorias Is Nothing AndAlso ListaDeMemorias.Count > 0 Then

            Dim iRowsCount As Integer
            Dim str() As String
            Dim sLinha As String


            For iRowsCount = 0 To Math.Min(ListaDeMemorias.Count, DataGridMemories.Rows.Count) - 1

                sLinha = ListaDeMemorias(iRowsCount).ToString

                str = Split(sLinha, vbTab)

                If Not str Is Nothing AndAlso str.Length = 4 Then

                    DataGridMemories.Rows(iRowsCount).Cells(0).Value = str(0).Trim()
                    DataGridMemories.Rows(iRowsCount).Cells(1).Value = str(1).Trim()
                    DataGridMemories.Rows(iRowsCount).Cells(2).Value = str(2).Trim()
                    DataGridMemories.Rows(iRowsCount).Cells(3).Value = str(3).Trim()

                End If

            Next

            DataGridMemories.AutoResizeRow(6)
            DataGridMemories.Update()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the top of the grid to the bottom, keeping only rows that have both a
    ''' channel and a frequency. Empty rows and rows with only text drop out, and later rows move up
    ''' when the grid is redrawn. Example: channel "007", frequency "145.5000" and text "AIR" give
    ''' "007", tab, "145.5000", tab, "AIR" plus 18 spaces, tab, and 128 spaces of empty comment.
    ''' </summary>
    Private Sub GridViewToListaDeMemorias()

        ListaDeMemorias = New ArrayList 'Limpa toda a lista de memorias

        If Not DataGridMemories Is Nothing AndAlso DataGridMemories.Rows.Count > 0 Then

            Dim RowIndex As Integer
            Dim oRow As DataGridViewRow
            Dim FreqStr As String
            Dim CommentStr As String
            Dim TextStr As String
            Dim CanalIndexStr As String


            ' Commits the open edit first, so the cell being typed in is read with its new value.
            DataGridMemories.EndEdit()
            DataGridMemories.Update()

            For RowIndex = 0 To DataGridMemories.Rows.Count - 1

                oRow = DataGridMemories.Rows(RowIndex)

                If Not oRow Is Nothing Then

                    If oRow.Cells(0).Value Is Nothing Then oRow.Cells(0).Value = ""
                    If oRow.Cells(1).Value Is Nothing Then oRow.Cells(1).Value = ""
                    If oRow.Cells(2).Value Is Nothing Then oRow.Cells(2).Value = ""
                    If oRow.Cells(3).Value Is Nothing Then oRow.Cells(3).Value = ""

                    CanalIndexStr = oRow.Cells(0).Value.ToString
                    FreqStr = oRow.Cells(1).Value.ToString
                    TextStr = oRow.Cells(2).Value.ToString.PadRight(MY_TEXT_SIZE, " ")
                    CommentStr = oRow.Cells(3).Value.ToString().PadRight(128, " ")

                    'Checagem em relacao a classificao estabelecida
                    If Not String.IsNullOrEmpty(CanalIndexStr) AndAlso Not String.IsNullOrEmpty(FreqStr) Then

                        ListaDeMemorias.Add(CanalIndexStr & vbTab & FreqStr & vbTab & TextStr & vbTab & CommentStr)

                    End If

                End If

            Next


        End If

    End Sub

    ''' <summary>
    ''' Shows QualAviso and arms TimerApagaAviso to hide it after ms milliseconds, e.g. 5000 for the
    ''' duplicate-channel warning.
    ''' </summary>
    Private Sub LigaAviso(ByVal ms As Integer, ByVal QualAviso As String)
        '-------------------------------------------------------------------
        'Roda o timer para apagar mensagem de aviso
        '-------------------------------------------------------------------
        LblAviso.Visible = True
        LblAviso.Text = QualAviso
        TimerApagaAviso.Interval = ms
        TimerApagaAviso.Enabled = True
        '-----------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Fires once, because the timer turns itself off before hiding the warning.
    ''' </summary>
    Private Sub TimerApagaAviso_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerApagaAviso.Tick
        '----------------------------------------------------------------------------------------------------------
        'Apaga a mensagem de aviso
        TimerApagaAviso.Enabled = False
        LblAviso.Visible = False

    End Sub

    ''' <summary>
    ''' Only the first argument is used, as a file path, and a path that does not exist is ignored.
    ''' The first pass puts the lines with four tab fields into the grid. The second reads back only
    ''' rows with a channel and a frequency and pads their text and comment. The third redraws that
    ''' cleaned list packed from row 0.
    ''' </summary>
    Private Sub CarregaArquivoViaCommandLineArgs()

        If My.Application.CommandLineArgs.Count > 0 Then

            Dim arqIn As String

            arqIn = My.Application.CommandLineArgs(0)

            If File.Exists(arqIn) Then

                ListaDeMemorias = FileToArrayList(arqIn)
                If ListaDeMemorias Is Nothing Then GridViewToListaDeMemorias()

                ListaDeMemoriasToGridView()
                GridViewToListaDeMemorias()
                ListaDeMemoriasToGridView()
                GoToPrimeiraLinhaVazia()

            End If
        End If

    End Sub

    'Load Click
    Private Sub CmdLoad_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CmdLoad.Click, CMLoad.Click

        ' Commits any open cell before the dialog, as each toolbar and menu handler here does
        ' first.
        DataGridMemories.EndEdit()
        CarregarArquivo()

    End Sub

    ''' <summary>
    ''' The dialog opens on the folder and name of the last data file while that file still exists.
    ''' A chosen file is stored in settings at once, even if reading it then fails.
    ''' </summary>
    Private Sub CarregarArquivo()

        Dim openFileDlg As New OpenFileDialog

        openFileDlg.Filter = "ZENLELIX Receiver Data File (*.rx)|*.rx"
        openFileDlg.Title() = "Load Data File from Disk"

        If Not String.IsNullOrEmpty(My.Settings.LastDataArq) AndAlso File.Exists(My.Settings.LastDataArq) Then

            Dim bb As New FileInfo(My.Settings.LastDataArq)
            Dim InitDir As String = DiretorioConsertado(bb.DirectoryName)

            openFileDlg.InitialDirectory() = InitDir
            openFileDlg.FileName = Path.GetFileName(My.Settings.LastDataArq)

        End If

        If openFileDlg.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Not String.IsNullOrEmpty(openFileDlg.FileName) AndAlso File.Exists(openFileDlg.FileName) Then

            My.Settings.LastDataArq = openFileDlg.FileName
            My.Settings.Save()

            Dim arqInName As String = openFileDlg.FileName
            ListaDeMemorias = FileToArrayList(arqInName)
            If ListaDeMemorias Is Nothing Then GridViewToListaDeMemorias()

            ' This is the same three-pass round trip as for a file given on the command line. A
            ' file that could not be read arrives as Nothing, so the list is rebuilt from the grid
            ' and the grid keeps its rows.
            ListaDeMemoriasToGridView()
            GridViewToListaDeMemorias()
            ListaDeMemoriasToGridView()
            GoToPrimeiraLinhaVazia()

        End If

        openFileDlg.Dispose()

    End Sub

    ''' <summary>
    ''' Returns every line as read, or Nothing when the file is missing or cannot be read, after a
    ''' read error is shown; an empty file gives an empty list. FileShare.ReadWrite lets the file be
    ''' read while another program has it open. Lines are validated later, in the grid round trip.
    ''' </summary>
    Private Function FileToArrayList(ByVal QualArquivo As String) As ArrayList

        Dim Lista As New ArrayList
        Dim strLinha As String

        If File.Exists(QualArquivo) Then

            Try

                Dim fs As FileStream = File.Open(QualArquivo, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim tr As New StreamReader(fs)

                strLinha = Nothing
                Lista.Clear()

                Do

                    strLinha = tr.ReadLine()
                    If strLinha IsNot Nothing Then Lista.Add(strLinha)

                Loop Until strLinha Is Nothing

                tr.Close()

            Catch exx As Exception

                MsgBox("An error was Generated when Reading the Data File. " & vbCrLf & vbCrLf & exx.Message, MsgBoxStyle.Exclamation, "Error")
                Lista = Nothing

            End Try

        Else

            Lista = Nothing

        End If

        Return Lista

    End Function

    ''' <summary>
    ''' Appends the path separator: e.g. "C:\Data" becomes "C:\Data\", "/data" becomes "/data/", and a root
    ''' such as "C:\" is unchanged.
    ''' </summary>
    Private Function DiretorioConsertado(ByVal DirIn As String) As String

        Dim dir As String = DirIn

        If Not dir.EndsWith(Path.DirectorySeparatorChar) Then
            dir += Path.DirectorySeparatorChar
        End If

        Return (dir)

    End Function

    'Save Click
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CmdSave.Click, CMSave.Click

        DataGridMemories.EndEdit()
        SalvarArquivo()

    End Sub

    ''' <summary>
    ''' Defaults to the last data file's folder and name, or to Untitled.rx. The grid is read into
    ''' the list just before writing, so the file holds the cleaned, padded lines.
    ''' </summary>
    Private Sub SalvarArquivo()

        Dim saveFileDlg As New SaveFileDialog

        saveFileDlg.Filter = "ZENLELIX Receiver Data File (*.rx)|*.rx"

        saveFileDlg.Title() = "Save Data File to Disk"

        If Not String.IsNullOrEmpty(My.Settings.LastDataArq) AndAlso File.Exists(My.Settings.LastDataArq) Then

            Dim bb As New FileInfo(My.Settings.LastDataArq)
            Dim InitDir As String = DiretorioConsertado(bb.DirectoryName)

            saveFileDlg.InitialDirectory() = InitDir
            saveFileDlg.FileName = Path.GetFileName(My.Settings.LastDataArq)

        Else
            saveFileDlg.FileName = "Untitled.rx"

        End If

        If saveFileDlg.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Not String.IsNullOrEmpty(saveFileDlg.FileName) Then

            My.Settings.LastDataArq = saveFileDlg.FileName
            My.Settings.Save()

            My.Settings.LastDataArq = saveFileDlg.FileName
            Dim arqOutName As String = saveFileDlg.FileName

            'Chama o procedimento q escreve a ArrayList em um Arquivo
            GridViewToListaDeMemorias()

            ArrayListToFile(ListaDeMemorias, arqOutName)

        End If

        saveFileDlg.Dispose()

    End Sub

    ''' <summary>
    ''' Writes nothing, and leaves any existing file alone, when the list is empty or Nothing.
    ''' Otherwise the file is deleted and re-created, so OpenOrCreate starts from an empty file.
    ''' Each non-empty entry is written as one line.
    ''' </summary>
    Private Sub ArrayListToFile(ByVal Lista As ArrayList, ByVal ArquivoDestino As String)

        If Not Lista Is Nothing AndAlso Lista.Count > 0 Then

            If File.Exists(ArquivoDestino) Then File.Delete(ArquivoDestino)

            Dim fs As FileStream = File.Open(ArquivoDestino, FileMode.OpenOrCreate, FileAccess.Write, FileShare.ReadWrite)
            Dim tr As New StreamWriter(fs)

            Dim i As Integer

            For i = 0 To Lista.Count - 1

                If Not String.IsNullOrEmpty(Lista(i).ToString) Then tr.WriteLine(Lista(i).ToString)

            Next

            tr.Close()

        End If

    End Sub

    'Export PDF Click
    Private Sub CmdExport_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CmdExport.Click, CMExport.Click

        DataGridMemories.EndEdit()
        ExportarArquivo()

    End Sub

    ''' <summary>
    ''' Remembers the last PDF path the same way SalvarArquivo remembers the data file; GeraArqPdf
    ''' does the actual writing.
    ''' </summary>
    Private Sub ExportarArquivo()

        Dim saveFileDlg As New SaveFileDialog

        saveFileDlg.Filter = "PDF File (*.pdf)|*.pdf"

        saveFileDlg.Title = "Export to PDF File"

        If Not String.IsNullOrEmpty(My.Settings.LastArqPdf) AndAlso File.Exists(My.Settings.LastArqPdf) Then

            Dim bb As New FileInfo(My.Settings.LastArqPdf)
            Dim InitDir As String = DiretorioConsertado(bb.DirectoryName)

            saveFileDlg.InitialDirectory() = InitDir
            saveFileDlg.FileName = Path.GetFileName(My.Settings.LastArqPdf)

        Else

            saveFileDlg.FileName = "Untitled.pdf"

        End If

        If saveFileDlg.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Not String.IsNullOrEmpty(saveFileDlg.FileName) Then

            My.Settings.LastArqPdf = saveFileDlg.FileName
            My.Settings.Save()

            Dim arqOutName As String = saveFileDlg.FileName

            'Chama o procedimento q GERA O PDF EM UM ARQUIVO
            GeraArqPdf(arqOutName)

        End If

        saveFileDlg.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a single table. Heading rows span all four columns, then come the column titles, then
    ''' one row per memory. The widths 8:12:30:50 are relative, and the table fills the page width.
    ''' Any failure, including a missing font file, is caught and shown in a message box, and the
    ''' file is closed.
    ''' </summary>
    Private Sub GeraArqPdf(ByVal QualArquivo As String)

        ' Reads the grid first, so the report matches what is on screen, including edits not yet
        ' saved.
        GridViewToListaDeMemorias()

        Dim fs As FileStream = Nothing

        Try

            Dim FontFile As String
            Dim font_t1 As Font
            Dim font_t2 As Font
            Dim font_t3 As Font
            Dim font_t4 As Font
            Dim font_t5 As Font
            Dim font_t6 As Font
            Dim font_t7 As Font
            Dim font_t9 As Font
            Dim font_t10 As Font
            Dim font_t12 As Font
            Dim font_t13 As Font
            Dim font_t15 As Font
            Dim font_t16 As Font
            Dim font_t17 As Font
            Dim font_t18 As Font
            Dim font_t19 As Font
            Dim font_t20 As Font
            Dim font_t21 As Font

            ' we create a writer that listens to the document and directs a PDF-stream to a file
            Dim TitleFile As String

            TitleFile = Path.GetFileName(QualArquivo)

            ' FileMode.Create replaces an existing file of the same name.
            fs = New FileStream(QualArquivo, FileMode.Create)

            Dim document As New Document()
            Dim writer As PdfWriter = PdfWriter.GetInstance(document, fs)

            ' we open the document for writing
            document.Open()

            document.AddAuthor("Northfield Radio Co.")
            document.AddCreator("ZENLELIX R-5000 Programmer")
            document.AddKeywords("Northfield Radio ZENLELIX R-5000 Programming Interface")
            document.AddSubject("ZENLELIX R-5000 Programmer version 1.0")
            document.AddTitle("Northfield Radio R-5000 Programming Interface")
            document.AddCreationDate()

            ' Every FontePdf call below opens this same font file. Identity-H encoding lets it
            ' draw any character the font holds, such as the hot key symbols.
            FontFile = "arial-unicode-ms.ttf"

            font_t13 = FontePdf(FontFile, 14, ESTILO_BOLD, Drawing.Color.FromArgb(0, 60, 120))
            font_t12 = FontePdf(FontFile, 12, ESTILO_NORMAL, Drawing.Color.FromArgb(0, 60, 120))
            font_t3 = FontePdf(FontFile, 10, ESTILO_NORMAL, Drawing.Color.Black)
            font_t7 = FontePdf(FontFile, 8, ESTILO_NORMAL)
            font_t15 = FontePdf(FontFile, 8, ESTILO_NORMAL, Drawing.Color.FromArgb(0, 60, 120))
            font_t19 = FontePdf(FontFile, 9, ESTILO_NORMAL, Drawing.Color.FromArgb(0, 60, 120))
            font_t5 = FontePdf(FontFile, 10, ESTILO_NORMAL, Drawing.Color.FromArgb(0, 60, 120))
            font_t4 = FontePdf(FontFile, 12, ESTILO_BOLD + ESTILO_SUBLINHADO)

            font_t1 = FontePdf(FontFile, 10, ESTILO_BOLD, Drawing.Color.FromArgb(0, 60, 120))
            font_t18 = FontePdf(FontFile, 8, ESTILO_BOLD, Drawing.Color.FromArgb(0, 60, 120))
            ' This font comes from FontFactory as a standard PDF font by name, so no font file is
            ' opened for it.
            font_t21 = FontFactory.GetFont("Courier-BoldOblique", 10, ESTILO_NORMAL)

            font_t10 = FontePdf(FontFile, 12, ESTILO_BOLD)

            font_t6 = FontePdf(FontFile, 10, ESTILO_NORMAL, Drawing.Color.FromArgb(0, 60, 120))
            font_t20 = FontePdf(FontFile, 9, ESTILO_BOLD, Drawing.Color.FromArgb(0, 60, 120))

            font_t16 = FontePdf(FontFile, 8, ESTILO_BOLD, Drawing.Color.White)
            font_t17 = FontePdf(FontFile, 8, ESTILO_BOLD, Drawing.Color.White)

            font_t9 = FontePdf(FontFile, 1, ESTILO_NORMAL)
            font_t2 = FontePdf(FontFile, 2, ESTILO_NORMAL)

            Dim linebreak As New Chunk(New VerticalPositionMark)

            Dim Zeile As Integer
            Dim CurrCanal As String
            Dim LastFreq As String
            Dim LastText As String
            Dim LastComment As String

            '=================================================================================
            'Cria as duas linhas de cabecalho
            '=================================================================================

            Dim pageHeaderTable As PdfPTable = New PdfPTable(4)
            pageHeaderTable.WidthPercentage = 100

            Dim widths() As Integer = New Integer(3) {8, 12, 30, 50}

            pageHeaderTable.SetWidths(widths)

            Dim cell As PdfPCell
            Dim par2, Par1 As Paragraph

            par2 = New Paragraph(New Phrase("Northfield Radio Co.", font_t13))
            par2.Add(New Chunk(linebreak))
            par2.Add(New Phrase(Now().ToString("MM/dd/yyyy"), font_t15))

            cell = New PdfPCell(par2)
            ' Transparent borders make the heading rows read as plain text above the table.
            cell.BorderColor = New iTextSharp.text.BaseColor(System.Drawing.Color.Transparent)
            cell.Colspan = 4
            cell.HorizontalAlignment = ALINHA_ESQUERDA
            pageHeaderTable.AddCell(cell)

            ' An empty 1-point cell fixed at a height of 5 adds a small gap between the two
            ' headings; the spacer after the second heading is 2 high.
            cell = New PdfPCell(New Phrase(" ", font_t9))
            cell.BorderColor = New iTextSharp.text.BaseColor(System.Drawing.Color.Transparent)
            cell.Colspan = 4
            cell.FixedHeight = 5
            pageHeaderTable.AddCell(cell)

            Par1 = New Paragraph(New Phrase("R-5000 Receiver Programming Interface", font_t5))
            Par1.Add(New Chunk(linebreak))
            Par1.Add(New Phrase(TitleFile, font_t5))

            cell = New PdfPCell(Par1)
            cell.BorderColor = New iTextSharp.text.BaseColor(System.Drawing.Color.Transparent)
            cell.Colspan = 4
            cell.HorizontalAlignment = ALINHA_ESQUERDA
            pageHeaderTable.AddCell(cell)

            cell = New PdfPCell(New Phrase(" ", font_t9))
            cell.BorderColor = New iTextSharp.text.BaseColor(System.Drawing.Color.Transparent)
            cell.Colspan = 4
            cell.FixedHeight = 2
            pageHeaderTable.AddCell(cell)

            ' Column titles are white bold text on dark blue with grey borders; only this first
            ' title cell sets a fixed height.
            cell = New PdfPCell(New Phrase("Channel", font_t17))
            cell.FixedHeight = 14
            cell.HorizontalAlignment = ALINHA_CENTRO

            cell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.Color.FromArgb(0, 60, 120))
            cell.BorderColor = New iTextSharp.text.BaseColor(System.Drawing.Color.FromArgb(192, 192, 192))

            pageHeaderTable.AddCell(cell)

            cell = New PdfPCell(New Phrase("Frequency", font_t17))
            cell.HorizontalAlignment = ALINHA_CENTRO

            cell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.Color.FromArgb(0, 60, 120))
            cell.BorderColor = New iTextSharp.text.BaseColor(System.Drawing.Color.FromArgb(192, 192, 192))

            pageHeaderTable.AddCell(cell)

            cell = New PdfPCell(New Phrase("Text", font_t17))
            cell.HorizontalAlignment = ALINHA_CENTRO

            cell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.Color.FromArgb(0, 60, 120))
            cell.BorderColor = New iTextSharp.text.BaseColor(System.Drawing.Color.FromArgb(192, 192, 192))

            pageHeaderTable.AddCell(cell)

            cell = New PdfPCell(New Phrase("Comment", font_t17))
            cell.HorizontalAlignment = ALINHA_CENTRO

            cell.BackgroundColor = New iTextSharp.text.BaseColor(System.Drawing.Color.FromArgb(0, 60, 120))
            cell.BorderColor = New iTextSharp.text.BaseColor(System.Drawing.Color.FromArgb(192, 192, 192))

            pageHeaderTable.AddCell(cell)


            Dim MyNameList() As String

            ' Each memory line adds four cells, filling exactly one row, and a line without four
            ' tab fields adds none. This keeps the cell count a multiple of four, so every row
            ' stays aligned. A frequency such as "145.5000" is shown as "145.5000 MHz".
            For Zeile = 0 To ListaDeMemorias.Count - 1


                MyNameList = Split(ListaDeMemorias(Zeile).ToString, vbTab)

                If Not MyNameList Is Nothing AndAlso MyNameList.Length = 4 Then


                    CurrCanal = MyNameList(0).Trim()
                    LastFreq = MyNameList(1).Trim() & " MHz"
                    LastText = MyNameList(2).Trim()
                    LastComment = MyNameList(3).Trim()

                    ' we add a couple of cells
                    cell = New PdfPCell(New Phrase(CurrCanal, font_t7))
                    cell.HorizontalAlignment = ALINHA_CENTRO
                    pageHeaderTable.AddCell(cell)

                    cell = New PdfPCell(New Phrase(LastFreq, font_t7))
                    cell.HorizontalAlignment = ALINHA_CENTRO
                    pageHeaderTable.AddCell(cell)

                    pageHeaderTable.AddCell(New Phrase(LastText, font_t7))
                    pageHeaderTable.AddCell(New Phrase(LastComment, font_t7))


                End If

            Next

            ' The table is added to the document in a single call, and Close then finishes the
            ' PDF.
            document.Add(pageHeaderTable)
            document.Close()

            If File.Exists(QualArquivo) Then

                ' Process.Start with a file path opens it in the program associated with PDF
                ' files.
                Process.Start(QualArquivo)

            Else

                MsgBox("The PDF File was not Created. " & vbCrLf & "Check if there are Permissions to the Destination Directory. ", MsgBoxStyle.Exclamation, "Error")

            End If

        Catch ex As Exception
            ' The stream is closed here only on failure; on success, document.Close ends the file.
            If fs IsNot Nothing Then fs.Close()
            MsgBox("An error was Generated when Creating the PDF File. " & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Error")

        End Try

    End Sub

    ''' <summary>
    ''' Builds an iTextSharp font from a font file, embedded in the PDF with Identity-H encoding so
    ''' any glyph in the file can be shown. Estilo takes the ESTILO_ values, which can be added
    ''' together. No colour is set by this overload.
    ''' </summary>
    Private Function FontePdf(ByVal ArquivoDaFont As String, ByVal Tamanho As Single, ByVal Estilo As Integer) As Font

        Dim myFont As Font = Nothing
        Dim bf As BaseFont
        Dim encoding As String
        Dim fEmbedded As Boolean

        encoding = "Identity-H"
        fEmbedded = True

        bf = BaseFont.CreateFont(ArquivoDaFont, encoding, fEmbedded)
        myFont = New Font(bf, Tamanho, Estilo)

        Return (myFont)

    End Function

    ''' <summary>
    ''' Same as the three-argument FontePdf, with Cor converted from a System.Drawing color to the
    ''' library's BaseColor.
    ''' </summary>
    Private Function FontePdf(ByVal ArquivoDaFont As String, ByVal Tamanho As Single, ByVal Estilo As Integer, ByVal Cor As Drawing.Color) As Font

        Dim myFont As Font = Nothing
        Dim NewColor As BaseColor

        NewColor = New BaseColor(Cor)

        Dim bf As BaseFont
        Dim encoding As String
        Dim fEmbedded As Boolean

        encoding = "Identity-H"
        fEmbedded = True

        bf = BaseFont.CreateFont(ArquivoDaFont, encoding, fEmbedded)
        myFont = New Font(bf, Tamanho, Estilo, NewColor)

        Return (myFont)

    End Function

    'Write Clicked
    Private Sub CmdWrite_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CmdWrite.Click, CMWrite.Click

        ' Sends the grid's list to FrmProg with FlgReadMemories False. If that dialog sets
        ' FlgDeleteChannelsOutOfRange, DeletaFreqsOutRange is offered. A second FrmProg opens with
        ' the reduced list only when the user confirms and some channels remain.
        DataGridMemories.EndEdit()

        Dim FrmProgMy As New FrmProg

        FrmProgMy.FlgReadMemories = False

        GridViewToListaDeMemorias()

        FrmProgMy.ListaDeMemorias = ListaDeMemorias
        FrmProgMy.ShowDialog()

        If FrmProgMy.FlgDeleteChannelsOutOfRange Then

            ' DeletaFreqsOutRange compares these limits against the frequency with its dot
            ' removed, e.g. 1455000 for "145.5000".
            Dim iFreqMin As Integer = FrmProgMy.FreqMin
            Dim iFreqMax As Integer = FrmProgMy.FreqMax

            Dim TextoDeGravacaoEscolhidoComSucesso As Boolean = DeletaFreqsOutRange(iFreqMin, iFreqMax)

            FrmProgMy.Dispose()

            If TextoDeGravacaoEscolhidoComSucesso Then

                Dim FrmProgMy2 As New FrmProg

                FrmProgMy2.FlgReadMemories = False

                ' DeletaFreqsOutRange has just rewritten the grid, so the grid is read again to
                ' hand the reduced, padded list to the second dialog.
                GridViewToListaDeMemorias()

                FrmProgMy2.ListaDeMemorias = ListaDeMemorias
                FrmProgMy2.ShowDialog()
                FrmProgMy2.Dispose()

            End If

        Else

            FrmProgMy.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Returns False without changing anything when the grid has no rows or the user answers No.
    ''' Otherwise it keeps rows with a channel, a numeric frequency and fmin &lt;= value &lt;= fmax,
    ''' where the value is the frequency without its dot. For example, "145.5000" gives 1455000,
    ''' which is kept for a range of 1000000 to 9999999. Kept lines are redrawn packed from row 0.
    ''' The result is False when none are kept, and the grid is then left empty.
    ''' </summary>
    Private Function DeletaFreqsOutRange(ByVal fmin As Integer, ByVal fmax As Integer) As Boolean

        '---------------------------------------------------

        If DataGridMemories Is Nothing OrElse DataGridMemories.Rows.Count = 0 Then

            Return False

        End If

        If Not MsgBox("   Do You Want to Delete Frequencies Out of Range ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Question") = vbYes Then

            Return False

        End If

        ListaDeMemorias = New ArrayList

        Dim RowIndex As Integer
        Dim oRow As DataGridViewRow
        Dim FreqStr As String
        Dim CommentStr As String
        Dim TextStr As String
        Dim CanalIndexStr As String
        Dim PureFreqStr As String
        Dim iPureFreq As Integer

        For RowIndex = 0 To DataGridMemories.Rows.Count - 1

            oRow = DataGridMemories.Rows(RowIndex)

            If Not oRow Is Nothing Then

                If oRow.Cells(0).Value Is Nothing Then oRow.Cells(0).Value = ""
                If oRow.Cells(1).Value Is Nothing Then oRow.Cells(1).Value = ""
                If oRow.Cells(2).Value Is Nothing Then oRow.Cells(2).Value = ""
                If oRow.Cells(3).Value Is Nothing Then oRow.Cells(3).Value = ""

                CanalIndexStr = oRow.Cells(0).Value.ToString
                FreqStr = oRow.Cells(1).Value.ToString

                If Not String.IsNullOrEmpty(CanalIndexStr) AndAlso Not String.IsNullOrEmpty(FreqStr) Then

                    TextStr = oRow.Cells(2).Value.ToString.PadRight(MY_TEXT_SIZE, " ")
                    CommentStr = oRow.Cells(3).Value.ToString().PadRight(128, " ")

                    PureFreqStr = FreqStr.Replace(".", "")

                    If IsNumeric(PureFreqStr) Then

                        iPureFreq = CInt(PureFreqStr)

                        If iPureFreq >= fmin AndAlso iPureFreq <= fmax Then

                            'Checagem em relacao a classificao estabelecida
                            If Not String.IsNullOrEmpty(CanalIndexStr) AndAlso Not String.IsNullOrEmpty(FreqStr) Then

                                ListaDeMemorias.Add(CanalIndexStr & vbTab & FreqStr & vbTab & TextStr & vbTab & CommentStr)

                            End If

                        End If

                    End If

                End If

            End If

        Next

        ListaDeMemoriasToGridView()
        GoToPrimeiraLinhaVazia()

        If ListaDeMemorias.Count = 0 Then

            Return False

        End If


        Return True 'Da certo o processamento


    End Function

    'Read Clicked
    Private Sub CmdRead_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CmdRead.Click, CMRead.Click

        ' FrmProg runs with FlgReadMemories True. Its list replaces the current one only when it
        ' sets FlgAtualizaGrid. The grid is not read first, so its previous contents are discarded
        ' in that case.
        DataGridMemories.EndEdit()

        Dim FrmProgMy As New FrmProg

        FrmProgMy.FlgReadMemories = True

        FrmProgMy.ShowDialog()

        If FrmProgMy.FlgAtualizaGrid Then

            ListaDeMemorias = FrmProgMy.ListaDeMemorias
            ListaDeMemoriasToGridView()
            GoToPrimeiraLinhaVazia()

        End If

        FrmProgMy.Dispose()

    End Sub


    ''' <summary>
    ''' Keeps every unselected row that has both a channel and a frequency, then redraws them packed
    ''' from row 0. Example: with entries in rows 0 to 4 and rows 1 and 3 selected, rows 0, 2 and 4
    ''' become rows 0, 1 and 2. Nothing changes when the answer is No or no row is selected.
    ''' </summary>
    Private Sub CmdDeleteLines_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdDeleteLines.Click, CMDeleteLines.Click

        DataGridMemories.EndEdit()

        Dim flgElimina As Boolean = False

        If DataGridMemories Is Nothing OrElse DataGridMemories.Rows.Count = 0 Then
            Exit Sub
        End If

        Select Case MsgBox("   Do You Want to Delete Selected Lines ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Question")
            Case vbYes
                Dim rr As Integer
                Dim icol As Integer
                Dim oRow As DataGridViewRow
                Dim FreqStr As String
                Dim CommentStr As String
                Dim TextStr As String
                Dim CanalIndexStr As String
                Dim SelRow As Integer
                Dim CountRowsSel As Integer

                CountRowsSel = DataGridMemories.Rows.GetRowCount(DataGridViewElementStates.Selected)

                If Not CountRowsSel > 0 Then
                    Exit Sub
                End If

                ListaDeMemorias = New ArrayList

                For rr = 0 To DataGridMemories.Rows.Count - 1

                    flgElimina = False

                    ' Each row index is compared with every selected row's index. In FullRowSelect
                    ' mode a selected row means the whole memory is dropped.
                    For icol = 0 To CountRowsSel - 1

                        SelRow = DataGridMemories.SelectedRows.Item(icol).Index

                        If rr = SelRow Then
                            flgElimina = True
                            Exit For
                        End If

                    Next

                    If Not flgElimina Then

                        oRow = DataGridMemories.Rows(rr)

                        If Not oRow Is Nothing Then

                            If oRow.Cells(0).Value Is Nothing Then oRow.Cells(0).Value = ""
                            If oRow.Cells(1).Value Is Nothing Then oRow.Cells(1).Value = ""
                            If oRow.Cells(2).Value Is Nothing Then oRow.Cells(2).Value = ""
                            If oRow.Cells(3).Value Is Nothing Then oRow.Cells(3).Value = ""

                            CanalIndexStr = oRow.Cells(0).Value.ToString
                            FreqStr = oRow.Cells(1).Value.ToString
                            TextStr = oRow.Cells(2).Value.ToString.PadRight(MY_TEXT_SIZE, " ")
                            CommentStr = oRow.Cells(3).Value.ToString().PadRight(128, " ")

                            'Checagem em relacao a classificao estabelecida
                            If Not String.IsNullOrEmpty(CanalIndexStr) AndAlso Not String.IsNullOrEmpty(FreqStr) Then

                                ListaDeMemorias.Add(CanalIndexStr & vbTab & FreqStr & vbTab & TextStr & vbTab & CommentStr)

                            End If

                        End If

                    End If

                Next

                ListaDeMemoriasToGridView()
                GoToPrimeiraLinhaVazia()

        End Select

    End Sub


    ''' <summary>
    ''' After Yes, the empty list blanks all 999 rows, and with a count of 0 the cursor returns to
    ''' row 0.
    ''' </summary>
    Private Sub CmdClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdClearAll.Click, CMClearAll.Click

        DataGridMemories.EndEdit()

        Select Case MsgBox("   Do You Want to Delete All Memories ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Question")
            Case vbYes

                ListaDeMemorias = New ArrayList

                ListaDeMemoriasToGridView()
                GoToPrimeiraLinhaVazia()

        End Select

    End Sub

    ''' <summary>
    ''' FrmMakeList gets the current list, read from the grid so open edits are included. Its list
    ''' replaces the grid's contents only when it sets FlgAtualizaGrid.
    ''' </summary>
    Private Sub CmdCreateChannels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdCreateChannels.Click

        DataGridMemories.EndEdit()

        Dim submain As New FrmMakeList
        GridViewToListaDeMemorias()
        submain.ListaDeMemorias = ListaDeMemorias
        submain.ShowDialog()

        If submain.FlgAtualizaGrid Then

            ListaDeMemorias = New ArrayList
            ListaDeMemorias = submain.ListaDeMemorias
            ListaDeMemoriasToGridView()
            GoToPrimeiraLinhaVazia()

        End If

        submain.Dispose()


    End Sub

    ''' <summary>
    ''' Opens the web address through the shell, which hands it to the default browser.
    ''' </summary>
    Private Sub CmdWebSite_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CmdWebSite.Click, CMWebSite.Click

        DataGridMemories.EndEdit()

        Process.Start("http://www.northfield-radio.example")

    End Sub

    ''' <summary>
    ''' Unlike the start-up splash, the about box here is modal and keeps its close button. When it
    ''' sets FlgDoSomething, the settings button is toggled, its separator follows, and the new
    ''' state is saved so FormMain_Load restores it.
    ''' </summary>
    Private Sub CmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdHelp.Click, CMHelp.Click

        DataGridMemories.EndEdit()

        Dim frmAb As New FrmAbout
        frmAb.StartPosition = FormStartPosition.CenterParent
        frmAb.ShowDialog()

        If frmAb.FlgDoSomething Then

            CmdSettings.Visible = Not CmdSettings.Available
            SeparatorSettings.Visible = CmdSettings.Available

            My.Settings.ButtonOptionsVisible = CmdSettings.Available
            My.Settings.Save()

        End If

        frmAb.Dispose()

    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, where the window bounds and memory list are saved and the hot
    ''' keys are released.
    ''' </summary>
    Private Sub CMExit_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CMExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empty handler; CmdTests is hidden in FormMain_Load.
    ''' </summary>
    Private Sub CmdTests_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CmdTests.Click

    End Sub

End Class
