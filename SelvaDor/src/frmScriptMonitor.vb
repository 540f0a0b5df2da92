''' <summary>
''' Shows script output in a text box that resizes with the form, and lets the user stop a running
''' script, clear the output or hide the window. Stopping clears the shared Scripting running flag
''' before calling StopScriptSearch. In command mode, stopping also ends the program. Each handler
''' passes exceptions to LogError.
''' </summary>
Public Class frmScriptMonitor
Private Sub frmScriptMonitor_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    Try
        ' The script panel ends 2 px above the bottom panel, also where the font scaling moved its top
        Me.pnlScript.Size = New Size(Me.Width - 16, Me.pnlBottom.Top - Me.pnlScript.Top - 2)
        Me.txtScript.Size = New Size(pnlScript.Width - 8, pnlScript.Height - 28)
    Catch ex As Exception
        LogError(ex, Nothing, Nothing)
    End Try
End Sub

Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
    Try
        Scripting.bScriptRunning = False
        Scripting.StopScriptSearch()
        ' The abort message is appended without a preceding line break.
        txtScript.Text += "Script aborted!"
        ' End terminates the whole process at once.
        If CommandMode Then
            End
        End If
    Catch ex As Exception
        LogError(ex, Nothing, Nothing)
    End Try
End Sub

Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
    Try
        Me.txtScript.Clear()
    Catch ex As Exception
        LogError(ex, Nothing, Nothing)
    End Try
End Sub

Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
    Try
        ' Hiding keeps the form and its text, so earlier output is still there when the window is
        ' shown again.
        Me.Hide()
    Catch ex As Exception
        LogError(ex, Nothing, Nothing)
    End Try
End Sub
End Class
