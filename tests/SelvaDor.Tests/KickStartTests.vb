Public Class KickStartTests

    <Fact>
    Public Sub MovesEveryUpdateIntoTheProgramFolderAndStartsSelvaDor()
        Dim sFolder As String = NewFolder("kickstart")
        Dim sExe As String = CopyProgram(GetType(KickStart.frmKickStart), sFolder)
        Directory.CreateDirectory(Path.Combine(sFolder, "Updates"))
        File.WriteAllText(Path.Combine(sFolder, "Updates", "ParseLib.dll"), "new copy")
        File.WriteAllText(Path.Combine(sFolder, "Updates", "Advanced.xml"), "<Advanced />")
        File.WriteAllText(Path.Combine(sFolder, "ParseLib.dll"), "old copy")
        ' What KickStart starts: a program that leaves a mark when it runs.
        Dim sSelvaDor As String = Path.Combine(sFolder, "SelvaDor.exe")
        File.WriteAllText(sSelvaDor, "#!/bin/sh" & vbLf & "echo started > """ & Path.Combine(sFolder, "started.txt") & """" & vbLf)
        Process.Start("chmod", "+x """ & sSelvaDor & """").WaitForExit()

        Assert.Equal(0, RunProgram(sExe, ""))

        Assert.Empty(Directory.GetFiles(Path.Combine(sFolder, "Updates")))
        Assert.Equal("new copy", File.ReadAllText(Path.Combine(sFolder, "ParseLib.dll")))
        Assert.True(File.Exists(Path.Combine(sFolder, "Advanced.xml")))
        Dim sw As System.Diagnostics.Stopwatch = System.Diagnostics.Stopwatch.StartNew()
        Do Until File.Exists(Path.Combine(sFolder, "started.txt")) OrElse sw.ElapsedMilliseconds > 10000
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(File.Exists(Path.Combine(sFolder, "started.txt")))
    End Sub

End Class
