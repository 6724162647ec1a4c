' Reads five line-based list files from the application folder into shared collections, records
' baselines of running processes, autorun entries and removable drives, and starts the background
' threads, watchers and timers that work alongside those collections. The collections md5s,
' whitelist, bytelist, malvendor, rtpdb, behdb and usbdb are filled here before the threads
' started here begin. prepreg calls loadbh itself, so behdb holds the running processes before
' autorun entries are added and before the behavior thread starts. The rest of the file handles
' the form's tabs, window buttons and settings checkboxes, each of which saves My.Settings at once
' and some of which also write the registry or start timers.
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each list file is read in its own Try, so a missing or unreadable file leaves only that list
    ''' unchanged while the others still load. Clear runs only after the file has opened, so a
    ''' failed open keeps the previous contents instead of emptying the list; a failure partway
    ''' through keeps the lines read so far.
    ''' </summary>
    Private Sub loaddb()
        Try
            Dim dbpath As String = Application.StartupPath & "\viruslist.db"
            Using sr As New StreamReader(dbpath)
                md5s.Clear()
                ' Every line is stored as it stands, including blank lines and duplicates.
                While Not sr.EndOfStream
                    md5s.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception
        End Try
        ' The daily file is appended to md5s without clearing, so its lines follow those of
        ' viruslist.db; if viruslist.db failed to open, they are added on top of whatever md5s
        ' already held.
        Try 'load update db(daily)
            Dim ddbpath As String = Application.StartupPath & "\dailylist.db"
            Using sr As New StreamReader(ddbpath)
                While Not sr.EndOfStream
                    md5s.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception
        End Try
        Try
            Dim whitepath As String = Application.StartupPath & "\whitelist.db"
            Using sr As New StreamReader(whitepath)
                whitelist.Clear()
                While Not sr.EndOfStream
                    whitelist.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception
        End Try
        ' heurlist.db fills bytelist and malvendor.db fills malvendor, each replaced in the same
        ' way as the lists above.
        Try
            Dim bytepath As String = Application.StartupPath & "\heurlist.db"
            Using sr As New StreamReader(bytepath)
                bytelist.Clear()
                While Not sr.EndOfStream
                    bytelist.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception
        End Try
        Try
            Dim vendorpath As String = Application.StartupPath & "\malvendor.db"
            Using sr As New StreamReader(vendorpath)
                malvendor.Clear()
                While Not sr.EndOfStream
                    malvendor.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On the first run, marked by the first setting, the flag is cleared; only if initialscan.exe
    ''' is present is the file deleted, running processes recorded, and the first scan started on a
    ''' background thread while the initialscan form is shown. That branch does not start rtpthread.
    ''' On later runs FileSystemWatcher1 follows the fileguard setting, yet rtpthread is started
    ''' either way.
    ''' </summary>
    Private Sub prepproc()
        If My.Settings.first = True Then
            My.Settings.first = False
            If File.Exists(Application.StartupPath + "\initialscan.exe") Then
                File.Delete(Application.StartupPath + "\initialscan.exe")
                Dim startinitial As Thread
                ' Each running process's executable path is stored once in rtpdb. Comparing a
                ' String with Nothing is also true for an empty string, so empty paths are
                ' skipped, and On Error Resume Next keeps a process whose module cannot be read
                ' from ending the loop.
                For Each RunningProc As Process In Process.GetProcesses
                    On Error Resume Next
                    If Not RunningProc.MainModule.FileName = Nothing Then
                        If Not rtpdb.Contains(RunningProc.MainModule.FileName) Then
                            rtpdb.Add(RunningProc.MainModule.FileName)
                        End If
                    End If
                Next
                ' As a background thread it does not keep the process alive once the form has
                ' closed.
                startinitial = New Thread(AddressOf initialscana)
                startinitial.IsBackground = True
                startinitial.Priority = ThreadPriority.Normal
                startinitial.Start()
                initialscan.Show()
            End If
        Else
            If My.Settings.fileguard = True Then
                FileSystemWatcher1.EnableRaisingEvents = True
            Else
                FileSystemWatcher1.EnableRaisingEvents = False
            End If
            fileguard = New Thread(AddressOf rtpthread)
            fileguard.IsBackground = True
            fileguard.Priority = ThreadPriority.Normal
            fileguard.Start()
        End If
    End Sub

    ''' <summary>
    ''' Fills behdb with each running process's executable path, skipping duplicates and empty
    ''' paths, in the same way prepproc fills rtpdb. The On Error Resume Next set inside the loop
    ''' stays active to the end of the method, so it also covers the lines that switch
    ''' FileSystemWatcher2 according to the bgdrivers setting.
    ''' </summary>
    Private Sub loadbh()
        For Each RunningProc As Process In Process.GetProcesses
            On Error Resume Next
            If Not RunningProc.MainModule.FileName = Nothing Then
                If Not behdb.Contains(RunningProc.MainModule.FileName) Then
                    behdb.Add(RunningProc.MainModule.FileName)
                End If
            End If
        Next
        If My.Settings.bgdrivers = True Then
            FileSystemWatcher2.EnableRaisingEvents = True
        Else
            FileSystemWatcher2.EnableRaisingEvents = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the behavior baseline in behdb: running processes first through loadbh, then the
    ''' command lines stored in the Run and RunOnce keys for the local machine and the current user.
    ''' The keys are opened read-only; a key that does not exist comes back as Nothing, and GoTo
    ''' skips its loop. The behavior thread starts only after all four keys are read, at BelowNormal
    ''' priority. Exceptions raised in the registry loops are not caught here, so they reach the
    ''' caller before the thread starts.
    ''' </summary>
    Private Sub prepreg()
        loadbh()
        Dim i As Integer
        Dim hklm As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        Dim hkcu As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        Dim hklmonce As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce")
        Dim hkcuonce As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce")
        If hklm Is Nothing Then
            GoTo afterhklm
        End If

        For i = 0 To hklm.ValueCount - 1
            ' Each value's data, the command line, is read. For example, the data
            ' "C:\Tools\a.exe" /s loses its quotes, and the split at the first "/" leaves
            ' C:\Tools\a.exe with its trailing space still attached.
            Dim hklmentry As String = CStr(hklm.GetValue(hklm.GetValueNames().GetValue(i)))
            ' Quotes are removed anywhere in the text, not only around the path, and Split keeps
            ' only what precedes the first slash, so anything after a slash inside the path itself
            ' is dropped along with switches.
            If hklmentry.Contains("""") Then
                hklmentry = hklmentry.Replace("""", "")
            End If
            If hklmentry.Contains("/") Then
                Dim split As String() = hklmentry.Split("/")
                hklmentry = split(0)
            End If
            If behdb.Contains(hklmentry) Then
            Else
                behdb.Add(hklmentry)
            End If
        Next
        i = 0
        hklm.Close()
afterhklm:
        If hkcu Is Nothing Then
            GoTo afterhkcu
        End If
        ' Current-user Run entries get the same cleanup, with the same duplicate check against
        ' behdb.
        For i = 0 To hkcu.ValueCount - 1
            Dim hkcuentry As String = CStr(hkcu.GetValue(hkcu.GetValueNames().GetValue(i)))
            If hkcuentry.Contains("""") Then
                hkcuentry = hkcuentry.Replace("""", "")
            End If
            If hkcuentry.Contains("/") Then
                Dim split As String() = hkcuentry.Split("/")
                hkcuentry = split(0)
            End If
            If behdb.Contains(hkcuentry) Then
            Else
                behdb.Add(hkcuentry)
            End If
        Next
        i = 0
        hkcu.Close()
afterhkcu:
        If hklmonce Is Nothing Then
            GoTo afterhklmonce
        End If
        For i = 0 To hklmonce.ValueCount - 1
            Dim hklmonceentry As String = CStr(hklmonce.GetValue(hklmonce.GetValueNames().GetValue(i)))
            If hklmonceentry.Contains("""") Then
                hklmonceentry = hklmonceentry.Replace("""", "")
            End If
            If hklmonceentry.Contains("/") Then
                Dim split As String() = hklmonceentry.Split("/")
                hklmonceentry = split(0)
            End If
            If behdb.Contains(hklmonceentry) Then
            Else
                behdb.Add(hklmonceentry)
            End If
        Next
        i = 0
        hklmonce.Close()
afterhklmonce:
        If hkcuonce Is Nothing Then
            GoTo afterhkcuonce
        End If
        For i = 0 To hkcuonce.ValueCount - 1
            Dim hkcuonceentry As String = CStr(hkcuonce.GetValue(hkcuonce.GetValueNames().GetValue(i)))
            If hkcuonceentry.Contains("""") Then
                hkcuonceentry = hkcuonceentry.Replace("""", "")
            End If
            If hkcuonceentry.Contains("/") Then
                Dim split As String() = hkcuonceentry.Split("/")
                hkcuonceentry = split(0)
            End If
            If behdb.Contains(hkcuonceentry) Then
            Else
                behdb.Add(hkcuonceentry)
            End If
        Next
        hkcuonce.Close()
afterhkcuonce:
        Try
            behaviorguard = New System.Threading.Thread(AddressOf behaviorthread)
            behaviorguard.IsBackground = True
            behaviorguard.Priority = ThreadPriority.BelowNormal
            behaviorguard.Start()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records in usbdb the root path, such as E:\, of each removable drive that is ready, once per
    ''' root; drives that are not ready are left out. The timer start has its own Try, so a failure
    ''' while listing drives does not stop Timer2 from starting when usbguard is set.
    ''' </summary>
    Private Sub usbload()
        Try
            Dim drives() As IO.DriveInfo = IO.DriveInfo.GetDrives
            For Each d As IO.DriveInfo In drives
                If d.IsReady AndAlso d.DriveType = IO.DriveType.Removable Then
                    If usbdb.Contains(d.RootDirectory.ToString) Then
                    Else
                        usbdb.Add(d.RootDirectory.ToString)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            If My.Settings.usbguard Then
                Timer2.Start()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Label11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label11.Click
        About.Show()
    End Sub

    ''' <summary>
    ''' With a solid style, DrawBorder draws a one-pixel dark frame around the panel's client area
    ''' on each repaint.
    ''' </summary>
    Private Sub Panel22_Paint_1(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Panel22.Paint
        ControlPaint.DrawBorder(e.Graphics, Panel22.ClientRectangle, Color.FromArgb(25, 25, 25), ButtonBorderStyle.Solid)
    End Sub

    Private Sub Label14_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label14.Click
        quarantine.Show()
    End Sub

    ''' <summary>
    ''' Colors the scan tab's indicator orange, green or red according to which status text Label10
    ''' shows, clears the indicators of the other tabs and copies two status labels onto the scan
    ''' page. If Label10 matches none of the three, Panel11 keeps its previous color.
    ''' </summary>
    Private Sub SCANTAB_click() Handles Panel10.Click, Label5.Click, PictureBox3.Click, Panel11.Click
        If Label10.Text = partial1 Then
            Panel11.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel11.BackColor = Color.FromArgb(28, 147, 64)
        End If
        If Label10.Text = unsecure Then
            Panel11.BackColor = Color.FromArgb(226, 63, 63)
        End If
        Panel9.BackColor = Color.Transparent
        Panel13.BackColor = Color.Transparent
        Panel15.BackColor = Color.Transparent
        Panel17.BackColor = Color.Transparent
        Panel7.BackColor = Color.Transparent
        Label58.Text = Label35.Text
        Label54.Text = Label33.Text
        ' The six database counts are stored as text in the settings and parsed with the current
        ' culture; a value that is not a number throws FormatException here. For example 50000,
        ' 1200, 300, 80, 40 and 25 sum to 51645, which is shown through an implicit conversion of
        ' the Double to text.
        Dim dbnu1 As Double = Double.Parse(My.Settings.maindb)
        Dim dbnu2 As Double = Double.Parse(My.Settings.dailydb)
        Dim dbnu3 As Double = Double.Parse(My.Settings.heurlist)
        Dim dbnu4 As Double = Double.Parse(My.Settings.whitelist)
        Dim dbnu5 As Double = Double.Parse(My.Settings.reglist)
        Dim dbnu6 As Double = Double.Parse(My.Settings.malvendor)
        Label56.Text = dbnu1 + dbnu2 + dbnu3 + dbnu4 + dbnu5 + dbnu6
        ' showscanner decides whether the page of a scan in progress or the idle scan page comes
        ' to the front.
        If showscanner = True Then
            scannertab.BringToFront()
        Else
            scantab.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Hovering darkens the tab from 45,45,45 to 25,25,25, and leaving restores it.
    ''' </summary>
    Private Sub Panel10_MouseEnter() Handles Panel10.MouseEnter
        Panel10.BackColor = Color.FromArgb(25, 25, 25)
    End Sub
    Private Sub Panel10_MouseLeave() Handles Panel10.MouseLeave
        Panel10.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    ''' <summary>
    ''' While loadset is True this handler does nothing, so setting the box from stored settings
    ''' writes nothing. Checking writes a current-user Run value holding the quoted path of a
    ''' starter program in the application folder; unchecking deletes it, and the False argument
    ''' keeps a missing value from raising an error.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged
        If loadset = False Then
            If CheckBox1.Checked = True Then
                My.Settings.startup = True
                My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).SetValue("Xvirusstart", """" + Application.StartupPath + "\Xvirusstart.exe""")
            Else
                My.Settings.startup = False
                My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue("Xvirusstart", False)
            End If
            My.Settings.Save()
        End If
    End Sub


    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox2.CheckedChanged
        If loadset = False Then
            ' Turning the option off stops Timer5 and removes both menu keys, and the False
            ' argument makes a missing tree no error. Registry key names ignore case, so shell and
            ' Shell name the same key.
            If CheckBox2.Checked = False Then
                Timer5.Stop()
                My.Settings.rightclickscan = False
                ' The keys are always named telvevik_context. contextmenuitem is only the label
                ' shown in the menu.
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("*\shell\telvevik_context", False)
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("Folder\shell\telvevik_context", False)
            Else
                Timer5.Start()
                My.Settings.rightclickscan = True
                Dim regkey As RegistryKey
                regkey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Folder\Shell\", True)
                ' A leftover key named after the label is removed first. CreateSubKey opens
                ' telvevik_context if it exists, so enabling again overwrites its values.
                If Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Folder\Shell\" & contextmenuitem) IsNot Nothing Then
                    regkey.DeleteSubKeyTree(contextmenuitem)
                End If
                regkey.CreateSubKey("telvevik_context")
                regkey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Folder\Shell\telvevik_context", True)
                ' Icon points at the running program's own executable, so the menu entry shows its
                ' icon.
                regkey.SetValue("Icon", System.Reflection.Assembly.GetEntryAssembly().Location)
                regkey.SetValue("MUIVerb", contextmenuitem)
                regkey.CreateSubKey("Command")
                regkey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Folder\Shell\telvevik_context\Command", True)
                ' The Command key's default value is the command line Explorer runs: the folder
                ' helper's quoted path followed by "%1", which Explorer replaces with the selected
                ' folder's path.
                regkey.SetValue("", """" + Application.StartupPath + "\shellfolder.exe"" ""%1""")
                regkey.Close()

                Dim regkey1 As RegistryKey
                ' The same values are written under *\Shell, which applies to every file type,
                ' with the file helper in place of the folder helper.
                regkey1 = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("*\Shell\", True)
                If Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("*\Shell\" & contextmenuitem) IsNot Nothing Then
                    regkey1.DeleteSubKeyTree(contextmenuitem)
                End If
                regkey1.CreateSubKey("telvevik_context")
                regkey1 = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("*\Shell\telvevik_context", True)
                regkey1.SetValue("Icon", System.Reflection.Assembly.GetEntryAssembly().Location)
                regkey1.SetValue("MUIVerb", contextmenuitem)
                regkey1.CreateSubKey("Command")
                regkey1 = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("*\Shell\telvevik_context\Command", True)
                regkey1.SetValue("", """" + Application.StartupPath + "\shellfile.exe"" ""%1""")
                regkey1.Close()
            End If
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Unlike CheckBox1 and CheckBox2, this handler has no loadset check, so a change made while
    ''' settings are being loaded is saved as well. CheckBox22 follows the same pattern for the
    ''' cloud setting.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            My.Settings.gamemode = True
        Else
            My.Settings.gamemode = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox22_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox22.CheckedChanged
        If CheckBox22.Checked = True Then
            My.Settings.cloud = True

        Else
            My.Settings.cloud = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The update setting and Timer6 change together: checking starts the timer and unchecking
    ''' stops it, again without a loadset check.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            My.Settings.update = True
            Timer6.Start()
        Else
            My.Settings.update = False
            Timer6.Stop()
        End If
        My.Settings.Save()
    End Sub

End Class
