Imports System.Reflection
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' The scans of the main window (quick, custom folder, Explorer menu, registry), the scanner page
''' and the threats page, run through the window's own buttons, menus and request files.
''' </summary>
<Collection("TalraRa")>
Public Class ScanTests

    ''' <summary>
    ''' Two API names joined by a zero byte, so Program(Injector) holds each as its own zero-ended
    ''' string. A file holding only this is listed as Heuristics.Injector at the default level, but
    ''' at Low it is not enough on its own.
    ''' </summary>
    Private Const Injector = "CreateRemoteThread" & ChrW(0) & "WriteProcessMemory"
    ''' <summary>
    ''' A program holding only these two names is expected to be listed as Heuristics.Keylogger.
    ''' </summary>
    Private Const Keylogger = "SetWindowsHookExA" & ChrW(0) & "GetAsyncKeyState"
    ''' <summary>
    ''' Together with Injector and Keylogger this makes three patterns in one program, which at Low
    ''' is listed as Susp.Autorun.
    ''' </summary>
    Private Const Autorun = "Software\Microsoft\Windows\CurrentVersion\Run"

    ''' <summary>The window once it can scan: databases loaded, no update check and no scan running.</summary>
    Friend Shared Function Ready() As TalraRa.Form1
        Dim f = App.Main()
        ' Polls on the UI thread, with 120 as App.Until's limit, until Button9 is enabled and no
        ' scan runs; on timeout the assertion fails with the message.
        Assert.True(App.Until(Function() App.OnUi(Function() f.Button9.Enabled AndAlso Not f.isscanning), 120), "TalraRa never became ready to scan")
        Return f
    End Function

    ''' <summary>A new folder of sample files, given as name, content (String or Byte()) pairs.</summary>
    Friend Shared Function Folder(ParamArray files As Object()) As String
        ' Eight hex digits of a new GUID give each call a folder of its own. With no arguments the
        ' folder is left empty, as Signed uses it.
        Dim dir = Path.Combine(Path.GetTempPath(), "talrara-scan-" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Directory.CreateDirectory(dir)
        ' The arguments are taken in pairs: the even index is a relative name and the odd index
        ' its content. An odd count makes files(i + 1) throw IndexOutOfRangeException.
        For i = 0 To files.Length - 1 Step 2
            Dim name = Path.Combine(dir, CStr(files(i)))
            ' Names such as "sub/a.txt" need their parent folder created first.
            Directory.CreateDirectory(Path.GetDirectoryName(name))
            ' Only a String is written as text; any other content goes to WriteAllBytes, so it has
            ' to be a Byte().
            If TypeOf files(i + 1) Is String Then File.WriteAllText(name, files(i + 1)) Else File.WriteAllBytes(name, files(i + 1))
        Next
        Return dir
    End Function

    ''' <summary>An "MZ" program holding the given strings, each ended by a zero byte.</summary>
    Private Shared Function Program(ParamArray parts As String()) As Byte()
        ' For example, Program("A", "B") gives the ASCII bytes M, Z, 0, A, 0, B, 0: the "MZ"
        ' start, then each part closed by a zero byte.
        Return Encoding.ASCII.GetBytes("MZ" & ChrW(0) & String.Join(ChrW(0), parts) & ChrW(0))
    End Function

    ''' <summary>
    ''' A program signed (Authenticode) by the given publisher: a copy of Unin.exe, signed with Mono's
    ''' makecert, cert2spc and signcode.
    ''' </summary>
    Friend Shared Function Signed(publisher As String) As Byte()
        Dim work = Folder()
        File.Copy(Path.Combine(App.SP, "Unin.exe"), Path.Combine(work, "signed.exe"))
        ' Each entry is a tool name and its arguments, run in order because each step reads the
        ' previous one's output. makecert writes key.pvk and key.cer for the publisher, cert2spc
        ' turns key.cer into key.spc, and signcode signs signed.exe in place with both.
        For Each tool In {({"makecert", "-n """ & publisher & """ -sv key.pvk key.cer"}), ({"cert2spc", "key.cer key.spc"}), ({"signcode", "-spc key.spc -v key.pvk signed.exe"})}
            Using p = Process.Start(New ProcessStartInfo(tool(0), tool(1)) With {.WorkingDirectory = work, .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
                ' Standard input is closed at once, so a tool that prompts reads end of input
                ' instead of waiting for an answer.
                p.StandardInput.Close()
                ' The output is drained before WaitForExit, so a tool that fills the pipe cannot
                ' block while the test waits for it to exit.
                p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Assert.Equal(0, p.ExitCode)
            End Using
        Next
        ' Assigning to the function name sets the result. The bytes are read before the work
        ' folder is deleted.
        Signed = File.ReadAllBytes(Path.Combine(work, "signed.exe"))
        Directory.Delete(work, True)
    End Function

    ''' <summary>The rows of a threats list: path, type.</summary>
    Friend Shared Function Rows(w As Control, list As ListView) As Dictionary(Of String, String)
        ' Runs on w's UI thread through Invoke, which returns Object, hence the CType. Each row's
        ' Text (the path) is the key and its second column (the type) is the value; two rows with
        ' the same path would make ToDictionary throw.
        Return CType(w.Invoke(Function() list.Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.Text, Function(i) i.SubItems(1).Text)), Dictionary(Of String, String))
    End Function

    ''' <summary>
    ''' Answers the modal window that is open or opens next (message box or dialog) with its button of
    ''' that text, until it has closed; returns the window's title.
    ''' </summary>
    Friend Shared Function Answer(button As String) As String
        Dim f = App.Main(), caption As String = Nothing
        ' Each poll clicks at most one matching button and then reports False, so polling goes on.
        ' It succeeds only on a later poll that finds no visible window with that button after a
        ' click was made. 20 is the limit.
        Assert.True(App.Until(Function() App.OnUi(Function()
                                                      ' Alerts of other threads come and go in OpenForms meanwhile.
                                                      Dim open As Form()
                                                      Try
                                                          ' Enumerating OpenForms while another thread opens
                                                          ' or closes a form throws InvalidOperationException;
                                                          ' that poll counts as not done and the next one
                                                          ' retries.
                                                          open = Application.OpenForms.Cast(Of Form).ToArray
                                                      Catch ex As InvalidOperationException
                                                          Return False
                                                      End Try
                                                      For Each w In open
                                                          ' The main window and hidden forms are passed over,
                                                          ' so the main window's own buttons with the same
                                                          ' text are never clicked.
                                                          If w Is f OrElse Not w.Visible Then Continue For
                                                          ' Mnemonic ampersands are removed, so a button shown
                                                          ' as "&Yes" matches "Yes".
                                                          Dim b = Buttons(w).FirstOrDefault(Function(x) x.Text.Replace("&", "") = button)
                                                          If b IsNot Nothing Then
                                                              ' The title is kept before the click; if several
                                                              ' windows are answered, the last one's title is
                                                              ' returned.
                                                              caption = w.Text
                                                              b.PerformClick()
                                                              Return False
                                                          End If
                                                      Next
                                                      ' Until something has been clicked this stays False,
                                                      ' even when no window is open yet.
                                                      Return caption IsNot Nothing
                                                  End Function), 20), "no window with a " & button & " button opened and closed")
        Return caption
    End Function

    Private Shared Function Buttons(c As Control) As IEnumerable(Of Button)
        ' Depth-first and lazy: a container's direct buttons come first, then those of each child
        ' control in turn.
        Return c.Controls.OfType(Of Button).Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) Buttons(x)))
    End Function

    ''' <summary>Custom scan: Button17, the folder chosen in its dialog; waits for the end of the scan.</summary>
    Private Shared Sub CustomScan(f As TalraRa.Form1, dir As String, Optional wait As Boolean = True)
        ' The dialog opens with this folder already chosen, so answering OK picks dir.
        App.OnUi(Sub() f.FolderBrowserDialog1.SelectedPath = dir)
        ' Later, Answer, Finish is the pattern used here around each click that opens a modal
        ' window.
        ToolboxTests.Later(Sub() f.Button17.PerformClick())
        Answer("OK")
        ToolboxTests.Finish()
        ' With wait False the caller can act while the scan runs, as the pause test does.
        If wait Then Assert.True(App.Until(Function() App.OnUi(Function() Not f.isscanning), 60), "the scan did not end")
    End Sub

    ''' <summary>Checks (ticks) or selects the rows of these paths, and no other row.</summary>
    Private Shared Sub Mark(f As TalraRa.Form1, select_ As Boolean, ParamArray paths As String())
        App.OnUi(Sub()
                     For Each i As ListViewItem In f.ListView1.Items
                         ' Every row is set, True if its path is given and False otherwise, so
                         ' earlier marks are cleared; with no paths, all rows are unmarked.
                         If select_ Then i.Selected = paths.Contains(i.Text) Else i.Checked = paths.Contains(i.Text)
                     Next
                 End Sub)
    End Sub

    Private Shared Function RequestFile(name As String) As String
        ' Request files live under ApplicationData\telvevik\antivirus; the boot test's script
        ' writes the same place as ~/.config/telvevik/antivirus.
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "telvevik", "antivirus", name)
    End Function

    ''' <summary>Takes an entry off the local whitelist again, in memory and in localwhitelist.db.</summary>
    Private Shared Sub Unlist(f As TalraRa.Form1, entry As String)
        ' Both copies are cleared: the in-memory list is what a scan in this run consults, and the
        ' file keeps the entry for later runs.
        App.OnUi(Sub() f.localwhitelist.Remove(entry))
        Dim db = Path.Combine(App.SP, "localwhitelist.db")
        ' The file is rewritten without every line equal to the entry.
        File.WriteAllLines(db, File.ReadAllLines(db).Where(Function(l) l <> entry))
    End Sub

    Friend Shared Function QuarantineData() As String
        Dim p = Path.Combine(App.SP, "quarantine", "quarantinedata.txt")
        ' A missing file reads as empty, so a lookup by QuarantineRecord then fails in Last with
        ' no matching line.
        Return If(File.Exists(p), File.ReadAllText(p), "")
    End Function

    ''' <summary>The fields (original path, quarantined copy, threat) of the file's last quarantinedata.txt line.</summary>
    Friend Shared Function QuarantineRecord(original As String) As String()
        ' CRLF and LF both end a line and blank lines are dropped. The "|" after the path stops
        ' a.txt from matching a longer path that starts the same way. Last is used because one
        ' path may be quarantined more than once.
        Return QuarantineData().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Last(Function(l) l.StartsWith(original & "|")).Split("|"c)
    End Function

    <Fact>
    Public Sub CustomScanListsHashAndHeuristicDetectionsAndWritesTheLog()
        Dim f = Ready()
        ' VB sizes New Byte(n) {} by its upper bound, so 11 * 1024 * 1024 gives 11534337 zero
        ' bytes after the program, putting big.exe over the 10MB limit.
        Dim big = Program(Injector).Concat(New Byte(11 * 1024 * 1024) {}).ToArray
        Dim dir = Folder("sub/sample.txt", "TalraRa viruslist sample 1", "daily.txt", "TalraRa dailylist sample 3",
                         "inject.exe", Program(Injector), "clean.txt", "nothing to see", "big.exe", big)
        CustomScan(f, dir)
        Dim r = Rows(f, f.ListView1)
        Assert.Equal("Malware", r(Path.Combine(dir, "sub/sample.txt")))
        Assert.Equal("Malware", r(Path.Combine(dir, "daily.txt")))
        Assert.Equal("Heuristics.Injector", r(Path.Combine(dir, "inject.exe")))
        ' The clean file and the program over the 10MB size limit are not listed.
        Assert.Equal(3, r.Count)
        App.OnUi(Sub()
                     ' All five files count as scanned, the clean one and the oversized one
                     ' included, while three are threats.
                     Assert.Equal("5", f.files.Text)
                     Assert.Equal("3", f.threats.Text)
                     Assert.Equal("Scan complete", f.TextBox1.Text)
                     Assert.Equal(5, f.ProgressBar2.Maximum)
                     Assert.Equal(5, f.ProgressBar2.Value)
                     Assert.False(f.Button10.Enabled)
                     Assert.False(f.Button14.Enabled)
                     Assert.Equal(f.Label35.Text, f.Label58.Text)
                     Assert.NotEqual("None", f.Label35.Text)
                 End Sub)
        ' The scan log in SP\logs lists each detection.
        Dim logs = Directory.GetFiles(Path.Combine(App.SP, "logs"), "scanlog*.txt")
        ' Each detection is logged as path|type.
        Assert.Contains(logs, Function(l) File.ReadAllText(l).Contains(Path.Combine(dir, "inject.exe") & "|Heuristics.Injector"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub SignerExeOnlyAndTheHeuristicsLevelDecideWhatIsListed()
        Dim f = Ready()
        Dim dir = Folder("sample.txt", "TalraRa viruslist sample 2", "one.exe", Program(Injector),
                         "three.exe", Program(Injector, Keylogger, Autorun), "signed.exe", Signed("CN=Mega Toolbar Ltd"),
                         "allowed/three.exe", Program(Injector, Keylogger, Autorun))
        ' Only the in-memory whitelist gets this folder, and the Finally takes it off again.
        Dim allowed = Path.Combine(dir, "allowed")
        App.OnUi(Sub()
                     f.localwhitelist.Add(allowed)
                     f.CheckBox7.Checked = True
                     f.ComboBox7.SelectedItem = "Low"
                 End Sub)
        ' The Finally puts the three settings back (whitelist entry off, CheckBox7 off, level
        ' High) even if the scan fails, so later tests scan with these settings.
        Try
            CustomScan(f, dir)
        Finally
            App.OnUi(Sub()
                         f.localwhitelist.Remove(allowed)
                         f.CheckBox7.Checked = False
                         f.ComboBox7.SelectedItem = "High"
                     End Sub)
        End Try
        ' A program signed by a listed publisher is named after it. Exe-only passes over the
        ' non-program; at Low, one pattern is not enough, three are; a whitelisted folder's
        ' files are left alone.
        Dim r = Rows(f, f.ListView1)
        Assert.Equal("Adware.MegaToolbar", r(Path.Combine(dir, "signed.exe")))
        Assert.Equal("Susp.Autorun", r(Path.Combine(dir, "three.exe")))
        ' Two rows: sample.txt is skipped by exe-only, one.exe has one pattern, which is too few
        ' at Low, and allowed/three.exe is in the whitelisted folder.
        Assert.Equal(2, r.Count)
    End Sub

    <Fact>
    Public Sub ExplorerMenuScansAFileWithAutoCleanThenALargerFolder()
        Dim f = Ready()
        Dim dir = Folder("sample.txt", "TalraRa viruslist sample 4", "b.txt", "b", "c.txt", "c", "d.exe", Program(Keylogger))
        Dim sample = Path.Combine(dir, "sample.txt")
        App.OnUi(Sub() f.CheckBox10.Checked = True)
        Try
            ' The request file holds the path to scan; its disappearance shows the program has
            ' taken the request.
            File.WriteAllText(RequestFile("rightclickscanfil.txt"), sample)
            Assert.True(App.Until(Function() Not File.Exists(RequestFile("rightclickscanfil.txt"))))
            Assert.True(App.Until(Function() App.OnUi(Function() Not f.isscanning), 60))
        Finally
            App.OnUi(Sub() f.CheckBox10.Checked = False)
        End Try
        ' Auto-clean quarantined the file: its copy in SP\quarantine and its record.
        Assert.Equal("Quarantined", Rows(f, f.ListView1)(sample))
        Assert.False(File.Exists(sample))
        Dim record = QuarantineRecord(sample)
        ' The record fields are original path, quarantined copy and threat, so field 1 is the copy
        ' and field 2 the threat.
        Assert.Equal("Malware", record(2))
        Assert.Equal("TalraRa viruslist sample 4", File.ReadAllText(record(1)))
        ' The folder request, with more files than the last scan had, scans them all.
        Directory.CreateDirectory(Path.Combine(dir, "more"))
        File.WriteAllText(Path.Combine(dir, "more", "sample.txt"), "TalraRa viruslist sample 5")
        File.WriteAllText(RequestFile("rightclickscanfol.txt"), dir)
        Assert.True(App.Until(Function() Not File.Exists(RequestFile("rightclickscanfol.txt"))))
        Assert.True(App.Until(Function() App.OnUi(Function() Not f.isscanning), 60))
        Dim r = Rows(f, f.ListView1)
        Assert.Equal("Malware", r(Path.Combine(dir, "more", "sample.txt")))
        Assert.Equal("Heuristics.Keylogger", r(Path.Combine(dir, "d.exe")))
        App.OnUi(Sub()
                     Assert.Equal("4", f.files.Text)
                     Assert.Equal(4, f.ProgressBar2.Value)
                     ' The folder request also brings the scanner page to the front.
                     Assert.Equal(0, f.scannertab.Parent.Controls.GetChildIndex(f.scannertab))
                 End Sub)
    End Sub

    <Fact>
    Public Sub QuickScanListsRegistryEntriesThatTheThreatsPageQuarantines()
        Dim f = Ready()
        Dim policy = "Software\Microsoft\Windows\CurrentVersion\Policies\System"
        Using k = Registry.CurrentUser.CreateSubKey("Software\MegaToolbar\Settings")
            ' Flushed, for reg.exe reads the registry's files.
            k.SetValue("home", "http://toolbar.example/")
            k.Flush()
        End Using
        ' The data is the string "1"; the row text below ends in the same |1.
        Registry.CurrentUser.CreateSubKey(policy).SetValue("DisableTaskMgr", "1")
        ' A key row is the full key path; a value row is key path|value name|data.
        Dim key = "HKEY_CURRENT_USER\Software\MegaToolbar", value = "HKEY_CURRENT_USER\" & policy & "|DisableTaskMgr|1"
        Try
            App.OnUi(Sub() f.Button19.PerformClick())
            Assert.True(App.Until(Function() App.OnUi(Function() Not f.isscanning), 120), "the quick scan did not end")
            Dim r = Rows(f, f.ListView1)
            Assert.Equal("Registry.Key", r(key))
            Assert.Equal("Registry.Value", r(value))
            ' Entries whose key is absent are not listed.
            Assert.False(r.ContainsKey("HKEY_CURRENT_USER\Software\CouponHelper"))
            ' View threats, check the two rows, quarantine them.
            App.OnUi(Sub() f.Button15.PerformClick())
            Assert.Equal(0, App.OnUi(Function() f.threatstab.Parent.Controls.GetChildIndex(f.threatstab)))
            ' Rows are checked, not selected, since Button11 works on checked rows.
            Mark(f, False, key, value)
            ToolboxTests.Later(Sub() f.Button11.PerformClick())
            Answer("OK")
            ToolboxTests.Finish()
            Assert.False(Rows(f, f.ListView1).ContainsKey(key))
            Assert.Null(Registry.CurrentUser.OpenSubKey("Software\MegaToolbar"))
            Assert.Null(Registry.CurrentUser.OpenSubKey(policy).GetValue("DisableTaskMgr"))
            ' The key was exported (reg.exe) and the value written to .reg files in the quarantine.
            Dim keyrecord = QuarantineRecord(key)
            Assert.Equal("Registry.Key", keyrecord(2))
            Assert.Contains("""home""=""http://toolbar.example/""", File.ReadAllText(keyrecord(1)))
            ' The value's quarantine record is keyed by the key path and value name joined by a
            ' backslash, unlike its row text.
            Dim valuefile = QuarantineRecord("HKEY_CURRENT_USER\" & policy & "\DisableTaskMgr")(1)
            Assert.Contains("""DisableTaskMgr""=1", File.ReadAllText(valuefile))
            ' Back to the scanner page.
            App.OnUi(Sub() f.Button16.PerformClick())
            Assert.Equal(0, App.OnUi(Function() f.scannertab.Parent.Controls.GetChildIndex(f.scannertab)))
        Finally
            ' Passing False lets cleanup pass when quarantine has already removed the key or
            ' value.
            Registry.CurrentUser.DeleteSubKeyTree("Software\MegaToolbar", False)
            Registry.CurrentUser.OpenSubKey(policy, True).DeleteValue("DisableTaskMgr", False)
        End Try
    End Sub

    <Fact>
    Public Sub FullScanListsFilesOfTheTempFolderAndOneLevelBelowIt()
        Dim f = Ready()
        ' dir sits directly in the temp folder, so full.txt is one level below it and
        ' deep/deeper.txt two.
        Dim dir = Folder("full.txt", "TalraRa viruslist sample 30", "deep/deeper.txt", "TalraRa viruslist sample 31")
        Try
            App.OnUi(Sub() f.Button18.PerformClick())
            Assert.Equal(0, App.OnUi(Function() f.scannertab.Parent.Controls.GetChildIndex(f.scannertab)))
            Assert.True(App.Until(Function() App.OnUi(Function() Not f.isscanning), 300), "the full scan did not end")
            Dim r = Rows(f, f.ListView1)
            Assert.Equal("Malware", r(Path.Combine(dir, "full.txt")))
            ' Two levels below a root is not gathered.
            Assert.False(r.ContainsKey(Path.Combine(dir, "deep", "deeper.txt")))
            Assert.Equal("Scan complete", App.OnUi(Function() f.TextBox1.Text))
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub ScannerPagePausesResumesAndCancelsAfterAsking()
        Dim f = Ready()
        Dim files As New List(Of Object)
        For i = 1 To 40
            files.Add("p" & i & ".exe")
            ' Each program carries 1048577 zero bytes, well under the size limit, so all 40 are
            ' scanned and the scan lasts long enough to pause.
            files.Add(Program(Injector).Concat(New Byte(1024 * 1024) {}).ToArray)
        Next
        Dim dir = Folder(files.ToArray)
        App.OnUi(Sub()
                     f.CheckBox9.Checked = True
                     f.ComboBox3.SelectedItem = "Lowest Priority"
                 End Sub)
        Try
            CustomScan(f, dir, False)
            ' The pause button is enabled only while the scan runs.
            Assert.True(App.Until(Function() App.OnUi(Function() f.Button14.Enabled)))
            ' The scan priority setting applies to the scan thread.
            Dim scanner = CType(GetType(TalraRa.Form1).GetField("scannerThread", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Threading.Thread)
            Assert.Equal(Threading.ThreadPriority.Lowest, scanner.Priority)
            App.OnUi(Sub() f.Button14.PerformClick())
            Assert.Equal("Resume", App.OnUi(Function() f.Button14.Text))
            ' With the scan paused, the file count must not change over 1.5 seconds.
            Dim paused = App.OnUi(Function() f.files.Text)
            Threading.Thread.Sleep(1500)
            Assert.Equal(paused, App.OnUi(Function() f.files.Text))
            App.OnUi(Sub() f.Button14.PerformClick())
            Assert.Equal("Pause", App.OnUi(Function() f.Button14.Text))
            Assert.True(App.Until(Function() App.OnUi(Function() f.files.Text <> paused)), "the scan did not go on")
            ' Back asks first: No leaves the scan running, Yes cancels it.
            ToolboxTests.Later(Sub() f.Button20.PerformClick())
            ' The confirmation carries the main window's title, which Answer returns.
            Assert.Equal(f.Text, Answer("No"))
            ToolboxTests.Finish()
            App.OnUi(Sub()
                         Assert.True(f.isscanning)
                         Assert.Equal(0, f.scannertab.Parent.Controls.GetChildIndex(f.scannertab))
                     End Sub)
            ToolboxTests.Later(Sub() f.Button20.PerformClick())
            Answer("Yes")
            ToolboxTests.Finish()
            App.OnUi(Sub()
                         Assert.False(f.isscanning)
                         Assert.False(f.Button10.Enabled)
                         Assert.Equal(0, f.scantab.Parent.Controls.GetChildIndex(f.scantab))
                     End Sub)
            Assert.True(App.Until(Function() Not scanner.IsAlive))
            ' Fewer than 40 files counted shows the cancel stopped the scan before its end.
            Assert.True(CInt(App.OnUi(Function() f.files.Text)) < 40)
        Finally
            ' The priority is set back to its default; the folder is removed even on failure.
            App.OnUi(Sub() f.ComboBox3.SelectedItem = "Normal Priority")
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub ThreatsPageDeletesWhitelistsAndClearsCheckedRows()
        Dim f = Ready()
        Dim dir = Folder("a.txt", "TalraRa viruslist sample 6", "b.txt", "TalraRa viruslist sample 7", "c.txt", "TalraRa viruslist sample 8")
        Dim a = Path.Combine(dir, "a.txt"), b = Path.Combine(dir, "b.txt"), c = Path.Combine(dir, "c.txt")
        CustomScan(f, dir)
        Mark(f, False, a)
        ' Button12 deletes the checked file after the OK window is answered.
        ToolboxTests.Later(Sub() f.Button12.PerformClick())
        Answer("OK")
        ToolboxTests.Finish()
        Assert.False(File.Exists(a))
        Mark(f, False, b)
        ' Button24 whitelists the checked row, writing it to localwhitelist.db.
        ToolboxTests.Later(Sub() f.Button24.PerformClick())
        Answer("OK")
        ToolboxTests.Finish()
        Assert.Contains(b, File.ReadAllLines(Path.Combine(App.SP, "localwhitelist.db")))
        ' Only c's row is left: deleting or whitelisting takes a row off the list.
        Assert.Equal({c}, Rows(f, f.ListView1).Keys.ToArray)
        App.OnUi(Sub() f.Button13.PerformClick())
        Assert.Empty(Rows(f, f.ListView1))
        ' The whitelisted file is left alone by the next scan.
        Try
            CustomScan(f, dir)
            ' a is gone and b is whitelisted, so only c is found again.
            Assert.Equal({c}, Rows(f, f.ListView1).Keys.ToArray)
        Finally
            ' The whitelist entry is taken off even on failure, so later scans list b.
            Unlist(f, b)
        End Try
    End Sub

    <Fact>
    Public Sub ThreatsMenuQuarantinesRemovesCopiesAndWhitelistsSelectedRows()
        Dim f = Ready()
        Dim dir = Folder("a.txt", "TalraRa viruslist sample 9", "sub/a.txt", "TalraRa viruslist sample 9", "b.txt", "TalraRa viruslist sample 10", "c.txt", "TalraRa viruslist sample 11")
        Dim a = Path.Combine(dir, "a.txt"), a2 = Path.Combine(dir, "sub", "a.txt"), b = Path.Combine(dir, "b.txt"), c = Path.Combine(dir, "c.txt")
        CustomScan(f, dir)
        ' Two files of one name, quarantined in the same second: each keeps a copy of its own.
        Mark(f, True, a, a2)
        ToolboxTests.Later(Sub() f.ToolStripMenuItem2.PerformClick())
        Answer("OK")
        ToolboxTests.Finish()
        Assert.False(File.Exists(a) OrElse File.Exists(a2))
        ' The same name and content, quarantined together, still give two copy paths.
        Assert.NotEqual(QuarantineRecord(a)(1), QuarantineRecord(a2)(1))
        Assert.Equal("TalraRa viruslist sample 9", File.ReadAllText(QuarantineRecord(a)(1)))
        Assert.Equal("TalraRa viruslist sample 9", File.ReadAllText(QuarantineRecord(a2)(1)))
        Mark(f, True, b)
        ' ToolStripMenuItem3 removes b's file.
        ToolboxTests.Later(Sub() f.ToolStripMenuItem3.PerformClick())
        Answer("OK")
        ToolboxTests.Finish()
        Assert.False(File.Exists(b))
        Mark(f, True, c)
        App.OnUi(Sub()
                     ' The clipboard is read on the UI thread right after the copy.
                     f.CopyClipToolStripMenuItem.PerformClick()
                     Assert.Equal(c, Clipboard.GetText())
                     f.AddToWhitelistToolStripMenuItem1.PerformClick()
                 End Sub)
        Try
            ' No rows remain: a, a2 and b are gone, and whitelisting c removed its row.
            Assert.Empty(Rows(f, f.ListView1))
            Assert.Contains(c, File.ReadAllLines(Path.Combine(App.SP, "localwhitelist.db")))
            CustomScan(f, dir)
            ' c is the only file left and it is whitelisted, so the rescan lists nothing.
            Assert.Empty(Rows(f, f.ListView1))
        Finally
            ' c comes off the whitelist in memory and in the file, even if the rescan check fails.
            Unlist(f, c)
        End Try
    End Sub

    <Fact>
    Public Sub QuarantineAsksForACheckedRowThenKeepsACopyOfEachFileOfOneName()
        Dim f = Ready()
        Dim dir = Folder("a.txt", "TalraRa viruslist sample 12", "sub/a.txt", "TalraRa viruslist sample 12")
        Dim a = Path.Combine(dir, "a.txt"), a2 = Path.Combine(dir, "sub", "a.txt")
        CustomScan(f, dir)
        ' With no paths, every row is unchecked, so Button11 only asks and quarantines nothing: a
        ' stays and both rows remain.
        Mark(f, False)
        ToolboxTests.Later(Sub() f.Button11.PerformClick())
        Answer("OK")
        ToolboxTests.Finish()
        Assert.True(File.Exists(a))
        Assert.Equal(2, Rows(f, f.ListView1).Count)
        ' Once both rows are checked, the same button quarantines both.
        Mark(f, False, a, a2)
        ToolboxTests.Later(Sub() f.Button11.PerformClick())
        Answer("OK")
        ToolboxTests.Finish()
        Assert.Empty(Rows(f, f.ListView1))
        Assert.NotEqual(QuarantineRecord(a)(1), QuarantineRecord(a2)(1))
        Assert.Equal("TalraRa viruslist sample 12", File.ReadAllText(QuarantineRecord(a2)(1)))
    End Sub
End Class
