Imports System.IO

''' <summary>J1: the program's own start, as run.sh starts it: relocate, restart with LMODE:1, signal back.</summary>
Public Class StartTests
    <Fact>
    Public Sub Start_RelocatesRestartsAndFirstProcessEnds()
        ' CodeBase is a URI, so LocalPath turns it into a file path that mono can take as its
        ' argument.
        Dim exe = New Uri(GetType(AutoWOGeneration.UI.M_Main).Assembly.CodeBase).LocalPath
        ' A unique directory per run keeps the relocated copy and its logs apart and gives pkill a
        ' string that only this run's processes contain.
        Dim globalDir = Path.Combine(Path.GetTempPath(), "autowo-start-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(globalDir)
        Dim psi As New ProcessStartInfo("mono", $"""{exe}""") With {.UseShellExecute = False}
        psi.EnvironmentVariables("GLOBALDIR") = globalDir
        ' MONO_PATH lets mono resolve the program's other assemblies from the directory the
        ' executable sits in.
        psi.EnvironmentVariables("MONO_PATH") = Path.GetDirectoryName(exe)
        Try
            Using p = Process.Start(psi)
                ' Only the first process has to end, within 90 seconds and with code 0; the
                ' restarted copy keeps running.
                Assert.True(p.WaitForExit(90000), "the first process did not end")
                Assert.Equal(0, p.ExitCode)
            End Using
            Dim bin = Path.Combine(globalDir, "Debug", "Bin")
            Assert.True(File.Exists(Path.Combine(bin, "AutoWOGenerationUI.exe")))
            Assert.True(File.Exists(Path.Combine(bin, "AutoWOGenerationData.dll")))
            ' The two expected messages may sit in different .glog files, so all of them are
            ' joined before searching.
            Dim logs = Directory.GetFiles(Path.Combine(globalDir, "Debug"), "*.glog")
            Dim text = String.Join("", logs.Select(Function(f) File.ReadAllText(f)))
            Assert.Contains("Restarting from Temp", text)
            Assert.Contains("Application running from temp.", text)
        Finally
            ' pkill -f matches whole command lines containing the unique directory, so the
            ' restarted copy is ended even when an assertion failed.
            Process.Start("pkill", $"-f ""{globalDir}""").WaitForExit()
        End Try
    End Sub
End Class

