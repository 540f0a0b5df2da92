<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs one of the suite's programs the way its users run it: under Mono, with MONO_IOMAP=all,
''' from a copy of the program in a folder of its own.
''' </summary>
Friend Module ProgramRunner

    Friend Function NewFolder(ByVal Name As String) As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "selvador-tests", Name & "-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    Friend Function CopyProgram(ByVal ProgramType As Type, ByVal Folder As String) As String
        Dim sSource As String = ProgramType.Assembly.Location
        Dim sTarget As String = Path.Combine(Folder, Path.GetFileName(sSource))
        File.Copy(sSource, sTarget, True)
        Return sTarget
    End Function

    Friend Function RunProgram(ByVal Exe As String, ByVal Arguments As String, Optional ByVal TimeoutMs As Integer = 60000) As Integer
        Dim psi As New ProcessStartInfo("mono", """" & Exe & """ " & Arguments)
        psi.UseShellExecute = False
        psi.WorkingDirectory = Path.GetDirectoryName(Exe)
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            If Not p.WaitForExit(TimeoutMs) Then
                p.Kill()
                Throw New TimeoutException(Exe & " " & Arguments & " did not exit")
            End If
            Return p.ExitCode
        End Using
    End Function

End Module
