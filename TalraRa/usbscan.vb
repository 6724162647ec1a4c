' Scans the folder or drive whose path is shown in Label1 for files whose MD5 hash matches a line
' in the two signature lists, then lists the hits in ListView1. On Load, the form copies Form1's
' whitelist, picks an icon from Form1's status text and applies the language file. It then starts
' quickscan or fullscan on a background thread, chosen by My.Settings.usbscan. That loader fills
' signatures and filestoscan, then starts a further thread running scan, which hashes each file
' and adds rows through Invoke while Timer1 polls the shared scanned and currentfile fields. When
' the loop ends, scan calls checklist and scanend on the UI thread, and the buttons then delete or
' quarantine the checked rows.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Runtime.InteropServices
Public Class usbscan
    ''' <summary>
    ''' Drag state for moving the window by FormMenu: MouseDown stores the cursor's offset from the
    ''' form's top-left corner, and MouseMove keeps that offset.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim watch As New Stopwatch()
    ''' <summary>
    ''' Holds the loader thread at first; quickscan and fullscan then store the scan thread here, so
    ''' pause, resume and stop act on the scan loop.
    ''' </summary>
    Dim sscan As Thread
    Dim quick As Thread
    Dim full As Thread
    ''' <summary>
    ''' Lines from viruslist.db and dailylist.db, compared by exact string match with the uppercase
    ''' hex hash built in scan.
    ''' </summary>
    Dim signatures As New List(Of String)
    ''' <summary>
    ''' Filled by the loader thread, read by the scan thread, and cleared when the scan ends or is
    ''' stopped.
    ''' </summary>
    Dim filestoscan As New List(Of String)
    ' The running Form1's local whitelist, taken on the UI thread at Load: on the scan thread
    ' Form1 would be a new, empty window of that thread.
    Dim localwhitelist As List(Of String)
    Public Const MOVEFILE_DELAY_UNTIL_REBOOT = &H4
    Declare Function MoveFileEx Lib "kernel32" Alias "MoveFileExA" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal dwFlags As Integer) As Integer
    ''' <summary>
    ''' Called with a process handle and exit code 0 to end any process whose main module is a file
    ''' about to be removed.
    ''' </summary>
    <DllImport("ntdll.dll")> _
    Public Shared Function ZwTerminateProcess(<[In](), [Optional]()> ByVal ProcessHandle As IntPtr, <[In]()> ByVal ExitStatus As Integer) As Integer
    End Function


    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Example: with the cursor at (500,300) and the form at (400,250), MouseDown stores (100,50);
    ''' moving the cursor to (520,310) puts the form at (420,260).
    ''' </summary>
    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Top = Windows.Forms.Cursor.Position.Y - mousey
            Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Used to build quarantine names: "E:\a\b.exe" gives "b.exe", stored as
    ''' quarantine\b.exe.infected.
    ''' </summary>
    Private Function getfilenameonly(ByVal fullpath As String) As String
        Return System.IO.Path.GetFileName(fullpath)
    End Function
    ''' <summary>
    ''' Reads the language file named by My.Settings.lang. Bracketed header lines switch modes. In
    ''' text mode, "Name=Text" lines set the Text of the one control found by that name. In
    ''' placement mode, "Name=x,y" lines set its Location. A literal \n in a line becomes a real
    ''' line break. Any malformed line throws, and the Catch ends processing of the remaining lines.
    ''' </summary>
    Sub load_lng()
        Dim sR As New System.IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim data As String = sR.ReadToEnd()
        sR.Close()
        Dim placement, properform, line As String
        Dim kv() As String
        Dim placementControls() As Control
        Dim xy() As String
        Dim textControls() As Control
        Try
            For Each line In data.Split(vbNewLine)
                line = line.Trim().Replace("\n", vbNewLine)
                If line.Length = 0 Then Continue For
                If properform <> 1 Then
                    If line.Contains("[") Then
                        If line.ToLower.Contains(Name.ToLower) Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    Else
                        properform = 0
                    End If
                End If
                If placement <> 1 Then
                    If line.Contains("[") Then
                        If line.ToLower = "[" & Name.ToLower & "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                End If
                ' The mode changes only on lines containing "[". Any header containing the form's
                ' Name turns text mode on, which also matches the placement header.
                If line.Contains("[") Then
                    If line.ToLower.Contains(Name.ToLower) Then
                        properform = 1
                    Else
                        properform = 0
                    End If
                End If
                ' This check runs after the text-mode check, so "[usbscan_placement]" ends with
                ' placement on and text mode off. The placement header line itself is skipped
                ' below.
                If line.Contains("[") Then
                    If line.ToLower = "[" & Name.ToLower & "_placement]" Then
                        placement = 1
                        properform = 0
                    Else
                        placement = 0
                    End If
                End If
                If placement = 1 Then
                    If line.ToLower <> "[" & Name.ToLower & "_placement]" Then
                        kv = line.Split("=")
                        placementControls = Controls.Find(kv(0), True)
                        xy = kv(1).Split(",")
                        If placementControls.Count = 1 Then
                            placementControls(0).Location = New Point(CInt(xy(0)), CInt(xy(1)))
                        End If
                    End If
                End If
                ' A header line also passes through here, but its key such as "[usbscan]" matches
                ' no control. A Label10 entry additionally sets the window title.
                If properform = 1 Then
                    kv = line.Split("=")
                    textControls = Controls.Find(kv(0), True)
                    If textControls.Count = 1 Then
                        textControls(0).Text = kv(1)
                    End If
                    If kv(0) = "Label10" Then
                        Text = kv(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Form1's whitelist is copied here on the UI thread before any scan thread starts. Language
    ''' errors and thread start errors are swallowed, so the window still opens.
    ''' </summary>
    Sub usbscan_Load() Handles MyBase.Load
        localwhitelist = Form1.localwhitelist
        ' Form1's status label text selects an orange, green or red icon by comparing it with
        ' Form1's three status strings.
        If Form1.Label10.Text = Form1.partial1 Then
            Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Icon = My.Resources.Xred
        End If
        Try
            load_lng()
        Catch ex As Exception

        End Try
        If My.Settings.usbscan = "Quick scan" Then
            Try
                sscan = New Thread(AddressOf quickscan)
                sscan.Priority = ThreadPriority.AboveNormal
                sscan.IsBackground = True
                sscan.Start()
            Catch ex As Exception

            End Try
        Else
            Try
                sscan = New Thread(AddressOf fullscan)
                sscan.Priority = ThreadPriority.AboveNormal
                sscan.IsBackground = True
                sscan.Start()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs on the UI thread and copies the fields written by the scan thread into the controls.
    ''' scanned stays at or below ProgressBar2.Maximum because it grows once per entry of
    ''' filestoscan.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        threats.Text = ListView1.Items.Count
        files.Text = scanned
        TextBox1.Text = currentfile
        ProgressBar2.Value = scanned
        ' Elapsed time is shown as hh:mm:ss with two digits each; for example, 75 seconds shows as
        ' 00:01:15.
        timesec.Text = String.Format("{0}:{1}:{2}", watch.Elapsed.Hours.ToString("00"), watch.Elapsed.Minutes.ToString("00"), watch.Elapsed.Seconds.ToString("00"))
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Panel1.BringToFront()
    End Sub
    ''' <summary>
    ''' Runs on a background thread, so Label1 is read through Invoke. A missing or unreadable
    ''' signature file is skipped silently, leaving the list partial or empty.
    ''' </summary>
    Private Sub quickscan()
        Dim path As String
        Invoke(Sub() path = Label1.Text)
        Try
            signatures.Clear()
            Dim filepath As String = Application.StartupPath & "\viruslist.db"
            Using sr As New StreamReader(filepath)
                While Not sr.EndOfStream
                    signatures.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception

        End Try
        Try

            Dim filepath As String = Application.StartupPath & "\dailylist.db"
            Using sr As New StreamReader(filepath)
                While Not sr.EndOfStream
                    signatures.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception

        End Try
        Try
            ' Only files directly in the chosen folder are listed; subfolders are not entered.
            Dim criticalfiles() As String = Directory.GetFiles(path, "*", SearchOption.TopDirectoryOnly)
            Dim criticalfile As String
            For Each criticalfile In criticalfiles
                Dim info As New FileInfo(criticalfile)
                filestoscan.Add(info.FullName)
            Next

            ' Maximum is set before the scan thread starts, so progress values assigned by Timer1
            ' stay in range.
            Invoke(Sub() ProgressBar2.Maximum = filestoscan.Count)
            ' Reassigns sscan from this loader thread to the scan thread, which the pause and stop
            ' buttons then control.
            sscan = New Thread(AddressOf scan)
            sscan.Priority = ThreadPriority.AboveNormal
            sscan.IsBackground = True
            sscan.Start()
            Invoke(Sub() Button10.Enabled = True)
            Invoke(Sub() Timer1.Start())
            watch.Start()
        Catch ex As Exception
            ' Reached when the folder cannot be listed: the user is told and the window closes.
            Invoke(Sub() MsgBox("Error!", vbCritical))
            Invoke(Sub() Close())
        End Try
    End Sub
    ''' <summary>
    ''' Same loading steps as quickscan, but every subfolder below the path is listed as well.
    ''' </summary>
    Private Sub fullscan()
        Dim path As String
        Invoke(Sub() path = Label1.Text)
        Try
            signatures.Clear()
            Dim filepath As String = Application.StartupPath & "\viruslist.db"
            Using sr As New StreamReader(filepath)
                While Not sr.EndOfStream
                    signatures.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception

        End Try
        Try

            Dim filepath As String = Application.StartupPath & "\dailylist.db"
            Using sr As New StreamReader(filepath)
                While Not sr.EndOfStream
                    signatures.Add(sr.ReadLine())
                End While
            End Using
        Catch ex As Exception

        End Try
        Try
            ' Folder by folder: one that cannot be read, such as System Volume Information, is passed
            ' over and the rest of the drive is still scanned.
            Dim criticalfiles As New List(Of String)
            ' Breadth-first walk: for E:\ with subfolders A and B, where A holds C, folders are
            ' read in the order E:\, A, B, C.
            Dim folders As New Queue(Of String)
            folders.Enqueue(path)
            While folders.Count > 0
                Dim folder As String = folders.Dequeue()
                Try
                    criticalfiles.AddRange(Directory.GetFiles(folder))
                    For Each subfolder As String In Directory.GetDirectories(folder)
                        folders.Enqueue(subfolder)
                    Next
                Catch ex2 As Exception
                End Try
            End While
            Dim criticalfile As String
            For Each criticalfile In criticalfiles
                Dim info As New FileInfo(criticalfile)
                filestoscan.Add(info.FullName)
            Next

            Invoke(Sub() ProgressBar2.Maximum = filestoscan.Count)
            sscan = New Thread(AddressOf scan)
            sscan.Priority = ThreadPriority.AboveNormal
            sscan.IsBackground = True
            sscan.Start()
            Invoke(Sub() Button10.Enabled = True)
            Invoke(Sub() Timer1.Start())
            watch.Start()
        Catch ex As Exception
            Invoke(Sub() MsgBox("Error!", vbCritical))
            Invoke(Sub() Close())
        End Try
    End Sub
    ''' <summary>
    ''' Kept as text but incremented numerically, so it reads "1", "2" and so on. It counts every
    ''' file reached, including whitelisted, .infected and oversized files that are skipped.
    ''' </summary>
    Dim scanned As String = 0
    Dim currentfile As String = 0
    Private Sub scan()
        ' A failure on one file, such as a locked file, does not end the loop; execution resumes
        ' at the following statement.
        On Error Resume Next
        For Each line As String In filestoscan
            currentfile = line
            Dim bytecheck As Boolean = False
            Dim extension_ = Path.GetExtension(line).ToLower
            scanned += 1
            ' The whitelist holds full paths, so only an exact path match skips a file.
            If localwhitelist.Contains(line) Then
                Continue For
            End If
            ' Files carrying the quarantine extension are not hashed again.
            If extension_ = ".infected" Then
                Continue For
            Else

                Dim Info = New System.IO.FileInfo(line)
                Dim size As Long = Info.Length
                ' If scansizet is on but scansize holds any other text, bytecheck stays
                ' False and the file is counted but never hashed.
                If My.Settings.scansizet = True Then
                    If My.Settings.scansize = "5MB" Then
                        ' The limits are binary megabytes: 5 * 1024 * 1024 = 5242880.
                        If size < 5242880 Then
                            bytecheck = True
                        Else
                            Continue For
                        End If
                    ElseIf My.Settings.scansize = "10MB" Then
                        If size < 10485760 Then
                            bytecheck = True
                        Else
                            Continue For
                        End If
                    ElseIf My.Settings.scansize = "25MB" Then
                        If size < 26214400 Then
                            bytecheck = True
                        Else
                            Continue For
                        End If
                    ElseIf My.Settings.scansize = "50MB" Then
                        If size < 52428800 Then
                            bytecheck = True
                        Else
                            Continue For
                        End If
                    ElseIf My.Settings.scansize = "100MB" Then
                        If size < 104857600 Then
                            bytecheck = True
                        Else
                            Continue For
                        End If
                    End If
                Else
                    ' With the size limit setting off, a 25 MB cap (26214400 bytes) still applies;
                    ' for example, a 30000000-byte file is skipped.
                    If size < 26214400 Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                End If

                If File.Exists(line) Then
                    If bytecheck = True Then


                        ' MD5 gives 16 bytes, written as 32 uppercase hex digits; bytes 0A and FF
                        ' become "0AFF".
                        Dim hasher = New MD5CryptoServiceProvider

                        Dim fs As New FileStream(line, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)

                        hasher.ComputeHash(fs)

                        Dim hash As Byte() = hasher.Hash

                        Dim sb As New StringBuilder

                        For Each h As Byte In hash
                            sb.Append(String.Format("{0:X2}", h))
                        Next
                        fs.Close()
                        If signatures.Contains(sb.ToString) Then
                            ' With automatic cleaning on, the file is quarantined at once and the
                            ' row records that; otherwise it is only listed.
                            If My.Settings.cleanauto = True Then
                                dela(line)
                                ' Invoke waits for the UI thread, so currentfile still holds this
                                ' file's path when the item is added.
                                addrow("Quarantined")
                            Else
                                addrow("Malware")
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' Every row is checked, so the delete and quarantine buttons act on all hits unless the
        ' user unchecks some.
        Invoke(New MethodInvoker(AddressOf checklist))
        ' Both lists are cleared so a later scan starts from freshly loaded signatures and an
        ' empty file list.
        signatures.Clear()
        filestoscan.Clear()
        Invoke(New MethodInvoker(AddressOf scanend))
    End Sub
    ''' <summary>
    ''' Invoke blocks until the UI thread has added the row, and the row text is read from
    ''' currentfile at that moment.
    ''' </summary>
    Private Sub addrow(ByVal kind As String)
        Invoke(Sub() ListView1.Items.Add(currentfile).SubItems.Add(kind))
    End Sub
    ' The end of a scan, on the UI thread.
    Private Sub scanend()
        ' The final counts are written once more because Timer1 may not have ticked since the last
        ' file. The stopwatch is reset so the next scan timer starts from zero.
        threats.Text = ListView1.Items.Count
        files.Text = scanned
        ProgressBar2.Value = 0
        Button10.Enabled = False
        Timer1.Stop()
        watch.Stop()
        watch.Reset()
        scancomplete.Show()
    End Sub
    ''' <summary>
    ''' Ends any process running the target first so the file is not held open, then copies it into
    ''' the quarantine folder and deletes the original.
    ''' </summary>
    Private Sub dela(ByRef target As String)
        Try
            ' A process whose MainModule cannot be read is passed over; the loop goes on to the
            ' next one and then to the quarantine step.
            For Each prog As Process In System.Diagnostics.Process.GetProcesses
                Try
                    If prog.MainModule.FileName = target Then
                        ZwTerminateProcess(prog.Handle, 0)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception

        End Try
        ' Files with the same name from different folders map to the same quarantine path, and the
        ' later copy overwrites the earlier.
        Dim quarantinepath As String = Application.StartupPath & "\quarantine\" & getfilenameonly(target) & ".infected"
        Try
            If System.IO.File.Exists(target) = True Then
                System.IO.File.Copy(target, quarantinepath, True)
                System.IO.File.Delete(target)
            End If
        Catch ex As Exception
            ' MOVEFILE_DELAY_UNTIL_REBOOT makes Windows perform the move at the next restart
            ' instead of now; &H1 (MOVEFILE_REPLACE_EXISTING) replaces a copy made above.
            MoveFileEx(target, quarantinepath, MOVEFILE_DELAY_UNTIL_REBOOT Or &H1)
        End Try

    End Sub
    ''' <summary>
    ''' Runs on the UI thread through Invoke from scan.
    ''' </summary>
    Private Sub checklist()
        For Each lvitem As ListViewItem In ListView1.Items
            lvitem.Checked = True
        Next
    End Sub
    ''' <summary>
    ''' The pause state is kept only in the button text: "Pause Scan" suspends the scan thread and
    ''' "Resume Scan" resumes it. Any other text, such as a translated one, makes the click do
    ''' nothing.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If Button10.Text = "Pause Scan" Then
            Try
                sscan.Suspend()
                Timer1.Stop()
                Button10.Text = "Resume Scan"
                watch.Stop()
            Catch ex As Exception

            End Try
        ElseIf Button10.Text = "Resume Scan" Then
            Try
                sscan.Resume()
                Timer1.Start()
                Button10.Text = "Pause Scan"
                watch.Start()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stops a running scan and resets the counters shown. Rows already found stay in the list, and
    ''' watch.Reset zeroes the displayed time.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            If full IsNot Nothing AndAlso full.IsAlive Then
                full.Abort()
            End If
            If quick IsNot Nothing AndAlso quick.IsAlive Then
                quick.Abort()
            End If
            If sscan IsNot Nothing AndAlso sscan.IsAlive Then
                sscan.Abort()
            End If
            threats.Text = ListView1.Items.Count
            signatures.Clear()
            ProgressBar2.Value = 0
            filestoscan.Clear()
            Timer1.Stop()
            watch.Stop()
            watch.Reset()

            Button10.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clearing the list before closing drops all results, including rows not yet handled.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        ListView1.Items.Clear()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes every checked file after ending processes running it. If the delete throws, the file
    ''' is scheduled for deletion at the next restart (a Nothing new name) and the restart notice is
    ''' shown. The checked rows are then removed from the list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ListView1.CheckedItems.Count > 0 Then
            For index As Integer = 0 To ListView1.Items.Count - 1
                If ListView1.Items(index).Checked Then
                    Try
                        For Each prog As Process In System.Diagnostics.Process.GetProcesses
                            Try
                                If prog.MainModule.FileName = ListView1.Items(index).Text Then
                                    ZwTerminateProcess(prog.Handle, 0)
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        If System.IO.File.Exists(ListView1.Items(index).Text) = True Then
                            System.IO.File.Delete(ListView1.Items(index).Text)
                        End If

                    Catch ex As Exception
                        Dim item = ListView1.Items(index)
                        ' Passing Nothing as the new name with the delay flag asks Windows to
                        ' delete the file at the next restart.
                        MoveFileEx(item.Text, Nothing, MOVEFILE_DELAY_UNTIL_REBOOT)
                        rebootneed.Show()
                    End Try
                End If
            Next
            For Each itm In ListView1.CheckedItems
                ListView1.Items.Remove(itm)
            Next
            MsgBox("Threats Were Removed Successfully!", vbInformation)
        Else
            MsgBox("Please select a file before clicking.", vbInformation)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ScannerTab.BringToFront()
    End Sub

    ''' <summary>
    ''' Quarantines every checked file like dela does: ending its processes, copying it to
    ''' quarantine\name.infected and deleting the original. When that fails, the move is scheduled
    ''' for the next restart.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ListView1.CheckedItems.Count > 0 Then
            For index As Integer = 0 To ListView1.Items.Count - 1
                If ListView1.Items(index).Checked Then
                    Try
                        For Each prog As Process In System.Diagnostics.Process.GetProcesses
                            Try
                                If prog.MainModule.FileName = ListView1.Items(index).Text Then
                                    ZwTerminateProcess(prog.Handle, 0)
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception

                    End Try
                    Try

                        If System.IO.File.Exists(ListView1.Items(index).Text) = True Then
                            Dim quarantineitem As String = Application.StartupPath & "\quarantine\" & getfilenameonly(ListView1.Items(index).Text) & ".infected"
                            System.IO.File.Copy(ListView1.Items(index).Text, quarantineitem, True)
                            System.IO.File.Delete(ListView1.Items(index).Text)
                        End If

                    Catch ex As Exception
                        Dim item = ListView1.Items(index)
                        ' Replace plus delay-until-reboot: at the next restart the file moves over
                        ' any existing quarantine copy of the same name.
                        MoveFileEx(item.Text, Application.StartupPath & "\quarantine\" & getfilenameonly(item.Text) & ".infected", MOVEFILE_DELAY_UNTIL_REBOOT Or &H1)
                        rebootneed.Show()
                    End Try
                End If
            Next
            ' Checked rows are removed after the loop, not inside it, so the indexes used above
            ' stay valid while files are processed.
            For Each itm In ListView1.CheckedItems
                ListView1.Items.Remove(itm)
            Next
            MsgBox("Threats Were Moved to Quarantine Successfully!", vbInformation)
        Else
            MsgBox("Please select a file before clicking.", vbInformation)
        End If
    End Sub
End Class
