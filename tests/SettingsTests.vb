Imports Microsoft.Win32

''' <summary>
''' The settings pages, the language list and language files, the Home quick actions, the tray
''' icon and the window's own buttons.
''' </summary>
<Collection("TalraRa")>
Public Class SettingsTests

    ''' <summary>
    ''' The assertions read this Default instance, so they hold only if the form's handlers change
    ''' this same instance and not a copy of their own.
    ''' </summary>
    Private Shared ReadOnly Settings As TalraRa.My.MySettings = TalraRa.My.MySettings.Default

    ''' <summary>A copy of the shipped English.lng with every text marked, as a second language.</summary>
    Private Shared Function MarkedLanguage(name As String) As String
        ' The split is on CRLF only, so English.lng is taken to use Windows line ends; a file with
        ' bare LF ends would come back as a single element.
        Dim lines = File.ReadAllText(Path.Combine(App.SP, "language", "English.lng")).Split({vbCrLf}, StringSplitOptions.None)
        Dim target = Path.Combine(App.SP, "language", name & ".lng")
        ' Each key=value line gets " (T)" appended, e.g. "Label4=Home" becomes "Label4=Home (T)";
        ' section headers have no "=" and stay as they are, and lines holding the two characters
        ' \n are left unmarked, which keeps the marker off texts split over several lines.
        File.WriteAllText(target, String.Join(vbCrLf, lines.Select(Function(l) If(l.Contains("=") AndAlso Not l.Contains("\n"), l & " (T)", l))))
        ' The full path is returned so the caller can delete the file once the test ends.
        Return target
    End Function

    <Fact>
    Public Sub EverySettingIsStoredAndRestoreDefaultsPutsThemBack()
        Dim f = App.Main()
        ' The Xvirusstart value is looked for under this key of HKCU.
        Const run = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
        Dim menus = {"*\shell\telvevik_context", "Folder\shell\telvevik_context"}
        ' The system switch: the HKCU Run value.
        App.OnUi(Sub() f.CheckBox1.Checked = False)
        ' GetValue returns Nothing only when the value is absent, so unchecking must delete the
        ' value rather than blank it.
        Assert.Null(Registry.CurrentUser.OpenSubKey(run).GetValue("Xvirusstart"))
        App.OnUi(Sub() f.CheckBox1.Checked = True)
        ' The expected value is the quoted path, so a path containing spaces stays one command.
        Assert.Equal("""" & App.SP & "\Xvirusstart.exe""", Registry.CurrentUser.OpenSubKey(run).GetValue("Xvirusstart"))
        Assert.True(Settings.startup)
        ' The Explorer menu switch: the folder and file entries under HKCR.
        App.OnUi(Sub() f.CheckBox2.Checked = False)
        Assert.False(Settings.rightclickscan)
        ' OpenSubKey returns Nothing for a missing key, so the whole key of both the file (*)
        ' entry and the Folder entry must be gone, not just its values.
        Assert.All(menus, Sub(k) Assert.Null(Registry.ClassesRoot.OpenSubKey(k)))
        App.OnUi(Sub() f.CheckBox2.Checked = True)
        Assert.True(Settings.rightclickscan)
        Assert.All(menus, Sub(k) Assert.Equal("Scan with TalraRa", Registry.ClassesRoot.OpenSubKey(k).GetValue("MUIVerb")))
        ' Only the Folder entry's Command key is checked for its default value, read by the empty
        ' name; "%1" is the path Explorer puts in.
        Assert.Equal("""" & App.SP & "\shellfolder.exe"" ""%1""", Registry.ClassesRoot.OpenSubKey(menus(1) & "\Command").GetValue(""))
        ' Every other box stores its own setting, and each list its choice, as the stored name.
        Dim boxes = App.OnUi(Function() New Dictionary(Of CheckBox, String) From {
            {f.CheckBox3, "gamemode"}, {f.CheckBox4, "update"}, {f.CheckBox22, "cloud"}, {f.CheckBox8, "scanheur"},
            {f.CheckBox7, "scanexe"}, {f.CheckBox6, "scanlog"}, {f.CheckBox5, "scansizet"}, {f.CheckBox9, "scanpriort"},
            {f.CheckBox10, "cleanauto"}, {f.CheckBox15, "fgexe"}, {f.CheckBox14, "fgheur"}, {f.CheckBox13, "fgsizet"},
            {f.CheckBox12, "fgsound"}, {f.CheckBox21, "bgstartup"}, {f.CheckBox20, "bgdrivers"}, {f.CheckBox19, "bgiprocess"},
            {f.CheckBox18, "bgunkown"}, {f.CheckBox23, "bgsound"}, {f.CheckBox17, "usbautorun"}, {f.CheckBox16, "usbautoscan"},
            {f.CheckBox11, "usbsound"}})
        ' Each tuple is (list, item to choose, setting name); every chosen item differs from the
        ' default that Restore defaults must bring back, so each change can be seen.
        Dim lists = App.OnUi(Function() New List(Of Tuple(Of ComboBox, String, String)) From {
            Tuple.Create(f.ComboBox2, "25MB", "scansize"), Tuple.Create(f.ComboBox5, "50MB", "fgsize"),
            Tuple.Create(f.ComboBox3, "Lowest Priority", "scanprior"), Tuple.Create(f.ComboBox4, "Ask the User", "fgaction"),
            Tuple.Create(f.ComboBox6, "Quick scan", "usbscan"), Tuple.Create(f.ComboBox7, "Low", "scanhlevel"),
            Tuple.Create(f.ComboBox8, "Medium", "fghlevel")})
        App.OnUi(Sub()
                     For Each b In boxes
                         ' The box is first checked against the stored value and then flipped, so
                         ' the test passes from either starting state; settings are read through
                         ' the indexer by name.
                         Dim was = CBool(Settings(b.Value))
                         Assert.Equal(was, b.Key.Checked)
                         b.Key.Checked = Not was
                         ' The setting must change as soon as the box does, with no separate save
                         ' step.
                         Assert.Equal(Not was, CBool(Settings(b.Value)))
                     Next
                     For Each l In lists
                         l.Item1.SelectedItem = l.Item2
                         ' The stored value is the item's text, e.g. "25MB", not its index in the
                         ' list.
                         Assert.Equal(l.Item2, Settings(l.Item3))
                     Next
                 End Sub)
        ' Stored for the next start: a fresh read of the saved settings has them.
        Dim saved As New TalraRa.My.MySettings()
        ' A new MySettings instance loads from the saved user settings rather than from Default's
        ' memory, so these checks show the values were saved and not only set.
        For Each b In boxes
            Assert.Equal(CBool(Settings(b.Value)), CBool(saved(b.Value)))
        Next
        For Each l In lists
            Assert.Equal(l.Item2, saved(l.Item3))
        Next
        ' Restore defaults: every setting back to its default, and the page shows them.
        App.OnUi(Sub() f.CheckBox1.Checked = False)
        ' Button21 shows a message box, which blocks; Later queues the click without waiting,
        ' Answer dismisses the box, and Finish waits for the handler to end and fails if it threw.
        ToolboxTests.Later(Sub() f.Button21.PerformClick())
        Assert.Equal("The default settings were restored.", ToolboxTests.Answer())
        ToolboxTests.Finish()
        For Each p As System.Configuration.SettingsProperty In Settings.Properties
            ' Only the settings this test touched are compared, so settings outside the test are
            ' left out.
            If {"startup", "rightclickscan"}.Concat(boxes.Values).Concat(lists.Select(Function(l) l.Item3)).Contains(p.Name) Then
                ' DefaultValue is the stored string form, so the live value is converted first,
                ' e.g. True becomes "True".
                Assert.Equal(p.DefaultValue, Convert.ToString(Settings(p.Name)))
            End If
        Next
        App.OnUi(Sub()
                     ' The system and Explorer switches both come back checked after a restore.
                     Assert.True(f.CheckBox1.Checked AndAlso f.CheckBox2.Checked)
                     For Each b In boxes
                         Assert.Equal(CBool(Settings(b.Value)), b.Key.Checked)
                     Next
                     ' The lists' texts, in the order the tuples were built, must be the defaults:
                     ' 10MB, 10MB, Normal Priority, Clean, Full scan, High, High.
                     Assert.Equal({"10MB", "10MB", "Normal Priority", "Clean", "Full scan", "High", "High"}, lists.Select(Function(l) l.Item1.Text))
                 End Sub)
        ' Restoring also writes the registry entries back, checked here through the Run value and
        ' each menu's Command key.
        Assert.NotNull(Registry.CurrentUser.OpenSubKey(run).GetValue("Xvirusstart"))
        Assert.All(menus, Sub(k) Assert.NotNull(Registry.ClassesRoot.OpenSubKey(k & "\Command")))
    End Sub

    <Fact>
    Public Sub SwitchingLanguageRedrawsEveryWindowFromItsFile()
        Dim f = App.Main()
        App.OnUi(Sub()
                     Assert.Contains("English", f.ComboBox1.Items.Cast(Of String)())
                     ' English must be the current choice before the test starts, or the English
                     ' texts checked below would not be what a switch back gives.
                     Assert.Equal("English", f.ComboBox1.SelectedItem)
                 End Sub)
        ' The list is read from SP\language when the program starts; a file added now is listed
        ' as that start lists it.
        Dim file1 = MarkedLanguage("Marked")
        Try
            App.OnUi(Sub()
                         f.ComboBox1.Items.Add("Marked")
                         ' Selecting the item is what loads the file, and the chosen name is
                         ' stored in lang.
                         f.ComboBox1.SelectedItem = "Marked"
                     End Sub)
            Assert.Equal("Marked", Settings.lang)
            ' texts is a function so the same fifteen texts can be read once after each switch.
            Dim texts = Function() App.OnUi(Function()
                                                 f.ContextMenuStrip1.Show(f, Point.Empty)
                                                 f.ContextMenuStrip1.Close()
                                                 ' Reading a form through My.Forms creates its
                                                 ' default instance if there is none, so these
                                                 ' windows need not be open for their texts to be
                                                 ' checked.
                                                 Dim forms = TalraRa.My.MyProject.Forms
                                                 Return {f.Label4.Text, f.Label9.Text, f.ToolStripMenuItem1.Text, f.ComboBox3.Text,
                                                     forms.quarantine.Button13.Text, forms.Tmanager.Button9.Text, forms.areyousure.Label9.Text,
                                                     forms.About.Label5.Text, forms.rebootneed.Button3.Text, forms.Wfirewall.CheckBox1.Text,
                                                     forms.vkey.Button2.Text, forms.usbalert.Button2.Text, forms.askalert.Button3.Text,
                                                     forms.filesh.Label5.Text, forms.newupdate.Label5.Text}
                                             End Function)
            Dim english = {"Home", "Scan", "Open", "Normal Priority", "Refresh", "Kill Process",
                "Do you want to exit TalraRa?", "About", "Reboot Later", "Domain networks", "Repair Selected", "Scan Now", "Allow",
                "File Shredder", "New Update"}
            ' Every text in the marked file ends in " (T)", so each of the fifteen must too; this
            ' covers Form1, its tray menu, a list's text and windows that are not on screen.
            Assert.Equal(english.Select(Function(t) t & " (T)"), texts())
            App.OnUi(Sub() f.ComboBox1.SelectedItem = "English")
            ' Switching back must restore the plain English texts everywhere, so a switch replaces
            ' texts rather than adding to them.
            Assert.Equal(english, texts())
        Finally
            ' Runs even after a failed assertion, so the Marked entry and its file are never left
            ' behind for later tests in the collection.
            App.OnUi(Sub() f.ComboBox1.Items.Remove("Marked"))
            File.Delete(file1)
        End Try
    End Sub

    <Fact>
    Public Sub LanguageFileRulesSectionsPlacementFixedKeysAndAMissingFile()
        Dim f = App.Main()
        Dim file1 = Path.Combine(App.SP, "language", "Rules.lng")
        ' Sections match the window's name in any case; another window's section leaves Form1
        ' alone; the placement section moves controls; fixed keys fill the status texts.
        File.WriteAllText(file1, String.Join(vbCrLf, {"[About]", "Label4=About's own", "[FORM1]", "Label4=Start",
            "enable=On", "Button8=On", "Button7=On", "Button3=On", "Disabled=Off", "unsecure=At risk", "secure=Safe",
            "partial1=Partly safe", "[Form1_placement]", "Button21=12,34", "[Sysinfo]", "Label4=Sysinfo's own"}))
        ' Button21's place is kept so Finally can put it back, since the placement section moves
        ' it.
        Dim place = App.OnUi(Function() f.Button21.Location)
        Try
            App.OnUi(Sub()
                         f.ComboBox1.Items.Add("Rules")
                         f.ComboBox1.SelectedItem = "Rules"
                     End Sub)
            App.OnUi(Sub()
                         ' Label4 appears under three sections; "Start" is the value given under
                         ' [FORM1].
                         Assert.Equal("Start", f.Label4.Text)
                         ' "12,34" is read as X then Y.
                         Assert.Equal(New Point(12, 34), f.Button21.Location)
                         Dim guards = {Settings.fileguard, Settings.behaviorg, Settings.usbguard}
                         Assert.Equal(If(guards(0), "On", "Off"), f.Button8.Text)
                         ' Label10 reads "Safe" if all three guard settings are on, "Partly safe"
                         ' if some are and "At risk" if none; e.g. fileguard on and the other two
                         ' off gives "Partly safe", with Button8 "On" and Label32 "Off".
                         Assert.Equal(If(guards.All(Function(x) x), "Safe", If(guards.Any(Function(x) x), "Partly safe", "At risk")), f.Label10.Text)
                         Assert.Equal(If(guards.All(Function(x) x), "On", "Off"), f.Label32.Text)
                     End Sub)
            ' A chosen language whose file is gone: English.lng is read instead.
            App.OnUi(Sub()
                         f.ComboBox1.Items.Add("Gone")
                         ' No Gone.lng exists, so this choice exercises the fall back to
                         ' English.lng.
                         f.ComboBox1.SelectedItem = "Gone"
                         Assert.Equal("Home", f.Label4.Text)
                         ' The missing file does not stop the choice from being stored.
                         Assert.Equal("Gone", Settings.lang)
                     End Sub)
        Finally
            App.OnUi(Sub()
                         ' English is selected before the entries are removed so the shipped texts
                         ' are loaded back first.
                         f.ComboBox1.SelectedItem = "English"
                         f.ComboBox1.Items.Remove("Rules")
                         f.ComboBox1.Items.Remove("Gone")
                         ' The place is set back explicitly rather than relying on the English
                         ' file to move the button.
                         f.Button21.Location = place
                     End Sub)
            File.Delete(file1)
        End Try
    End Sub

    <Fact>
    Public Sub QuickActionsFollowTheirChangeToMenus()
        Dim f = App.Main()
        App.OnUi(Sub()
                     f.HistoryToolStripMenuItem.PerformClick()
                     f.ToolStripMenuItem11.PerformClick()
                     f.ToolStripMenuItem15.PerformClick()
                     ' Each menu item sets one quick-action button: History on Button4, Settings
                     ' on Button5, Protection on Button6.
                     Assert.Equal({"History", "Settings", "Protection"}, {f.Button4.Text, f.Button5.Text, f.Button6.Text})
                     ' The settings hold a code per action, not its text: History is "4" here on
                     ' button1 and again later on button3.
                     Assert.Equal({"4", "6", "3"}, {Settings.button1, Settings.button2, Settings.button3})
                     f.Button5.PerformClick()
                     ' Child index 0 is the front of the parent's z-order, taken here as the page
                     ' on show.
                     Assert.Equal(0, f.settingstab.Parent.Controls.GetChildIndex(f.settingstab))
                     f.Button6.PerformClick()
                     Assert.Equal(0, f.shieldstab.Parent.Controls.GetChildIndex(f.shieldstab))
                     ' Button4 now opens the History window, which is waited for outside the UI
                     ' call below.
                     f.Button4.PerformClick()
                 End Sub)
        ' Dialog keeps looking until a visible quarantine window appears.
        Dim q = ToolboxTests.Dialog(Function(x) TypeOf x Is TalraRa.quarantine)
        App.OnUi(Sub()
                     q.Close()
                     f.ScanNowToolStripMenuItem.PerformClick()
                     f.ToolStripMenuItem7.PerformClick()
                     f.ToolStripMenuItem16.PerformClick()
                     Assert.Equal({"Scan now", "Check for updates", "History"}, {f.Button4.Text, f.Button5.Text, f.Button6.Text})
                     ' The buttons are set back to Scan now, Check for updates and History so
                     ' later tests see those actions.
                     Assert.Equal({"1", "2", "4"}, {Settings.button1, Settings.button2, Settings.button3})
                 End Sub)
    End Sub

    <Fact>
    Public Sub TrayIconAndWindowButtons()
        Dim f = App.Main()
        App.OnUi(Sub()
                     ' Button1 hides the window rather than closing it.
                     f.Button1.PerformClick()
                     Assert.False(f.Visible)
                     ' Double-clicking the tray icon opens the window again.
                     GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
                     Assert.True(f.Visible)
                     f.Button1.PerformClick()
                     f.ProtectionToolStripMenuItem.PerformClick()
                     Assert.True(f.Visible)
                     ' The tray's Protection item both shows the window and brings the shields
                     ' page to the front.
                     Assert.Equal(0, f.shieldstab.Parent.Controls.GetChildIndex(f.shieldstab))
                     f.Button1.PerformClick()
                     f.EnableGameModeToolStripMenuItem.PerformClick()
                     Assert.True(f.Visible)
                     Assert.Equal(0, f.settingstab.Parent.Controls.GetChildIndex(f.settingstab))
                     ' The game mode item opens the settings page with the general settings
                     ' sub-page in front.
                     Assert.Equal(0, f.gensettab.Parent.Controls.GetChildIndex(f.gensettab))
                 End Sub)
        ' Close asks first; No keeps the program running, and Close asks again next time.
        For i = 1 To 2
            ' Close opens a modal areyousure window, so the click is queued with Later and the
            ' test thread stays free to answer it.
            ToolboxTests.Later(Sub() f.CloseToolStripMenuItem.PerformClick())
            Dim sure = ToolboxTests.Dialog(Function(x) TypeOf x Is TalraRa.areyousure)
            ' The loop runs twice, so the second Close must ask again and not remember the first
            ' answer.
            App.OnUi(Sub() CType(sure, TalraRa.areyousure).Button4.PerformClick())
            ToolboxTests.Finish()
            Assert.False(App.OnUi(Function() sure.Visible))
        Next
        Assert.True(App.OnUi(Function() f.Visible))
        ' The title bar drags the window with the cursor.
        App.OnUi(Sub()
                     Dim place = f.Location
                     ' The event args carry (0,0), so the window can only follow the cursor
                     ' through Cursor.Position.
                     Dim mouse = Sub(name As String) GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.FormMenu, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
                     Cursor.Position = New Point(place.X + 50, place.Y + 10)
                     mouse("OnMouseDown")
                     Cursor.Position = New Point(place.X + 80, place.Y + 30)
                     mouse("OnMouseMove")
                     mouse("OnMouseUp")
                     ' The cursor moves by (30,20) between down and move, so the window must move
                     ' by the same; e.g. from (100,100) it presses at (150,110), moves to
                     ' (180,130) and ends at (130,120).
                     Assert.Equal(New Point(place.X + 30, place.Y + 20), f.Location)
                     ' The window is put back so later tests find it where it was.
                     f.Location = place
                 End Sub)
    End Sub
End Class
