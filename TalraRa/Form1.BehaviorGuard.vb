' Runs the main form's background guard loop and a few tray and label handlers. behaviorthread
' loops forever. When the file guard or behaviour guard is on, it walks the running processes and
' adds new executable paths to rtpfs for the file guard. For the behaviour guard it hashes each
' new executable with MD5, checks the hash against whitelist, alerts on hidden files and kills
' recently created programs that fail the company and checkfile tests. It then checks the four Run
' and RunOnce registry keys for new startup entries and shows a startupalert for any entry that is
' unlisted or points to a missing file. The lists behdb, rtpdb and localwhitelist stop a path
' being handled twice, and startupalertb blocks later kills and later registry scans once set.
Imports System.IO
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Text
Imports System.Security.Cryptography
Imports System.Management
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Path of the unknown program the behaviour guard has just ended, for showsuspalert.
    ''' </summary>
    Private susppath As String

    ''' <summary>
    ''' Shows the unknown-program alert for the program in susppath. Runs on the UI thread.
    ''' </summary>
    Private Sub showsuspalert()
        ' Called through Me.Invoke from behaviorthread once the path is stored. A new alert form
        ' is created per call and shown modelessly, so Invoke returns and the loop goes on while
        ' the alert stays open.
        Dim alert As New suspalert
        alert.Label1.Text = susppath
        alert.Show()
    End Sub

    ''' <summary>
    ''' Never returns. Each pass rereads the settings and ends with a two-second sleep, so a change
    ''' to fileguard or behaviorg takes effect on the next pass. It blocks in Thread.Sleep and sends
    ''' all form work through Me.Invoke, which waits for the form's UI thread to run each delegate.
    ''' It therefore has to run on a thread other than the form's own, and each Invoke stalls this
    ''' loop until the UI thread gets to it.
    ''' </summary>
    Private Sub behaviorthread()
        ' While 1 converts 1 to True, so the loop has no exit condition.
        While 1
            If My.Settings.fileguard = True Or My.Settings.behaviorg = True Then
                Dim allprocesses As Process()
                Dim currentprocess As Process
                ' The process list is a snapshot taken once per pass. Processes started after this
                ' call are seen on the next pass, about two seconds later.
                allprocesses = Process.GetProcesses()
                ' Once executed, this handler stays in force for the rest of the method's run,
                ' including the registry scans below, because the loop never leaves the procedure.
                ' Any failing statement, such as reading MainModule of a protected process,
                ' opening a locked file or killing an exited process, is skipped, and execution
                ' continues with the next statement. An error raised while evaluating an If
                ' condition resumes with the first statement inside that If's body.
                On Error Resume Next
                For Each currentprocess In allprocesses
                    ' A process whose MainModule cannot be read leaves modulename empty and is
                    ' passed over, rather than resuming into the checks below.
                    Dim modulename As String = Nothing
                    modulename = currentprocess.MainModule.FileName
                    ' In Visual Basic string comparison an empty string equals Nothing, so an
                    ' empty path is treated like an unreadable one.
                    If Not modulename = Nothing Then
                        If My.Settings.fileguard = True Then
                            ' File guard: a path not in localwhitelist is handed to rtpfs the
                            ' first time it is seen. rtpdb records every path handed over, so
                            ' later passes that meet the same running process skip it.
                            If localwhitelist.Contains(currentprocess.MainModule.FileName) = False Then
                                If rtpdb.Contains(currentprocess.MainModule.FileName) = False Then
                                    rtpfs.Add(currentprocess.MainModule.FileName)
                                    rtpdb.Add(currentprocess.MainModule.FileName)
                                End If
                            End If
                        End If
                        If My.Settings.behaviorg = True Then
                            If localwhitelist.Contains(currentprocess.MainModule.FileName) = False Then
                                ' behdb holds paths the behaviour guard has finished with. A path
                                ' is added only in the branches below that add it, so a file that
                                ' passes every test without being added is hashed again on every
                                ' pass.
                                If behdb.Contains(currentprocess.MainModule.FileName) = False Then
                                    ' The executable is hashed from disk, opened read-only with
                                    ' FileShare.Read. Opening fails while another handle holds the
                                    ' file for writing, and the error handler then moves on.
                                    Dim pimd5 As New System.Security.Cryptography.MD5CryptoServiceProvider
                                    Dim pifile As New System.IO.FileStream(currentprocess.MainModule.FileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8192)
                                    pimd5.ComputeHash(pifile)
                                    Dim pihash() As Byte = pimd5.Hash
                                    Dim pisb As New System.Text.StringBuilder
                                    Dim pii As Integer

                                    ' Each of the 16 MD5 bytes becomes two upper-case hex digits,
                                    ' so the key is 32 characters long. A byte of 10 gives 0A and
                                    ' a byte of 255 gives FF.
                                    For pii = 0 To pihash.Length - 1
                                        pisb.Append(String.Format("{0:X2}", pihash(pii)))
                                    Next
                                    pifile.Close()

                                    ' Hidden-program check: the Hidden flag is masked out of the
                                    ' file's attributes. A file marked Hidden and Archive has
                                    ' attributes 2 Or 32 = 34, and 34 And 2 = 2, which is above 0.
                                    ' A file without the flag gives 0 and is skipped here.
                                    If My.Settings.bgiprocess = True Then

                                        Dim info As System.IO.FileInfo
                                        ' GetFileInfo reads the attributes of the file on disk at
                                        ' the running program's path.
                                        info = My.Computer.FileSystem.GetFileInfo(currentprocess.MainModule.FileName)
                                        Dim attr As System.IO.FileAttributes = info.Attributes
                                        Dim va = attr And IO.FileAttributes.Hidden
                                        If (va > 0) Then
                                            ' With game mode on, a hidden file is recorded in
                                            ' behdb without any alert, so it is not rechecked
                                            ' later, even after game mode is turned off.
                                            If My.Settings.gamemode = False Then
                                                If Not pisb.ToString = "00" Then
                                                    ' A hidden file whose hash is not in whitelist is
                                                    ' reported through showhidalert and recorded in
                                                    ' behdb, so the alert fires once per path. A
                                                    ' whitelisted hidden file is only recorded.
                                                    If whitelist.Contains(pisb.ToString) = False Then
                                                        showhidalert(currentprocess.MainModule.FileName)

                                                        behdb.Add(currentprocess.MainModule.FileName)
                                                    Else
                                                        behdb.Add(currentprocess.MainModule.FileName)
                                                    End If
                                                End If
                                            Else
                                                behdb.Add(currentprocess.MainModule.FileName)
                                            End If
                                        End If
                                    End If

                                    ' Unknown-program check: the process is ended only when all of
                                    ' these hold. The company name from its version resource is
                                    ' not found in the company setting. The file was created
                                    ' within the last 24 hours. checkfile returns False. No alert
                                    ' is already raised. Game mode is off. The hash is not in
                                    ' whitelist.
                                    If My.Settings.bgunkown = True Then

                                        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(currentprocess.MainModule.FileName)
                                        Dim info As System.IO.FileInfo
                                        info = My.Computer.FileSystem.GetFileInfo(currentprocess.MainModule.FileName)
                                        If Not My.Settings.company.Contains(fvi.CompanyName) Then
                                            ' AddDays(-1) gives the moment 24 hours ago. At 15:00,
                                            ' a file created at 09:00 the same day is newer and
                                            ' goes on. A file created at 14:00 the day before is
                                            ' older and is neither killed nor recorded, so it is
                                            ' tested again on the next pass.
                                            If info.CreationTime > DateTime.Now.AddDays(-1) Then
                                                If checkfile(currentprocess.MainModule.FileName) = False Then
                                                    ' startupalertb is set whenever an alert is raised,
                                                    ' and nothing in this method sets it back to False.
                                                    ' Once it is True, no further program is killed and
                                                    ' the registry scans below are skipped. Programs met
                                                    ' meanwhile are not recorded in behdb, so they are
                                                    ' reconsidered on every pass.
                                                    If Me.startupalertb = False Then
                                                        If My.Settings.gamemode = False Then
                                                            pifile.Close()


                                                            ' The hash test comes last, after the flag is known
                                                            ' to be clear, so a whitelisted program is only
                                                            ' recorded and never ended.
                                                            If whitelist.Contains(pisb.ToString) = False Then
                                                                Me.startupalertb = True

                                                                ' The path is taken first: after Close the process's
                                                                ' MainModule can no longer be read. Kill and Close are
                                                                ' marshalled to the UI thread and finish before the
                                                                ' path is recorded and the alert form is shown.
                                                                susppath = currentprocess.MainModule.FileName
                                                                Me.Invoke(New MethodInvoker(AddressOf currentprocess.Kill))
                                                                Me.Invoke(New MethodInvoker(AddressOf currentprocess.Close))
                                                                ' Recording the path after the kill means that if
                                                                ' the same file starts again, the behdb test above
                                                                ' lets it run without a second kill.
                                                                behdb.Add(susppath)
                                                                ' showsuspalert reads susppath, which was set above.
                                                                ' startupalertb now blocks further kills, so
                                                                ' susppath keeps this path while the alert is built.
                                                                Me.Invoke(New MethodInvoker(AddressOf showsuspalert))
                                                            Else
                                                                behdb.Add(currentprocess.MainModule.FileName)
                                                            End If
                                                        Else
                                                            ' In game mode the unknown program is left running
                                                            ' but recorded, so this check will not end it later.
                                                            behdb.Add(currentprocess.MainModule.FileName)
                                                        End If
                                                    End If

                                                End If
                                            End If
                                        End If
                                    End If

                                End If
                            End If
                        End If


                    End If
                Next
            End If

            ' The startup-entry scans run only under the behaviour guard; the file guard alone
            ' never reaches them. Both branches sleep two seconds, which sets the pace of the
            ' whole loop.
            If My.Settings.behaviorg = True Then

                If Me.startupalertb = False Then
                    If My.Settings.bgstartup = True Then


                        Dim key As RegistryKey
                        ' OpenSubKey without a writable flag opens the key read-only, and a
                        ' missing key returns Nothing and is skipped.
                        key = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
                        ' rcount holds the value count seen at the last scan of this key, and the
                        ' values are read again only when the count changes. With five entries on
                        ' the last pass and six now, all six are walked, and behdb filters out the
                        ' five handled before. A value whose data is changed in place keeps the
                        ' same count and is not rescanned.
                        If key Is Nothing Then

                        ElseIf Not rcount = key.ValueCount Then
                            rcount = key.ValueCount
                            Dim i As Integer
                            ' Index i addresses both the value data and, through GetValueNames,
                            ' the value's name, so the alert is given the same entry that was
                            ' tested.
                            For i = 0 To (key.ValueCount - 1)

                                Dim value As String

                                ' The value's data, the command line, is taken as the program path.
                                value = key.GetValue(key.GetValueNames().GetValue(i))
                                ' The command line is reduced to a path: quotes are stripped and
                                ' everything from the first slash on is dropped. For a quoted
                                ' C:\App\app.exe followed by /min, the steps give C:\App\app.exe
                                ' /min and then C:\App\app.exe, still followed by the space that
                                ' stood before the slash.
                                If value.Contains(Chr(34)) Then
                                    value = value.Replace(Chr(34), "")
                                End If
                                If value.Contains("/") Then
                                    Dim splitString() As String = value.Split("/")
                                    value = splitString(0)
                                End If
                                ' The parsed string is matched as it stands. An entry already in
                                ' behdb was alerted on or accepted by an earlier scan and is
                                ' passed over.
                                If Not localwhitelist.Contains(value) Then
                                    If Not behdb.Contains(value) Then
                                        ' In game mode an entry is neither alerted on nor
                                        ' recorded. It is examined again on the next scan of this
                                        ' key, which happens only after the key's value count
                                        ' changes.
                                        If My.Settings.gamemode = False Then


                                            ' A parsed path that names an existing file is judged
                                            ' by its MD5 hash against whitelist. A path that does
                                            ' not exist takes the Else branch and is always
                                            ' reported, with invalidreg in place of description.
                                            If IO.File.Exists(value) Then
                                                Dim pimd5 As New System.Security.Cryptography.MD5CryptoServiceProvider
                                                Dim pifile As New System.IO.FileStream(value, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8192)
                                                pimd5.ComputeHash(pifile)
                                                Dim pihash() As Byte = pimd5.Hash
                                                Dim pisb As New System.Text.StringBuilder
                                                Dim pii As Integer
                                                For pii = 0 To pihash.Length - 1
                                                    pisb.Append(String.Format("{0:X2}", pihash(pii)))
                                                Next
                                                pifile.Close()


                                                If whitelist.Contains(pisb.ToString) = False Then
                                                    ' Setting the flag here stops later passes from
                                                    ' scanning these keys or killing programs. It is not
                                                    ' tested inside this loop, so further unlisted
                                                    ' entries in this key and the following keys can
                                                    ' still raise their own alerts within the same pass.
                                                    Me.startupalertb = True
                                                    Dim alert As New startupalert

                                                    ' The key and the value name are assigned and the path
                                                    ' is set before Show, because the alert's Load closes
                                                    ' it on an empty path. Each later Invoke waits for the
                                                    ' previous one, so value, description and untick run
                                                    ' in this order.
                                                    alert.key = key
                                                    alert.valuename = key.GetValueNames().GetValue(i)
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.pathname))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.Show))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.value))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.description))
                                                    ' Recording the path before untick means later scans
                                                    ' skip the entry whatever the user does in the
                                                    ' alert.
                                                    behdb.Add(value)
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.untick))


                                                Else
                                                    ' A whitelisted startup program is recorded so it is
                                                    ' not hashed again.
                                                    behdb.Add(value)
                                                End If


                                            Else
                                                ' With no file to hash, the entry is reported
                                                ' through invalidreg instead of description. The
                                                ' remaining steps match the branch above, including
                                                ' recording the path in behdb.
                                                Me.startupalertb = True
                                                Dim alert As New startupalert

                                                alert.key = key
                                                alert.valuename = key.GetValueNames().GetValue(i)
                                                Me.Invoke(New MethodInvoker(AddressOf alert.pathname))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.Show))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.value))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.invalidreg))
                                                behdb.Add(value)
                                                Me.Invoke(New MethodInvoker(AddressOf alert.untick))


                                            End If
                                        End If

                                    End If
                                End If

                            Next
                            ' The key is closed after the loop because each iteration reads both
                            ' names and values from it.
                            key.Close()

                        End If


                        ' The same scan is repeated for the current user's Run key, with r2count
                        ' as its own remembered count. Parsing, behdb and whitelist rules are
                        ' those of the machine-wide scan above.
                        Dim key2 As RegistryKey
                        key2 = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
                        If key2 Is Nothing Then

                        ElseIf Not r2count = key2.ValueCount Then
                            r2count = key2.ValueCount
                            Dim i As Integer
                            For i = 0 To (key2.ValueCount - 1)

                                Dim value As String

                                value = key2.GetValue(key2.GetValueNames().GetValue(i))
                                If value.Contains(Chr(34)) Then
                                    value = value.Replace(Chr(34), "")
                                End If
                                If value.Contains("/") Then
                                    Dim splitString() As String = value.Split("/")
                                    value = splitString(0)
                                End If
                                If Not localwhitelist.Contains(value) Then
                                    If Not behdb.Contains(value) Then
                                        If My.Settings.gamemode = False Then
                                            If IO.File.Exists(value) Then
                                                Dim pimd5 As New System.Security.Cryptography.MD5CryptoServiceProvider
                                                Dim pifile As New System.IO.FileStream(value, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8192)
                                                pimd5.ComputeHash(pifile)
                                                Dim pihash() As Byte = pimd5.Hash
                                                Dim pisb As New System.Text.StringBuilder
                                                Dim pii2 As Integer
                                                For pii2 = 0 To pihash.Length - 1
                                                    pisb.Append(String.Format("{0:X2}", pihash(pii2)))
                                                Next
                                                pifile.Close()
                                                If whitelist.Contains(pisb.ToString) = False Then

                                                    Me.startupalertb = True
                                                    Dim alert As New startupalert

                                                    alert.key = key2
                                                    alert.valuename = key2.GetValueNames().GetValue(i)
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.pathname))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.Show))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.value))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.description))
                                                    behdb.Add(value)
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.untick))
                                                Else
                                                    behdb.Add(value)
                                                End If
                                            Else
                                                Me.startupalertb = True
                                                Dim alert As New startupalert

                                                alert.key = key2
                                                alert.valuename = key2.GetValueNames().GetValue(i)
                                                Me.Invoke(New MethodInvoker(AddressOf alert.pathname))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.Show))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.value))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.invalidreg))
                                                behdb.Add(value)
                                                Me.Invoke(New MethodInvoker(AddressOf alert.untick))
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            key2.Close()

                        End If


                        ' The machine-wide RunOnce key is tracked by r3count, and its entries are
                        ' handled exactly as in the Run keys.
                        Dim key3 As RegistryKey
                        key3 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce")
                        If key3 Is Nothing Then

                        ElseIf Not r3count = key3.ValueCount Then
                            r3count = key3.ValueCount
                            Dim i As Integer
                            For i = 0 To (key3.ValueCount - 1)

                                Dim value As String

                                value = key3.GetValue(key3.GetValueNames().GetValue(i))
                                If value.Contains(Chr(34)) Then
                                    value = value.Replace(Chr(34), "")
                                End If
                                If value.Contains("/") Then
                                    Dim splitString() As String = value.Split("/")
                                    value = splitString(0)
                                End If

                                If Not localwhitelist.Contains(value) Then
                                    If Not behdb.Contains(value) Then
                                        If My.Settings.gamemode = False Then

                                            If IO.File.Exists(value) Then
                                                Dim pimd5 As New System.Security.Cryptography.MD5CryptoServiceProvider
                                                Dim pifile As New System.IO.FileStream(value, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8192)
                                                pimd5.ComputeHash(pifile)
                                                Dim pihash() As Byte = pimd5.Hash
                                                Dim pisb As New System.Text.StringBuilder
                                                Dim pii3 As Integer
                                                For pii3 = 0 To pihash.Length - 1
                                                    pisb.Append(String.Format("{0:X2}", pihash(pii3)))
                                                Next
                                                pifile.Close()
                                                If whitelist.Contains(pisb.ToString) = False Then

                                                    Me.startupalertb = True
                                                    Dim alert As New startupalert

                                                    alert.key = key3
                                                    alert.valuename = key3.GetValueNames().GetValue(i)
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.pathname))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.Show))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.value))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.description))
                                                    behdb.Add(value)
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.untick))
                                                Else
                                                    behdb.Add(value)
                                                End If

                                            Else
                                                Me.startupalertb = True
                                                Dim alert As New startupalert

                                                alert.key = key3
                                                alert.valuename = key3.GetValueNames().GetValue(i)
                                                Me.Invoke(New MethodInvoker(AddressOf alert.pathname))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.Show))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.value))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.invalidreg))
                                                behdb.Add(value)
                                                Me.Invoke(New MethodInvoker(AddressOf alert.untick))
                                            End If


                                        End If
                                    End If
                                End If
                            Next
                            key3.Close()

                        End If


                        ' Last comes the current user's RunOnce key, tracked by r4count. All four
                        ' scans share behdb, so a path already settled under one key is skipped
                        ' under the others.
                        Dim key4 As RegistryKey
                        key4 = Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce")
                        If key4 Is Nothing Then

                        ElseIf Not r4count = key4.ValueCount Then
                            r4count = key4.ValueCount
                            Dim i As Integer
                            For i = 0 To (key4.ValueCount - 1)

                                Dim value As String

                                value = key4.GetValue(key4.GetValueNames().GetValue(i))
                                If value.Contains(Chr(34)) Then
                                    value = value.Replace(Chr(34), "")
                                End If
                                If value.Contains("/") Then
                                    Dim splitString() As String = value.Split("/")
                                    value = splitString(0)
                                End If

                                If Not localwhitelist.Contains(value) Then
                                    If Not behdb.Contains(value) Then
                                        If My.Settings.gamemode = False Then

                                            If IO.File.Exists(value) Then
                                                Dim pimd5 As New System.Security.Cryptography.MD5CryptoServiceProvider
                                                Dim pifile As New System.IO.FileStream(value, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8192)
                                                pimd5.ComputeHash(pifile)
                                                Dim pihash() As Byte = pimd5.Hash
                                                Dim pisb As New System.Text.StringBuilder
                                                Dim pii4 As Integer
                                                For pii4 = 0 To pihash.Length - 1
                                                    pisb.Append(String.Format("{0:X2}", pihash(pii4)))
                                                Next
                                                pifile.Close()
                                                If whitelist.Contains(pisb.ToString) = False Then

                                                    Me.startupalertb = True
                                                    Dim alert As New startupalert

                                                    alert.key = key4
                                                    alert.valuename = key4.GetValueNames().GetValue(i)
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.pathname))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.Show))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.value))
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.description))
                                                    behdb.Add(value)
                                                    Me.Invoke(New MethodInvoker(AddressOf alert.untick))
                                                Else
                                                    behdb.Add(value)
                                                End If

                                            Else
                                                Me.startupalertb = True
                                                Dim alert As New startupalert

                                                alert.key = key4
                                                alert.valuename = key4.GetValueNames().GetValue(i)
                                                Me.Invoke(New MethodInvoker(AddressOf alert.pathname))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.Show))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.value))
                                                Me.Invoke(New MethodInvoker(AddressOf alert.invalidreg))
                                                behdb.Add(value)
                                                Me.Invoke(New MethodInvoker(AddressOf alert.untick))
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            key4.Close()

                        End If


                    End If
                End If


                ' Passes are about two seconds apart, plus the time the scans take.
                Thread.Sleep(2000)
            Else
                ' With the behaviour guard off, the loop still wakes every two seconds to reread
                ' the settings and, if the file guard is on, to walk the processes.
                Thread.Sleep(2000)
            End If
        End While
    End Sub

    ''' <summary>
    ''' The hover colour of the two labels follows the status shown in Label10: orange for partial1,
    ''' green for secure and red for unsecure. For a status matching none of the three, the colour
    ''' is left as it was. sender is Object, so ForeColor is resolved at run time.
    ''' </summary>
    Private Sub Label11_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label11.MouseEnter, Label14.MouseEnter
        If Label10.Text = partial1 Then
            sender.ForeColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            sender.ForeColor = Color.FromArgb(28, 147, 64)
        End If
        If Label10.Text = unsecure Then
            sender.ForeColor = Color.FromArgb(226, 63, 63)
        End If
    End Sub

    Private Sub Label11_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label11.MouseLeave, Label14.MouseLeave
        ' Leaving either label restores WhiteSmoke whatever the status.
        sender.ForeColor = Color.WhiteSmoke
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        ' IsHandleCreated is False while the confirmation form's window does not exist, so
        ' ShowDialog is called only when that form is not already open.
        If Not areyousure.IsHandleCreated Then
            areyousure.ShowDialog()
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' The form is put back in the taskbar before it is shown. A double-click on the tray icon
        ' restores it the same way.
        Me.ShowInTaskbar = True
        Me.Show()
    End Sub

    Private Sub Tray_doubleclick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.ShowInTaskbar = True
        Me.Show()
    End Sub

End Class
