' Holds one update entry as plain strings: its name, major and minor version, post date and file;
' ToString returns the name so a list shows entries by name.
Option Strict On
Option Explicit On

Public Class UpdateInfo
    Public Name As String
    Public Major As String
    Public Minor As String
    Public PostDate As String
    Public File As String

    Sub New(ByVal Name As String, ByVal Major As String, ByVal Minor As String _
        , ByVal PostDate As String, ByVal File As String)
        Try
            Me.Name = Name
            Me.Major = Major
            Me.Minor = Minor
            Me.PostDate = PostDate
            Me.File = File
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    Overrides Function ToString() As String
        Return Name
    End Function
End Class
