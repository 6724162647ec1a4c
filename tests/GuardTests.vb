Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The behaviour guard (startup entries, hidden and unknown programs, new drivers), the USB alert,
''' and the Protection page with the overall status, as the running program does them.
''' </summary>
<Collection("TalraRa")>
Public Class GuardTests
    Const RunKey = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
    Const RunOnceKey = "SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce"

    Private Shared Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    ''' <summary>A Form1 member no control shows (the guard's own lists and counters).</summary>
    Private Shared Function Field(name As String) As Object
        Return GetType(TalraRa.Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(App.Main())
    End Function

    Private Shared Function Judged(path As String) As Boolean
        Return App.OnUi(Function() CType(Field("behdb"), List(Of String)).Contains(path))
    End Function

    ''' <summary>The open, visible alert of a kind whose Label1 holds the path.</summary>
    Private Shared Function Alert(Of T As Form)(path As String) As T
        Return App.OnUi(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault(
            Function(a) a.Visible AndAlso CType(a.Controls.Find("Label1", True)(0), Label).Text = path))
    End Function

    ''' <summary>The startup alert for an entry's program and value name, once the guard has filled it in.</summary>
    Private Shared Function StartupAlert(program As String, entry As String) As TalraRa.startupalert
        Dim a As TalraRa.startupalert = Nothing
        Assert.True(App.Until(Function()
                                  a = Alert(Of TalraRa.startupalert)(program)
                                  Return a IsNot Nothing AndAlso App.OnUi(Function() a.Label7.Text) = entry
                              End Function))
        Return a
    End Function

    Private Shared Function Quarantined(path As String, reason As String) As Boolean
        Dim data = System.IO.Path.Combine(App.SP, "quarantine", "quarantinedata.txt")
        Return File.Exists(data) AndAlso File.ReadAllLines(data).Any(Function(l) l.StartsWith(path & "|") AndAlso l.EndsWith("|" & reason))
    End Function

    ''' <summary>A program of this machine under a new name, with content of its own (a new hash).</summary>
    Private Shared Function NewProgram(path As String) As Process
        Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
        File.Copy("/usr/bin/sleep", path)
        Using s As New FileStream(path, FileMode.Append)
            Dim tail = Text.Encoding.ASCII.GetBytes(Guid.NewGuid().ToString())
            s.Write(tail, 0, tail.Length)
        End Using
        Process.Start("chmod", "+x " & path).WaitForExit()
        Return Process.Start(path, "60")
    End Function

    ''' <summary>A file that starts as a Windows program does (MZ), with content of its own.</summary>
    Private Shared Function WindowsProgram(path As String) As String
        Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
        File.WriteAllText(path, "MZ TalraRa guard test " & Guid.NewGuid().ToString())
        Return path
    End Function

    ''' <summary>
    ''' Clicks an alert's button while the alert holds the behaviour guard; whether the click
    ''' closed the alert and freed the guard.
    ''' </summary>
    Private Shared Function Frees(button As Button) As Boolean
        Return App.OnUi(Function()
                            Dim alert = button.FindForm()
                            App.Main().startupalertb = True
                            button.PerformClick()
                            Return Not App.Main().startupalertb AndAlso Not alert.Visible
                        End Function)
    End Function

    ''' <summary>
    ''' Waits until the guard has seen the startup keys as they are: it notices a key only when its
    ''' number of entries differs from the last it saw.
    ''' </summary>
    Private Shared Sub StartupKeysSeen()
        Dim keys = {Function() Registry.LocalMachine.OpenSubKey(RunKey), Function() Registry.CurrentUser.OpenSubKey(RunKey),
            Function() Registry.LocalMachine.OpenSubKey(RunOnceKey), Function() Registry.CurrentUser.OpenSubKey(RunOnceKey)}
        Dim counts = {"rcount", "r2count", "r3count", "r4count"}
        Assert.True(App.Until(Function() Enumerable.Range(0, 4).All(Function(i) CStr(Field(counts(i))) = CStr(keys(i)().ValueCount)), 10))
    End Sub

    ''' <summary>Takes an entry the test allowed off the local whitelist again.</summary>
    Private Shared Sub Disallow(entry As String)
        Dim db = System.IO.Path.Combine(App.SP, "localwhitelist.db")
        App.OnUi(Sub()
                     App.Main().localwhitelist.Remove(entry)
                     If File.Exists(db) Then File.WriteAllLines(db, File.ReadAllLines(db).Where(Function(l) l <> entry))
                 End Sub)
    End Sub

    <Fact>
    Public Sub NewStartupEntriesRaiseTheStartupAlertWhichRemovesAndQuarantinesOrAllows()
        Dim f = App.Main()
        ' The guard takes each value's data as the program, the name being a label (relative to
        ' the working folder here: it cuts a path at its first "/", where Windows switches start).
        Dim first = Unique("guardstart-") & ".exe", second = Unique("guardonce-") & ".exe"
        Dim firstname = Unique("Start "), secondname = Unique("Once ")
        ' An entry that was there at the start is known already.
        Assert.True(Judged("known-startup.exe"))
        File.WriteAllText(first, "TalraRa startup entry " & first)
        File.WriteAllText(second, "TalraRa startup entry " & second)
        Try
            App.OnUi(Sub() f.CheckBox21.Checked = True)
            StartupKeysSeen()
            Registry.CurrentUser.OpenSubKey(RunKey, True).SetValue(firstname, """" & first & """")
            Dim a = StartupAlert(first, firstname)
            ' The alert slides into view and stops there.
            Assert.True(App.Until(Function() Not App.OnUi(Function() a.Timer1.Enabled), 10))
            Assert.Equal("2", App.OnUi(Function() a.Label2.Text))
            ' Move to quarantine: the entry and the file go, a copy waits in the quarantine.
            Assert.True(Frees(a.Button2))
            Assert.Null(Registry.CurrentUser.OpenSubKey(RunKey).GetValue(firstname))
            Assert.False(File.Exists(first))
            Assert.True(Quarantined(first, "Behav:StartupAdd"))

            ' A machine-wide RunOnce entry, allowed: it stays, and the program joins the local whitelist.
            Registry.LocalMachine.OpenSubKey(RunOnceKey, True).SetValue(secondname, second)
            a = StartupAlert(second, secondname)
            Assert.Equal("3", App.OnUi(Function() a.Label2.Text))
            Assert.True(Frees(a.Button3))
            Assert.Contains(second, f.localwhitelist)
            Assert.True(File.Exists(second))
            Assert.NotNull(Registry.LocalMachine.OpenSubKey(RunOnceKey).GetValue(secondname))
        Finally
            Registry.CurrentUser.OpenSubKey(RunKey, True).DeleteValue(firstname, False)
            Dim machine = Registry.LocalMachine.OpenSubKey(RunOnceKey, True)
            machine.DeleteValue(secondname, False)
            machine.Flush()
            File.Delete(first)
            File.Delete(second)
            Disallow(second)
        End Try
    End Sub

    <Fact>
    Public Sub AStartupEntryOfAnAllowedProgramRaisesNoAlert()
        Dim f = App.Main()
        Dim allowed = Unique("guardallowed-") & ".exe", other = Unique("guardother-") & ".exe"
        File.WriteAllText(allowed, "TalraRa startup entry " & allowed)
        File.WriteAllText(other, "TalraRa startup entry " & other)
        App.OnUi(Sub() f.localwhitelist.Add(allowed))
        Try
            StartupKeysSeen()
            ' Both in one pass: the per-user Run key is read before the per-user RunOnce key.
            Registry.CurrentUser.OpenSubKey(RunKey, True).SetValue("Allowed", allowed)
            Registry.CurrentUser.OpenSubKey(RunOnceKey, True).SetValue("Other", other)
            Dim a = StartupAlert(other, "Other")
            Assert.Null(Alert(Of TalraRa.startupalert)(allowed))
            Assert.True(Frees(a.Button1))
        Finally
            Registry.CurrentUser.OpenSubKey(RunKey, True).DeleteValue("Allowed", False)
            Registry.CurrentUser.OpenSubKey(RunOnceKey, True).DeleteValue("Other", False)
            Disallow(allowed)
            File.Delete(allowed)
            File.Delete(other)
        End Try
    End Sub

    <Fact>
    Public Sub AHiddenProgramRaisesTheHiddenProgramAlertWhichQuarantinesIt()
        Dim f = App.Main()
        Dim dir = System.IO.Path.Combine(App.SP, Unique("guardhidden"))
        ' A dot-file carries the Hidden attribute here. This machine's programs are no Windows
        ' programs (no MZ), so the alert closes at once and frees the guard.
        Dim hidden = System.IO.Path.Combine(dir, ".hidden-program")
        App.OnUi(Sub() f.CheckBox19.Checked = True)
        Dim p = NewProgram(hidden)
        Try
            Assert.True(App.Until(Function() Judged(hidden)))
            Assert.Null(Alert(Of TalraRa.hidalert)(hidden))
            ' Hidden programs that end at once, before the guard reads their path, leave it free too.
            For i = 1 To 30
                Process.Start(hidden, "0.0" & (i Mod 9 + 1))
                Threading.Thread.Sleep(100)
            Next
            Assert.True(App.Until(Function() Not f.startupalertb, 1))
            ' The same alert for a hidden Windows program: Move to quarantine.
            Dim exe = WindowsProgram(System.IO.Path.Combine(dir, ".hidden.exe"))
            f.showhidalert(exe)
            Assert.True(Frees(Alert(Of TalraRa.hidalert)(exe).Button2))
            Assert.False(File.Exists(exe))
            Assert.True(Quarantined(exe, "Behav:HideProcess"))
        Finally
            p.Kill()
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub ANewUnknownProgramIsEndedAndRaisesTheSuspiciousProgramAlert()
        Dim f = App.Main()
        Dim dir = System.IO.Path.Combine(App.SP, Unique("guardnew"))
        Dim program = System.IO.Path.Combine(dir, "new-program")
        App.OnUi(Sub() f.CheckBox18.Checked = True)
        Dim p As Process = Nothing
        Try
            Assert.True(App.OnUi(Function() TalraRa.My.MySettings.Default.bgunkown))
            p = NewProgram(program)
            ' New (made today), unsigned and of no listed company: ended at once.
            Assert.True(App.Until(Function() p.HasExited AndAlso Judged(program)))
            Assert.True(App.Until(Function() Not f.startupalertb, 10))
            ' The alert itself, for a Windows program: Allow puts it on the local whitelist.
            Dim exe = WindowsProgram(System.IO.Path.Combine(dir, "new.exe"))
            Dim a = App.OnUi(Function()
                                 Dim s As New TalraRa.suspalert
                                 s.Label1.Text = exe
                                 s.Show()
                                 Return s
                             End Function)
            Assert.True(App.OnUi(Function() a.Visible))
            Assert.True(Frees(a.Button3))
            Assert.Contains(exe, f.localwhitelist)
            Assert.Contains(exe, File.ReadAllLines(System.IO.Path.Combine(App.SP, "localwhitelist.db")))
        Finally
            App.OnUi(Sub() f.CheckBox18.Checked = False)
            If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
            Disallow(System.IO.Path.Combine(dir, "new.exe"))
            Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>
    ''' A file that arrives whole, as an installer's copy does once it is done (the guard checks
    ''' it as soon as it is created).
    ''' </summary>
    Private Shared Sub Arrive(path As String, content As String)
        Dim made = System.IO.Path.Combine(App.SP, System.IO.Path.GetFileName(path))
        File.WriteAllText(made, content)
        File.Move(made, path)
    End Sub

    <Fact>
    Public Sub ANewUnsignedDriverRaisesTheDriverAlertAndGameModeSilencesIt()
        Dim f = App.Main()
        Dim drivers = System.IO.Path.Combine(Environment.GetEnvironmentVariable("SystemDrive"), "Windows", "system32", "drivers")
        Dim driver = System.IO.Path.Combine(drivers, Unique("guarddriver-") & ".sys")
        Dim quiet = System.IO.Path.Combine(drivers, Unique("guardquiet-") & ".sys")
        App.OnUi(Sub() f.CheckBox20.Checked = True)
        Try
            Assert.True(App.OnUi(Function() f.FileSystemWatcher2.EnableRaisingEvents))
            Arrive(driver, "TalraRa driver " & driver)
            Assert.True(App.Until(Function() Alert(Of TalraRa.driveralert)(driver) IsNot Nothing))
            Dim a = Alert(Of TalraRa.driveralert)(driver)
            ' The alert slides into view and stops there.
            Assert.True(App.Until(Function() Not App.OnUi(Function() a.Timer1.Enabled), 10))
            App.OnUi(Sub() a.Button2.PerformClick())
            Assert.False(App.OnUi(Function() a.Visible))
            Assert.False(File.Exists(driver))
            Assert.True(Quarantined(driver, "Behav:DriverInstall"))

            App.OnUi(Sub() f.CheckBox3.Checked = True)
            Arrive(quiet, "TalraRa driver " & quiet)
            Assert.True(App.Until(Function() Judged(quiet)))
            Assert.Null(Alert(Of TalraRa.driveralert)(quiet))
        Finally
            App.OnUi(Sub()
                         f.CheckBox3.Checked = False
                         f.CheckBox20.Checked = False
                     End Sub)
            File.Delete(driver)
            File.Delete(quiet)
        End Try
    End Sub

    <Fact>
    Public Sub TheUsbAlertRemovesTheDrivesAutorunWhenSetAndCloses()
        Dim f = App.Main()
        ' A folder stands in for the new drive; the USB guard's timer shows the alert so.
        Dim drive = System.IO.Path.Combine(App.SP, Unique("guardusb"))
        Directory.CreateDirectory(drive)
        File.WriteAllText(System.IO.Path.Combine(drive, "autorun.inf"), "[autorun]")
        File.WriteAllText(System.IO.Path.Combine(drive, "notes.txt"), "notes")
        Try
            For Each autorun In {True, False}
                App.OnUi(Sub() f.CheckBox17.Checked = autorun)
                Dim a = App.OnUi(Function()
                                     Dim u = TalraRa.My.MyProject.Forms.usbalert
                                     u.Label1.Text = drive
                                     u.Show()
                                     Return u
                                 End Function)
                Assert.Equal(Not autorun, File.Exists(System.IO.Path.Combine(drive, "autorun.inf")))
                Assert.True(File.Exists(System.IO.Path.Combine(drive, "notes.txt")))
                ' It slides up, and stops where it sounds the alert.
                Assert.True(App.Until(Function() App.OnUi(Function() Not a.Timer1.Enabled AndAlso a.Bottom <= Screen.PrimaryScreen.WorkingArea.Bottom)))
                App.OnUi(Sub() a.Button3.PerformClick())
                Assert.False(App.OnUi(Function() a.Visible))
                File.WriteAllText(System.IO.Path.Combine(drive, "autorun.inf"), "[autorun]")
            Next
        Finally
            App.OnUi(Sub() f.CheckBox17.Checked = True)
            Directory.Delete(drive, True)
        End Try
    End Sub

    <Fact>
    Public Sub EachGuardSwitchesOffAndOnWithTheOverallStatusAndKeepsItsSettingForTheNextStart()
        Dim f = App.Main()
        Dim s = TalraRa.My.MySettings.Default
        Dim green = Color.FromArgb(28, 147, 64), orange = Color.FromArgb(230, 130, 0), red = Color.FromArgb(226, 63, 63)
        Dim guards = {f.Button7, f.Button3, f.Button8, f.Button22}
        Dim enable = App.OnUi(Function() f.Button7.Text), secure = App.OnUi(Function() f.Label10.Text)
        Dim disabled As String = Nothing
        ' The status line, its colours and the one status icon of the title bar.
        Dim status = Sub(colour As Color, picture As PictureBox)
                         Assert.Equal(colour.ToArgb(), f.Label10.ForeColor.ToArgb())
                         Assert.Equal(colour.ToArgb(), f.Panel32.BackColor.ToArgb())
                         Assert.Equal(colour.ToArgb(), f.PictureBox9.BackColor.ToArgb())
                         Assert.Equal(If(picture Is f.PictureBox1, enable, disabled), f.Label32.Text)
                         For Each pb In {f.PictureBox1, f.PictureBox18, f.PictureBox19}
                             Assert.Equal(pb Is picture, pb.Visible)
                         Next
                     End Sub
        ' What the next start reads (loadsettings): the settings as saved.
        Dim saved = Function()
                        s.Save()
                        Dim nextstart As New TalraRa.My.MySettings
                        Return {nextstart.behaviorg, nextstart.usbguard, nextstart.fileguard, nextstart.webguard}
                    End Function
        Try
            App.OnUi(Sub()
                         status(green, f.PictureBox1)
                         Dim tray = f.NotifyIcon1.Icon
                         f.Button7.PerformClick()
                         disabled = f.Button7.Text
                         Assert.NotEqual(enable, disabled)
                         Assert.NotSame(tray, f.NotifyIcon1.Icon)
                         status(orange, f.PictureBox19)
                         Dim partial1 = f.Label10.Text
                         f.Button3.PerformClick()
                         Assert.False(f.Timer2.Enabled)
                         status(orange, f.PictureBox19)
                         f.Button8.PerformClick()
                         status(red, f.PictureBox18)
                         Dim unsecure = f.Label10.Text
                         Assert.Equal(3, {secure, partial1, unsecure}.Distinct().Count())
                         ' The web guard stands apart from the overall status.
                         f.Button22.PerformClick()
                         Assert.False(f.Timer7.Enabled)
                         status(red, f.PictureBox18)

                         Assert.Equal({False, False, False, False}, saved())

                         For Each b In guards
                             b.PerformClick()
                         Next
                         Assert.All(guards, Sub(b) Assert.Equal(enable, b.Text))
                         Assert.True(f.Timer2.Enabled And f.Timer7.Enabled)
                         Assert.Equal(secure, f.Label10.Text)
                         status(green, f.PictureBox1)
                         Assert.Equal({True, True, True, True}, saved())
                     End Sub)
        Finally
            App.OnUi(Sub()
                         For Each b In guards
                             If b.Text <> enable Then b.PerformClick()
                         Next
                         s.Save()
                     End Sub)
        End Try
    End Sub
End Class
