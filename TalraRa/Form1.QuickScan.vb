Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks each reglist entry against the live registry and lists the matches that are not
    ''' whitelisted. An entry is split at "|": field 0 "key" asks whether subkey field 2 exists
    ''' under the hive coded in field 1, and any other field 0 asks whether value field 3 of that
    ''' subkey holds the data in field 4. For example, "key|hkcu|Software\X" lists a row when
    ''' HKEY_CURRENT_USER\Software\X opens and "HKEY_CURRENT_USER\Software\X" is not in
    ''' localwhitelist. Rows are added through Me.Invoke, so the ListView is touched only on the UI
    ''' thread.
    ''' </summary>
    Private Sub regscan()

        ' setregstatus runs on the UI thread and finishes before loadregdb is called.
        Me.Invoke(New MethodInvoker(AddressOf setregstatus))


        ' From here on, errors are suppressed and execution goes on with the next statement, so
        ' regscan never throws to its caller.
        On Error Resume Next

        ' reglist is read right after this call, and the loop covers whatever it holds at that
        ' moment.
        loadregdb()

        For i = 0 To reglist.Count - 1
            Dim line As String() = reglist(i).Split("|")
            ' regline has to be set before any Invoke below, because addregkey and regvaluerow
            ' read it. Invoke is synchronous, so the entry cannot change while its row is being
            ' added.
            regline = line
            ' Any field 0 other than "key" falls to the value branch, which reads fields 3 and 4.
            If line(0) = "key" Then
                If line(1) = "hkml" Then
                    ' OpenSubKey returns Nothing when the subkey does not exist, so a row is added
                    ' only for a key that is present.
                    If My.Computer.Registry.LocalMachine.OpenSubKey(line(2)) IsNot Nothing Then
                        ' A whitelist entry for a key is the full hive name, a backslash and the
                        ' path. That is the same text addregkey gives the row, so a row
                        ' whitelisted from the list matches here on the next pass.
                        If Not localwhitelist.Contains("HKEY_LOCAL_MACHINE\" & line(2)) Then
                            Me.Invoke(New MethodInvoker(AddressOf addregkey))
                        End If
                    End If
                ElseIf line(1) = "hku" Then
                    If My.Computer.Registry.Users.OpenSubKey(line(2)) IsNot Nothing Then
                        If Not localwhitelist.Contains("HKEY_USERS\" & line(2)) Then
                            Me.Invoke(New MethodInvoker(AddressOf addregkey))
                        End If
                    End If
                ElseIf line(1) = "hkcu" Then
                    If My.Computer.Registry.CurrentUser.OpenSubKey(line(2)) IsNot Nothing Then
                        If Not localwhitelist.Contains("HKEY_CURRENT_USER\" & line(2)) Then
                            Me.Invoke(New MethodInvoker(AddressOf addregkey))
                        End If
                    End If
                ElseIf line(1) = "hkcr" Then
                    If My.Computer.Registry.ClassesRoot.OpenSubKey(line(2)) IsNot Nothing Then
                        If Not localwhitelist.Contains("HKEY_CLASSES_ROOT\" & line(2)) Then
                            Me.Invoke(New MethodInvoker(AddressOf addregkey))
                        End If
                    End If
                ElseIf line(1) = "hkcc" Then
                    If My.Computer.Registry.CurrentConfig.OpenSubKey(line(2)) IsNot Nothing Then
                        If Not localwhitelist.Contains("HKEY_CURRENT_CONFIG\" & line(2)) Then
                            Me.Invoke(New MethodInvoker(AddressOf addregkey))
                        End If
                    End If
                End If
            Else
                ' The value branch uses the same five hive codes. An entry with an unknown code in
                ' field 1 adds no row in either branch.
                If line(1) = "hkml" Then
                    ' The null-conditional ?. yields Nothing when the subkey is missing, and
                    ' GetValue also returns Nothing when the value is missing. A row needs the
                    ' stored data to compare equal to field 4.
                    If My.Computer.Registry.LocalMachine.OpenSubKey(line(2))?.GetValue(line(3), Nothing) = line(4) Then
                        ' For values, the whitelist key is hive\path\valuename. For example, the
                        ' row "HKEY_CURRENT_USER\Software\X|Run|data" is whitelisted as
                        ' "HKEY_CURRENT_USER\Software\X\Run". Both conditions must hold, so the
                        ' order of the two checks does not change the result.
                        If Not localwhitelist.Contains("HKEY_LOCAL_MACHINE\" & line(2) & "\" & line(3)) Then
                            Me.Invoke(New MethodInvoker(AddressOf addhklmvalue))
                        End If
                    End If
                ElseIf line(1) = "hku" Then
                    If Not localwhitelist.Contains("HKEY_USERS\" & line(2) & "\" & line(3)) Then
                        If My.Computer.Registry.Users.OpenSubKey(line(2))?.GetValue(line(3), Nothing) = line(4) Then
                            Me.Invoke(New MethodInvoker(AddressOf addhkuvalue))
                        End If
                    End If
                ElseIf line(1) = "hkcu" Then
                    If Not localwhitelist.Contains("HKEY_CURRENT_USER\" & line(2) & "\" & line(3)) Then
                        If My.Computer.Registry.CurrentUser.OpenSubKey(line(2))?.GetValue(line(3), Nothing) = line(4) Then
                            Me.Invoke(New MethodInvoker(AddressOf addhkcuvalue))
                        End If
                    End If
                ElseIf line(1) = "hkcr" Then
                    If Not localwhitelist.Contains("HKEY_CLASSES_ROOT\" & line(2) & "\" & line(3)) Then
                        If My.Computer.Registry.ClassesRoot.OpenSubKey(line(2))?.GetValue(line(3), Nothing) = line(4) Then
                            Me.Invoke(New MethodInvoker(AddressOf addhkcrvalue))
                        End If
                    End If
                ElseIf line(1) = "hkcc" Then
                    If Not localwhitelist.Contains("HKEY_CURRENT_CONFIG\" & line(2) & "\" & line(3)) Then
                        If My.Computer.Registry.CurrentConfig.OpenSubKey(line(2))?.GetValue(line(3), Nothing) = line(4) Then
                            Me.Invoke(New MethodInvoker(AddressOf addhkccvalue))
                        End If
                    End If
                End If

            End If
        Next
        ' reglist is emptied once the loop has gone through every entry.
        reglist.Clear()



    End Sub

    ''' <summary>
    ''' The reglist entry regscan is checking, split at "|". The row members below read it on the
    ''' UI thread while regscan waits in Invoke.
    ''' </summary>
    Private regline As String()

    ''' <summary>
    ''' Status text of the scanner page during the registry pass.
    ''' </summary>
    Private Sub setregstatus()
        scanstatus = Registryscan
    End Sub

    ''' <summary>
    ''' Lists the key of the current reglist entry as a "Registry.Key" row, "HKEY_...\path".
    ''' </summary>
    Private Sub addregkey()
        Dim hive As String
        ' Case Else covers "hkcc". regscan calls addregkey only for the five known codes.
        Select Case regline(1)
            Case "hkml" : hive = "HKEY_LOCAL_MACHINE"
            Case "hku" : hive = "HKEY_USERS"
            Case "hkcu" : hive = "HKEY_CURRENT_USER"
            Case "hkcr" : hive = "HKEY_CLASSES_ROOT"
            Case Else : hive = "HKEY_CURRENT_CONFIG"
        End Select
        ' The second column, "Registry.Key", is the text AddToWhitelistToolStripMenuItem1_Click
        ' tests to choose how it whitelists the row.
        ListView1.Items.Add(hive & "\" & regline(2)).SubItems.Add("Registry.Key")
    End Sub

    ''' <summary>
    ''' addhklmvalue, addhkuvalue, addhkcuvalue, addhkcrvalue and addhkccvalue list the value of
    ''' the current reglist entry as a "Registry.Value" row, "HKEY_...\path|valuename|data", for
    ''' HKLM, HKU, HKCU, HKCR and HKCC.
    ''' </summary>
    Private Sub addhklmvalue()
        regvaluerow("HKEY_LOCAL_MACHINE")
    End Sub

    Private Sub addhkuvalue()
        regvaluerow("HKEY_USERS")
    End Sub

    Private Sub addhkcuvalue()
        regvaluerow("HKEY_CURRENT_USER")
    End Sub

    Private Sub addhkcrvalue()
        regvaluerow("HKEY_CLASSES_ROOT")
    End Sub

    Private Sub addhkccvalue()
        regvaluerow("HKEY_CURRENT_CONFIG")
    End Sub

    Private Sub regvaluerow(ByVal hive As String)
        ' The row text is hive\path|name|data. The whitelist handler keeps only the first two "|"
        ' parts, so data that itself contains "|" still whitelists correctly.
        ListView1.Items.Add(hive & "\" & regline(2) & "|" & regline(3) & "|" & regline(4)).SubItems.Add("Registry.Value")
    End Sub

    ''' <summary>
    ''' Sets the progress bar for the gathered files; Timer1 then moves it with scanned.
    ''' </summary>
    Private Sub resetprogress()
        ProgressBar2.Style = ProgressBarStyle.Continuous
        ProgressBar2.Value = 0
        ' Maximum is the number of gathered files, so this must run after scannerlist is fully
        ' built. quickscan calls it before the scan thread starts.
        ProgressBar2.Maximum = scannerlist.Count
    End Sub

    ''' <summary>
    ''' Scanner page before the scan thread starts: it can be cancelled, not yet paused.
    ''' </summary>
    Private Sub scanstarting()
        Button10.Enabled = True
        Button14.Enabled = False
        ' Resetting the caption clears any paused label left over from an earlier scan.
        Button14.Text = pause
    End Sub

    ''' <summary>
    ''' Scanner page once the scan thread runs: pause works too.
    ''' </summary>
    Private Sub scanstarted()
        Button14.Enabled = True
    End Sub

    ''' <summary>
    ''' Scanner page for a scan whose thread has just started: cancel and pause on, Button14 back
    ''' to pause.
    ''' </summary>
    Private Sub resetcheck()
        ' scanstarting disables pause and scanstarted re-enables it, so after both calls cancel
        ' and pause are on and Button14 reads pause.
        scanstarting()
        scanstarted()
    End Sub

    ''' <summary>
    ''' Writes a scan log: the report title, the time, the scanned count, the threat count, then one
    ''' line per ListView row as "text|type", then a separator. Any failure is swallowed, so logging
    ''' never interrupts cancelscan.
    ''' </summary>
    Private Sub savelog()
        Try
            Dim sw As IO.StreamWriter
            IO.Directory.CreateDirectory(Application.StartupPath & "\logs")
            ' The name uses day, month and year without leading zeros plus the 24-hour time. The
            ' writer appends, so two logs made within the same second share one file.
            sw = New IO.StreamWriter(Application.StartupPath & "\logs\scanlog" & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss") & ".txt", True)
            sw.WriteLine(scanreport)
            sw.WriteLine(datetime1 & " " & Date.Now)
            sw.WriteLine(scannedfiles & " " & scanned)
            sw.WriteLine(detectedthreats & " " & ListView1.Items.Count)
            For Each item As ListViewItem In ListView1.Items
                sw.WriteLine(item.Text & "|" & item.SubItems(1).Text)
            Next
            sw.WriteLine("--------------------------------------------------------------------------")
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Quarantines the file at aa. It first tries to end its process through killps, ignoring
    ''' errors, then copies the file into the quarantine folder, records it and deletes the
    ''' original. If any step throws and the file still exists, it falls back to deletion at reboot.
    ''' </summary>
    Private Sub dela(ByRef aa As String)
        Try
            killps(aa)
        Catch ex As Exception

        End Try

        ' The quarantine name is the file name plus day-month-year-HH-mm-ss (24-hour) and
        ' ".infected".
        Dim destfile As String = Application.StartupPath & "\quarantine\" & getfilenameonly(aa) & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss") & ".infected"
        Try
            If IO.File.Exists(aa) = True Then
                ' File.Copy without overwrite throws when destfile already exists, for example
                ' when the same file name is quarantined twice within one second. That case takes
                ' the Catch path.
                IO.File.Copy(aa, destfile)
                Dim sw As IO.StreamWriter
                sw = New IO.StreamWriter(Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                ' The record is originalpath|quarantinepath|Malware. It is written before the
                ' delete, so a failed delete still leaves the record in place.
                sw.WriteLine(aa & "|" & destfile & "|Malware")
                sw.Close()
                IO.File.Delete(aa)
                Thread.Sleep(400)
            End If


        Catch ex As Exception

            ' This runs whether the copy, the record or the delete failed, as long as the original
            ' is still on disk. The path is added to rtpdb.
            If IO.File.Exists(aa) = True Then
                rtpdb.Add(aa)
                ' MOVEFILE_DELAY_UNTIL_REBOOT with no destination asks Windows to delete the file at
                ' the next restart.
                MoveFileEx(aa, Nothing, MOVEFILE_DELAY_UNTIL_REBOOT)
            End If
        End Try


    End Sub


    ''' <summary>
    ''' Label4, PictureBox2, Panel9 and Panel8 share one hover effect: entering darkens Panel8 to
    ''' 25,25,25 and leaving restores 45,45,45.
    ''' </summary>
    Private Sub Label4_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.MouseEnter
        Panel8.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.MouseLeave
        Panel8.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseEnter
        Panel8.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseLeave
        Panel8.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub Panel9_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel9.MouseEnter
        Panel8.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel9_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel9.MouseLeave
        Panel8.BackColor = Color.FromArgb(45, 45, 45)
    End Sub


    ''' <summary>
    ''' Shows the home tab. Panel9 takes the colour of the status in Label10: orange for partial1,
    ''' green for secure, red for unsecure. If the text matches none of these, Panel9 keeps its
    ''' colour. The other tab highlights are cleared.
    ''' </summary>
    Private Sub Hometab_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel9.Click, PictureBox2.Click, Label4.Click, Panel8.Click
        If Label10.Text = partial1 Then
            Panel9.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel9.BackColor = Color.FromArgb(28, 147, 64)
        End If
        If Label10.Text = unsecure Then
            Panel9.BackColor = Color.FromArgb(226, 63, 63)
        End If
        Panel11.BackColor = Color.Transparent
        Panel13.BackColor = Color.Transparent
        Panel15.BackColor = Color.Transparent
        Panel17.BackColor = Color.Transparent
        Panel7.BackColor = Color.Transparent
        hometab.BringToFront()
    End Sub


    Private Sub Panel8_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel8.MouseEnter
        Panel8.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel8_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel8.MouseLeave
        Panel8.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    ''' <summary>
    ''' My.Settings.button2 selects the action for this button, from "1" to "6". Any other value
    ''' does nothing.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If My.Settings.button2 = "1" Then
            ' A scan is started through Button19 only when none is running. Otherwise the
            ' Inprogress message is shown.
            If Not isscanning = True Then
                Button19.PerformClick()
            Else
                MsgBox(Inprogress, MsgBoxStyle.Information, Text)
            End If
        ElseIf My.Settings.button2 = "2" Then
            ' A disabled Button9 is taken as a check already under way, so it is clicked only
            ' while it is enabled.
            If Not Button9.Enabled = True Then
                MsgBox(Alreadychecking, MsgBoxStyle.Information)
            Else
                Button9.PerformClick()
            End If
        ElseIf My.Settings.button2 = "3" Then
            Panel14_Click()
        ElseIf My.Settings.button2 = "4" Then
            quarantine.Show()
        ElseIf My.Settings.button2 = "5" Then
            Panel16_Click()
        ElseIf My.Settings.button2 = "6" Then
            Panel6_Click()
        End If
    End Sub

    ''' <summary>
    ''' Panel11, PictureBox3 and Label5 share the hover effect for Panel10, using the same two
    ''' colours as the home tab.
    ''' </summary>
    Private Sub Panel11_MouseEnter() Handles Panel11.MouseEnter
        Panel10.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel11_MouseLeave() Handles Panel11.MouseLeave
        Panel10.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub PictureBox3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseEnter
        Panel10.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub PictureBox3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseLeave
        Panel10.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub Label5_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.MouseEnter
        Panel10.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.MouseLeave
        Panel10.BackColor = Color.FromArgb(45, 45, 45)
    End Sub


    ''' <summary>
    ''' Gathers candidate files and starts the scanner thread. It collects files in the Windows
    ''' folder and in each of its direct subfolders, then does the same for the Startup folder,
    ''' adding them to scannerlist. It sets up the progress bar and buttons through Invoke, applies
    ''' the chosen priority, and only then starts the thread.
    ''' </summary>
    Private Sub quickscan()
        On Error Resume Next
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        On Error Resume Next
        ' The search goes only one level deep. For example, C:\Windows\a.exe and
        ' C:\Windows\System32\b.dll are gathered, but files in C:\Windows\System32\drivers are
        ' not.
        For Each fl As String In IO.Directory.GetFiles(path)
            scannerlist.Add(fl)
        Next
        For Each sf As String In IO.Directory.GetDirectories(path)
            For Each fle As String In IO.Directory.GetFiles(sf)
                scannerlist.Add(fle)
            Next
        Next


        Dim paths As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        For Each fl As String In IO.Directory.GetFiles(paths)
            scannerlist.Add(fl)
        Next
        For Each sf As String In IO.Directory.GetDirectories(paths)
            For Each fle As String In IO.Directory.GetFiles(sf)
                scannerlist.Add(fle)
            Next
        Next
        ' As a background thread, the scanner does not keep the process alive once the foreground
        ' threads end.
        scannerThread = New Thread(AddressOf scanner)
        scannerThread.IsBackground = True
        ' Invoke blocks until resetprogress finishes, so the bar's Maximum is set from the full
        ' list before scanning begins.
        Me.Invoke(New MethodInvoker(AddressOf resetprogress))

        Me.Invoke(New MethodInvoker(AddressOf scanstarting))

        ' scanprior is compared against the English priority names ComboBox3 stores; a value
        ' matching none leaves the thread at default priority.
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


        ' The thread is started only after resetprogress and scanstarting have run on the UI thread.
        scannerThread.Start()


        ' Pause is enabled only after Start has returned.
        Me.Invoke(New MethodInvoker(AddressOf scanstarted))

    End Sub


    ''' <summary>
    ''' Nothing happens unless a scan is running. After cancelling, cancel is disabled and pause
    ''' shows its default caption.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If isscanning = True Then
            cancelscan()

            isscanning = False
            Button14.Text = pause
            Button10.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Ends a scan. It records the stop time as lastscan, shows the threat count, clears
    ''' scannerlist, stops Timer1 and the stopwatch, and writes the log when scanlog is on. All of
    ''' this happens while the ListView rows are still there, and only then are the worker threads
    ''' aborted.
    ''' </summary>
    Private Sub cancelscan()
        Try
            My.Settings.lastscan = Date.Now
            Label35.Text = My.Settings.lastscan
            threats.Text = ListView1.Items.Count
            ProgressBar2.Value = 0
            PictureBox3.Image = My.Resources.appbar_magnify
            scannerlist.Clear()
            bytes = Nothing
            Timer1.Stop()
            watch.Stop()
            watch.Reset()
            Button14.Enabled = False
            TextBox1.SelectionStart = 0
            If My.Settings.scanlog = True Then
                ' savelog runs before the threads are aborted, so the log reflects the rows and
                ' the scanned count at the moment of cancelling.
                savelog()

            End If
        Catch ex As Exception

        End Try
        ' Each thread gets its own Try, so a failure on one, such as a thread variable that is
        ' Nothing, does not skip aborting the rest.
        Try
            If scannerThread.IsAlive Then
                scannerThread.Abort()
            End If
        Catch ex As Exception

        End Try
        Try
            If full.IsAlive Then
                full.Abort()
            End If
        Catch ex As Exception

        End Try
        Try
            If custom.IsAlive Then
                custom.Abort()
            End If
        Catch ex As Exception

        End Try
        Try
            If quick.IsAlive Then
                quick.Abort()
            End If
        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Whitelists the selected rows. Each row's text is appended to localwhitelist.db and the row
    ''' is removed from the list. With nothing selected, only the selectfile message is shown.
    ''' </summary>
    Private Sub AddToWhitelistToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToWhitelistToolStripMenuItem1.Click
        Dim item As ListViewItem
        If ListView1.SelectedItems.Count > 0 Then
            Dim sw As IO.StreamWriter
            sw = New IO.StreamWriter(Application.StartupPath & "\localwhitelist.db", True)

            For Each item In ListView1.SelectedItems
                If item.SubItems(1).Text = "Registry.Value" Then
                    ' For a Registry.Value row, the in-memory entry is path\valuename, which is
                    ' the form regscan checks, while the file still receives the full row text.
                    localwhitelist.Add(item.Text.Split("|")(0) & "\" & item.Text.Split("|")(1))
                    sw.WriteLine(item.Text)
                    ListView1.Items.Remove(item)
                ElseIf item.SubItems(1).Text = "Registry.Key" Then
                    localwhitelist.Add(item.Text)
                    sw.WriteLine(item.Text)
                    ListView1.Items.Remove(item)
                Else
                    localwhitelist.Add(item.Text)
                    sw.WriteLine(item.Text)
                    ListView1.Items.Remove(item)

                End If
            Next
            sw.Close()
        Else
            MsgBox(selectfile, MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        scannertab.BringToFront()
    End Sub

    ''' <summary>
    ''' Saves settings on every tick and waits until all six update flags are True. It then stops
    ''' itself, loads the databases and marks the status as up to date. prepproc runs only while
    ''' isloading is True, and the Updated window appears only when game mode is off and silent is
    ''' "1" or "2".
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        My.Settings.Save()
        If mupdatec = True And dupdatec = True And hupdatec = True And wupdatec = True And regupdatec = True And vendorupdatec = True Then
            Timer3.Stop()
            loaddb()

            Label44.Text = uptodate
            Button9.Enabled = True

            PictureBox4.Image = My.Resources.appbar_cloud

            ' prepproc runs at most once, on the first completed update after isloading is set.
            If isloading = True Then
                isloading = False
                Try
                    prepproc()
                Catch ex As Exception

                End Try
            End If

            loadcomplete = 1
            ' Label43 decides the state shown on the other labels: if it already reads outdated,
            ' all of them read outdated, otherwise all read uptodate.
            If Label43.Text = outdated Then
                Label33.Text = outdated
                Label43.Text = outdated
                Label33.Text = outdated
                Label54.Text = outdated
            Else
                Label33.Text = uptodate
                Label43.Text = uptodate
                Label33.Text = uptodate
                Label54.Text = uptodate
            End If
            If My.Settings.gamemode = False Then
                If silent = "1" Or silent = "2" Then
                    Updated.Show()
                End If
            End If
            ' corrupt is reset to 0 before checkdb is called.
            corrupt = 0
            checkdb()
        End If

    End Sub

End Class
