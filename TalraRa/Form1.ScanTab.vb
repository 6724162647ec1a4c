' Starts and routes virus scans from the scan tab, and restores default settings. The quick, full,
' custom-folder and drive starts refuse to run while Button9 is disabled, and Timer6 disables
' Button9 when it launches an update check. Every start path, including the right-click requests
' that Timer5 polls for as marker files, only brings the scanner tab forward if isscanning is
' already set. Otherwise it zeroes the shared counters, labels, list view, progress bar and
' stopwatch, sets isscanning and showscanner, and hands the work to a background thread.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Threading
Imports Microsoft.Win32
Imports System.Security.Authentication
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Polls the app data folder for two marker files: one names a folder for the rightclickfol
    ''' thread, the other names a single file for the scanner thread. Each request is consumed at
    ''' most once per tick, and the folder request is checked first.
    ''' </summary>
    Private Sub Timer5_Tick(sender As System.Object, e As System.EventArgs) Handles Timer5.Tick
        ' Nothing is picked up until loadcomplete reaches 1, so a marker written during startup
        ' waits for a later tick.
        If loadcomplete = 1 Then
            If File.Exists(appData & "\telvevik\antivirus\rightclickscanfol.txt") = True Then
                ' While a scan runs, the marker is neither read nor deleted, so the request stays
                ' queued and starts on the first tick after isscanning goes back to False.
                If Not isscanning = True Then
                    skipregscan = True
                    ' rightclickfol takes the folder from the rscan field.
                    rscan = My.Computer.FileSystem.ReadAllText(appData & "\telvevik\antivirus\rightclickscanfol.txt")
                    ' The marker is deleted right after it is read, so the next tick does not
                    ' start the same scan again.
                    File.Delete(appData & "\telvevik\antivirus\rightclickscanfol.txt")
                    ListView1.Items.Clear()
                    scanstatus = loadingscan
                    scanned = "0"
                    Timer1.Start()
                    files.Text = "0"
                    threats.Text = "0"
                    timesec.Text = "00:00:00"
                    scannerlist.Clear()
                    ProgressBar2.Value = 0
                    PictureBox3.Image = My.Resources.appbar_magnify_browse
                    watch.Reset()
                    watch.Start()
                    ' isscanning is set before the thread starts, so a later tick or a scan button
                    ' sees the scan as running even if the thread has not begun work yet.
                    isscanning = True

                    showscanner = True
                    custom = New Thread(AddressOf rightclickfol)
                    custom.IsBackground = True
                    custom.Start()


                    ' Clears the highlight on the other navigation panels and repaints Panel11 to
                    ' match the status text in Label10: orange for partial1, green for secure, red
                    ' for unsecure. If Label10 holds none of the three, Panel11 keeps its current
                    ' color.
                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent
                    scannertab.BringToFront()
                    ' Making the form show in the taskbar, show and come to the front lets a
                    ' right-click request surface the window even when it was hidden.
                    Me.ShowInTaskbar = True
                    Me.Show()
                    Me.BringToFront()
                End If


            End If
            If File.Exists(appData & "\telvevik\antivirus\rightclickscanfil.txt") = True Then
                If Not isscanning = True Then
                    skipregscan = True
                    ' The whole text of the marker is taken as one path, so any trailing newline
                    ' written into the file becomes part of that path.
                    Dim rightclickfile As String = My.Computer.FileSystem.ReadAllText(appData & "\telvevik\antivirus\rightclickscanfil.txt")
                    File.Delete(appData & "\telvevik\antivirus\rightclickscanfil.txt")
                    scanstatus = loadingscan
                    scanned = "0"
                    Timer1.Start()
                    files.Text = "0"
                    ListView1.Items.Clear()
                    threats.Text = "0"
                    timesec.Text = "00:00:00"
                    scannerlist.Clear()
                    ProgressBar2.Value = 0
                    PictureBox3.Image = My.Resources.appbar_magnify_browse
                    watch.Reset()
                    watch.Start()
                    isscanning = True

                    showscanner = True
                    ' The single path goes into scannerlist, which was just cleared, so the
                    ' scanner thread sees exactly one entry. resetprogress runs before the thread
                    ' is created.
                    scannerlist.Add(rightclickfile)
                    resetprogress()
                    scannerThread = New Thread(AddressOf scanner)
                    scannerThread.IsBackground = True
                    ' Both Invoke calls set the priority before the thread starts, and the second
                    ' one wins, so the thread starts at AboveNormal. The scanpriort block below can
                    ' still override it. If scanprior matches none of the five names,
                    ' AboveNormal stays.
                    Me.Invoke(Sub() scannerThread.Priority = ThreadPriority.Highest)
                    Me.Invoke(Sub() scannerThread.Priority = ThreadPriority.AboveNormal)
                    ' The user's priority choice only applies when scanpriort is True. For
                    ' example, "Low Priority" maps to BelowNormal. Priority can be set here
                    ' because the thread has not been started yet.
                    If My.Settings.scanpriort = True Then
                        If My.Settings.scanprior = "Highest Priority" Then

                            scannerThread.Priority = ThreadPriority.Highest

                        ElseIf My.Settings.scanprior = "High Priority" Then

                            scannerThread.Priority = ThreadPriority.AboveNormal
                        ElseIf My.Settings.scanprior = "Normal Priority" Then

                            scannerThread.Priority = ThreadPriority.Normal
                        ElseIf My.Settings.scanprior = "Low Priority" Then

                            scannerThread.Priority = ThreadPriority.BelowNormal
                        ElseIf My.Settings.scanprior = "Lowest Priority" Then

                            scannerThread.Priority = ThreadPriority.Lowest
                        End If

                    End If
                    ' The thread starts only after its priority is settled, so it runs at that
                    ' priority from its first instruction.
                    scannerThread.Start()
                    Me.Invoke(Sub() resetcheck())
                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent
                    scannertab.BringToFront()
                    Me.ShowInTaskbar = True
                    Me.Show()
                    Me.BringToFront()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a quick scan on the quick thread, or just shows the scanner tab if a scan is already
    ''' running.
    ''' </summary>
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        ' Button9 is disabled while an update check runs, so no scan can start mid-update and the
        ' user gets the checkingforupd message instead.
        If Button9.Enabled = False Then
            MsgBox(checkingforupd, MsgBoxStyle.Information)
        Else
            Try
                ' A second click during a scan only navigates back to the scanner tab. It never
                ' starts a second scan thread.
                If isscanning = True Then

                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent
                    scannertab.BringToFront()
                Else
                    ' The quick and full paths leave skipregscan unchanged, unlike the custom,
                    ' drive and right-click paths, which set it to True. They also call getmemory
                    ' before the stopwatch restarts.
                    PictureBox3.Image = My.Resources.appbar_magnify_browse
                    scanstatus = loadingscan
                    scanned = "0"
                    ListView1.Items.Clear()
                    Timer1.Start()
                    files.Text = "0"
                    threats.Text = "0"
                    timesec.Text = "00:00:00"
                    scannerlist.Clear()
                    ProgressBar2.Value = 0
                    getmemory()
                    watch.Reset()
                    watch.Start()
                    showscanner = True
                    isscanning = True
                    ' The thread is stored in the quick field. IsBackground lets the process exit
                    ' without waiting for the scan to finish.
                    quick = New Thread(AddressOf quickscan)
                    quick.IsBackground = True
                    quick.Start()

                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent
                    scannertab.BringToFront()
                End If
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' Starts a full scan on the full thread, with the same guards and reset steps as the quick
    ''' scan.
    ''' </summary>
    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        If Button9.Enabled = False Then
            MsgBox(checkingforupd, MsgBoxStyle.Information)
        Else
            Try

                If isscanning = True Then


                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent
                    scannertab.BringToFront()
                Else


                    PictureBox3.Image = My.Resources.appbar_magnify_browse
                    scanstatus = loadingscan
                    scanned = "0"
                    ListView1.Items.Clear()
                    Timer1.Start()
                    files.Text = "0"
                    threats.Text = "0"
                    timesec.Text = "00:00:00"
                    scannerlist.Clear()
                    ProgressBar2.Value = 0
                    getmemory()
                    watch.Reset()
                    watch.Start()
                    isscanning = True

                    showscanner = True
                    ' The fullscan thread takes over from here. This handler returns at once, and
                    ' any exception thrown while setting up is swallowed by the empty Catch.
                    full = New Thread(AddressOf fullscan)
                    full.IsBackground = True
                    full.Start()

                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent
                    scannertab.BringToFront()
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Public entry point that starts a scan of one drive, taking its letter as the thread
    ''' argument. It follows the same update-check and already-scanning rules as the scan buttons.
    ''' </summary>
    Public Sub drivescan(deviceletter As String)
        If Button9.Enabled = False Then
            MsgBox(checkingforupd, MsgBoxStyle.Information)
        Else
            Try
                If isscanning = True Then


                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent
                    scannertab.BringToFront()
                Else
                    ' skipregscan is set to True for drive scans, as it is for the custom and
                    ' right-click scans.
                    skipregscan = True
                    scanstatus = loadingscan
                    ListView1.Items.Clear()
                    scanned = "0"
                    Timer1.Start()
                    files.Text = "0"
                    threats.Text = "0"
                    timesec.Text = "00:00:00"
                    scannerlist.Clear()
                    ProgressBar2.Value = 0
                    PictureBox3.Image = My.Resources.appbar_magnify_browse
                    watch.Reset()
                    watch.Start()
                    showscanner = True
                    isscanning = True
                    ' This shares the custom field with the custom-folder and right-click folder
                    ' scans, so it overwrites whichever of those threads was stored last.
                    custom = New Thread(AddressOf usbdrivescan)
                    custom.IsBackground = True
                    ' Start(deviceletter) uses the parameterized thread form, so usbdrivescan
                    ' receives the letter as its single Object argument.
                    custom.Start(deviceletter)

                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent


                    scannertab.BringToFront()

                End If

            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Starts a custom-folder scan after the user picks a folder in FolderBrowserDialog1.
    ''' </summary>
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        If Button9.Enabled = False Then
            MsgBox(checkingforupd, MsgBoxStyle.Information)
        Else
            Try
                If isscanning = True Then


                    Panel9.BackColor = Color.Transparent
                    If Label10.Text = partial1 Then
                        Panel11.BackColor = Color.FromArgb(230, 130, 0)
                    End If
                    If Label10.Text = secure Then
                        Panel11.BackColor = Color.FromArgb(28, 147, 64)
                    End If
                    If Label10.Text = unsecure Then
                        Panel11.BackColor = Color.FromArgb(226, 63, 63)
                    End If
                    Panel13.BackColor = Color.Transparent
                    Panel15.BackColor = Color.Transparent
                    Panel17.BackColor = Color.Transparent
                    Panel7.BackColor = Color.Transparent
                    scannertab.BringToFront()
                Else
                    ' If the dialog is cancelled, nothing is reset and no scan starts. The
                    ' counters and list from the previous scan stay on screen.
                    If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        skipregscan = True
                        scanstatus = loadingscan
                        ListView1.Items.Clear()
                        scanned = "0"
                        Timer1.Start()
                        files.Text = "0"
                        threats.Text = "0"
                        timesec.Text = "00:00:00"
                        scannerlist.Clear()
                        ProgressBar2.Value = 0
                        PictureBox3.Image = My.Resources.appbar_magnify_browse
                        watch.Reset()
                        watch.Start()
                        showscanner = True
                        isscanning = True


                        ' customscan runs on the shared custom thread. The folder the user picked
                        ' stays in FolderBrowserDialog1 and is not passed to the thread.
                        custom = New Thread(AddressOf customscan)
                        custom.IsBackground = True
                        custom.Start()

                        Panel9.BackColor = Color.Transparent
                        If Label10.Text = partial1 Then
                            Panel11.BackColor = Color.FromArgb(230, 130, 0)
                        End If
                        If Label10.Text = secure Then
                            Panel11.BackColor = Color.FromArgb(28, 147, 64)
                        End If
                        If Label10.Text = unsecure Then
                            Panel11.BackColor = Color.FromArgb(226, 63, 63)
                        End If
                        Panel13.BackColor = Color.Transparent
                        Panel15.BackColor = Color.Transparent
                        Panel17.BackColor = Color.Transparent
                        Panel7.BackColor = Color.Transparent


                        scannertab.BringToFront()
                    End If

                End If

            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Leaves the scanner view for the scan tab. If a scan is running, the user must confirm first.
    ''' </summary>
    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        If isscanning = False Then
            Label58.Text = Label35.Text
            showscanner = False
            ' The six database counts are stored as strings in settings and summed as Double. For
            ' example, 100, 20, 3, 0, 0 and 0 show as "123" in Label56. A value that Double.Parse
            ' rejects throws out of this handler.
            Dim c1 As Double = Double.Parse(My.Settings.maindb)
            Dim c2 As Double = Double.Parse(My.Settings.dailydb)
            Dim c3 As Double = Double.Parse(My.Settings.heurlist)
            Dim c4 As Double = Double.Parse(My.Settings.whitelist)
            Dim c5 As Double = Double.Parse(My.Settings.reglist)
            Dim c6 As Double = Double.Parse(My.Settings.malvendor)
            Label56.Text = c1 + c2 + c3 + c4 + c5 + c6
            scantab.BringToFront()
        Else
            ' On No, nothing changes and the scanner view stays. On Yes, Button10's click handler
            ' runs first, before the view switches.
            Dim result = MessageBox.Show(cancelscan_confirmation, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                Button10.PerformClick()
                Label58.Text = Label35.Text
                ' Clearing showscanner before the switch records that the scanner view is no
                ' longer the one shown.
                showscanner = False
                Dim c1 As Double = Double.Parse(My.Settings.maindb)
                Dim c2 As Double = Double.Parse(My.Settings.dailydb)
                Dim c3 As Double = Double.Parse(My.Settings.heurlist)
                Dim c4 As Double = Double.Parse(My.Settings.whitelist)
                Dim c5 As Double = Double.Parse(My.Settings.reglist)
                Dim c6 As Double = Double.Parse(My.Settings.malvendor)
                Label56.Text = c1 + c2 + c3 + c4 + c5 + c6
                scantab.BringToFront()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Restores all option settings to their defaults and registers Explorer context-menu entries
    ''' for folders and for all files.
    ''' </summary>
    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        My.Settings.startup = True
        My.Settings.rightclickscan = True
        ' The key under HKEY_CLASSES_ROOT is opened for writing. If that cannot be done, the
        ' handler stops here, before any setting below is reset.
        Dim key As RegistryKey = Registry.ClassesRoot.OpenSubKey("Folder\Shell\", True)
        ' This removes an entry keyed by the menu text, but the entry written below is always
        ' named telvevik_context. CreateSubKey opens that key if it exists, so running this again
        ' just overwrites its values.
        If Registry.ClassesRoot.OpenSubKey("Folder\Shell\" & contextmenuitem) IsNot Nothing Then
            key.DeleteSubKeyTree(contextmenuitem)
        End If
        key.CreateSubKey("telvevik_context")
        key = Registry.ClassesRoot.OpenSubKey("Folder\Shell\telvevik_context", True)
        ' The menu icon is taken from the running executable's path, and the label comes from
        ' contextmenuitem through MUIVerb.
        key.SetValue("Icon", System.Reflection.Assembly.GetEntryAssembly.Location)
        key.SetValue("MUIVerb", contextmenuitem)
        key.CreateSubKey("Command")
        key = Registry.ClassesRoot.OpenSubKey("Folder\Shell\telvevik_context\Command", True)
        ' The default value of Command is the launch line. The helper path and %1 are each wrapped
        ' in quotes, so a folder path with spaces reaches shellfolder.exe as one argument.
        key.SetValue("", """" & Application.StartupPath & "\shellfolder.exe"" ""%1""")
        key.Close()

        ' The same registration under *\Shell adds the entry to every file type, launching
        ' shellfile.exe with the clicked file.
        Dim key1 As RegistryKey = Registry.ClassesRoot.OpenSubKey("*\Shell\", True)
        If Registry.ClassesRoot.OpenSubKey("*\Shell\" & contextmenuitem) IsNot Nothing Then
            key1.DeleteSubKeyTree(contextmenuitem)
        End If
        key1.CreateSubKey("telvevik_context")
        key1 = Registry.ClassesRoot.OpenSubKey("*\Shell\telvevik_context", True)
        key1.SetValue("Icon", System.Reflection.Assembly.GetEntryAssembly.Location)
        key1.SetValue("MUIVerb", contextmenuitem)
        key1.CreateSubKey("Command")
        key1 = Registry.ClassesRoot.OpenSubKey("*\Shell\telvevik_context\Command", True)
        key1.SetValue("", """" & Application.StartupPath & "\shellfile.exe"" ""%1""")
        key1.Close()

        My.Settings.gamemode = False
        My.Settings.cloud = False
        My.Settings.update = True
        My.Settings.cleanauto = False

        ' With scanpriort True and "Normal Priority", a right-click file scan started by Timer5
        ' ends up at Normal rather than AboveNormal.
        My.Settings.scanpriort = True
        My.Settings.scanprior = "Normal Priority"
        My.Settings.scansizet = True
        My.Settings.scansize = "10MB"
        My.Settings.scanlog = True
        My.Settings.scanexe = False
        My.Settings.scanheur = True
        My.Settings.scanhlevel = "High"

        My.Settings.fgaction = "Clean"
        My.Settings.fgsound = True
        My.Settings.fgsizet = True
        My.Settings.fgsize = "10MB"
        My.Settings.fgexe = False
        My.Settings.fgheur = True
        My.Settings.fghlevel = "High"

        My.Settings.bgstartup = True
        My.Settings.bgdrivers = False
        My.Settings.bgiprocess = True
        My.Settings.bgunkown = False
        My.Settings.bgsound = False

        ' The quick-action codes follow the mapping in button1load and button2load: "1" is scan,
        ' "2" is update and "4" is history. That code read for button2 gives Button5 the update
        ' label.
        My.Settings.button1 = "1"
        My.Settings.button2 = "2"
        My.Settings.button3 = "4"

        My.Settings.usbautorun = True
        My.Settings.usbautoscan = False
        My.Settings.usbsound = True
        My.Settings.usbscan = "Full scan"

        ' loadsettings runs with "reset" after every default has been assigned, so it sees the new
        ' values.
        loadsettings("reset")
        ' Timer5 is restarted at a 100 ms interval, so right-click marker files are polled again
        ' at that rate.
        Timer5.Interval = 100
        Timer5.Start()

        MessageBox.Show(restored, Label1.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Starts a background update check, but only while no scan runs. Each idle tick starts another
    ''' check thread and overwrites updatework.
    ''' </summary>
    Private Sub Timer6_Tick(sender As System.Object, e As System.EventArgs) Handles Timer6.Tick
        If isscanning = False Then
            updatework = New Thread(AddressOf checkupdate)
            updatework.IsBackground = True
            ' silent is set to "3" before the thread starts, so checkupdate reads that value from
            ' its first instruction.
            silent = "3"
            updatework.Priority = ThreadPriority.AboveNormal
            ' Button9 is disabled before the thread starts. This is the flag the scan starters
            ' test, so scans are refused from this point on.
            Button9.Enabled = False
            updatework.Start()
        End If

    End Sub
    ''' <summary>
    ''' Sets Button4's caption from the quick-action code in settings: "1" through "6" map to scan,
    ''' update, protection, history, toolbox and settings. Any other code leaves the caption as it
    ''' was.
    ''' </summary>
    Private Sub button1load()
        If My.Settings.button1 = "1" Then
            Button4.Text = quickaction_scan
        ElseIf My.Settings.button1 = "2" Then
            Button4.Text = quickaction_update
        ElseIf My.Settings.button1 = "3" Then
            Button4.Text = quickaction_protection
        ElseIf My.Settings.button1 = "4" Then
            Button4.Text = quickaction_history
        ElseIf My.Settings.button1 = "5" Then
            Button4.Text = quickaction_toolbox
        ElseIf My.Settings.button1 = "6" Then
            Button4.Text = quickaction_settings
        End If
    End Sub
    ''' <summary>
    ''' Same mapping as button1load, applied to Button5 from the button2 setting.
    ''' </summary>
    Private Sub button2load()
        If My.Settings.button2 = "1" Then
            Button5.Text = quickaction_scan
        ElseIf My.Settings.button2 = "2" Then
            Button5.Text = quickaction_update
        ElseIf My.Settings.button2 = "3" Then
            Button5.Text = quickaction_protection
        ElseIf My.Settings.button2 = "4" Then
            Button5.Text = quickaction_history
        ElseIf My.Settings.button2 = "5" Then
            Button5.Text = quickaction_toolbox
        ElseIf My.Settings.button2 = "6" Then
            Button5.Text = quickaction_settings
        End If
    End Sub

End Class
