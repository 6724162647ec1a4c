Imports System.Net.Sockets
Imports System.Reflection
Imports System.Security.Cryptography

''' <summary>
''' The update check and the database downloads against the stand-in update server: from the
''' Update page's button, the tray menu, the automatic timer, and the repair of missing or damaged
''' databases. Each test serves a copy of the server's data, changed as the test needs.
''' </summary>
<Collection("TalraRa")>
Public Class UpdateTests
    Implements IDisposable

    Private Shared ReadOnly settings As TalraRa.My.MySettings = TalraRa.My.MySettings.Default
    Private Shared ReadOnly dbs As String() = {"viruslist.db", "dailylist.db", "heurlist.db", "whitelist.db", "reglist.db", "malvendor.db"}
    Private Shared ReadOnly numbers As String() = {"maindb.txt", "dailydb.txt", "heurdb.txt", "wv.txt", "rv.txt", "vendornumber.txt"}
    Private Shared ReadOnly stored As String() = {"maindb", "dailydb", "heurlist", "whitelist", "reglist", "malvendor"}
    Private ReadOnly urls As String() = {CStr(settings("versionurl")), CStr(settings("updateurl"))}
    Private ReadOnly f As TalraRa.Form1 = App.Main()
    Private served As String
    Private server As Process

    ''' <summary>Points the program at the stand-in server, started on a free port with a copy of
    ''' its data changed by the test, each database number the line count of its database. A
    ''' check still running ends first.</summary>
    Private Sub Serve(Optional change As Action(Of String) = Nothing)
        Assert.True(App.Until(Function() Idle(), 60))
        Dim listener As New TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        settings("versionurl") = "http://127.0.0.1:" & port & "/"
        settings("updateurl") = settings("versionurl")
        served = Path.Combine(Path.GetTempPath(), "talrara-update-" & Guid.NewGuid().ToString("N"))
        For Each file In Directory.GetFiles(App.ServerFiles, "*", SearchOption.AllDirectories)
            Dim copy = served & file.Substring(App.ServerFiles.Length)
            Directory.CreateDirectory(Path.GetDirectoryName(copy))
            IO.File.Copy(file, copy)
        Next
        If change IsNot Nothing Then change(served)
        For i = 0 To 5
            IO.File.WriteAllText(Path.Combine(served, "db", numbers(i)), IO.File.ReadAllLines(Path.Combine(served, "db", dbs(i))).Length.ToString())
        Next
        Dim exe = Path.Combine(App.ServerFiles, "..", "bin", "updateserver.exe")
        server = Process.Start(New ProcessStartInfo("mono", exe & " " & port & " """ & served & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.BeginOutputReadLine()
        Assert.True(App.Until(Function() Fetch("download/amv.txt") IsNot Nothing, 20))
    End Sub

    Private Sub StopServer()
        server.Kill()
        server.WaitForExit()
        server = Nothing
    End Sub

    Private Function Fetch(file As String) As String
        Try
            Return New Net.WebClient().DownloadString(CStr(settings("updateurl")) & file)
        Catch ex As Net.WebException
            Return Nothing
        End Try
    End Function

    ''' <summary>No check runs: Button9 is enabled and Timer3 has ended the updating state.</summary>
    Private Function Idle() As Boolean
        Return App.OnUi(Function() f.Button9.Enabled AndAlso Not f.Timer3.Enabled)
    End Function

    ''' <summary>Waits for the end of a check that installs the served databases, then checks that
    ''' each is in place with its number stored, and that the Scan page adds the numbers up.</summary>
    Private Sub Installed()
        Assert.True(App.Until(Function() Idle() AndAlso Enumerable.Range(0, 6).All(Function(i) CStr(settings(stored(i))) = Fetch("db/" & numbers(i))), 30))
        Dim total = 0
        For i = 0 To 5
            Assert.Equal(IO.File.ReadAllBytes(Path.Combine(served, "db", dbs(i))), IO.File.ReadAllBytes(Path.Combine(App.SP, dbs(i))))
            total += CInt(settings(stored(i)))
        Next
        Assert.Equal("Up to date", App.OnUi(Function() f.Label44.Text))
        App.OnUi(Sub() ToolboxTests.Click(f.Label5))
        Assert.Equal(total.ToString(), App.OnUi(Function() f.Label56.Text))
    End Sub

    ''' <summary>Closes the shown toast of a type with its own button; returns whether one was shown.</summary>
    Private Function Toast(name As String) As Boolean
        Return App.OnUi(Function()
                            Dim found = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = name AndAlso x.Visible)
                            If found IsNot Nothing Then CType(found.Controls.Find("Button1", True)(0), Button).PerformClick()
                            Return found IsNot Nothing
                        End Function)
    End Function

    ''' <summary>Answers the message box of the update thread and returns its text.</summary>
    Private Function Answer() As String
        Dim box As Form = Nothing
        Assert.True(App.Until(Function()
                                  box = App.OnUi(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible))
                                  Return box IsNot Nothing
                              End Function))
        Dim text = CStr(box.Invoke(Function()
                                       box.DialogResult = DialogResult.OK
                                       Return box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                                   End Function))
        Assert.True(App.Until(Function() Not App.OnUi(Function() Application.OpenForms.Cast(Of Form)().Contains(box))))
        Return text
    End Function

    ''' <summary>Runs the automatic check as Timer6's tick does.</summary>
    Private Sub Tick()
        App.OnUi(Sub() GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Timer6, {EventArgs.Empty}))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim idled = App.Until(Function() Idle(), 60)
        If server IsNot Nothing Then StopServer()
        settings("versionurl") = urls(0)
        settings("updateurl") = urls(1)
        If served IsNot Nothing Then Directory.Delete(served, True)
        Assert.True(idled)
    End Sub

    <Fact>
    Public Sub UpdateButtonFindsANewVersionAndDownloadsDatabasesThatScansThenUse()
        ' A sample only the served virus list knows.
        Dim sample = Path.Combine(Path.GetTempPath(), "talrara-update-sample-" & Guid.NewGuid().ToString("N"))
        IO.File.WriteAllText(sample, "TalraRa update sample " & sample)
        Serve(Sub(dir)
                  IO.File.WriteAllText(Path.Combine(dir, "download", "amv.txt"), "99.0.0.0")
                  IO.File.AppendAllText(Path.Combine(dir, "db", "viruslist.db"), BitConverter.ToString(MD5.Create().ComputeHash(IO.File.ReadAllBytes(sample))).Replace("-", "") & vbCrLf)
              End Sub)
        App.OnUi(Sub() f.Button9.PerformClick())
        Assert.False(App.OnUi(Function() f.Button9.Enabled))
        Assert.True(App.Until(Function() Toast("Updated")))
        Installed()
        Assert.Equal("Outdated", App.OnUi(Function() f.Label43.Text))
        Assert.Equal("Outdated", App.OnUi(Function() f.Label33.Text))
        ' The Explorer menu's scan of the sample finds it by the downloaded list.
        Dim request = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "telvevik", "antivirus")
        Directory.CreateDirectory(request)
        IO.File.WriteAllText(Path.Combine(request, "rightclickscanfil.txt"), sample)
        Assert.True(App.Until(Function() App.OnUi(Function() Not f.Timer1.Enabled AndAlso f.ListView1.Items.Cast(Of ListViewItem)().Any(Function(r) r.Text = sample))))
        App.OnUi(Sub() f.ListView1.Items.Clear())
        IO.File.Delete(sample)
    End Sub

    <Fact>
    Public Sub TrayMenuCheckSaysTheDatabasesAreUpToDate()
        Serve()
        ' The automatic check brings the databases up to date first, without a word.
        Tick()
        Installed()
        Assert.False(Toast("Updated"))
        App.OnUi(Sub() f.CheckForUpdatesToolStripMenuItem1.PerformClick())
        Assert.True(App.Until(Function() Toast("msgb")))
        Assert.True(App.Until(Function() Idle()))
        Assert.False(Toast("Updated"))
    End Sub

    <Fact>
    Public Sub AutomaticCheckRunsOnlyWhileUpdatesAreSwitchedOn()
        App.OnUi(Sub() f.CheckBox4.Checked = False)
        Assert.False(App.OnUi(Function() f.Timer6.Enabled))
        Assert.False(settings.update)
        App.OnUi(Sub() f.CheckBox4.Checked = True)
        Assert.True(App.OnUi(Function() f.Timer6.Enabled))
        Assert.True(settings.update)
        ' A daily list with a line the program has not seen.
        Serve(Sub(dir) IO.File.AppendAllText(Path.Combine(dir, "db", "dailylist.db"), Guid.NewGuid().ToString("N").ToUpper() & vbCrLf))
        Tick()
        Installed()
        Assert.False(Toast("Updated"))
    End Sub

    <Fact>
    Public Sub CheckRepairsAMissingAndADamagedDatabase()
        Serve()
        Tick()
        Installed()
        IO.File.Delete(Path.Combine(App.SP, "malvendor.db"))
        IO.File.WriteAllText(Path.Combine(App.SP, "heurlist.db"), "4D-5A,Damaged" & vbCrLf)
        Tick()
        Installed()
    End Sub

    <Fact>
    Public Sub ADatabaseWhoseDownloadFailsKeepsTheOldListAndItsNumber()
        Serve()
        Tick()
        Installed()
        Dim daily = IO.File.ReadAllBytes(Path.Combine(App.SP, "dailylist.db"))
        Dim number = CStr(settings("dailydb"))
        ' A new daily list is announced but the server no longer has it; the vendor list downloads.
        IO.File.WriteAllText(Path.Combine(served, "db", "dailydb.txt"), "999999")
        IO.File.Delete(Path.Combine(served, "db", "dailylist.db"))
        IO.File.AppendAllText(Path.Combine(served, "db", "malvendor.db"), "TalraRa test vendor" & vbCrLf)
        IO.File.WriteAllText(Path.Combine(served, "db", "vendornumber.txt"), "424242")
        Tick()
        Assert.True(App.Until(Function() CStr(settings("malvendor")) = "424242" AndAlso Idle(), 30))
        Assert.Equal(number, CStr(settings("dailydb")))
        Assert.Equal(daily, IO.File.ReadAllBytes(Path.Combine(App.SP, "dailylist.db")))
    End Sub

    <Fact>
    Public Sub CheckThatCannotReachTheServerSaysSoAndKeepsTheDatabases()
        Dim before = dbs.Select(Function(d) IO.File.ReadAllBytes(Path.Combine(App.SP, d))).ToList()
        Dim numbersBefore = stored.Select(Function(s) CStr(settings(s))).ToList()
        ' A server that answers with something other than a version, then none at all.
        Serve(Sub(dir) IO.File.WriteAllText(Path.Combine(dir, "download", "amv.txt"), "<html>Sign in to this network</html>"))
        App.OnUi(Sub() f.Button9.PerformClick())
        Assert.Equal("Could not connect to the update server.", Answer())
        Assert.True(App.Until(Function() Idle()))
        StopServer()
        App.OnUi(Sub() f.Button9.PerformClick())
        Assert.Equal("Could not check for updates. Please check your internet connection.", Answer())
        Assert.StartsWith("An error occurred.", Answer())
        Assert.True(App.Until(Function() Idle()))
        For i = 0 To 5
            Assert.Equal(before(i), IO.File.ReadAllBytes(Path.Combine(App.SP, dbs(i))))
            Assert.Equal(numbersBefore(i), CStr(settings(stored(i))))
        Next
    End Sub
End Class
