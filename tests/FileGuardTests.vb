Imports System.Text

''' <summary>
''' The file guard (FileSystemWatcher1 on the system drive, rtpthread, the alerts) and the first-run
''' scan that starts it.
''' </summary>
<Collection("TalraRa")>
Public Class FileGuardTests
    Implements IDisposable
    Private Shared ReadOnly Drive As String = Environ("SystemDrive")
    ''' <summary>Files are made here, beside the drive, and moved onto it whole.</summary>
    Private Shared ReadOnly Staging As String = Path.Combine(Path.GetDirectoryName(Drive.TrimEnd("/"c)), "fileguard-staging")

    ''' <summary>The program after its first-run scan, with the file guard running and free.</summary>
    Private Shared Function Guard() As TalraRa.Form1
        Dim f = App.Main()
        Assert.True(App.Until(Function() Not f.rtpalert, 60), "an earlier alert still holds the guard")
        Return f
    End Function

    Private Shared Function Place(content As Byte(), Optional name As String = Nothing, Optional folder As String = Nothing) As String
        Directory.CreateDirectory(Staging)
        If name Is Nothing Then name = "fg" & Guid.NewGuid.ToString("N").Substring(0, 8) & ".exe"
        Dim made = Path.Combine(Staging, name)
        File.WriteAllBytes(made, content)
        Dim target = Path.Combine(If(folder, Drive), name)
        File.Move(made, target)
        Return target
    End Function

    Private Shared Function Sample(list As String, n As Integer) As Byte()
        Return Encoding.ASCII.GetBytes("TalraRa " & list & " sample " & n)
    End Function

    ''' <summary>An MZ file holding heurlist.db's Heuristics.Injector pattern.</summary>
    Private Shared Function Injector(Optional size As Integer = 4096) As Byte()
        Dim b(size - 1) As Byte
        Encoding.ASCII.GetBytes("MZ").CopyTo(b, 0)
        Encoding.ASCII.GetBytes("CreateRemoteThread" & Chr(0) & "WriteProcessMemory").CopyTo(b, 200)
        Return b
    End Function

    ''' <summary>The open windows of type T (a closed one may stay listed a moment under Mono).</summary>
    Private Shared Function Open(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T)().Where(Function(a) Not a.IsDisposed).ToList()
    End Function

    ''' <summary>Waits for the open alert of type T that shows the file (its hidden Label1).</summary>
    Private Shared Function Alert(Of T As Form)(file As String) As T
        Dim found As T = Nothing
        App.Until(Function()
                      found = App.OnUi(Function() Open(Of T)().FirstOrDefault(Function(a) a.Controls.Find("Label1", True)(0).Text = file))
                      Return found IsNot Nothing
                  End Function, 60)
        Assert.True(found IsNot Nothing, GetType(T).Name & " did not show " & file)
        Return found
    End Function

    Private Shared Sub Click(alert As Form, button As String)
        App.OnUi(Sub() CType(alert.Controls.Find(button, True)(0), Button).PerformClick())
    End Sub

    Private Shared Sub SetAction(f As TalraRa.Form1, text As String)
        App.OnUi(Sub() f.ComboBox4.SelectedItem = text)
        Assert.Equal(text, TalraRa.My.MySettings.Default.fgaction)
    End Sub

    ''' <summary>Any alert a failed test left open is closed through its own close button.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        App.OnUi(Sub()
                     For Each a In Open(Of TalraRa.autoalert)().Cast(Of Form).Concat(Open(Of TalraRa.askalert)()).Concat(Open(Of TalraRa.heuralert)())
                         CType(a.Controls.Find("Button1", True)(0), Button).PerformClick()
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub FirstRunScanActsOnListedProgramsWhitelistsTheRestAndStartsTheGuard()
        Dim f = Guard()
        Assert.False(File.Exists(Path.Combine(App.SP, "initialscan.exe")))
        Assert.False(TalraRa.My.MySettings.Default.first)
        ' The running program whose file is listed was cleaned (the default action) ...
        Dim listed = App.FirstRunSample
        Assert.False(File.Exists(listed))
        Assert.True(File.Exists(ScanTests.QuarantineRecord(listed)(1)))
        ' ... and the clean ones were put on the local whitelist, in memory and in its file.
        Dim clean = Process.GetCurrentProcess().MainModule.FileName
        Dim kept = File.ReadAllLines(Path.Combine(App.SP, "localwhitelist.db"))
        Assert.Contains(clean, kept)
        Assert.DoesNotContain(listed, kept)
        Assert.Contains(clean, f.localwhitelist)
    End Sub

    <Fact>
    Public Sub CleanQuarantinesAtOnceShowsAutoalertAndTheHistoryListsIt()
        Dim f = Guard()
        Dim file1 = Place(Sample("viruslist", 3))
        Dim al = Alert(Of TalraRa.autoalert)(file1)
        Assert.True(f.rtpalert)
        Assert.False(File.Exists(file1))
        Assert.True(File.Exists(ScanTests.QuarantineRecord(file1)(1)))
        Click(al, "Button1")
        Assert.True(App.Until(Function() Not f.rtpalert, 10))
        ' The History tile opens the quarantine window, which lists the file.
        App.OnUi(Sub() ToolboxTests.Click(f.Label30))
        Dim history = App.OnUi(Function() Open(Of TalraRa.quarantine)().First())
        Try
            Assert.True(App.OnUi(Function() history.ListView1.Items.Cast(Of ListViewItem)().Any(Function(i) i.SubItems(2).Text = file1)))
        Finally
            App.OnUi(Sub() history.Close())
        End Try
    End Sub

    <Fact>
    Public Sub AskTheUserShowsAskalertWhoseButtonsAct()
        Dim f = Guard()
        SetAction(f, "Ask the User")
        Try
            Dim file1 = Place(Sample("dailylist", 4))
            Dim al = Alert(Of TalraRa.askalert)(file1)
            Assert.True(File.Exists(file1))
            Click(al, "Button2")
            Assert.True(App.Until(Function() Not f.rtpalert, 10))
            Assert.False(File.Exists(file1))
            Assert.Contains(file1 & "|", ScanTests.QuarantineData())

            Dim file2 = Place(Sample("viruslist", 5))
            al = Alert(Of TalraRa.askalert)(file2)
            Click(al, "Button4")
            Assert.True(App.Until(Function() Not f.rtpalert, 10))
            Assert.False(File.Exists(file2))
            Assert.DoesNotContain(file2 & "|", ScanTests.QuarantineData())
        Finally
            SetAction(f, "Clean")
        End Try
    End Sub

    <Fact>
    Public Sub HeuristicAndSignerMatchesShowHeuralertWithTheThreatName()
        Dim f = Guard()
        Dim file1 = Place(Injector())
        Dim al = Alert(Of TalraRa.heuralert)(file1)
        Assert.Equal("Heuristics.Injector", App.OnUi(Function() al.TextBox2.Text))
        Click(al, "Button2")
        Assert.True(App.Until(Function() Not f.rtpalert, 10))
        Assert.False(File.Exists(file1))
        Assert.Contains(file1 & "|", ScanTests.QuarantineData())
        ' A program signed by a publisher in malvendor.db is named after its entry.
        Dim signed = Place(ScanTests.Signed("CN=Mega Toolbar Ltd"))
        al = Alert(Of TalraRa.heuralert)(signed)
        Assert.Equal("Adware.MegaToolbar", App.OnUi(Function() al.TextBox2.Text))
        Click(al, "Button1")
        Assert.True(App.Until(Function() Not f.rtpalert, 10))
        Assert.True(File.Exists(signed))
        File.Delete(signed)
    End Sub

    <Fact>
    Public Sub RemoveAndQuarantineActAtOnceAndGameModeShowsNoAlert()
        Dim f = Guard()
        Try
            SetAction(f, "Remove")
            Dim removed = Place(Sample("viruslist", 13))
            Click(Alert(Of TalraRa.autoalert)(removed), "Button1")
            Assert.True(App.Until(Function() Not f.rtpalert, 10))
            Assert.False(File.Exists(removed))
            Assert.DoesNotContain(removed & "|", ScanTests.QuarantineData())
            ' In game mode the action is taken without an alert.
            SetAction(f, "Quarantine")
            App.OnUi(Sub() f.CheckBox3.Checked = True)
            Dim quiet = Place(Sample("viruslist", 14))
            Assert.True(App.Until(Function() Not File.Exists(quiet)), "the guard did not act")
            Assert.True(File.Exists(ScanTests.QuarantineRecord(quiet)(1)))
            Threading.Thread.Sleep(1000)
            Assert.False(f.rtpalert)
            Assert.True(App.OnUi(Function() Open(Of TalraRa.autoalert)().Count = 0))
        Finally
            App.OnUi(Sub() f.CheckBox3.Checked = False)
            SetAction(f, "Clean")
        End Try
    End Sub

    <Fact>
    Public Sub ExeOnlyAndSizeLimitLeaveFilesUnscanned()
        Dim f = Guard()
        App.OnUi(Sub()
                     f.CheckBox15.Checked = True
                     f.ComboBox5.SelectedItem = "5MB"
                 End Sub)
        Dim text1 As String = Nothing, big As String = Nothing, small As String = Nothing
        Try
            text1 = Place(Sample("viruslist", 6))
            big = Place(Injector(6 * 1024 * 1024))
            small = Place(Injector())
            Click(Alert(Of TalraRa.heuralert)(small), "Button1")
            Assert.True(App.Until(Function() Not f.rtpalert, 10))
            Assert.True(File.Exists(text1))
            Assert.True(File.Exists(big))
            Assert.True(File.Exists(small))
        Finally
            App.OnUi(Sub()
                         f.CheckBox15.Checked = False
                         f.ComboBox5.SelectedItem = "10MB"
                     End Sub)
            For Each p In {text1, big, small}
                If p IsNot Nothing Then File.Delete(p)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub GuardSwitchStopsAndRestartsTheGuard()
        Dim f = Guard()
        Dim off As String = Nothing
        App.OnUi(Sub() f.Button8.PerformClick())
        Try
            Assert.Equal(App.OnUi(Function() f.Disabled), App.OnUi(Function() f.Button8.Text))
            Assert.False(App.OnUi(Function() f.FileSystemWatcher1.EnableRaisingEvents))
            off = Place(Sample("viruslist", 7))
        Finally
            App.OnUi(Sub() f.Button8.PerformClick())
        End Try
        Assert.Equal(App.OnUi(Function() f.enable), App.OnUi(Function() f.Button8.Text))
        Dim onAgain = Place(Sample("viruslist", 8))
        Click(Alert(Of TalraRa.autoalert)(onAgain), "Button1")
        Assert.True(App.Until(Function() Not f.rtpalert, 10))
        Assert.False(File.Exists(onAgain))
        ' The file made while the guard was off was left alone; a change to it now is scanned.
        Assert.True(File.Exists(off))
        File.WriteAllBytes(off, Sample("viruslist", 7))
        Click(Alert(Of TalraRa.autoalert)(off), "Button1")
        Assert.False(File.Exists(off))
    End Sub

    <Fact>
    Public Sub AllowedAndQuarantineFilesAreLeftAlone()
        Dim f = Guard()
        SetAction(f, "Ask the User")
        Dim allowed As String = Nothing, infected As String = Nothing, inFolder As String = Nothing
        Try
            allowed = Place(Sample("viruslist", 9))
            Click(Alert(Of TalraRa.askalert)(allowed), "Button3")
            Assert.True(App.Until(Function() Not f.rtpalert, 10))
            Assert.Contains(allowed, File.ReadAllLines(Path.Combine(App.SP, "localwhitelist.db")))
            ' The allowed file written again, and a quarantine copy, come and go unalerted.
            File.Delete(allowed)
            Place(Sample("viruslist", 9), Path.GetFileName(allowed))
            infected = Place(Sample("viruslist", 10), "fg" & Guid.NewGuid.ToString("N").Substring(0, 8) & ".infected")
            ' A folder on the local whitelist (as the History window adds one) covers what is in it.
            Dim folder = Directory.CreateDirectory(Path.Combine(Drive, "fg" & Guid.NewGuid.ToString("N").Substring(0, 8))).FullName
            App.OnUi(Sub() f.localwhitelist.Add(folder))
            inFolder = Place(Sample("viruslist", 12), folder:=folder)
            Dim after = Place(Sample("viruslist", 11))
            Click(Alert(Of TalraRa.askalert)(after), "Button1")
            Assert.True(App.Until(Function() Not f.rtpalert, 10))
            Assert.True(File.Exists(allowed))
            Assert.True(File.Exists(infected))
            Assert.True(File.Exists(inFolder))
            Assert.True(App.OnUi(Function() Open(Of TalraRa.askalert)().Count = 0))
            File.Delete(after)
        Finally
            SetAction(f, "Clean")
            For Each p In {allowed, infected}
                If p IsNot Nothing Then File.Delete(p)
            Next
            If inFolder IsNot Nothing Then Directory.Delete(Path.GetDirectoryName(inFolder), True)
        End Try
    End Sub
End Class
