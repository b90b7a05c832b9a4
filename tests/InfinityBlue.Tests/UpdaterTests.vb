Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Xunit

' Each test starts the built updater as a user does (mono, MONO_IOMAP=all, on Xvfb's DISPLAY) in a program folder
' of its own, with the update server stand-in serving a folder on a free loopback port, and drives it with xdotool.
Public Class UpdaterTests
    Implements IDisposable

    ''' <summary>
    ''' The path combines six ".." steps with the test assembly's file path, and the first step only
    ''' drops the file name, so Root is five folders above the assembly's folder; every build path
    ''' below resolves against it.
    ''' </summary>
    Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(New Uri(GetType(UpdaterTests).Assembly.CodeBase).LocalPath, "../../../../../.."))
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own random temp folder,
    ''' which Dispose deletes.
    ''' </summary>
    ReadOnly Work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ReadOnly ProgramFolder As String = Path.Combine(Work, "program")
    ReadOnly Served As String = Path.Combine(Work, "served")
    ReadOnly ListUrl As String
    ReadOnly Children As New List(Of Process)

    ''' <summary>
    ''' Copies the built updater into a fresh program folder and writes main.sh, which only touches
    ''' main-started next to itself; tests check that file to see whether the main program ran.
    ''' </summary>
    Sub New()
        Directory.CreateDirectory(Served)
        Directory.CreateDirectory(ProgramFolder)
        For Each file As String In Directory.GetFiles(Path.Combine(Root, "src/bin/Debug/net48"))
            IO.File.Copy(file, Path.Combine(ProgramFolder, Path.GetFileName(file)))
        Next
        IO.File.WriteAllText(Path.Combine(ProgramFolder, "main.sh"), "#!/bin/sh" & vbLf & "touch ""$(dirname ""$0"")/main-started""" & vbLf)
        Run("chmod", "+x main.sh", ProgramFolder)
        ' Binding port 0 makes the OS pick a free loopback port. The listener is stopped at once
        ' so the update server can take that port, which ListUrl keeps.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        ListUrl = "http://127.0.0.1:" & CType(free.LocalEndpoint, IPEndPoint).Port & "/FileUpdates371.php"
        free.Stop()
    End Sub

    ''' <summary>
    ''' Each served file holds "contents of &lt;name&gt;". The server is then started, and the list
    ''' is polled up to 100 times, 100 ms apart (about 10 s), until it answers; if it never answers,
    ''' the method returns without failing.
    ''' </summary>
    Sub Serve(ParamArray files As String())
        For Each file As String In files
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Served, file)))
            IO.File.WriteAllText(Path.Combine(Served, file), "contents of " & file)
        Next
        ' Port comes first and the quoted folder second, matching the server's args(0) and
        ' args(1).
        Start(Path.Combine(Root, "stubs/UpdateServer/bin/Debug/net48/UpdateServer.exe"), New Uri(ListUrl).Port & " """ & Served & """")
        For attempt As Integer = 1 To 100
            Try
                Using client As New WebClient()
                    client.DownloadString(ListUrl)
                End Using
                Exit Sub
            Catch ex As WebException
                Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Every process is recorded in Children so that Dispose can kill it if it outlives the test.
    ''' </summary>
    Function Start(exe As String, arguments As String) As Process
        Dim info As New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {.UseShellExecute = False, .WorkingDirectory = ProgramFolder}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim started As Process = Process.Start(info)
        Children.Add(started)
        Return started
    End Function

    Function StartUpdater(Optional mode As String = "Update|main.sh|") As Process
        Return Start(Path.Combine(ProgramFolder, "InfinityBlue.exe"), """" & mode & If(mode.EndsWith("|"), ListUrl, "") & """")
    End Function

    ''' <summary>
    ''' Output is read asynchronously before waiting, so a full pipe cannot stall the child. A run
    ''' is killed after 40 s, and then a nonzero exit code fails the test, so an xdotool --sync
    ''' search that never finds its window fails after 40 s.
    ''' </summary>
    Shared Function Run(command As String, arguments As String, Optional folder As String = Nothing) As String
        Dim info As New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = folder}
        Using started As Process = Process.Start(info)
            Dim output As Task(Of String) = started.StandardOutput.ReadToEndAsync()
            If Not started.WaitForExit(40000) Then started.Kill()
            started.WaitForExit()
            Assert.True(started.ExitCode = 0, command & " " & arguments)
            Return output.Result
        End Using
    End Function

    ' Waits until a window (a form, a button, a label) of this text shows.
    Shared Sub Await(text As String)
        ' The ^ and $ anchors make the text match a whole window name, not part of one.
        Run("xdotool", "search --sync --onlyvisible --name ""^" & text & "$""")
    End Sub

    Shared Sub Click(text As String)
        ' %1 is the first window the search found; the click lands 5 pixels in from its corner.
        Run("xdotool", "search --sync --onlyvisible --name ""^" & text & "$"" mousemove --window %1 5 5 click 1")
    End Sub

    Function Installed(file As String) As String
        Return IO.File.ReadAllText(Path.Combine(ProgramFolder, file))
    End Function

    <Fact>
    Sub Launcher_ExitEndsTheProgram_WithNoModeAndWithBugReport()
        For Each mode As String In {"", "BugReport|x"}
            Dim updater As Process = StartUpdater(mode)
            Await("Infinity")
            Click("Exit")
            Assert.True(updater.WaitForExit(20000), "mode " & mode)
        Next
    End Sub

    <Fact>
    Sub CheckForUpdates_CountsListedFilesThatUpdatesDoesNotHold()
        ' Four files are listed, one of them named like the list path itself; with c.txt's line
        ' recorded as held, the updater is expected to report 2.
        Serve("sub/deep/a.txt", "sub/b.dat", "c.txt", "FileUpdates371.php")
        Dim list As String() = New WebClient().DownloadString(ListUrl).Split(ChrW(10))
        ' The exact list line for c.txt goes into Updates, ending in CRLF.
        IO.File.WriteAllText(Path.Combine(ProgramFolder, "Updates"), list.Single(Function(line) line.Contains("c.txt")) & vbCrLf)
        StartUpdater()
        Await("2 Updates Available")
        Assert.True(Directory.Exists(Path.Combine(ProgramFolder, "sub/deep")))
    End Sub

    <Fact>
    Sub DownloadUpdates_InstallsEachFileRecordsTheListAndStartsTheMainProgram()
        ' InfinityBlue.exe is expected to be installed as InfinityBlueUpdate.exe (checked below).
        Serve("sub/deep/a.txt", "b.dat", "InfinityBlue.exe")
        ' A first run: there is no Updates file yet.
        IO.File.Delete(Path.Combine(ProgramFolder, "Updates"))
        Dim updater As Process = StartUpdater()
        Await("3 Updates Available")
        Click("Continue")
        Assert.True(updater.WaitForExit(60000))
        Assert.Equal("contents of sub/deep/a.txt", Installed("sub/deep/a.txt"))
        Assert.Equal("contents of b.dat", Installed("b.dat"))
        Assert.Equal("contents of InfinityBlue.exe", Installed("InfinityBlueUpdate.exe"))
        Dim list As String = New WebClient().DownloadString(ListUrl)
        ' Both sides are sorted, and the CRLF split drops empty entries, so line order and a
        ' trailing line break do not matter.
        Assert.Equal(list.Split(ChrW(10)).OrderBy(Function(line) line), Installed("Updates").Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(line) line))
        Assert.True(IO.File.Exists(Path.Combine(ProgramFolder, "main-started")))
    End Sub

    <Fact>
    Sub Close_TheTopRightPictureEndsTheUpdater()
        Serve("a.txt")
        Dim updater As Process = StartUpdater()
        Await("1 Updates Available")
        ' The close picture (13x13 before the form scales) is the narrowest window.
        Dim windows As String() = Run("xdotool", "search --onlyvisible --name ""^$"" getwindowgeometry %@").Split({"Window "}, StringSplitOptions.RemoveEmptyEntries)
        ' Each block starts with the window id, followed by a "Geometry: WxH" line. Blocks are
        ' sorted by width, and the first line of the narrowest block gives its id.
        Dim picture As String = windows.OrderBy(Function(window) CInt(window.Split({"Geometry: "}, 0)(1).Split("x"c)(0))).First().Split(ChrW(10))(0)
        Run("xdotool", "mousemove --window " & picture & " 5 5 click 1")
        Assert.True(updater.WaitForExit(20000))
    End Sub

    <Fact>
    Sub Errors_UnreachableServerShowsAMessageThenContinueStartsTheMainProgram_FailedDownloadShowsMessages()
        ' Nothing listens on the port yet, so fetching the list fails; OK dismisses that error
        ' message.
        Dim unreachable As Process = StartUpdater()
        Click("OK")
        Await("0 Updates Available")
        Click("Continue")
        Assert.True(unreachable.WaitForExit(20000))
        Assert.True(IO.File.Exists(Path.Combine(ProgramFolder, "main-started")))
        ' The file is removed so the second half can check that the main program was not started.
        IO.File.Delete(Path.Combine(ProgramFolder, "main-started"))

        Serve("a.txt")
        StartUpdater()
        Await("1 Updates Available")
        ' Removing the file after the list was read makes the later download of it answer 404.
        IO.File.Delete(Path.Combine(Served, "a.txt"))
        Click("Continue")
        ' "There was a problem downloading the update", then the error itself.
        Click("OK")
        ' Pauses so the second message box has time to show before its OK is clicked.
        Thread.Sleep(1000)
        Click("OK")
        Assert.Equal("", Installed("Updates"))
        Assert.False(IO.File.Exists(Path.Combine(ProgramFolder, "main-started")))
    End Sub

    ''' <summary>
    ''' Kills any child (updater or server) still running, then deletes the whole work folder.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        For Each started As Process In Children
            If Not started.HasExited Then started.Kill()
        Next
        Directory.Delete(Work, True)
    End Sub
End Class
