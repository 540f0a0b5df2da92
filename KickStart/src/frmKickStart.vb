Public Class frmKickStart
    Private sAppPath As String
    Private sUpdatePath As String
    Private sFile As String
    Private FileList As New Collection

    Private Sub frmKickStart_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        sAppPath = Application.StartupPath

        If sAppPath = "C:\Documents and Settings\DevUser\My Documents\Visual Studio 2005\Projects\Seeker\KickStart\bin\Debug" Then
            'Running from a local folder, set path to folder in which updates are put
            sAppPath = "C:\Documents and Settings\DevUser\My Documents\Visual Studio 2005\Projects\Seeker\Seeker\bin\Debug"
        End If

        sUpdatePath = sAppPath & "\Updates\"

        sFile = Dir$(sUpdatePath)

        Do While sFile <> vbNullString
            ' Names are collected first so that moving files does not disturb the Dir$ scan.
            FileList.Add(sFile)
            sFile = Dir$()
        Loop

        Dim file As Object
        For Each file In FileList
            sFile = file

            ' File.Move fails if the target already exists, so any older copy is deleted first.
            If Dir$(sAppPath & "\" & sFile) <> vbNullString Then Kill(sAppPath & "\" & sFile)
            System.IO.File.Move(sUpdatePath & sFile, sAppPath & "\" & sFile)

        Next

        ' End then quits at once, so the form is never shown. The path is joined with the
        ' system's separator: Mono takes the folder of a "\"-joined path for the parent folder and
        ' then finds none of SelvaDor's libraries.
        Process.Start(System.IO.Path.Combine(sAppPath, "SelvaDor.exe"))
        End
    End Sub
End Class
