Imports Microsoft.Win32

''' <summary>
''' The settings pages, the language list and language files, the Home quick actions, the tray
''' icon and the window's own buttons.
''' </summary>
<Collection("TalraRa")>
Public Class SettingsTests

    Private Shared ReadOnly Settings As TalraRa.My.MySettings = TalraRa.My.MySettings.Default

    ''' <summary>A copy of the shipped English.lng with every text marked, as a second language.</summary>
    Private Shared Function MarkedLanguage(name As String) As String
        Dim lines = File.ReadAllText(Path.Combine(App.SP, "language", "English.lng")).Split({vbCrLf}, StringSplitOptions.None)
        Dim target = Path.Combine(App.SP, "language", name & ".lng")
        File.WriteAllText(target, String.Join(vbCrLf, lines.Select(Function(l) If(l.Contains("=") AndAlso Not l.Contains("\n"), l & " (T)", l))))
        Return target
    End Function

    <Fact>
    Public Sub SwitchingLanguageRedrawsEveryWindowFromItsFile()
        Dim f = App.Main()
        App.OnUi(Sub()
                     Assert.Contains("English", f.ComboBox1.Items.Cast(Of String)())
                     Assert.Equal("English", f.ComboBox1.SelectedItem)
                 End Sub)
        ' The list is read from SP\language when the program starts; a file added now is listed
        ' as that start lists it.
        Dim file1 = MarkedLanguage("Marked")
        Try
            App.OnUi(Sub()
                         f.ComboBox1.Items.Add("Marked")
                         f.ComboBox1.SelectedItem = "Marked"
                     End Sub)
            Assert.Equal("Marked", Settings.lang)
            Dim texts = Function() App.OnUi(Function()
                                                 f.ContextMenuStrip1.Show(f, Point.Empty)
                                                 f.ContextMenuStrip1.Close()
                                                 Dim forms = TalraRa.My.MyProject.Forms
                                                 Return {f.Label4.Text, f.Label9.Text, f.ToolStripMenuItem1.Text, f.ComboBox3.Text,
                                                     forms.quarantine.Button13.Text, forms.Tmanager.Button9.Text, forms.areyousure.Label9.Text,
                                                     forms.About.Label5.Text, forms.rebootneed.Button3.Text, forms.Wfirewall.CheckBox1.Text,
                                                     forms.vkey.Button2.Text, forms.usbalert.Button2.Text, forms.askalert.Button3.Text}
                                             End Function)
            Dim english = {"Home", "Scan", "Open", "Normal Priority", "Refresh", "Kill Process",
                "Do you want to exit TalraRa?", "About", "Reboot Later", "Domain networks", "Repair Selected", "Scan Now", "Allow"}
            Assert.Equal(english.Select(Function(t) t & " (T)"), texts())
            App.OnUi(Sub() f.ComboBox1.SelectedItem = "English")
            Assert.Equal(english, texts())
        Finally
            App.OnUi(Sub() f.ComboBox1.Items.Remove("Marked"))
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
                     Assert.Equal({"History", "Settings", "Protection"}, {f.Button4.Text, f.Button5.Text, f.Button6.Text})
                     Assert.Equal({"4", "6", "3"}, {Settings.button1, Settings.button2, Settings.button3})
                     f.Button5.PerformClick()
                     Assert.Equal(0, f.settingstab.Parent.Controls.GetChildIndex(f.settingstab))
                     f.Button6.PerformClick()
                     Assert.Equal(0, f.shieldstab.Parent.Controls.GetChildIndex(f.shieldstab))
                     f.Button4.PerformClick()
                 End Sub)
        Dim q = ToolboxTests.Dialog(Function(x) TypeOf x Is TalraRa.quarantine)
        App.OnUi(Sub()
                     q.Close()
                     f.ScanNowToolStripMenuItem.PerformClick()
                     f.ToolStripMenuItem7.PerformClick()
                     f.ToolStripMenuItem16.PerformClick()
                     Assert.Equal({"Scan now", "Check for updates", "History"}, {f.Button4.Text, f.Button5.Text, f.Button6.Text})
                     Assert.Equal({"1", "2", "4"}, {Settings.button1, Settings.button2, Settings.button3})
                 End Sub)
    End Sub

    <Fact>
    Public Sub TrayIconAndWindowButtons()
        Dim f = App.Main()
        App.OnUi(Sub()
                     f.Button1.PerformClick()
                     Assert.False(f.Visible)
                     ' Double-clicking the tray icon opens the window again.
                     GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
                     Assert.True(f.Visible)
                     f.Button1.PerformClick()
                     f.ProtectionToolStripMenuItem.PerformClick()
                     Assert.True(f.Visible)
                     Assert.Equal(0, f.shieldstab.Parent.Controls.GetChildIndex(f.shieldstab))
                     f.Button1.PerformClick()
                     f.EnableGameModeToolStripMenuItem.PerformClick()
                     Assert.True(f.Visible)
                     Assert.Equal(0, f.settingstab.Parent.Controls.GetChildIndex(f.settingstab))
                     Assert.Equal(0, f.gensettab.Parent.Controls.GetChildIndex(f.gensettab))
                 End Sub)
        ' Close asks first; No keeps the program running, and Close asks again next time.
        For i = 1 To 2
            ToolboxTests.Later(Sub() f.CloseToolStripMenuItem.PerformClick())
            Dim sure = ToolboxTests.Dialog(Function(x) TypeOf x Is TalraRa.areyousure)
            App.OnUi(Sub() CType(sure, TalraRa.areyousure).Button4.PerformClick())
            ToolboxTests.Finish()
            Assert.False(App.OnUi(Function() sure.Visible))
        Next
        Assert.True(App.OnUi(Function() f.Visible))
    End Sub
End Class
