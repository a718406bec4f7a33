''' <summary>
''' Lets the user settle channels found out of band. Load copies Lista into the list box, and each
''' button sets its flags and closes, so the caller reads the flags after the dialog ends. Delete
''' sets both the delete flag and the go-back flag; closing the window any other way leaves all
''' three False.
''' </summary>
Public Class FrmWarnings
    ' Set by FrmProg.ChecaFreqsOutBand before showing: one line per channel out of band.
    Public Lista As New ArrayList

    Public FlgIgnoreAndWrite As Boolean = False
    Public FlgDeleteChannelsOutOfRange As Boolean = False
    Public FlgGoToFormPrincipal As Boolean = False

    Private Sub FrmWarnings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lista is copied only here, so it must be filled before the form is shown.
        LstFreqs.Items.AddRange(Lista.ToArray)
    End Sub

    Private Sub CmdIgnoreAndWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdIgnoreAndWrite.Click
        FlgIgnoreAndWrite = True
        Me.Close()
    End Sub

    Private Sub CmdDeleteChannels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDeleteChannels.Click
        ' FormMain deletes the channels only after FrmProg has closed.
        FlgDeleteChannelsOutOfRange = True
        FlgGoToFormPrincipal = True
        Me.Close()
    End Sub

    Private Sub CmdGoBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdGoBack.Click
        FlgGoToFormPrincipal = True
        Me.Close()
    End Sub

End Class
