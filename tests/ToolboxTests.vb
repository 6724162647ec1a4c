Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The toolbox tiles and the windows they open (System info, Task manager, History, Firewall,
''' Virus key, the outside programs), the About window and the reboot-needed toast.
''' </summary>
<Collection("TalraRa")>
Public Class ToolboxTests

    ''' <summary>Clicks a label, panel or tile as a person would, raising its Click event.</summary>
    Friend Shared Sub Click(c As Object)
        ' OnClick is protected, so reflection is the way to raise Click on labels and panels that
        ' have no PerformClick.
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Starts an action on the window's thread without waiting for it, for one that
    ''' opens a modal dialog; Finish waits for it to end and reports what it threw.</summary>
    Friend Shared Sub Later(action As Action)
        ' pending is raised before the action is queued, so a Finish called right after never sees
        ' zero while the action has yet to run.
        Threading.Interlocked.Increment(pending)
        ' BeginInvoke returns at once, leaving the test thread free to find and answer the modal
        ' dialog the action opens.
        App.Main().BeginInvoke(Sub()
                                   Try
                                       action()
                                   Catch ex As Exception
                                       ' Only one exception is kept: if two queued actions throw,
                                       ' Finish reports the later one.
                                       thrown = ex
                                   Finally
                                       ' Lowered in Finally so pending falls even when the action
                                       ' throws.
                                       Threading.Interlocked.Decrement(pending)
                                   End Try
                               End Sub)
    End Sub
    ''' <summary>
    ''' Shared by every test that calls Later and Finish; tests in the TalraRa collection do not run
    ''' in parallel with each other, so one test's pending actions are not mixed with another's.
    ''' </summary>
    Private Shared thrown As Exception
    Private Shared pending As Integer

    Friend Shared Sub Finish()
        ' Fails if App.Until does not report that every queued action has ended.
        Assert.True(App.Until(Function() pending = 0, 20))
        Dim ex = thrown
        ' thrown is cleared before the assertion, so a failure here does not carry into the next
        ' test.
        thrown = Nothing
        Assert.Null(ex)
    End Sub

    ''' <summary>Waits for a shown window that matches.</summary>
    Friend Shared Function Dialog(match As Func(Of Form, Boolean)) As Form
        Dim found As Form = Nothing
        App.Until(Function()
                      ' Only visible forms match, so a hidden default instance made through
                      ' My.Forms is not taken for an open window.
                      found = App.OnUi(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso match(x)))
                      Return found IsNot Nothing
                  End Function, 20)
        ' The result of App.Until is not asserted; found is checked instead so a failure lists the
        ' titles of every open window.
        Assert.True(found IsNot Nothing, "Open windows: " & String.Join(", ", App.OnUi(Function() Application.OpenForms.Cast(Of Form)().Select(Function(x) x.Text).ToArray())))
        Return found
    End Function

    ''' <summary>Answers the message box that is showing and returns its text.</summary>
    Friend Shared Function Answer(Optional result As DialogResult = DialogResult.OK) As String
        ' The message box is found by the name of its type.
        Dim box = Dialog(Function(x) x.GetType().Name = "MessageBoxForm")
        Dim text = App.OnUi(Function()
                                ' The text is read from the non-public msgbox_text field by
                                ' reflection.
                                Dim t = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                ' Setting DialogResult on a modal form closes it, and that value
                                ' is what the message box call returns, e.g. No for the whitelist
                                ' question.
                                box.DialogResult = result
                                Return t
                            End Function)
        ' Waiting until the box is gone keeps a following Answer from finding this same box again.
        Assert.True(App.Until(Function() App.OnUi(Function() box.IsDisposed OrElse Not box.Visible)))
        Return text
    End Function

    ''' <summary>Fills in the name box of an open or save dialog and presses its button.</summary>
    Friend Shared Sub ChooseFile(title As String, name As String, button As String)
        Dim d = Dialog(Function(x) x.Text = title)
        App.OnUi(Sub()
                     ' The name box is taken as the last control whose type is exactly ComboBox,
                     ' so subclasses are skipped.
                     d.Controls.OfType(Of ComboBox)().Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = name
                     ' The button is found by its caption, so the button argument must match it
                     ' exactly, e.g. "Save" or "Open".
                     d.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
                 End Sub)
    End Sub

    ''' <summary>The program's windows as its own code reaches them; used on the window's thread.</summary>
    Friend Shared Function Forms() As TalraRa.My.MyProject.MyForms
        Return TalraRa.My.MyProject.Forms
    End Function

    Private Shared Function Sample(name As String, content As String) As String
        ' A new folder per call, named with a GUID without dashes, so samples never share a path;
        ' callers pass Sample("x", "") just to get a fresh folder.
        Dim dir = Path.Combine(Path.GetTempPath(), "talrara-toolbox-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, name), content)
        Return Path.Combine(dir, name)
    End Function

    ''' <summary>A file in quarantine as the program puts it there: its copy in SP\quarantine and
    ''' the "original|copy|threat" line in quarantinedata.txt; the original is gone.</summary>
    Private Shared Function Quarantined(name As String) As String
        Dim original = Sample(name, "TalraRa history sample " & name)
        ' The copy is named from the base name plus the current time and ".infected", placed where
        ' the History window reads its entries.
        Dim copy = Path.Combine(App.SP, "quarantine", Path.GetFileNameWithoutExtension(name) & Date.Now.ToString("d-M-yyyy-h-mm-ss") & ".infected")
        ' Moving rather than copying leaves the original path empty, as Restore expects to fill it
        ' again.
        File.Move(original, copy)
        ' Each line is original|copy|threat, ended with a newline so lines appended one after
        ' another stay separate.
        File.AppendAllText(Path.Combine(App.SP, "quarantine", "quarantinedata.txt"), original & "|" & copy & "|Malware" & Environment.NewLine)
        ' The original path is returned because the History list shows it in its third column and
        ' the tests find rows by it.
        Return original
    End Function

    <Fact>
    Public Sub SystemInfoReportsThisMachineAndSavesItAsATextFile()
        Dim f = App.Main()
        App.OnUi(Sub() Click(f.Label23))
        Dim si = App.OnUi(Function() Forms().Sysinfo)
        ' The report is gathered on a worker thread; Save stays off until it is shown.
        Assert.True(App.Until(Function() App.OnUi(Function() si.Visible AndAlso si.Button9.Enabled AndAlso si.rtbCompInfo.Text.StartsWith("Processor"))))
        Dim report = App.OnUi(Function() si.rtbCompInfo.Text)
        ' Each class has its heading; this machine's processor and disk are listed under theirs.
        Assert.Matches("Processor\r?\n=+\r?\n {5}\S", report)
        Assert.Matches("DiskDrive\r?\n=+\r?\n {5}\S", report)
        Dim target = Path.Combine(Path.GetDirectoryName(Sample("x", "")), "sysinfo.txt")
        ' The save dialog is modal, so the click is queued and ChooseFile answers it with the full
        ' target path.
        Later(Sub() si.Button9.PerformClick())
        ChooseFile("Save the system information", target, "Save")
        ' The file is waited for before Finish, since the write may end after the dialog closes.
        Assert.True(App.Until(Function() File.Exists(target)))
        Finish()
        ' CRs are removed so the comparison does not depend on which line ends the text box or the
        ' file uses.
        Assert.Equal(report.Replace(vbCr, ""), File.ReadAllText(target).Replace(vbCr, ""))
        App.OnUi(Sub() si.Button1.PerformClick())
    End Sub

    <Fact>
    Public Sub TaskManagerListsKillsAndRefreshes()
        Dim f = App.Main()
        ' A program of a name of its own, so that no other process shares it.
        Dim program = Path.Combine(App.SP, "tmsleep" & Guid.NewGuid().ToString("N").Substring(0, 6))
        ' /bin/sleep is copied and made executable so the process is started under a name no other
        ' process has.
        File.Copy("/bin/sleep", program)
        Process.Start(New ProcessStartInfo("chmod", "+x " & program) With {.UseShellExecute = False}).WaitForExit()
        ' UseShellExecute is off so the file is started directly; the argument 60 keeps it running
        ' while the test works.
        Dim p = Process.Start(New ProcessStartInfo(program, "60") With {.UseShellExecute = False})
        App.OnUi(Sub() Click(f.Label26))
        Dim tm = App.OnUi(Function() Forms().Tmanager)
        ' A row is matched by the process ID in its fifth column, and only rows with exactly five
        ' columns are looked at.
        Dim row = Function() App.OnUi(Function() tm.ListView1.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.SubItems.Count = 5 AndAlso i.SubItems(4).Text = p.Id.ToString()))
        ' The window shows once the list is filled: name, memory, responding, start time, ID.
        Assert.True(App.Until(Function() App.OnUi(Function() tm.Visible) AndAlso row() IsNot Nothing))
        ' The first column is the process name, which is the copy's file name.
        Assert.Equal(Path.GetFileName(program), row().Text)
        ' The label counts every row in the list.
        Assert.Equal("Processes: " & App.OnUi(Function() tm.ListView1.Items.Count), App.OnUi(Function() tm.Label1.Text))
        ' A click on the row selects it alone.
        App.OnUi(Sub()
                     tm.ListView1.SelectedItems.Clear()
                     ' Other selections are cleared first so only this process is killed.
                     row().Selected = True
                 End Sub)
        ' The click is queued so Finish can report anything the kill handler threw.
        Later(Sub() tm.Button9.PerformClick())
        Finish()
        ' The process must really end within ten seconds, not just leave the list.
        Assert.True(p.WaitForExit(10000))
        ' The killed process's row goes at once; a refresh does not bring it back.
        Assert.Null(row())
        App.OnUi(Sub() tm.UpdateListToolStripMenuItem.PerformClick())
        Assert.Null(row())
        ' The copy is deleted only after its process has exited.
        File.Delete(program)
        App.OnUi(Sub() tm.Button1.PerformClick())
    End Sub

    <Fact>
    Public Sub HistoryRestoresRemovesAndRefreshesQuarantinedFiles()
        Dim f = App.Main()
        ' Two separate files so one can be restored and the other removed.
        Dim kept = Quarantined("kept.exe"), gone = Quarantined("gone.exe")
        App.OnUi(Sub() Click(f.Label14))
        Dim q = App.OnUi(Function() Forms().quarantine)
        ' Button13 reads the list again so it shows the two lines just appended.
        App.OnUi(Sub() q.Button13.PerformClick())
        ' Rows are found by the original path in the third column; the first column is the threat,
        ' the second the file name and the fourth the copy's path.
        Dim row = Function(original As String) App.OnUi(Function() q.ListView1.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.SubItems(2).Text = original))
        Assert.Equal("Malware", row(kept).Text)
        Assert.Equal("gone.exe", row(gone).SubItems(1).Text)
        Dim keptCopy = row(kept).SubItems(3).Text, goneCopy = row(gone).SubItems(3).Text
        ' Restore, without adding the file to the whitelist.
        App.OnUi(Sub() row(kept).Checked = True)
        Later(Sub() q.Button11.PerformClick())
        ' Restore shows two message boxes in turn: the whitelist question, answered No, then the
        ' confirmation.
        Assert.Equal("Do you want to add the restored files to the whitelist?", Answer(DialogResult.No))
        Assert.Equal("The selected files were restored.", Answer())
        Finish()
        ' The restored file must hold exactly the text it was quarantined with.
        Assert.Equal("TalraRa history sample kept.exe", File.ReadAllText(kept))
        Assert.False(File.Exists(keptCopy))
        ' No was answered, so the in-memory whitelist must not hold the restored path.
        Assert.DoesNotContain(kept, App.OnUi(Function() f.localwhitelist.ToList()))
        ' Remove: the quarantined copy is deleted and the file stays gone.
        App.OnUi(Sub() row(gone).Checked = True)
        Later(Sub() q.Button12.PerformClick())
        Assert.Equal("The selected files were removed.", Answer())
        Finish()
        ' Neither the copy nor the original may exist after Remove.
        Assert.False(File.Exists(goneCopy) OrElse File.Exists(gone))
        Dim data = ScanTests.QuarantineData()
        ' Neither original may still be listed in the quarantine data.
        Assert.DoesNotContain(kept, data)
        Assert.DoesNotContain(gone, data)
        ' After reading the list again, neither row comes back.
        App.OnUi(Sub() q.Button13.PerformClick())
        Assert.Null(row(kept))
        Assert.Null(row(gone))
        App.OnUi(Sub() q.Button2.PerformClick())
    End Sub

    <Fact>
    Public Sub HistoryListsAndRemovesLogsAndKeepsTheWhitelist()
        Dim f = App.Main()
        ' CreateDirectory does nothing if the folder is already there.
        Directory.CreateDirectory(Path.Combine(App.SP, "logs"))
        Dim log = Path.Combine(App.SP, "logs", "scanlog-history.txt")
        File.WriteAllText(log, "TalraRa Scan Report")
        Dim file1 = Sample("allowed.exe", "TalraRa whitelist sample")
        Dim folder = Path.GetDirectoryName(Sample("x", ""))
        App.OnUi(Sub() Click(f.Label14))
        Dim q = App.OnUi(Function() Forms().quarantine)
        ' Logs tab: the scan logs in SP\logs; removing one deletes it.
        App.OnUi(Sub()
                     Click(q.Label1)
                     Assert.Equal(0, q.resulttab.Parent.Controls.GetChildIndex(q.resulttab))
                     ' Single throws unless exactly one entry ends with the log's name.
                     q.ListView2.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.EndsWith("scanlog-history.txt")).Selected = True
                     q.Button6.PerformClick()
                 End Sub)
        Assert.False(File.Exists(log))
        Assert.Empty(App.OnUi(Function() q.ListView2.Items.Cast(Of ListViewItem)().Where(Function(i) i.Text.EndsWith("scanlog-history.txt")).ToList()))
        ' Whitelist tab: add a file, add a folder, then remove both.
        App.OnUi(Sub() Click(q.Label3))
        ' The open dialog is modal, so the click is queued and ChooseFile gives the file's full
        ' path.
        Later(Sub() q.Button4.PerformClick())
        ChooseFile("Select a file to whitelist", file1, "Open")
        Finish()
        ' SelectedPath is set first, so pressing OK picks that folder without browsing.
        App.OnUi(Sub() q.FolderBrowserDialog1.SelectedPath = folder)
        Later(Sub() q.Button8.PerformClick())
        Dim browse = Dialog(Function(x) x.Text = "Browse For Folder")
        App.OnUi(Sub() browse.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick())
        Finish()
        Dim db = Path.Combine(App.SP, "localwhitelist.db")
        For Each entry In {file1, folder}
            ' Each entry must be both written to localwhitelist.db and held in memory.
            Assert.Contains(entry, File.ReadAllLines(db))
            Assert.Contains(entry, App.OnUi(Function() f.localwhitelist.ToList()))
        Next
        App.OnUi(Sub()
                     For Each i As ListViewItem In q.ListView3.Items
                         ' Only these two are checked and every other entry unchecked, so no other
                         ' whitelist entry is removed.
                         i.Checked = (i.Text = file1 OrElse i.Text = folder)
                     Next
                     q.Button5.PerformClick()
                 End Sub)
        For Each entry In {file1, folder}
            ' Removal must reach both the file and the in-memory list.
            Assert.DoesNotContain(entry, File.ReadAllLines(db))
            Assert.DoesNotContain(entry, App.OnUi(Function() f.localwhitelist.ToList()))
        Next
        App.OnUi(Sub() q.Button2.PerformClick())
    End Sub

    <Fact>
    Public Sub HistoryRemoveWithNothingCheckedOnlyAsks()
        Dim f = App.Main()
        Dim kept = Quarantined("unchecked.exe")
        App.OnUi(Sub() Click(f.Label14))
        Dim q = App.OnUi(Function() Forms().quarantine)
        App.OnUi(Sub() q.Button13.PerformClick())
        Later(Sub() q.Button12.PerformClick())
        ' With no row checked, Remove only shows this prompt.
        Assert.Equal("Please select a file first.", Answer())
        Finish()
        Dim copy = App.OnUi(Function() q.ListView1.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(2).Text = kept).SubItems(3).Text)
        ' The quarantined copy and its data line must both be untouched.
        Assert.True(File.Exists(copy))
        Assert.Contains(kept & "|" & copy, File.ReadAllText(Path.Combine(App.SP, "quarantine", "quarantinedata.txt")))
        App.OnUi(Sub()
                     q.ListView1.Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(2).Text = kept).Checked = True
                 End Sub)
        Later(Sub() q.Button12.PerformClick())
        ' The sample is then removed for real so later tests do not see it; the confirmation's
        ' text is not checked.
        Answer()
        Finish()
        App.OnUi(Sub() q.Button2.PerformClick())
    End Sub

    <Fact>
    Public Sub FirewallShowsAndSwitchesEachProfile()
        Dim f = App.Main()
        Const policy = "SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\"
        ' Domain on, Standard off and Public on; the three boxes show these profiles in that
        ' order.
        Registry.LocalMachine.CreateSubKey(policy & "DomainProfile").SetValue("EnableFirewall", 1)
        Registry.LocalMachine.CreateSubKey(policy & "StandardProfile").SetValue("EnableFirewall", 0)
        Registry.LocalMachine.CreateSubKey(policy & "PublicProfile").SetValue("EnableFirewall", 1)
        Try
            App.OnUi(Sub() Click(f.Label24))
            Dim fw = App.OnUi(Function() Forms().Wfirewall)
            Assert.Equal({True, False, True}, App.OnUi(Function() {fw.CheckBox1.Checked, fw.CheckBox2.Checked, fw.CheckBox3.Checked}))
            App.OnUi(Sub()
                         ' Each click flips one profile: Standard goes from 0 to 1 and Public from
                         ' 1 to 0.
                         Click(fw.CheckBox2)
                         Click(fw.CheckBox3)
                     End Sub)
            Assert.Equal(1, Registry.LocalMachine.OpenSubKey(policy & "StandardProfile").GetValue("EnableFirewall"))
            Assert.Equal(0, Registry.LocalMachine.OpenSubKey(policy & "PublicProfile").GetValue("EnableFirewall"))
            App.OnUi(Sub() fw.Button1.PerformClick())
        Finally
            ' The whole FirewallPolicy tree is deleted, including anything under it besides these
            ' three profiles; False stops it throwing if the key is missing.
            Registry.LocalMachine.DeleteSubKeyTree(policy, False)
        End Try
    End Sub

    <Fact>
    Public Sub VirusKeyListsAndRepairsAToolLock()
        Dim f = App.Main()
        Const system = "Software\Microsoft\Windows\CurrentVersion\Policies\System"
        ' A value of 1 sets the lock this window lists.
        Registry.CurrentUser.CreateSubKey(system).SetValue("DisableTaskMgr", 1)
        App.OnUi(Sub() Click(f.Label25))
        Dim vk = App.OnUi(Function() Forms().vkey)
        Dim entry = "HKEY_CURRENT_USER\" & system & "\DisableTaskMgr"
        ' The list must hold exactly this one entry, shown as hive, key and value name joined by
        ' backslashes.
        Assert.Equal({entry}, App.OnUi(Function() vk.CheckedListBox1.Items.Cast(Of String)().ToArray()))
        App.OnUi(Sub()
                     vk.CheckedListBox1.SetItemChecked(0, True)
                     vk.Button2.PerformClick()
                 End Sub)
        ' Repair deletes the value rather than setting it to 0.
        Assert.Null(Registry.CurrentUser.OpenSubKey(system).GetValue("DisableTaskMgr"))
        ' A repaired entry leaves the list at once.
        Assert.Equal(0, App.OnUi(Function() vk.CheckedListBox1.Items.Count))
        App.OnUi(Sub() vk.Button1.PerformClick())
    End Sub

    <Fact>
    Public Sub OutsideToolTilesStartTheirProgramOrSaySoWhenItIsMissing()
        Dim f = App.Main()
        Dim started = Path.Combine(Path.GetDirectoryName(Sample("x", "")), "started")
        Dim padlock = Path.Combine(App.SP, "The padlock.exe")
        ' "The padlock.exe" is a shell script that writes a marker file, so its start can be seen.
        File.WriteAllText(padlock, "#!/bin/sh" & vbLf & "echo padlock > '" & started & "'" & vbLf)
        ' The path is quoted because its name contains a space.
        Process.Start("chmod", "+x """ & padlock & """").WaitForExit()
        ' File.Delete does not throw on a missing file; removing Startup.exe makes Label22 hit the
        ' missing-program case.
        File.Delete(Path.Combine(App.SP, "Startup.exe"))
        Try
            App.OnUi(Sub() Click(f.Label27))
            ' The marker appears only if the Label27 tile started the script.
            Assert.True(App.Until(Function() File.Exists(started)))
            ' The error box is modal, so the click is queued and Answer checks its text.
            Later(Sub() Click(f.Label22))
            Assert.Equal("An error occurred.", Answer())
            Finish()
        Finally
            File.Delete(padlock)
        End Try
    End Sub

    <Fact>
    Public Sub AboutAndTheRebootNeededToastShowAndClose()
        Dim f = App.Main()
        App.OnUi(Sub() Click(f.Label11))
        Dim ab = App.OnUi(Function() Forms().About)
        ' The running program's name and version, as Application gives them.
        Assert.Equal(Application.ProductName & " " & Application.ProductVersion, App.OnUi(Function() ab.Label2.Text))
        App.OnUi(Sub() ab.Button1.PerformClick())
        Assert.False(App.OnUi(Function() ab.Visible))
        ' The toast the program shows when a threat can only go at the next restart: it rises
        ' into view, and Reboot Later closes it.
        Dim rb = App.OnUi(Function() Forms().rebootneed)
        App.OnUi(Sub() rb.Show())
        Assert.Equal("A reboot is needed to remove" & vbCrLf & "a threat!", App.OnUi(Function() rb.Label2.Text))
        ' The toast has finished rising once its bottom is inside the working area and Timer1 has
        ' stopped.
        Assert.True(App.Until(Function() App.OnUi(Function() rb.Bottom <= Screen.PrimaryScreen.WorkingArea.Bottom AndAlso Not rb.Timer1.Enabled)))
        App.OnUi(Sub() rb.Button3.PerformClick())
        Assert.False(App.OnUi(Function() rb.Visible))
    End Sub
End Class
