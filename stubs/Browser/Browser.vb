' Stands in for the web browser a user has: the program xdg-open starts for a link or a mailto
' (BROWSER in stubs/run-selvador.sh) and the "Other" browser of SelvaDor's Options. It shows no
' page; it records what it is given, one line per start (time, then the arguments as given), in
' Browser.log beside Browser.exe, and writes the same line to its output.

Module VisitLog

    Public Function Main(ByVal Args As String()) As Integer
        Dim sLine As String
        Try
            If Args.Length = 0 Then
                Console.Error.WriteLine("Browser: no URL given")
                Return 1
            End If
            sLine = Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & Join(Args, " ")
            File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Browser.log"), sLine & vbLf)
            Console.WriteLine(sLine)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("Browser: " & ex.Message)
            Return 1
        End Try
    End Function

End Module
