' Runs a first scan of the programs that are already running, and handles several of the main
' form's smaller controls. The scan takes the main-module path of each process and hashes each
' file with MD5. It checks the hash against an allow list and a block list, and can also search
' the file's hex text for byte patterns. Paths that pass are appended to localwhitelist.db; the
' scan window then closes and the file-guard thread starts. The rest of the code stores
' quick-action menu choices as numeric settings, toggles web protection and recolours the
' protection status across open forms, drags the form, and saves heuristic levels.
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Maps the code in My.Settings.button3 to a label on Button6: "1" scan, "2" update, "3"
    ''' protection, "4" history, "5" toolbox, "6" settings. Any other value, including an empty one,
    ''' leaves the text unchanged.
    ''' </summary>
    Private Sub button3load()
        If My.Settings.button3 = "1" Then
            Button6.Text = quickaction_scan
        ElseIf My.Settings.button3 = "2" Then
            Button6.Text = quickaction_update
        ElseIf My.Settings.button3 = "3" Then
            Button6.Text = quickaction_protection
        ElseIf My.Settings.button3 = "4" Then
            Button6.Text = quickaction_history
        ElseIf My.Settings.button3 = "5" Then
            Button6.Text = quickaction_toolbox
        ElseIf My.Settings.button3 = "6" Then
            Button6.Text = quickaction_settings

        End If
    End Sub

    ''' <summary>
    ''' Each of the six handlers in this group stores a code in My.Settings.button1 and reloads that
    ''' button. The codes follow the same order as in button3load, so Toolbox stores "5" and History
    ''' stores "4".
    ''' </summary>
    Private Sub ScanNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanNowToolStripMenuItem.Click
        My.Settings.button1 = "1"
        button1load()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        My.Settings.button1 = "2"
        button1load()
    End Sub

    Private Sub SeeProtectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeeProtectionToolStripMenuItem.Click
        My.Settings.button1 = "3"
        button1load()
    End Sub

    Private Sub ToolboxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolboxToolStripMenuItem.Click
        My.Settings.button1 = "5"
        button1load()
    End Sub

    Private Sub HistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        My.Settings.button1 = "4"
        button1load()
    End Sub

    Private Sub GoToSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToSettingsToolStripMenuItem.Click
        My.Settings.button1 = "6"
        button1load()
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem6 to ToolStripMenuItem11 do the same for My.Settings.button2, storing codes
    ''' "1" to "6" in that order.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        My.Settings.button2 = "1"
        button2load()
    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        My.Settings.button2 = "2"
        button2load()
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        My.Settings.button2 = "3"
        button2load()
    End Sub

    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        My.Settings.button2 = "4"
        button2load()
    End Sub

    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        My.Settings.button2 = "5"
        button2load()
    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        My.Settings.button2 = "6"
        button2load()
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem13 to ToolStripMenuItem18 store codes "1" to "6" in My.Settings.button3 and
    ''' refresh its label through button3load.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        My.Settings.button3 = "1"
        button3load()
    End Sub

    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        My.Settings.button3 = "2"
        button3load()
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        My.Settings.button3 = "3"
        button3load()
    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        My.Settings.button3 = "4"
        button3load()
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        My.Settings.button3 = "5"
        button3load()
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        My.Settings.button3 = "6"
        button3load()
    End Sub

    ''' <summary>
    ''' Brings the form back into view and onto the taskbar before running the panel handler, so the
    ''' page is visible even when the form was hidden.
    ''' </summary>
    Private Sub EnableGameModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableGameModeToolStripMenuItem.Click
        Me.ShowInTaskbar = True
        Me.Show()
        Me.BringToFront()
        Panel6_Click()
    End Sub

    Private Sub ProtectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtectionToolStripMenuItem.Click
        Me.ShowInTaskbar = True
        Me.Show()
        Me.BringToFront()
        Panel14_Click()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem1.Click
        ' A disabled Button9 is taken to mean an update check is already running, so a message is
        ' shown instead of starting a second check.
        If Button9.Enabled = False Then MsgBox(Alreadychecking, vbOKOnly + vbInformation) Else Button9.PerformClick()
    End Sub


    ''' <summary>
    ''' Toggles web protection. The button's own text is the state: matching enable means the guard
    ''' is on, so a click turns it off. The choice is kept in My.Settings.webguard, and Timer7 runs
    ''' only while the guard is on.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        If Button22.Text = enable Then
            Button22.Text = Disabled
            Button22.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
            Panel31.BackColor = Color.FromArgb(226, 63, 63)
            My.Settings.webguard = False
            Timer7.Stop()
        Else
            My.Settings.webguard = True
            Timer7.Start()
            Button22.Text = enable
            Button22.FlatAppearance.BorderColor = Color.FromArgb(28, 147, 64)
            Panel31.BackColor = Color.FromArgb(28, 147, 64)
        End If

        ' The overall status is worked out from Button8, Button7 and Button3 only. All three on
        ' gives the enabled picture, all three off gives the off picture, and any mix gives the
        ' third picture. A button whose text is neither enable nor Disabled counts as a mix.
        If (Button8.Text = enable And Button7.Text = enable And Button3.Text = enable) Then
            Label32.Text = enable : PictureBox1.Visible = True : PictureBox18.Visible = False : PictureBox19.Visible = False
        ElseIf (Button8.Text = Disabled And Button7.Text = Disabled And Button3.Text = Disabled) Then
            Label32.Text = Disabled : PictureBox1.Visible = False : PictureBox18.Visible = True : PictureBox19.Visible = False
        Else
            Label32.Text = Disabled : PictureBox1.Visible = False : PictureBox18.Visible = False : PictureBox19.Visible = True
        End If


        ' Applies the same three-way rule to the theme. Green (28,147,64) means secure, red
        ' (226,63,63) means unsecure, and orange (230,130,0) means partial. The matching icon is
        ' set on every open form, on this form and on the tray icon.
        If (Button8.Text = enable And Button7.Text = enable And Button3.Text = enable) Then

            PictureBox9.Image = My.Resources.appbar_check
            PictureBox9.BackColor = Color.FromArgb(28, 147, 64)
            Label10.Text = secure
            Label10.ForeColor = Color.FromArgb(28, 147, 64)
            Panel15.BackColor = Color.FromArgb(28, 147, 64)
            Panel32.BackColor = Color.FromArgb(28, 147, 64)
            Panel39.BackColor = Color.FromArgb(28, 147, 64)
            Label35.ForeColor = Color.FromArgb(28, 147, 64)
            Label58.ForeColor = Color.FromArgb(28, 147, 64)
            For Each openForm As Form In Application.OpenForms
                openForm.Icon = My.Resources.Xgreen
            Next
            Me.Icon = My.Resources.Xgreen
            ' The quarantine form's panels are recoloured only while they are not transparent, so
            ' transparent panels stay transparent. These panels use their own lighter shades of
            ' green and orange.
            If quarantine.Panel18.BackColor <> Color.Transparent Then quarantine.Panel18.BackColor = (Color.FromArgb(34, 194, 84))
            If quarantine.Panel3.BackColor <> Color.Transparent Then quarantine.Panel3.BackColor = (Color.FromArgb(34, 194, 84))
            If quarantine.Panel4.BackColor <> Color.Transparent Then quarantine.Panel4.BackColor = (Color.FromArgb(34, 194, 84))
            NotifyIcon1.Icon = My.Resources.Xgreen

        ElseIf (Button8.Text = Disabled And Button7.Text = Disabled And Button3.Text = Disabled) Then

            PictureBox9.Image = My.Resources.appbar_close
            PictureBox9.BackColor = Color.FromArgb(226, 63, 63)
            Label10.Text = unsecure
            Label10.ForeColor = Color.FromArgb(226, 63, 63)
            Panel15.BackColor = Color.FromArgb(226, 63, 63)
            Panel32.BackColor = Color.FromArgb(226, 63, 63)
            Panel39.BackColor = Color.FromArgb(226, 63, 63)
            Label35.ForeColor = Color.FromArgb(226, 63, 63)
            Label58.ForeColor = Color.FromArgb(226, 63, 63)
            For Each openForm As Form In Application.OpenForms
                openForm.Icon = My.Resources.Xred
            Next
            Me.Icon = My.Resources.Xred
            If quarantine.Panel18.BackColor <> Color.Transparent Then quarantine.Panel18.BackColor = (Color.FromArgb(226, 63, 63))
            If quarantine.Panel3.BackColor <> Color.Transparent Then quarantine.Panel3.BackColor = (Color.FromArgb(226, 63, 63))
            If quarantine.Panel4.BackColor <> Color.Transparent Then quarantine.Panel4.BackColor = (Color.FromArgb(226, 63, 63))
            NotifyIcon1.Icon = My.Resources.Xred

        Else
            PictureBox9.Image = My.Resources.appbar_close
            PictureBox9.BackColor = Color.FromArgb(230, 130, 0)
            Label10.Text = partial1
            Label10.ForeColor = Color.FromArgb(230, 130, 0)
            Panel15.BackColor = Color.FromArgb(230, 130, 0)
            Panel32.BackColor = Color.FromArgb(230, 130, 0)
            Panel39.BackColor = Color.FromArgb(230, 130, 0)
            Label58.ForeColor = Color.FromArgb(230, 130, 0)
            Label35.ForeColor = Color.FromArgb(230, 130, 0)
            For Each openForm As Form In Application.OpenForms
                openForm.Icon = My.Resources.Xorange
            Next
            Me.Icon = My.Resources.Xorange
            If quarantine.Panel18.BackColor <> Color.Transparent Then quarantine.Panel18.BackColor = (Color.FromArgb(255, 174, 0))
            If quarantine.Panel3.BackColor <> Color.Transparent Then quarantine.Panel3.BackColor = (Color.FromArgb(255, 174, 0))
            If quarantine.Panel4.BackColor <> Color.Transparent Then quarantine.Panel4.BackColor = (Color.FromArgb(255, 174, 0))
            NotifyIcon1.Icon = My.Resources.Xorange

        End If


    End Sub
    ''' <summary>
    ''' First scan of running processes. UI calls go through Invoke, which runs them on the thread
    ''' that owns the form and waits for them to finish.
    ''' </summary>
    Private Sub initialscana()
        ' With On Error Resume Next, a runtime error anywhere in the method moves on to the next
        ' statement. A failing call therefore does not stop the scan.
        On Error Resume Next
        Dim procpaths As New List(Of String)
        Dim scannedpaths As New List(Of String)
        Dim lw As New List(Of String)
        ' Collects the full path of each process's main module. Processes whose path can't be read
        ' add nothing to the list.
        Dim proc() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcesses()
        For Each proces As System.Diagnostics.Process In proc
            On Error Resume Next

            If Not proces.MainModule.FileName = Nothing Then procpaths.Add(proces.MainModule.FileName)
        Next
        For Each processp In procpaths
            ' Waits half a second before each path. The scan then stays paused for as long as
            ' rtpalert is True; this method sets that flag when it raises an alert, so each alert
            ' holds the scan until the flag is cleared.
            Threading.Thread.Sleep(500)
            While rtpalert = True
                Threading.Thread.Sleep(2000)
            End While
            Dim bytecheck As Boolean = False

            Dim ext As String = Path.GetExtension(processp).ToLower()
            ' scannedpaths de-duplicates the list, so a program running as several processes is
            ' scanned once. Paths already in the local allow-list are never rescanned.
            If localwhitelist.Contains(processp) Or scannedpaths.Contains(processp) Then
                Continue For
            End If
            scannedpaths.Add(processp)
            rtpfile = processp
            ' Every scanned path starts in lw and is removed on a detection, reported or not (game
            ' mode), or when it cannot be hashed. Paths
            ' skipped later for size or for lacking an MZ header stay in lw, so they are
            ' allow-listed at the end too.
            lw.Add(processp)
            Dim info As New System.IO.FileInfo(processp)
            ' fileSize decides below whether the file's bytes are read for heuristics.
            Dim fileSize As Long = info.Length 'This is in bytes 
            ' With a limit chosen, only files under it get their bytes read for heuristics, and
            ' larger files are skipped entirely. For example, "5MB" means under 5 * 1024 * 1024 =
            ' 5,242,880 bytes. An fgsize value not listed here leaves bytecheck False, so the file is
            ' still hashed.
            If My.Settings.fgsizet = True Then
                If My.Settings.fgsize = "5MB" Then
                    If (fileSize < 5 * 1024 * 1024) Then
                        bytecheck = True
                    Else
                        Continue For
                    End If

                ElseIf My.Settings.fgsize = "10MB" Then
                    If (fileSize < 10 * 1024 * 1024) Then
                        bytecheck = True
                    Else
                        Continue For
                    End If

                ElseIf My.Settings.fgsize = "25MB" Then
                    If (fileSize < 25 * 1024 * 1024) Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                ElseIf My.Settings.fgsize = "50MB" Then
                    If (fileSize < 50 * 1024 * 1024) Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                ElseIf My.Settings.fgsize = "100MB" Then
                    If (fileSize < 100 * 1024 * 1024) Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                End If
            Else
                ' With no limit chosen, files under 25 MB are read for heuristics. Larger files
                ' are not skipped; they are still hashed, just without the byte search. For
                ' example, a 30 MB file gets bytecheck False and goes on to hashing.
                If fileSize < 25 * 1024 * 1024 Then
                    bytecheck = True
                End If
            End If


            ' A path that no longer exists is skipped here, but it stays in lw.
            If Not File.Exists(processp) Then
                Continue For
            End If
            If bytecheck = True Then

                Dim info1 As New System.IO.FileInfo(processp)
                Dim iSize As Long
                Dim FStream As System.IO.FileStream
                Dim BReader As System.IO.BinaryReader
                iSize = info1.Length
                FStream = New System.IO.FileStream(processp, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                BReader = New System.IO.BinaryReader(FStream)
                ' Reads the whole file into memory. BitConverter.ToString turns n bytes into 3n-1
                ' characters of uppercase hex pairs joined by hyphens. For example, the bytes 4D
                ' and 5A become "4D-5A", and a 5 MB file gives a string of 15,728,639 characters.
                Dim filebytes() As Byte = BReader.ReadBytes(iSize)
                ' byt is a field shared with the rest of the class, not a local. The heuristic
                ' search below reads it.
                byt = BitConverter.ToString(filebytes)
                BReader.Close()
                FStream.Close()
                ' When fgexe is on, only files that start with the MZ header go on. When it is
                ' off, a file without the header is still hashed but gets no byte search.
                If My.Settings.fgexe = True Then
                    If Not byt.StartsWith("4D-5A") Then byt = "" : Continue For
                Else
                    If Not byt.StartsWith("4D-5A") Then bytecheck = False
                End If


            Else


                ' Files that were not read are filtered by extension instead: with fgexe on, only
                ' .exe, .dll and .scr files are hashed.
                If My.Settings.fgexe = True Then
                    If Not (ext = ".exe" Or ext = ".dll" Or ext = ".scr") Then
                        Continue For
                    End If
                End If


            End If

            'EXE SAU DLL SAU SCR

            Dim md5 As New MD5CryptoServiceProvider
            Dim stream As System.IO.FileStream = Nothing
            stream = New FileStream(processp, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
            ' A file that cannot be opened for hashing is not allow-listed as clean.
            If stream Is Nothing Then lw.Remove(processp) : Continue For
            ' The hash becomes 32 uppercase hex characters through the "X2" format below. It must
            ' match entries in whitelist and md5s exactly, since the comparison is case-sensitive.
            md5.ComputeHash(stream)
            Dim hash As Byte() = md5.Hash
            Dim hashString As New StringBuilder
            For Each b As Byte In hash
                hashString.Append(String.Format("{0:X2}", b))
            Next
            stream.Close()

            ' The allow-list hash is checked before the block list, so a hash found in both is
            ' treated as clean and the path stays in lw.
            If whitelist.Contains(hashString.ToString()) Then
                byt = ""
            ElseIf md5s.Contains(hashString.ToString()) Then
                lw.Remove(processp)
                If My.Settings.fgaction = "Clean" Or My.Settings.fgaction = "Quarantine" Or My.Settings.fgaction = "Remove" Then
                    Invoke(New Action(Of String)(AddressOf delab1), processp)
                    If My.Settings.gamemode = False Then
                        rtpalert = True
                        Invoke(New Action(Of String)(AddressOf hitslog), processp)
                        Invoke(New MethodInvoker(AddressOf beep))
                    End If


                ElseIf My.Settings.fgaction = "Ask the User" Then
                    If My.Settings.gamemode = False Then
                        rtpalert = True
                        Invoke(New Action(Of String)(AddressOf askuserfile), processp)
                        Invoke(New MethodInvoker(AddressOf showalert))
                    End If
                End If
                byt = ""


            Else
                ' The byte search runs only when heuristics are on and the file's bytes were read.
                ' Each bytelist entry is split at commas into a pattern and a name. The pattern
                ' must use the same hyphenated hex format as byt to match.
                If My.Settings.fgheur = True Then
                    If bytecheck Then
                        If System.IO.File.Exists(processp) Then
                            For t = 0 To bytelist.Count - 1
                                Dim linie As String() = bytelist.Item(t).Split(",")
                                If byt.Contains(linie(0)) Then
                                    ' An entry whose name part is empty is ignored, because
                                    ' comparing a string with Nothing using = also treats "" as
                                    ' equal.
                                    If Not linie(1) = Nothing Then

                                        ' The word "adware" is searched for in the whole entry,
                                        ' ignoring case. Those entries flag the file at once; any
                                        ' other pattern flags it only when checkfile returns
                                        ' False.
                                        If bytelist.Item(t).ToLower.Contains("adware") Then
                                            lw.Remove(processp)
                                            If My.Settings.gamemode = False Then
                                                rtpalert = True
                                                Invoke(New Action(Of String)(AddressOf detectadd), linie(1))
                                                Invoke(New Action(Of String)(AddressOf hitslog), processp)
                                                Invoke(New MethodInvoker(AddressOf beep))
                                                ' Exit For is reached only when an alert is shown.
                                                ' In game mode the loop goes on through the
                                                ' remaining patterns without reporting anything.
                                                Exit For
                                            End If
                                        Else
                                            If checkfile(processp) = False Then
                                                lw.Remove(processp)
                                                If My.Settings.gamemode = False Then
                                                    rtpalert = True
                                                    Invoke(New Action(Of String)(AddressOf detectadd), linie(1))
                                                    Invoke(New Action(Of String)(AddressOf hitslog), processp)
                                                    Invoke(New MethodInvoker(AddressOf beep))
                                                    Exit For
                                                End If
                                            End If

                                        End If

                                    End If
                                End If
                            Next
                        End If

                    End If
                End If

            End If

        Next

        ' Appends to localwhitelist.db in the program folder rather than overwriting it. Each path
        ' is also added to the in-memory list, so later scans skip it straight away.
        Dim objWriter As New System.IO.StreamWriter(Application.StartupPath & "\localwhitelist.db", True)
        For Each Line As String In lw
            If Line = "" Then Continue For
            localwhitelist.Add(Line)
            objWriter.WriteLine(Line)
        Next
        objWriter.Close()
        lw.Clear()
        procpaths.Clear()
        scannedpaths.Clear()

        ' Runs after all the paths have been handled: the scan window closes first, then
        ' protection starts.
        Invoke(New MethodInvoker(AddressOf closeinitialscan))
        Invoke(New MethodInvoker(AddressOf postinitial))


    End Sub



    ''' <summary>
    ''' The first-run scan is over: its window closes.
    ''' </summary>
    Private Sub closeinitialscan()
        initialscan.Close()
    End Sub

    ''' <summary>
    ''' Turns the folder watcher on or off to match My.Settings.fileguard, then starts rtpthread in
    ''' either case. Any exception here is swallowed.
    ''' </summary>
    Private Sub postinitial()
        Try
            If My.Settings.fileguard = True Then
                FileSystemWatcher1.EnableRaisingEvents = True
            Else
                FileSystemWatcher1.EnableRaisingEvents = False
            End If
            fileguard = New Thread(AddressOf rtpthread)
            ' As a background thread, the guard does not keep the process running once the form
            ' closes.
            fileguard.IsBackground = True
            fileguard.Priority = Threading.ThreadPriority.Normal
            fileguard.Start()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Dragging the form: MouseDown stores the cursor's offset from the form's top-left corner, and
    ''' MouseMove keeps that offset. For example, a cursor at (500,300) over a form at (400,250)
    ''' gives an offset of (100,50). Moving the cursor to (620,410) then places the form at
    ''' (520,360).
    ''' </summary>
    Private Sub Label1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Label1.MouseDown

        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top

    End Sub
    Private Sub Label1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Label1.MouseMove

        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If

    End Sub

    Private Sub Label1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Label1.MouseUp

        drag = False

    End Sub

    ''' <summary>
    ''' The three status pictures share one set of drag handlers. They use the same offset fields as
    ''' Label1, so only one drag can be active at a time.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseDown, PictureBox19.MouseDown, PictureBox18.MouseDown

        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top

    End Sub
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseMove, PictureBox19.MouseMove, PictureBox18.MouseMove

        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If

    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseUp, PictureBox19.MouseUp, PictureBox18.MouseUp

        drag = False

    End Sub

    ''' <summary>
    ''' Maps the displayed level text, held in the Low, Medium and High variables, to the fixed
    ''' values "Low", "Medium" and "High". These are stored in scanhlevel and saved at once; text
    ''' that matches none of them saves nothing.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.Text = Low Then : My.Settings.scanhlevel = "Low" : My.Settings.Save()
        End If
        If ComboBox7.Text = Medium Then : My.Settings.scanhlevel = "Medium" : My.Settings.Save()
        End If
        If ComboBox7.Text = High Then : My.Settings.scanhlevel = "High" : My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' The same mapping as for ComboBox7, stored in fghlevel instead.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.Text = Low Then : My.Settings.fghlevel = "Low" : My.Settings.Save()
        End If
        If ComboBox8.Text = Medium Then : My.Settings.fghlevel = "Medium" : My.Settings.Save()
        End If
        If ComboBox8.Text = High Then : My.Settings.fghlevel = "High" : My.Settings.Save()
        End If
    End Sub


End Class
