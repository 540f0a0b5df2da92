''' <summary>
''' The hidden start-up form and the application's main form. Its Load starts the program through
''' Globals.Init, which shows the mini toolbar or the full window; this form itself is never seen.
''' Every Exit closes it, and closing it ends the program.
''' </summary>
Public Class frmStartup

    Private Sub frmStartup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Globals.Init()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmStartup_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' The application shows its main form once it has loaded; it is hidden straight away.
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
