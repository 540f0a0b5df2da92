Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' An unlicensed copy whose evaluation days have run out shows the expired message, where a
        ''' licence key may be entered; still without a licence after it, the program does not start.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                If Not CheckLicense(True) AndAlso TrialDaysLeft() < 1 Then
                    ShowExpired()
                    e.Cancel = Not CheckLicense(True)
                End If
            Catch ex As Exception
                LogError(ex, Nothing, Nothing)
            End Try
        End Sub

    End Class

End Namespace
