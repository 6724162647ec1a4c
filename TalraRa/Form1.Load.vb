' Starts up the main window and applies saved options. Form1_Load does its startup work only on
' the first Load event. In order, it arranges the boot-time hide, starts Timer5 and fills the
' language list. It then loads the whitelist and either starts a background update check or loads
' the database directly. After that it calls loadsettings("load") and does the registry, USB,
' folder and context-menu setup. loadsettings copies My.Settings into the checkboxes, combo boxes
' and file watchers, and on a "load" call also applies the language, the status colors and the
' startup Run entry. Most steps sit in empty Try blocks, so a failing step is skipped and the
' following ones still run.
Imports System.Threading
Imports System.IO
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' type1 = "load" turns on the startup-only parts: the settings upgrade, the language file,
    ''' load_lng and the status colors. Any other value only refreshes controls and watchers from
    ''' My.Settings.
    ''' </summary>
    Private Sub loadsettings(ByVal type1 As String)
        If type1 = "load" Then
            ' An "updated" marker makes My.Settings.Upgrade run once. Deleting the marker right
            ' after keeps later starts from upgrading again.
            If File.Exists(Application.StartupPath & "\updated") Then
                My.Settings.Upgrade()
                File.Delete(Application.StartupPath & "\updated")
            End If
            ' A "lng" file overrides the saved language for one start. Its text is used only if it
            ' has at least three characters, otherwise lng keeps its previous value. The file is
            ' deleted either way.
            If File.Exists(Application.StartupPath & "\lng") Then
                If File.ReadAllText(Application.StartupPath & "\lng").Length >= 3 Then
                    lng = File.ReadAllText(Application.StartupPath & "\lng")
                End If
                File.Delete(Application.StartupPath & "\lng")
            Else
                lng = My.Settings.lang
            End If
            ' currentlng.dat is removed first so that AppendAllText, which creates a missing file,
            ' leaves exactly this run's language in it. For example, lng "English" gives a file
            ' containing just "English", with no line break.
            If File.Exists(Application.StartupPath & "\currentlng.dat") Then
                File.Delete(Application.StartupPath & "\currentlng.dat")
            End If
            File.AppendAllText(Application.StartupPath & "\currentlng.dat", lng)

        End If

        'loadset is set to true to prevent the FileSystemWatcher1 to cause problems
        loadset = True

        ' The separator is the system's own, so the watchers also raise events where it is not "\".
        FileSystemWatcher2.Path = Environ("SystemDrive") & "\Windows\system32\drivers".Replace("\", IO.Path.DirectorySeparatorChar)
        ' Watches the root of the system drive, for example "C:\" when SystemDrive is "C:".
        FileSystemWatcher1.Path = Environ("SystemDrive") & IO.Path.DirectorySeparatorChar

        ' The stored text is shown as is, except for the two older placeholder values below, which
        ' become the localized never string.
        Label35.Text = My.Settings.lastscan

        'These are for backward compatiblity
        If My.Settings.lastscan = "None" Then
            Label35.Text = never
        End If
        If My.Settings.lastscan = "Never" Then
            Label35.Text = never
        End If

        ' Each boolean setting maps straight to one checkbox. Setting Checked raises
        ' CheckedChanged only when the value changes, and that happens here while loadset is True.
        If My.Settings.startup = True Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        If My.Settings.rightclickscan = True Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        ' The driver watcher is switched on or off from bgdrivers here, before its checkbox
        ' (CheckBox20) is set further down.
        If My.Settings.bgdrivers = False Then
            FileSystemWatcher2.EnableRaisingEvents = False
        Else
            FileSystemWatcher2.EnableRaisingEvents = True
        End If

        If My.Settings.gamemode = True Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If

        If My.Settings.cloud = True Then
            CheckBox22.Checked = True
        Else
            CheckBox22.Checked = False
        End If

        ' The update setting also starts or stops Timer6, so the timer follows the setting on
        ' every call.
        If My.Settings.update = True Then
            CheckBox4.Checked = True
            Timer6.Start()
        Else
            CheckBox4.Checked = False
            Timer6.Stop()
        End If

        If My.Settings.scanheur = True Then
            CheckBox8.Checked = True
        Else
            CheckBox8.Checked = False
        End If

        ' ComboBox7 first receives the raw stored string. If that string is Low, Medium or High,
        ' the checks further down replace it with the matching localized item.
        ComboBox7.SelectedItem = My.Settings.scanhlevel

        If My.Settings.scanexe = True Then
            CheckBox7.Checked = True
        Else
            CheckBox7.Checked = False
        End If

        If My.Settings.scanlog = True Then
            CheckBox6.Checked = True
        Else
            CheckBox6.Checked = False
        End If

        ComboBox2.SelectedItem = My.Settings.scansize

        If My.Settings.scansizet = True Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If

        If My.Settings.scanpriort = True Then
            CheckBox9.Checked = True
        Else
            CheckBox9.Checked = False
        End If

        If My.Settings.cleanauto = True Then
            CheckBox10.Checked = True
        Else
            CheckBox10.Checked = False
        End If

        If My.Settings.usbautorun = True Then
            CheckBox17.Checked = True
        Else
            CheckBox17.Checked = False
        End If

        If My.Settings.usbautoscan = True Then
            CheckBox16.Checked = True
        Else
            CheckBox16.Checked = False
        End If

        If My.Settings.usbsound = True Then
            CheckBox11.Checked = True
        Else
            CheckBox11.Checked = False
        End If

        ' Only these four exact strings, in either capitalization of "Scan", select an item. Any
        ' other stored value leaves ComboBox6 as it was.
        If My.Settings.usbscan = "Full scan" Then
            ComboBox6.SelectedItem = fullscan1
        End If
        If My.Settings.usbscan = "Quick scan" Then
            ComboBox6.SelectedItem = quickscan1
        End If

        If My.Settings.usbscan = "Full Scan" Then

            ComboBox6.SelectedItem = fullscan1

        End If
        If My.Settings.usbscan = "Quick Scan" Then
            ComboBox6.SelectedItem = quickscan1
        End If

        'These are for backward compatiblity
        If My.Settings.fgaction = "Ask the User" Then
            ComboBox4.SelectedItem = Askuser
        End If
        If My.Settings.fgaction = "Ask the user" Then
            ComboBox4.SelectedItem = Askuser
        End If
        If My.Settings.fgaction = "Remove" Then
            ComboBox4.SelectedItem = Remove
        End If
        If My.Settings.fgaction = "Clean" Then
            ComboBox4.SelectedItem = Clean
        End If
        If My.Settings.fgaction = "Quarantine" Then
            ComboBox4.SelectedItem = Quarantine1
        End If
        ' Each of the five English priority names picks its localized item. Any other value leaves
        ' ComboBox3 unchanged.
        If My.Settings.scanprior = "High Priority" Then
            ComboBox3.SelectedItem = HighP
        End If
        If My.Settings.scanprior = "Normal Priority" Then
            ComboBox3.SelectedItem = NormalP
        End If
        If My.Settings.scanprior = "Low Priority" Then
            ComboBox3.SelectedItem = LowP
        End If
        If My.Settings.scanprior = "Highest Priority" Then
            ComboBox3.SelectedItem = HighestP
        End If
        If My.Settings.scanprior = "Lowest Priority" Then
            ComboBox3.SelectedItem = LowestP
        End If
        'These are for backward compatiblity
        If My.Settings.scanhlevel = "Low" Then
            ComboBox7.SelectedItem = Low
        End If
        If My.Settings.scanhlevel = "Medium" Then
            ComboBox7.SelectedItem = Medium
        End If
        If My.Settings.scanhlevel = "High" Then
            ComboBox7.SelectedItem = High
        End If

        If My.Settings.fghlevel = "Low" Then
            ComboBox8.SelectedItem = Low
        End If
        If My.Settings.fghlevel = "Medium" Then
            ComboBox8.SelectedItem = Medium
        End If
        If My.Settings.fghlevel = "High" Then
            ComboBox8.SelectedItem = High
        End If

        ' Only the load call selects the language in ComboBox1 and runs load_lng, passing the same
        ' type1.
        If type1 = "load" Then
            ComboBox1.SelectedItem = lng
            load_lng(type1)
        End If

        If My.Settings.bgstartup = True Then
            CheckBox21.Checked = True
        Else
            CheckBox21.Checked = False
        End If

        If My.Settings.bgdrivers = True Then
            CheckBox20.Checked = True
        Else
            CheckBox20.Checked = False
        End If

        If My.Settings.bgiprocess = True Then
            CheckBox19.Checked = True
        Else
            CheckBox19.Checked = False
        End If

        If My.Settings.bgunkown = True Then
            CheckBox18.Checked = True
        Else
            CheckBox18.Checked = False
        End If

        If My.Settings.bgsound = True Then
            CheckBox23.Checked = True
        Else
            CheckBox23.Checked = False
        End If

        If My.Settings.fgexe = True Then
            CheckBox15.Checked = True
        Else
            CheckBox15.Checked = False
        End If

        ComboBox8.SelectedItem = My.Settings.fghlevel

        If My.Settings.fgheur = True Then
            CheckBox14.Checked = True
        Else
            CheckBox14.Checked = False
        End If

        If My.Settings.fgsizet = True Then
            CheckBox13.Checked = True
        Else
            CheckBox13.Checked = False
        End If

        If My.Settings.fgsound = True Then
            CheckBox12.Checked = True
        Else
            CheckBox12.Checked = False
        End If

        ComboBox5.SelectedItem = My.Settings.fgsize
        ComboBox4.SelectedItem = My.Settings.fgaction

        ' On load, each guard that is off in settings gets the Disabled text and a red (226,63,63)
        ' border and panel. A guard that is on keeps the text its button already has.
        If type1 = "load" Then
            If My.Settings.fileguard = False Then
                Button8.Text = Disabled
                Button8.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
                Panel34.BackColor = Color.FromArgb(226, 63, 63)
            End If

            If My.Settings.behaviorg = False Then
                Button7.Text = Disabled
                Button7.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
                Panel35.BackColor = Color.FromArgb(226, 63, 63)
            End If

            If My.Settings.webguard = False Then
                Button22.Text = Disabled
                Button22.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
                Panel31.BackColor = Color.FromArgb(226, 63, 63)
            End If

            If My.Settings.usbguard = False Then
                Button3.Text = Disabled
                Button3.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
                Panel36.BackColor = Color.FromArgb(226, 63, 63)
            End If

            ' Only Button8, Button7 and Button3 decide this state; Button22 is not part of the
            ' test. All three showing enable gives PictureBox1, and all three Disabled gives
            ' PictureBox18. Any mix gives PictureBox19, and Label32 reads Disabled in both of the
            ' last two cases. Example: fileguard off while the other two show enable is a mix, so
            ' PictureBox19 is shown.
            If Button8.Text = enable And Button7.Text = enable And Button3.Text = enable Then
                Label32.Text = enable
                PictureBox1.Visible = True
                PictureBox18.Visible = False
                PictureBox19.Visible = False
            ElseIf Button8.Text = Disabled And Button7.Text = Disabled And Button3.Text = Disabled Then
                Label32.Text = Disabled
                PictureBox1.Visible = False
                PictureBox18.Visible = True
                PictureBox19.Visible = False
            Else
                Label32.Text = Disabled
                PictureBox1.Visible = False
                PictureBox18.Visible = False
                PictureBox19.Visible = True
            End If

            ' The same three-way test picks the theme: green (28,147,64) secure, red (226,63,63)
            ' unsecure, or orange (230,130,0) partial. The quarantine form's panels get a brighter
            ' shade of the same color.
            If Button8.Text = enable And Button7.Text = enable And Button3.Text = enable Then
                PictureBox9.Image = My.Resources.appbar_check
                PictureBox9.BackColor = Color.FromArgb(28, 147, 64)
                Label10.Text = secure
                Label10.ForeColor = Color.FromArgb(28, 147, 64)
                Panel32.BackColor = Color.FromArgb(28, 147, 64)
                Panel39.BackColor = Color.FromArgb(28, 147, 64)
                Label35.ForeColor = Color.FromArgb(28, 147, 64)
                Label58.ForeColor = Color.FromArgb(28, 147, 64)
                Panel9.BackColor = Color.FromArgb(28, 147, 64)

                ' A quarantine panel whose BackColor is Transparent is skipped, so it stays
                ' transparent whatever the state. My.Forms.quarantine refers to that form's
                ' default instance.
                If Not My.Forms.quarantine.Panel18.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel18.BackColor = Color.FromArgb(34, 194, 84)
                End If
                If Not My.Forms.quarantine.Panel3.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel3.BackColor = Color.FromArgb(34, 194, 84)
                End If
                If Not My.Forms.quarantine.Panel4.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel4.BackColor = Color.FromArgb(34, 194, 84)
                End If
                ' The tray icon and the window icon follow the same three states as the colors.
                NotifyIcon1.Icon = My.Resources.Xgreen
                Me.Icon = My.Resources.Xgreen
            ElseIf Button8.Text = Disabled And Button7.Text = Disabled And Button3.Text = Disabled Then
                PictureBox9.Image = My.Resources.appbar_close
                PictureBox9.BackColor = Color.FromArgb(226, 63, 63)
                Label10.Text = unsecure
                Label10.ForeColor = Color.FromArgb(226, 63, 63)
                Panel32.BackColor = Color.FromArgb(226, 63, 63)
                Panel39.BackColor = Color.FromArgb(226, 63, 63)
                Label35.ForeColor = Color.FromArgb(226, 63, 63)
                Label58.ForeColor = Color.FromArgb(226, 63, 63)
                Panel9.BackColor = Color.FromArgb(226, 63, 63)

                If Not My.Forms.quarantine.Panel18.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel18.BackColor = Color.FromArgb(226, 63, 63)
                End If
                If Not My.Forms.quarantine.Panel3.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel3.BackColor = Color.FromArgb(226, 63, 63)
                End If
                If Not My.Forms.quarantine.Panel4.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel4.BackColor = Color.FromArgb(226, 63, 63)
                End If
                NotifyIcon1.Icon = My.Resources.Xred
                Me.Icon = My.Resources.Xred
            Else
                PictureBox9.Image = My.Resources.appbar_close
                PictureBox9.BackColor = Color.FromArgb(230, 130, 0)
                Label10.Text = partial1
                Label10.ForeColor = Color.FromArgb(230, 130, 0)
                Panel32.BackColor = Color.FromArgb(230, 130, 0)
                Panel39.BackColor = Color.FromArgb(230, 130, 0)
                Label58.ForeColor = Color.FromArgb(230, 130, 0)
                Label35.ForeColor = Color.FromArgb(230, 130, 0)
                Panel9.BackColor = Color.FromArgb(230, 130, 0)

                If Not My.Forms.quarantine.Panel18.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel18.BackColor = Color.FromArgb(255, 174, 0)
                End If
                If Not My.Forms.quarantine.Panel3.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel3.BackColor = Color.FromArgb(255, 174, 0)
                End If
                If Not My.Forms.quarantine.Panel4.BackColor = Color.Transparent Then
                    My.Forms.quarantine.Panel4.BackColor = Color.FromArgb(255, 174, 0)
                End If
                NotifyIcon1.Icon = My.Resources.Xorange
                Me.Icon = My.Resources.Xorange
            End If
        End If
        ' The tray icon is made visible on every call, whether or not type1 is "load".
        NotifyIcon1.Visible = True

        ' The Run value under the current user is written only when it is absent, so an existing
        ' entry is never replaced. The path is quoted so that a folder with spaces still starts.
        ' Any registry error, such as OpenSubKey returning Nothing, is swallowed.
        If My.Settings.startup Then
            Try
                If My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).GetValue("Xvirusstart", Nothing) Is Nothing Then
                    My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).SetValue("Xvirusstart", """" & Application.StartupPath & "\xvirusstart.exe""")
                End If
            Catch ex As Exception

            End Try
        End If

        ' The three button loaders run while loadset is still True, and loadset is cleared only
        ' after them. An exception earlier in this method leaves loadset True, because nothing
        ' here resets it.
        button1load()
        button2load()
        button3load()
        loadset = False
    End Sub

    ''' <summary>
    ''' Set on the first Load, so that later Load events only restack the child controls.
    ''' </summary>
    Private loadedonce As Boolean

    ''' <summary>
    ''' The handler detaches itself first, so it acts on the first Shown event only. After it the
    ''' window is off the taskbar and hidden, with the tray icon still visible.
    ''' </summary>
    Private Sub boothide(sender As Object, e As EventArgs)
        RemoveHandler Shown, AddressOf boothide
        ShowInTaskbar = False
        Hide()
    End Sub

    ''' <summary>Stacks the child windows of a control, and theirs, in their Controls order.</summary>
    Private Sub restack(parent As Control)
        ' WinForms puts Controls(0) on top, and the last control brought to front ends up topmost.
        ' Walking the list from the end therefore finishes with index 0 on top, and the recursion
        ' repeats this at every nested level. ToList takes a snapshot, because BringToFront
        ' reorders the collection during the loop.
        For Each c As Control In parent.Controls.Cast(Of Control).Reverse.ToList
            c.BringToFront()
            restack(c)
        Next
    End Sub

    Private Sub Form1_Load() Handles MyBase.Load
        ' A window recreated for a change of ShowInTaskbar raises Load again (Mono), before its child
        ' windows are made again, the last-added on top: the program loads once, and the children
        ' are stacked in their Controls order again once they stand.
        If loadedonce Then
            ' BeginInvoke posts the restack to run after the current message is handled, by which
            ' time the recreated children exist.
            BeginInvoke(New MethodInvoker(Sub() restack(Me)))
            Return
        End If
        loadedonce = True

        ' Each setting is assigned once, so a Save writes its loaded value rather than a blank.
        For Each p As System.Configuration.SettingsProperty In My.Settings.Properties
            My.Settings(p.Name) = My.Settings(p.Name)
        Next
        ' args(0) is the program path, which is why the loop starts at index 1. Any "-boot"
        ' argument arranges the hide.
        Dim args() As String = Environment.GetCommandLineArgs
        For i As Integer = 1 To args.Length - 1
            If args(i) = "-boot" Then
                ' Taken once the window is shown: a window recreated (ShowInTaskbar) while Run is
                ' still making it loses its handle under Mono.
                AddHandler Shown, AddressOf boothide
            End If
        Next
        'It is not smart to load everything on startup, so we will use a timer to move the heavy load after
        'a few miliseconds
        Timer5.Interval = 100
        ' Timer5 starts 100 ms after Load begins.
        Timer5.Start()

        ' Each *.lng file becomes a combo item with ".lng" removed, so "English.lng" becomes
        ' "English". If the folder is missing it is created and Application.Exit is requested, but
        ' the rest of this method still runs.
        If Directory.Exists(Application.StartupPath & "\language") Then
            Dim TheCurrentDirectory As String = Application.StartupPath & "\language"
            Dim TheDirectoryInfo As New DirectoryInfo(TheCurrentDirectory)
            Dim FileList() As FileInfo = TheDirectoryInfo.GetFiles("*.lng")
            Dim Filez As FileInfo
            For Each Filez In FileList
                ComboBox1.Items.Add(Filez.Name.Replace(".lng", ""))
            Next
        Else
            Directory.CreateDirectory(Application.StartupPath & "\language")
            Application.Exit()
        End If

        'Load the local whitelist
        Try
            ' The whitelist is read before the database is loaded or the update thread starts.
            loadwhitelist()
        Catch ex As Exception

        End Try

        ' With updates on, checkupdate runs on a background thread with silent set to "1" and
        ' Button9 disabled, and the database is not loaded in this method. With updates off, the
        ' database is loaded and checked, loadcomplete becomes 1, and prepproc runs at once.
        If My.Settings.update = True Then
            updatework = New Thread(AddressOf checkupdate)
            ' As a background thread, the update check does not keep the process alive once the
            ' foreground threads end.
            updatework.IsBackground = True
            silent = "1"
            updatework.Priority = ThreadPriority.AboveNormal
            Button9.Enabled = False

            updatework.Start()
        Else
            loaddb()
            checkdb()
            loadcomplete = 1
            ' prepproc runs here, so a later update does not run it again.
            isloading = False
            Try
                prepproc()
            Catch ex As Exception

            End Try
        End If

        Try
            ' loadsettings runs after the update thread has started, so the two can overlap in
            ' time.
            loadsettings("load")
        Catch ex As Exception

        End Try

        Try
            prepreg()
        Catch ex As Exception

        End Try


        Try
            usbload()
        Catch ex As Exception

        End Try


        'Some checks to see if all folders and files are intact
        Try


            ' CreateDirectory also creates any missing parent folders. The empty Then branches
            ' mean only a missing folder is created.
            If Directory.Exists(appData & "\telvevik") Then
            Else
                Directory.CreateDirectory(appData & "\telvevik")
            End If

            If Directory.Exists(appData & "\telvevik\antivirus\") Then
            Else
                Directory.CreateDirectory(appData & "\telvevik\antivirus\")
            End If
        Catch ex As Exception

        End Try

        ' The context-menu registration sits inside this check, so it runs only when the
        ' quarantine folder did not yet exist.
        If Not Directory.Exists(Application.StartupPath & "\quarantine") Then
            Try
                Directory.CreateDirectory(Application.StartupPath & "\quarantine")
            Catch ex As Exception

            End Try

            Try
                If My.Settings.rightclickscan Then
                    'remove first.
                    Dim rkey As RegistryKey = Registry.ClassesRoot.OpenSubKey("Folder\Shell\", True)
                    If Not Registry.ClassesRoot.OpenSubKey("Folder\Shell\" & contextmenuitem) Is Nothing Then
                        rkey.DeleteSubKeyTree(contextmenuitem)
                    End If

                    rkey.CreateSubKey("telvevik_context")
                    rkey = Registry.ClassesRoot.OpenSubKey("Folder\Shell\telvevik_context", True)
                    rkey.SetValue("Icon", Reflection.Assembly.GetEntryAssembly().Location)
                    rkey.SetValue("MUIVerb", contextmenuitem)
                    rkey.CreateSubKey("Command")
                    rkey = Registry.ClassesRoot.OpenSubKey("Folder\Shell\telvevik_context\Command", True)
                    ' The Command default value quotes both the program and "%1". The shell
                    ' replaces %1 with the clicked folder's path, so paths with spaces arrive as
                    ' one argument.
                    rkey.SetValue("", """" & Application.StartupPath & "\shellfolder.exe"" ""%1""")
                    rkey.Close()


                    Dim sysFileKey As RegistryKey = Registry.ClassesRoot.OpenSubKey("*\Shell\", True)
                    If Not Registry.ClassesRoot.OpenSubKey("*\Shell\" & contextmenuitem) Is Nothing Then
                        sysFileKey.DeleteSubKeyTree(contextmenuitem)
                    End If
                    sysFileKey.CreateSubKey("telvevik_context")
                    sysFileKey = Registry.ClassesRoot.OpenSubKey("*\Shell\telvevik_context", True)
                    sysFileKey.SetValue("Icon", Reflection.Assembly.GetEntryAssembly().Location)
                    sysFileKey.SetValue("MUIVerb", contextmenuitem)
                    sysFileKey.CreateSubKey("Command")
                    sysFileKey = Registry.ClassesRoot.OpenSubKey("*\Shell\telvevik_context\Command", True)
                    ' Same layout as the folder entry, but the command points at shellfile.exe and
                    ' receives the clicked file's path.
                    sysFileKey.SetValue("", """" & Application.StartupPath & "\shellfile.exe"" ""%1""")
                    sysFileKey.Close()
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Replaces localwhitelist with every line of localwhitelist.db, in file order. If the file
    ''' cannot be opened, the StreamReader constructor throws before Clear, so the list keeps its
    ''' earlier entries and the error is swallowed.
    ''' </summary>
    Private Sub loadwhitelist()

        Try
            Dim wlp As String = Application.StartupPath & "\localwhitelist.db"
            Using reader As New StreamReader(wlp)
                localwhitelist.Clear()
                ' Blank lines are still added, as empty strings.
                While Not reader.EndOfStream
                    localwhitelist.Add(reader.ReadLine())
                End While
            End Using
        Catch ex As Exception
        End Try
    End Sub


End Class
