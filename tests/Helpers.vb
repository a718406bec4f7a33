Imports System.Collections.ObjectModel
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

Module Helpers

    ''' <summary>Answers for the next modal dialogs, in the order they open.</summary>
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    ''' <summary>Captions of the dialogs that came with no answer waiting; they are closed.</summary>
    Public ReadOnly Unexpected As New List(Of String)
    ''' <summary>Caption and message of every dialog shown, in order.</summary>
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Handled As New List(Of Form)
    Private WithEvents Pump As Timer

    ''' <summary>Starts FormMain as My.Application does, with the given command line.</summary>
    Function StartMain(ParamArray args() As String) As NorneTo.FormMain
        GetType(ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(NorneTo.My.MyProject.Application, New ReadOnlyCollection(Of String)(args))
        Answers.Clear()
        Unexpected.Clear()
        Seen.Clear()
        Pump = New Timer With {.Interval = 100, .Enabled = True}
        ' A window that a failed test left open would otherwise be handed out again.
        If NorneTo.My.MyProject.Forms.m_FormMain IsNot Nothing Then NorneTo.My.MyProject.Forms.m_FormMain.Dispose()
        Dim f As NorneTo.FormMain = NorneTo.My.MyProject.Forms.FormMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Closes the main window and waits until it is gone, so the next start makes a new one.</summary>
    Sub Quit(f As Form, Optional viaExit As Boolean = False)
        If viaExit Then DirectCast(f, NorneTo.FormMain).CMExit.PerformClick() Else f.Close()
        WaitFor(Function() f.IsDisposed)
    End Sub

    ''' <summary>Queues answers for the next dialogs.</summary>
    Sub Answer(ParamArray actions() As Action(Of Form))
        For Each a In actions
            Answers.Enqueue(a)
        Next
    End Sub

    ''' <summary>An answer that clicks the button with this text.</summary>
    Function Press(text As String) As Action(Of Form)
        Return Sub(d) FindButton(d, text).PerformClick()
    End Function

    ''' <summary>An answer for a file dialog: types the path and presses Open or Save.</summary>
    Function PickFile(path As String) As Action(Of Form)
        Return Sub(d)
                   All(d).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   FindButton(d, If(FindButton(d, "Save") IsNot Nothing, "Save", "Open")).PerformClick()
               End Sub
    End Function

    Private Sub Pump_Tick(sender As Object, e As EventArgs) Handles Pump.Tick
        Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
        If top Is Nothing OrElse Handled.Contains(top) Then Return
        Handled.Add(top)
        Dim msg = top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Seen.Add(top.Text & ": " & If(msg Is Nothing, "", CStr(msg.GetValue(top))))
        If Answers.Count > 0 Then
            ' Run outside the tick, so that dialogs the answer opens are answered too.
            top.BeginInvoke(Answers.Dequeue(), top)
        Else
            Unexpected.Add(top.Text)
            top.Close()
        End If
    End Sub

    Function FindButton(c As Control, text As String) As Button
        Return All(c).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "").Trim() = text)
    End Function

    Private Iterator Function All(c As Control) As IEnumerable(Of Control)
        For Each x As Control In c.Controls
            Yield x
            For Each y In All(x)
                Yield y
            Next
        Next
    End Function

    ''' <summary>Raises a control's protected On... event method, as the control itself does.</summary>
    Sub Raise(c As Object, method As String, e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Types into a grid cell's editing box and leaves it; returns the cell's value.</summary>
    Function Edit(f As NorneTo.FormMain, row As Integer, col As Integer, text As String) As String
        f.DataGridMemories.CurrentCell = f.DataGridMemories.Rows(row).Cells(col)
        If Not f.DataGridMemories.IsCurrentCellInEditMode Then f.DataGridMemories.BeginEdit(True)
        Dim tb = DirectCast(f.DataGridMemories.EditingControl, TextBox)
        tb.Text = text
        Raise(tb, "OnLeave", EventArgs.Empty)
        Return GridText(f, row, col)
    End Function

    Function WaitFor(condition As Func(Of Boolean)) As Boolean
        Dim until = Now.AddSeconds(10)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    Function GridText(f As NorneTo.FormMain, row As Integer, col As Integer) As String
        Return CStr(f.DataGridMemories.Rows(row).Cells(col).Value)
    End Function

    Function Line(canal As String, freq As String, text As String, Optional comment As String = "") As String
        Return canal & vbTab & freq & vbTab & text.PadRight(21) & vbTab & comment.PadRight(128)
    End Function

End Module
