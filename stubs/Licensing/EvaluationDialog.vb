' Stands in for Infralution.Licensing's EvaluationDialog and EvaluationDialogResult: the licensing
' library is not served on NuGet and is not part of Mono. The dialog tells the user the product is
' not licensed and how many days it has been in use, and gives the choice the user made.
Public Enum EvaluationDialogResult
    Evaluate
    [Exit]
    InstallLicense
End Enum

Public Class EvaluationDialog

    Private eResult As EvaluationDialogResult = EvaluationDialogResult.Exit

    Public Sub New(ByVal ProductName As String)
        Dim Monitor As New EvaluationMonitor(ProductName)

        InitializeComponent()
        Me.Text = ProductName & " Evaluation"
        lblMessage.Text = "This copy of " & ProductName & " is not licensed." & vbCrLf & vbCrLf & _
          "It has been in use for " & Monitor.DaysInUse & " day(s)." & vbCrLf & vbCrLf & _
          "Continue the evaluation, install a licence key, or exit."
    End Sub

    ''' <summary>
    ''' Shows the dialog and gives the button chosen; closing the window counts as Exit.
    ''' </summary>
    Public Shadows Function ShowDialog() As EvaluationDialogResult
        eResult = EvaluationDialogResult.Exit
        MyBase.ShowDialog()
        Return eResult
    End Function

    Private Sub btnEvaluate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEvaluate.Click
        eResult = EvaluationDialogResult.Evaluate
        Me.Close()
    End Sub

    Private Sub btnInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInstall.Click
        eResult = EvaluationDialogResult.InstallLicense
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        eResult = EvaluationDialogResult.Exit
        Me.Close()
    End Sub

End Class
