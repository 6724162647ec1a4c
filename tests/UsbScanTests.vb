''' <summary>
''' The scans of a new drive: the USB alert's Scan Now in the main window, and the USB scan window's
''' own quick and full scans with its threat actions. A folder stands in for the drive.
''' </summary>
<Collection("TalraRa")>
Public Class UsbScanTests

    <Fact>
    Public Sub UsbAlertScanNowScansTheDriveInTheMainWindow()
        Dim f = ScanTests.Ready()
        Dim drive = ScanTests.Folder("setup.exe", "TalraRa dailylist sample 5", "docs/readme.txt", "read me")
        App.OnUi(Sub()
                     Dim alert = TalraRa.My.MyProject.Forms.usbalert
                     alert.Label1.Text = drive
                     alert.Show()
                     alert.Button2.PerformClick()
                     Assert.False(alert.Visible)
                 End Sub)
        Assert.True(App.Until(Function() App.OnUi(Function() Not f.isscanning), 60))
        Assert.Equal("Malware", ScanTests.Rows(f, f.ListView1)(Path.Combine(drive, "setup.exe")))
        App.OnUi(Sub()
                     Assert.Equal("2", f.files.Text)
                     Assert.Equal(0, f.scannertab.Parent.Controls.GetChildIndex(f.scannertab))
                 End Sub)
    End Sub

    ' Opens the USB scan window for the drive, as the USB guard does, and waits until its scan has gone
    ' through the given number of files and listed the given number of threats, all checked.
    Private Shared Function Scan(drive As String, files As Integer, threats As Integer) As TalraRa.usbscan
        Dim w = App.OnUi(Function()
                             Dim u = TalraRa.My.MyProject.Forms.usbscan
                             u.Label1.Text = drive
                             u.Show()
                             Return u
                         End Function)
        Assert.True(App.Until(Function() App.OnUi(Function() w.files.Text = CStr(files) AndAlso w.ListView1.Items.Count = threats AndAlso w.ListView1.CheckedItems.Count = threats)), "the USB scan did not end")
        Return w
    End Function

    ' The end of a USB scan shows the scan-complete toast: closed here.
    Private Shared Sub CloseToasts()
        App.Until(Function() App.OnUi(Function() Application.OpenForms.OfType(Of TalraRa.scancomplete).Any), 5)
        App.OnUi(Sub()
                     For Each t In Application.OpenForms.OfType(Of TalraRa.scancomplete).ToArray
                         t.Close()
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub UsbScanWindowScansQuarantinesRemovesAndAllows()
        Dim f = ScanTests.Ready()
        Dim drive = ScanTests.Folder("a.exe", "TalraRa dailylist sample 6", "b.exe", "TalraRa dailylist sample 7",
                                     "sub/c.exe", "TalraRa dailylist sample 8", "clean.txt", "clean")
        Dim a = Path.Combine(drive, "a.exe"), b = Path.Combine(drive, "b.exe"), c = Path.Combine(drive, "sub", "c.exe")
        ' The quick scan looks at the drive's top folder only.
        App.OnUi(Sub() f.ComboBox6.SelectedItem = "Quick scan")
        Dim w = Scan(drive, 3, 2)
        App.OnUi(Sub() f.ComboBox6.SelectedItem = "Full scan")
        Assert.Equal({a, b}, ScanTests.Rows(w, w.ListView1).Keys.OrderBy(Function(x) x).ToArray)
        CloseToasts()
        App.OnUi(Sub() w.Button9.PerformClick())
        Assert.False(App.OnUi(Function() w.Visible))
        ' The full scan goes through its folders.
        w = Scan(drive, 4, 3)
        CloseToasts()
        Dim r = ScanTests.Rows(w, w.ListView1)
        Assert.Equal({a, b, c}, r.Keys.OrderBy(Function(x) x).ToArray)
        Assert.All(r.Values, Sub(v) Assert.Equal("Malware", v))
        Assert.True(App.Until(Function() App.OnUi(Function() w.threats.Text = "3")))
        App.OnUi(Sub()
                     For Each i As ListViewItem In w.ListView1.Items
                         i.Checked = (i.Text = a)
                     Next
                 End Sub)
        ToolboxTests.Later(Sub() w.Button2.PerformClick())
        ScanTests.Answer("OK")
        ToolboxTests.Finish()
        Assert.False(File.Exists(a))
        Assert.Equal("TalraRa dailylist sample 6", File.ReadAllText(Path.Combine(App.SP, "quarantine", "a.exe.infected")))
        App.OnUi(Sub() w.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = b).Checked = True)
        ToolboxTests.Later(Sub() w.Button1.PerformClick())
        ScanTests.Answer("OK")
        ToolboxTests.Finish()
        Assert.False(File.Exists(b))
        Assert.Equal({c}, ScanTests.Rows(w, w.ListView1).Keys.ToArray)
        ' Allow all leaves the rest on the drive and closes the window.
        App.OnUi(Sub() w.Button9.PerformClick())
        Assert.False(App.OnUi(Function() w.Visible))
        Assert.True(File.Exists(c))
    End Sub
    ' Opens the USB scan window for the drive and acts on it as soon as its scan thread runs (Button10 on).
    Private Shared Function Begin(drive As String, act As Action(Of TalraRa.usbscan)) As TalraRa.usbscan
        Return App.OnUi(Function()
                            Dim u = TalraRa.My.MyProject.Forms.usbscan
                            u.Label1.Text = drive
                            AddHandler u.Button10.EnabledChanged, Sub() If u.Button10.Enabled Then act(u)
                            u.Show()
                            Return u
                        End Function)
    End Function

    <Fact>
    Public Sub UsbScanWindowPausesResumesAndCancels()
        ScanTests.Ready()
        Dim files As New List(Of Object)
        For i = 1 To 1000
            files.Add("f" & i & ".bin")
            files.Add(New Byte(100 * 1024) {})
        Next
        Dim drive = ScanTests.Folder(files.ToArray)
        Dim scanned = Function(u As TalraRa.usbscan) CInt(GetType(TalraRa.usbscan).GetField("scanned", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(u))
        Try
            Dim w = Begin(drive, Sub(u) u.Button10.PerformClick())
            Assert.True(App.Until(Function() App.OnUi(Function() w.Button10.Text = "Resume Scan")), "the scan did not pause")
            Dim paused = scanned(w)
            Threading.Thread.Sleep(1500)
            Assert.Equal(paused, scanned(w))
            Assert.True(paused < 1000)
            App.OnUi(Sub() w.Button10.PerformClick())
            Assert.Equal("Pause Scan", App.OnUi(Function() w.Button10.Text))
            Assert.True(App.Until(Function() App.OnUi(Function() w.files.Text = "1000" AndAlso Not w.Button10.Enabled)), "the scan did not go on to its end")
            CloseToasts()
            App.OnUi(Sub() w.Button9.PerformClick())
            ' Cancel ends the scan thread where it stands.
            ' The scan is cancelled once it has gone on after Resume: Mono's runtime was seen to abort
            ' when the thread was aborted at once after it was resumed.
            w = Begin(drive, Sub(u) u.Button10.PerformClick())
            Assert.True(App.Until(Function() App.OnUi(Function() w.Button10.Text = "Resume Scan")), "the scan did not pause")
            paused = scanned(w)
            App.OnUi(Sub() w.Button10.PerformClick())
            Assert.True(App.Until(Function() scanned(w) > paused), "the scan did not go on")
            App.OnUi(Sub() w.Button8.PerformClick())
            Dim cancelled = scanned(w)
            Threading.Thread.Sleep(1500)
            Assert.Equal(cancelled, scanned(w))
            Assert.True(cancelled < 1000)
            Assert.False(App.OnUi(Function() w.Button10.Enabled))
            App.OnUi(Sub() w.Button9.PerformClick())
        Finally
            Directory.Delete(drive, True)
        End Try
    End Sub
End Class
