Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.ApplicationServices

Module Helpers

    ''' <summary>Starts FormMain as My.Application does, with the given command line.</summary>
    Function StartMain(ParamArray args() As String) As NorneTo.FormMain
        GetType(ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .SetValue(NorneTo.My.MyProject.Application, New ReadOnlyCollection(Of String)(args))
        Dim f As NorneTo.FormMain = NorneTo.My.MyProject.Forms.FormMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Function GridText(f As NorneTo.FormMain, row As Integer, col As Integer) As String
        Return CStr(f.DataGridMemories.Rows(row).Cells(col).Value)
    End Function

End Module
