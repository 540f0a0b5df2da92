''' <summary>
''' Shows a message in a rich text box and opens any link clicked in it with the browser selected in
''' Globals.DefaultBrowser. Before launching, the form is made topmost, and each launch method
''' starts tmrTopMostEnd so that its tick can later restore the normal topmost setting. A user close
''' only hides the form, so the same instance can be shown again. Every handler catches its own
''' exceptions and passes them to Globals.LogError rather than letting them reach the caller.
''' </summary>
Public Class frmMessage

    Private Sub frmMessage_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Keeps the text box filling the form less a fixed margin, for example a 400 by 300
            ' form gives a 384 by 226 box.
            rtfMessage.Size = New Size(Me.Width - 16, Me.Height - 74)
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmMessage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Only an Application.Exit call or the end of ShowDialog (which keeps the form) is let
            ' through; any other close is cancelled and the form hidden, so it is never disposed.
            If e.CloseReason <> CloseReason.ApplicationExitCall And Not Me.Modal Then
                e.Cancel = True
                Me.Hide()
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnEnterKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterKey.Click
        Try
            Globals.InstallLicense()
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Setting DialogResult ends a ShowDialog call with OK, and hiding also covers a form
            ' shown modeless.
            Me.DialogResult = DialogResult.OK
            Me.Hide()
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub rtfMessage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtfMessage.LinkClicked
        Try
            ' The clicked link's text is used unchanged as the address to open.
            TakeDefaultAction(e.LinkText)
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub TakeDefaultAction(ByVal URL As String)
        Try
            ' The form stays above the newly launched browser until tmrTopMostEnd ticks. If no
            ' case below matches, or the URL is empty, the timer is never started and TopMost
            ' stays True.
            Me.TopMost = True

            Select Case Globals.DefaultBrowser
                Case Globals.BrowserTypes.BT_EXPLORER
                    NewExplorerTab(URL)
                Case Globals.BrowserTypes.BT_OPERA
                    NewOperaTab(URL)
                Case Globals.BrowserTypes.BT_FLOCK
                    NewFlockTab(URL)
                Case Globals.BrowserTypes.BT_CHROME
                    NewChromeTab(URL)
                Case Globals.BrowserTypes.BT_USER
                    NewUserTab(URL)
            End Select
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    Private Sub NewExplorerTab(Optional ByVal URL As String = Nothing)
        Try
            ' In Visual Basic a string compared with Nothing is treated as empty, so both Nothing
            ' and "" skip the launch and leave the timer off.
            If URL <> Nothing Then
                ' With no program named, the address is handed to the shell, which opens it with
                ' whatever program is associated with it.
                System.Diagnostics.Process.Start(URL)
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    Private Sub NewFireFoxTab(Optional ByVal URL As String = Nothing)
        Try
            If URL <> Nothing Then
                System.Diagnostics.Process.Start(Globals.sFireFoxPath & "firefox.exe", "-new-tab " & URL)
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewOperaTab(Optional ByVal URL As String = Nothing)
        Try
            If URL <> Nothing Then
                ' The folder path is joined directly to the program name, so it must already end
                ' with a path separator.
                System.Diagnostics.Process.Start(Globals.sOperaPath & "opera.exe", URL)
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewFlockTab(Optional ByVal URL As String = Nothing)
        Try
            If URL <> Nothing Then
                System.Diagnostics.Process.Start(Globals.sFlockPath & "flock.exe", URL)
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewChromeTab(Optional ByVal URL As String = Nothing)
        Try
            If URL <> Nothing Then
                System.Diagnostics.Process.Start(Globals.sChromePath & "chrome.exe", URL)
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewUserTab(Optional ByVal URL As String = Nothing)
        Try
            If URL <> Nothing Then
                ' The user's arguments are joined straight onto the URL, so any separating space
                ' has to be part of sUserBrowserArgs.
                System.Diagnostics.Process.Start(Globals.sUserBrowser, Globals.sUserBrowserArgs & URL)
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tmrTopMostEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTopMostEnd.Tick
        Try
            ' Disabling first makes the timer a one-shot per launch.
            tmrTopMostEnd.Enabled = False
            ' In mini mode the user's own topmost preference is restored, and in any other mode
            ' the form drops back to normal.
            If Globals.FormMode = Globals.FormModes.FM_MINI Then
                Me.TopMost = Globals.bMiniTopmost
            Else
                Me.TopMost = False
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
