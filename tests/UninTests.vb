''' <summary>
''' Checks that the uninstaller, run under Mono against a throwaway home folder, removes what the
''' program left behind and reports it. The test builds Mono's file-based registry keys, a desktop
''' shortcut, data folders and a running process named TalraRa. It then starts Unin.exe with HOME
''' pointed at that folder and presses Enter on its closing box through xdotool. Finally it checks
''' what was removed and what stayed. The machine-wide uninstall key lies outside the temporary
''' home, so Finally deletes it separately.
''' </summary>
<Collection("TalraRa")>
Public Class UninTests

    ' Mono keeps the registry in files: a key is a folder, its values sit in values.xml;
    ' HKCU lies under $HOME/.mono/registry, HKLM under /etc/mono/registry.
    Private Const MachineStore As String = "/etc/mono/registry/LocalMachine"

    ''' <summary>
    ''' Writes a values.xml holding one string value; name and value are joined in unescaped, so
    ''' they must not contain XML special characters.
    ''' </summary>
    Private Shared Sub MakeKey(folder As String, name As String, value As String)
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "values.xml"),
            "<values><value name=""" & name & """ type=""string"">" & value & "</value></values>")
    End Sub

    <Fact>
    Public Sub UninstallRemovesWhatTalraRaLeftAndSaysSo()
        Dim home = Path.Combine(Path.GetTempPath(), "unin-" & Guid.NewGuid().ToString("N"))
        Dim runKey = Path.Combine(home, ".mono/registry/CurrentUser/software/microsoft/windows/currentversion/run")
        Dim uninstallKey = MachineStore & "/software/microsoft/windows/currentversion/uninstall/talrara"
        Dim localData = Path.Combine(home, ".local/share")
        Dim gone = {Path.Combine(home, "Desktop/Xvirus.lnk"), Path.Combine(localData, "TalraRa"),
                    Path.Combine(localData, "TalraRa.exe_Url_0"), Path.Combine(home, ".config/xvirus/antivirus")}
        Dim fake As Process = Nothing
        Try
            MakeKey(runKey, "Xvirusstart", "TalraRa.exe -boot")
            MakeKey(uninstallKey, "DisplayName", "TalraRa")
            Directory.CreateDirectory(Path.Combine(home, "Desktop"))
            File.WriteAllText(gone(0), "")
            ' Skip(1) leaves out the shortcut, which is a file; "Other" is built like the others
            ' but must survive, showing that only the named folders are removed.
            For Each d In gone.Skip(1).Concat({Path.Combine(localData, "Other")})
                Directory.CreateDirectory(d)
                File.WriteAllText(Path.Combine(d, "user.config"), "")
            Next
            ' A running program named TalraRa.
            File.Copy("/bin/sleep", Path.Combine(home, "TalraRa"))
            ' A copy of sleep running for 60 seconds; the assertion after the run expects it to
            ' have been ended within 5 seconds.
            fake = Process.Start(Path.Combine(home, "TalraRa"), "60")

            Dim psi As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Unin.exe"))
            psi.UseShellExecute = False
            psi.EnvironmentVariables("HOME") = home
            ' With these unset, the uninstaller has only HOME to go by, so its paths fall inside
            ' the temporary home.
            For Each v In {"XDG_CONFIG_HOME", "XDG_DATA_HOME", "XDG_DESKTOP_DIR"}
                psi.EnvironmentVariables.Remove(v)
            Next
            Dim unin = Process.Start(psi)
            ' The closing message box carries the program's title; Enter presses its OK.
            Dim said = False
            Dim sw = Stopwatch.StartNew()
            ' Polls every 300 ms for at most 60 seconds. Each pass sends Return to a visible
            ' window titled exactly Unin, and said latches true once any xdotool run exits with 0.
            Do Until unin.WaitForExit(300) OrElse sw.Elapsed.TotalSeconds > 60
                Dim x = Process.Start(New ProcessStartInfo("xdotool",
                    "search --onlyvisible --name ^Unin$ key --window %1 Return") With {.UseShellExecute = False})
                ' A hung xdotool is killed so the loop keeps polling.
                If Not x.WaitForExit(5000) Then x.Kill()
                said = said OrElse (x.HasExited AndAlso x.ExitCode = 0)
            Loop

            Assert.True(unin.HasExited)
            Assert.Equal(0, unin.ExitCode)
            Assert.True(said)
            Assert.True(fake.WaitForExit(5000))
            For Each p In gone
                Assert.False(File.Exists(p) OrElse Directory.Exists(p), p)
            Next
            Assert.True(Directory.Exists(Path.Combine(localData, "Other")))
            ' The run key's file stays; only the startup value must be gone.
            Assert.DoesNotContain("Xvirusstart", File.ReadAllText(Path.Combine(runKey, "values.xml")))
            Assert.False(Directory.Exists(uninstallKey))
        Finally
            If fake IsNot Nothing AndAlso Not fake.HasExited Then fake.Kill()
            If Directory.Exists(uninstallKey) Then Directory.Delete(uninstallKey, True)
            Directory.Delete(home, True)
        End Try
    End Sub
End Class
