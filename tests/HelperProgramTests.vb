Imports 波形とFFT

Public Class HelperProgramTests
    Private Shared Function Stubs() As String
        ' Climbs from the test binaries' directory until a parent holds a "stubs" folder; the
        ' trailing slash is trimmed because GetDirectoryName of a path ending in "/" returns that
        ' same directory, and the first step would not move.
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Do Until IO.Directory.Exists(IO.Path.Combine(d, "stubs"))
            d = IO.Path.GetDirectoryName(d)
        Loop
        Return IO.Path.Combine(d, "stubs")
    End Function

    Private Shared Sub FirstOnPath(ByVal dir As String)
        ' Puts dir ahead of the existing PATH, colon-separated, so a program started by bare name
        ' is found there first; the change lasts for the rest of the test process.
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    <Fact>
    Public Sub HelpReachesExplorerWithAnExistingHelpFile()
        ' A recording explorer.exe ahead of the stand-in keeps what the stand-in prints.
        Dim log As String = TempFile("explorer.log"), dir As String = IO.Path.GetDirectoryName(log)
        Dim rec As String = IO.Path.Combine(dir, "explorer.exe")
        ' The script passes its arguments to explorer.exe in the stubs folder and writes that
        ' program's output and exit status to a .tmp file. It renames the file to log only at the
        ' end, so the wait below never reads a half-written log.
        IO.File.WriteAllText(rec, "#!/bin/sh" & vbLf & "'" & Stubs() & "/explorer.exe' ""$@"" > '" & log & ".tmp' 2>&1; echo ""exit $?"" >> '" & log & ".tmp'; mv '" & log & ".tmp' '" & log & "'" & vbLf)
        ' Process.Start runs only a file that has execute permission, so the written script is
        ' made executable before PATH points at it.
        Process.Start("chmod", "+x " & rec).WaitForExit()
        FirstOnPath(dir)
        Using f As Form1 = Shown()
            f.内容CToolStripMenuItem.PerformClick()
            Dim until As Date = Now.AddSeconds(10)
            ' Polls every 100 ms for up to ten seconds, because the helper program runs apart from
            ' the form's thread.
            Do Until IO.File.Exists(log) OrElse Now > until
                Threading.Thread.Sleep(100)
            Loop
            Dim help As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location), "波形とＦＦＴ.mht")
            ' The log must hold the full path of the .mht help file beside the Form1 assembly,
            ' then the caption string, then exit status 0.
            Assert.Equal({help, "波形とFFT ヘルプ", "exit 0"}, IO.File.ReadAllLines(log))
        End Using
    End Sub

    <Fact>
    Public Sub CalculatorIdGoesIntoTheCaption()
        FirstOnPath(Stubs())
        Using f As Form1 = Shown()
            f.Button4.PerformClick()
            ' {0:X} writes the process id in upper-case hexadecimal, and the caption must end with
            ' it after " Calc ID=".
            Assert.EndsWith(String.Format(" Calc ID={0:X}", f.Process1.Id), f.Text)
            ' WaitForExit(10000) returns False if the process is still running after ten seconds,
            ' so the test fails rather than hangs.
            Assert.True(f.Process1.WaitForExit(10000))
            Assert.Equal(0, f.Process1.ExitCode)
        End Using
    End Sub
End Class
