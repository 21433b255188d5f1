Imports System.IO
Imports System.Reflection
Imports Xunit

' The tests share one X display: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the built NetLiveUpdate.exe under Mono, in a copy of the application folder, as an application starts it.
Public Class NetLiveUpdateTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own class instance and so its own random temporary folder, which the
    ''' constructor fills and Dispose deletes.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private m_App As Process
    ''' <summary>
    ''' Start passes this to ulimit -f, so a test must set it before calling Start.
    ''' </summary>
    Private m_FileSizeLimit As String = "unlimited" ' KiB that a file the program writes may grow to

    Public Sub New()
        ' The tree is copied with its subfolders kept, so app/download/DemoApp.exe lands at
        ' InFolder("download", "DemoApp.exe").
        Dim source As String = Path.Combine(AppContext.BaseDirectory, "app")
        For Each file As String In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            Dim target As String = Path.Combine(m_Folder, Path.GetRelativePath(source, file))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            System.IO.File.Copy(file, target)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test that fails early can leave the program running, and it is killed before its
        ' folder is deleted.
        If Not m_App.HasExited Then m_App.Kill()
        m_App.Dispose()
        Directory.Delete(m_Folder, True)
    End Sub

    <Fact>
    Public Sub WithoutArgumentRefusesAndExits()
        ' Each entry carries the write time, so equal listings mean no file was created, deleted
        ' or rewritten.
        Dim before As String = Listing()
        Start()
        PressOK()
        Assert.True(m_App.WaitForExit(30000))
        Assert.Equal(before, Listing())
    End Sub

    <Fact>
    Public Sub UpdatesApplicationAndRestartsIt()
        ' A backup left by an earlier update is replaced
        System.IO.File.WriteAllText(InFolder("bck_DemoApp.exe"), "old backup")
        ' Started before launch, so the check after PressOK requires at least five seconds from
        ' launch until the box closes.
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Start("DemoApp.exe")
        ' Windows match only their exact text, so these four checks show each label's content.
        WaitForWindow("NetLiveUpdate  Ver. 1.0.0.0")
        WaitForWindow("DemoApp.exe")
        WaitForWindow("Versione Attuale: 1.0.0.0")
        WaitForWindow("Nuova Versione: 2.0.0.0")
        PressOK()
        Assert.True(clock.Elapsed >= TimeSpan.FromSeconds(5))
        Assert.True(m_App.WaitForExit(30000))
        ' The downloaded copy is now in place, and the previous file has replaced the non-assembly
        ' "old backup".
        Assert.Equal("2.0.0.0", VersionOf("DemoApp.exe"))
        Assert.Equal("1.0.0.0", VersionOf("bck_DemoApp.exe"))
        Assert.False(System.IO.File.Exists(InFolder("download", "DemoApp.exe")))
        Dim log As String = InFolder("DemoApp.log")
        ' DemoApp writes its log only after the updater has started it, so this polls every 200 ms
        ' until 60 seconds after launch.
        While Not System.IO.File.Exists(log) AndAlso clock.Elapsed < TimeSpan.FromSeconds(60)
            Threading.Thread.Sleep(200)
        End While
        ' A single line shows DemoApp ran exactly once, as the new version.
        Assert.Equal("2.0.0.0" & vbLf, System.IO.File.ReadAllText(log))
    End Sub

    ' The copy fails before it makes the new file (no download), or after it (a full disk)
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub FailedUpdatePutsBackupBack(diskFull As Boolean)
        If diskFull Then
            ' With SIGXFSZ ignored, writing past 1 KiB returns an error rather than killing the
            ' process.
            m_FileSizeLimit = "1"
        Else
            System.IO.File.Delete(InFolder("download", "DemoApp.exe"))
        End If
        Start("DemoApp.exe")
        PressOK() ' the error
        PressOK() ' "Errore aggiornamento Software!"
        ' In both cases the original stays in place, no backup is left and DemoApp is not
        ' restarted.
        Assert.True(m_App.WaitForExit(30000))
        Assert.Equal("1.0.0.0", VersionOf("DemoApp.exe"))
        Assert.False(System.IO.File.Exists(InFolder("bck_DemoApp.exe")))
        Assert.False(System.IO.File.Exists(InFolder("DemoApp.log")))
    End Sub

    Private Sub Start(ParamArray args() As String)
        Dim info As New ProcessStartInfo("bash") With {.WorkingDirectory = m_Folder}
        info.ArgumentList.Add("-c")
        ' "bash" becomes $0 and the later arguments become "$@", so they reach mono unchanged;
        ' exec makes m_App the mono process itself, which inherits the size limit and the ignored
        ' signal.
        info.ArgumentList.Add("trap '' XFSZ; ulimit -f " & m_FileSizeLimit & " && exec mono NetLiveUpdate.exe ""$@""")
        info.ArgumentList.Add("bash")
        For Each arg As String In args
            info.ArgumentList.Add(arg)
        Next
        ' Mono then resolves paths case-insensitively and accepts backslash separators.
        info.Environment("MONO_IOMAP") = "all"
        m_App = Process.Start(info)
    End Sub

    ' Mono names each control's X window after its text
    Private Shared Function WaitForWindow(name As String) As String
        ' --sync blocks until a window matches; the anchors require the whole name, and only the
        ' first id of the newline-separated list is used.
        Return Xdotool("search", "--sync", "--name", "^" & name & "$").Split(vbLf)(0)
    End Function

    Private Shared Sub PressOK()
        Dim button As String = WaitForWindow("OK")
        Xdotool("mousemove", "--window", button, "5", "5", "click", "1")
        Dim clock As Stopwatch = Stopwatch.StartNew()
        ' Waiting until this window id disappears keeps a second PressOK from clicking the same
        ' closing box.
        While Xdotool("search", "--name", "^OK$").Split(vbLf).Contains(button)
            Assert.True(clock.Elapsed < TimeSpan.FromSeconds(30), "the message box stays open")
            Threading.Thread.Sleep(100)
        End While
    End Sub

    Private Shared Function Xdotool(ParamArray args() As String) As String
        Dim info As New ProcessStartInfo("xdotool", args) With {.RedirectStandardOutput = True}
        Using tool As Process = Process.Start(info)
            ' Reading starts before the wait, so a full output pipe cannot stall xdotool.
            Dim output As Threading.Tasks.Task(Of String) = tool.StandardOutput.ReadToEndAsync()
            If Not tool.WaitForExit(30000) Then
                tool.Kill()
                Assert.Fail("xdotool " & String.Join(" ", args) & ": timed out")
            End If
            Return output.Result.Trim()
        End Using
    End Function

    Private Function InFolder(ParamArray names() As String) As String
        Return Path.Combine(m_Folder, Path.Combine(names))
    End Function

    Private Function VersionOf(name As String) As String
        ' The version comes from the file's assembly metadata.
        Return AssemblyName.GetAssemblyName(InFolder(name)).Version.ToString()
    End Function

    Private Function Listing() As String
        Return String.Join(vbLf, Directory.GetFiles(m_Folder, "*", SearchOption.AllDirectories).OrderBy(Function(f) f).
                           Select(Function(f) f & " " & System.IO.File.GetLastWriteTimeUtc(f).Ticks))
    End Function

End Class
