Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Permanently deletes each selected entry. Unlike the checked-item handler, it works on
    ''' ListView1.SelectedItems and writes neither a backup nor a quarantine record. The second
    ''' column decides the path taken: registry value, registry key, or anything else, which is
    ''' treated as a file path.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        If ListView1.SelectedItems.Count > 0 Then
            ' Running executable paths are collected once for the whole batch. A process whose
            ' MainModule cannot be read throws and is skipped, so only readable paths can later
            ' match a file entry.
            Dim allprocess As New List(Of String)
            For Each allp As Process In Process.GetProcesses
                Try
                    allprocess.Add(allp.MainModule.FileName)
                Catch ex As Exception
                End Try
            Next
            For Each i As ListViewItem In ListView1.SelectedItems
                If i.SubItems(1).Text = "Registry.Value" Then
                    Try
                        ' Only the backslash right after the hive name becomes "|", so the subkey
                        ' keeps its own backslashes. For example, "HKEY_USERS\S\Run|Name|data"
                        ' splits into hive "HKEY_USERS", subkey "S\Run" and value name "Name" at
                        ' index 2.
                        Dim subv() As String = i.Text.Replace("HKEY_LOCAL_MACHINE\", "HKEY_LOCAL_MACHINE|").Replace("HKEY_CURRENT_USER\", "HKEY_CURRENT_USER|").Replace("HKEY_CLASSES_ROOT\", "HKEY_CLASSES_ROOT|").Replace("HKEY_USERS\", "HKEY_USERS|").Replace("HKEY_CURRENT_CONFIG\", "HKEY_CURRENT_CONFIG|").Split("|")
                        ' Hive text that matches none of the five names falls through every branch
                        ' and deletes nothing, yet the item is still removed from the list below.
                        If subv(0) = "HKEY_LOCAL_MACHINE" Then
                            ' OpenSubKey returns Nothing for a missing subkey, so the chained call
                            ' raises and the Catch shows the message. DeleteValue with False does
                            ' not raise for a missing value.
                            My.Computer.Registry.LocalMachine.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        ElseIf subv(0) = "HKEY_USERS" Then
                            My.Computer.Registry.Users.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        ElseIf subv(0) = "HKEY_CURRENT_USER" Then
                            My.Computer.Registry.CurrentUser.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        ElseIf subv(0) = "HKEY_CLASSES_ROOT" Then
                            My.Computer.Registry.ClassesRoot.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        ElseIf subv(0) = "HKEY_CURRENT_CONFIG" Then
                            My.Computer.Registry.CurrentConfig.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                ElseIf i.SubItems(1).Text = "Registry.Key" Then
                    Try
                        Dim subv() As String = i.Text.Replace("HKEY_LOCAL_MACHINE\", "HKEY_LOCAL_MACHINE|").Replace("HKEY_CURRENT_USER\", "HKEY_CURRENT_USER|").Replace("HKEY_CLASSES_ROOT\", "HKEY_CLASSES_ROOT|").Replace("HKEY_USERS\", "HKEY_USERS|").Replace("HKEY_CURRENT_CONFIG\", "HKEY_CURRENT_CONFIG|").Split("|")
                        If subv(0) = "HKEY_LOCAL_MACHINE" Then
                            ' DeleteSubKeyTree removes the key with all its subkeys. False makes a
                            ' missing key pass without an error.
                            My.Computer.Registry.LocalMachine.DeleteSubKeyTree(subv(1), False)
                        ElseIf subv(0) = "HKEY_USERS" Then
                            My.Computer.Registry.Users.DeleteSubKeyTree(subv(1), False)
                        ElseIf subv(0) = "HKEY_CURRENT_USER" Then
                            My.Computer.Registry.CurrentUser.DeleteSubKeyTree(subv(1), False)
                        ElseIf subv(0) = "HKEY_CLASSES_ROOT" Then
                            My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(subv(1), False)
                        ElseIf subv(0) = "HKEY_CURRENT_CONFIG" Then
                            My.Computer.Registry.CurrentConfig.DeleteSubKeyTree(subv(1), False)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                Else
                    Try
                        ' Only an exact, case-sensitive match with a running executable path
                        ' triggers killps before the delete is tried. Any error from killps is
                        ' ignored.
                        If allprocess.Contains(i.Text) Then
                            killps(i.Text)
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        ' A path that no longer exists is skipped silently.
                        If File.Exists(i.Text) Then
                            File.Delete(i.Text)
                        End If
                    Catch ex As Exception
                        ' Reached when File.Delete throws, for example on a locked file. A null
                        ' destination schedules the file's deletion for the next reboot, and
                        ' rebootneed tells the user a restart is needed.
                        If File.Exists(i.Text) Then
                            MoveFileEx(i.Text, vbNullString, MOVEFILE_DELAY_UNTIL_REBOOT)
                            rebootneed.Show()
                        End If
                    End Try
                End If
                ' The item leaves the list whatever the outcome of its action, including a failure
                ' that was only reported in a message box.
                ListView1.Items.Remove(i)
            Next
            MsgBox(removed, MsgBoxStyle.Information)
        Else
            MsgBox(selectfile, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Quarantines each selected entry. A registry value is backed up as a generated .reg file, a
    ''' key is exported with reg.exe, and a file is copied under an .infected name. Each entry gets
    ''' a quarantinedata.txt line before the original is removed. The steps match the checked-item
    ''' handler, applied to the selection.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        If ListView1.SelectedItems.Count > 0 Then
            Dim allprocess As New List(Of String)
            For Each allp As Process In Process.GetProcesses
                Try
                    allprocess.Add(allp.MainModule.FileName)
                Catch ex As Exception
                End Try
            Next
            ' i2 is shared by the whole batch, so repeated name clashes in one run get suffixes
            ' _2, _3 and so on instead of repeating _2.
            Dim i2 As Integer = 1
            For Each i As ListViewItem In ListView1.SelectedItems
                If i.SubItems(1).Text = "Registry.Value" Then
                    Try
                        Dim subv() As String = i.Text.Replace("HKEY_LOCAL_MACHINE\", "HKEY_LOCAL_MACHINE|").Replace("HKEY_CURRENT_USER\", "HKEY_CURRENT_USER|").Replace("HKEY_CLASSES_ROOT\", "HKEY_CLASSES_ROOT|").Replace("HKEY_USERS\", "HKEY_USERS|").Replace("HKEY_CURRENT_CONFIG\", "HKEY_CURRENT_CONFIG|").Split("|")
                        ' The backup name ends in day, month and year without zero padding, then
                        ' HH-mm-ss. It therefore has one-second resolution, and a clash within the
                        ' same second takes the i2 suffix.
                        Dim filename As String = Application.StartupPath + "\quarantine\registry_backup" & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss")
                        If File.Exists(filename & ".reg") Then
                            i2 += 1
                            filename += "_" + i2.ToString
                        End If
                        ' The quarantine folder must already exist. File.Create's handle is
                        ' disposed so the StreamWriter below can open the file.
                        If Not File.Exists(Application.StartupPath + "\quarantine\quarantinedata.txt") Then
                            File.Create(Application.StartupPath + "\quarantine\quarantinedata.txt").Dispose()
                        End If
                        ' Each line has the form original location|stored copy|entry type. It is
                        ' written before the backup and the deletion, so the record exists even if
                        ' a later step fails.
                        Dim data As String = subv(0) & "\" & subv(1) & "\" & subv(2) & "|" & filename & ".reg" & "|Registry.Value"
                        Dim obj As New System.IO.StreamWriter(Application.StartupPath + "\quarantine\quarantinedata.txt", True)
                        obj.WriteLine(data)
                        obj.Close()
                        ' subv(3) is written verbatim after "=", so the entry text must already
                        ' hold the data in .reg value syntax for the backup to import back. The
                        ' file is opened for append, not overwritten.
                        Dim backupregtext As String = "Windows Registry Editor Version 5.00" & vbNewLine & vbNewLine & "[" & subv(0) & "\" & subv(1) & "]" & vbNewLine & """" & subv(2) & """=" & subv(3)
                        Dim sw As New StreamWriter(filename & ".reg", True)
                        sw.WriteLine(backupregtext)
                        sw.Close()
                        If subv(0) = "HKEY_LOCAL_MACHINE" Then
                            My.Computer.Registry.LocalMachine.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        ElseIf subv(0) = "HKEY_USERS" Then
                            My.Computer.Registry.Users.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        ElseIf subv(0) = "HKEY_CURRENT_USER" Then
                            My.Computer.Registry.CurrentUser.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        ElseIf subv(0) = "HKEY_CLASSES_ROOT" Then
                            My.Computer.Registry.ClassesRoot.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        ElseIf subv(0) = "HKEY_CURRENT_CONFIG" Then
                            My.Computer.Registry.CurrentConfig.OpenSubKey(subv(1), True).DeleteValue(subv(2), False)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                ElseIf i.SubItems(1).Text = "Registry.Key" Then
                    Try
                        Dim filename As String = Application.StartupPath + "\quarantine\registry_backup" & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss")
                        If File.Exists(filename & ".reg") Then
                            i2 += 1
                            filename += "_" + i2.ToString
                        End If
                        If Not File.Exists(Application.StartupPath + "\quarantine\quarantinedata.txt") Then
                            File.Create(Application.StartupPath + "\quarantine\quarantinedata.txt").Dispose()
                        End If
                        ' For a key, the whole item text is stored as the original location,
                        ' without splitting.
                        Dim data As String = i.Text & "|" & filename & ".reg" & "|Registry.Key"
                        Dim obj As New System.IO.StreamWriter(Application.StartupPath + "\quarantine\quarantinedata.txt", True)
                        obj.WriteLine(data)
                        obj.Close()
                        ' reg.exe runs hidden, and WaitForExit blocks until it ends, so the export
                        ' is finished before DeleteSubKeyTree runs. Double quotes are stripped
                        ' from the key path so it stays a single quoted argument.
                        Dim pinfo As New System.Diagnostics.ProcessStartInfo("reg.exe", "export """ & i.Text.Replace("""", "") & """ " & """" & filename & ".reg""")
                        pinfo.WindowStyle = ProcessWindowStyle.Hidden
                        Dim proc As Process = Process.Start(pinfo)
                        proc.WaitForExit()
                        ' The key text is split into hive and subkey only after the export, using
                        ' the same hive-to-"|" replacement as the value branch.
                        Dim subv() As String = i.Text.Replace("HKEY_LOCAL_MACHINE\", "HKEY_LOCAL_MACHINE|").Replace("HKEY_CURRENT_USER\", "HKEY_CURRENT_USER|").Replace("HKEY_CLASSES_ROOT\", "HKEY_CLASSES_ROOT|").Replace("HKEY_USERS\", "HKEY_USERS|").Replace("HKEY_CURRENT_CONFIG\", "HKEY_CURRENT_CONFIG|").Split("|")
                        If subv(0) = "HKEY_LOCAL_MACHINE" Then
                            My.Computer.Registry.LocalMachine.DeleteSubKeyTree(subv(1), False)
                        ElseIf subv(0) = "HKEY_USERS" Then
                            My.Computer.Registry.Users.DeleteSubKeyTree(subv(1), False)
                        ElseIf subv(0) = "HKEY_CURRENT_USER" Then
                            My.Computer.Registry.CurrentUser.DeleteSubKeyTree(subv(1), False)
                        ElseIf subv(0) = "HKEY_CLASSES_ROOT" Then
                            My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(subv(1), False)
                        ElseIf subv(0) = "HKEY_CURRENT_CONFIG" Then
                            My.Computer.Registry.CurrentConfig.DeleteSubKeyTree(subv(1), False)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End Try
                Else
                    Try
                        If allprocess.Contains(i.Text) Then
                            killps(i.Text)
                        End If
                    Catch ex As Exception

                    End Try
                    ' The stored name is the bare file name from getfilenameonly, then the
                    ' timestamp, then ".infected". On a clash, the i2 suffix is inserted just
                    ' before ".infected".
                    Dim quarantinefile As String = Application.StartupPath + "\quarantine\" & getfilenameonly(i.Text) & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss") & ".infected"
                    If File.Exists(quarantinefile) Then
                        i2 += 1
                        quarantinefile = quarantinefile.Replace(".infected", "_" + i2.ToString + ".infected")
                    End If
                    Try
                        If Not File.Exists(Application.StartupPath + "\quarantine\quarantinedata.txt") Then
                            File.Create(Application.StartupPath + "\quarantine\quarantinedata.txt").Dispose()
                        End If
                        ' The order is copy, record, then delete. A failed delete therefore leaves
                        ' both the copy and its record in place for the Catch below.
                        If File.Exists(i.Text) Then
                            File.Copy(i.Text, quarantinefile)
                            Dim record As String = i.Text & "|" & quarantinefile & "|" & i.SubItems(1).Text
                            Dim obj As New System.IO.StreamWriter(Application.StartupPath + "\quarantine\quarantinedata.txt", True)
                            obj.WriteLine(record)
                            obj.Close()
                            File.Delete(i.Text)
                        End If
                    Catch ex As Exception
                        ' Reached when the copy, the record write or the delete throws. The
                        ' original is then scheduled to move onto the quarantine path at the next
                        ' reboot.
                        If File.Exists(i.Text) Then
                            ' Flag 1 (MOVEFILE_REPLACE_EXISTING) replaces a copy made above.
                            MoveFileEx(i.Text, quarantinefile, MOVEFILE_DELAY_UNTIL_REBOOT Or 1)
                            ' The record may already be present when only the delete failed. The
                            ' whole file is read, and the line is appended only if that exact text
                            ' is absent.
                            Dim sr As New System.IO.StreamReader(Application.StartupPath + "\quarantine\quarantinedata.txt")
                            Dim m As String = sr.ReadToEnd()
                            sr.Close()
                            Dim record As String = i.Text & "|" & quarantinefile & "|" & i.SubItems(1).Text
                            If Not m.Contains(record) Then
                                Dim obj As New System.IO.StreamWriter(Application.StartupPath + "\quarantine\quarantinedata.txt", True)
                                obj.WriteLine(record)
                                obj.Close()

                            End If
                            rebootneed.Show()
                        End If
                    End Try
                End If
                ListView1.Items.Remove(i)
            Next
            ' After a 400 ms pause, the quarantine window's list is refreshed through its
            ' Button13. This happens only if its handle has been created, and any error is
            ' ignored.
            Threading.Thread.Sleep(400)
            Try
                If quarantine.IsHandleCreated Then
                    quarantine.Button13.PerformClick()
                End If
            Catch ex As Exception

            End Try
            MsgBox(Threatsquarantined, MsgBoxStyle.Information)
        Else
            MsgBox(selectfile, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Runs when the whitelist download ends. A nonzero canceled skips all handling, leaving
    ''' whitelist2.db and wupdatec untouched. canceled is reset to 0 on every call, so the next
    ''' download starts from a clear flag.
    ''' </summary>
    Private Sub wdownload_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles wdownload.DownloadFileCompleted
        If (canceled = 0) Then
            Try
                If e.Error Is Nothing Then
                    ' Only an error-free download overwrites whitelist.db and stores whiteupd in
                    ' the whitelist setting. A failure while copying or saving is ignored.
                    File.Copy(Application.StartupPath + "\whitelist2.db", Application.StartupPath + "\whitelist.db", True)
                    My.Settings.whitelist = whiteupd
                End If
            Catch ex As Exception

            End Try
            ' The downloaded copy is removed whether or not it was accepted, and wupdatec is set
            ' True after every uncancelled completion.
            File.Delete(Application.StartupPath + "\whitelist2.db")
            wupdatec = True
        End If
        canceled = 0
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' The column headers are reset to path1 and tname before the threats panel is brought to
        ' the front.
        ListView1.Columns(0).Text = path1
        ListView1.Columns(1).Text = tname
        Me.threatstab.BringToFront()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Button14's caption is the state: the pause text means the scan is running. Timer1 and
        ' watch stop and start together with scannerThread, so elapsed time excludes the pause. If
        ' Suspend or Resume throws, the rest of the Try is skipped and the caption stays as it
        ' was.
        If Button14.Text = pause Then
            Try
                scannerThread.Suspend()
                Timer1.Stop()
                Button14.Text = resumescan
                watch.Stop()
            Catch ex As Exception

            End Try
        ElseIf Button14.Text = resumescan Then
            Try
                scannerThread.Resume()
                Timer1.Start()
                Button14.Text = pause
                watch.Start()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' My.Settings.button1 selects the action, "1" through "6", and any other value does nothing.
    ''' Option 1 starts a scan through Button19 only when isscanning is False. Option 2 runs Button9
    ''' only while it is enabled.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If My.Settings.button1 = "1" Then
            If isscanning = False Then
                Button19.PerformClick()
            Else
                MsgBox(Inprogress, MsgBoxStyle.Information, Text)
            End If
        ElseIf My.Settings.button1 = "2" Then
            If Button9.Enabled = False Then
                MsgBox(Alreadychecking, MsgBoxStyle.Information)
            Else
                Button9.PerformClick()
            End If
        ElseIf My.Settings.button1 = "3" Then
            Panel14_Click()
        ElseIf My.Settings.button1 = "4" Then
            quarantine.Show()
        ElseIf My.Settings.button1 = "5" Then
            Panel16_Click()
        ElseIf My.Settings.button1 = "6" Then
            Panel6_Click()
        End If
    End Sub
    ''' <summary>
    ''' Adds every readable main module path of the running processes to scannerlist. On Error
    ''' Resume Next keeps a process whose module cannot be read from ending the loop.
    ''' </summary>
    Private Sub getmemory()
        For Each p As Process In Process.GetProcesses
            On Error Resume Next
            If p.MainModule.FileName <> vbNullString Then
                scannerlist.Add(p.MainModule.FileName)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The same dispatch as Button4, driven by My.Settings.button3 instead of button1.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If My.Settings.button3 = "1" Then
            If isscanning = False Then
                Button19.PerformClick()
            Else
                MsgBox(Inprogress, MsgBoxStyle.Information, Text)
            End If
        ElseIf My.Settings.button3 = "2" Then
            If Button9.Enabled = False Then
                MsgBox(Alreadychecking, MsgBoxStyle.Information)
            Else
                Button9.PerformClick()
            End If
        ElseIf My.Settings.button3 = "3" Then
            Panel14_Click()
        ElseIf My.Settings.button3 = "4" Then
            quarantine.Show()
        ElseIf My.Settings.button3 = "5" Then
            Panel16_Click()
        ElseIf My.Settings.button3 = "6" Then
            Panel6_Click()
        End If
    End Sub
    ''' <summary>
    ''' Adds the files found under the roaming and common application data folders to scannerlist.
    ''' rslts is replaced before each listfiles call, so each AddRange takes only what that call
    ''' left there. An exception skips whatever remains and is ignored.
    ''' </summary>
    Private Sub getfil()
        Try
            rslts = New List(Of String)
            listfiles(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
            scannerlist.AddRange(rslts.ToArray())
            rslts = New List(Of String)
            listfiles(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData))
            scannerlist.AddRange(rslts.ToArray())
        Catch ex As Exception

        End Try
    End Sub
End Class
