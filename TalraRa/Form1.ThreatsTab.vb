' Handles the threats list on the main form, where the second column tells whether each entry is a
' registry value, a registry key or a file path. The quarantine button backs each checked entry up
' under the quarantine folder beside the executable, appends an "original|backup|type" line to
' quarantinedata.txt, and then deletes the original. The remove button deletes entries with no
' backup or record. Before a file is touched, a running process whose main module path matches it
' exactly is stopped, and a file that still cannot be handled is dealt with at the next restart
' through MoveFileEx. The remaining handlers open an entry in the registry editor or Explorer,
' copy it, clear the list, or open a web page.
Imports Microsoft
Imports Microsoft.Win32
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Quarantines every checked entry: registry values and keys get a .reg backup, and files get a
    ''' copy ending in .infected. Each backup is logged before the original is removed so the
    ''' quarantine list can find it. Errors on registry entries are shown one at a time, and the
    ''' loop then carries on with the next item.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        If ListView1.CheckedItems.Count > 0 Then
            Dim processlist As New List(Of String)

            ' Collects the full paths of running executables once for the whole batch. Reading
            ' MainModule throws for processes this one cannot open, such as protected system
            ' processes, and those are simply left out.
            For Each proc In Process.GetProcesses
                Try
                    processlist.Add(proc.MainModule.FileName)
                Catch ex As Exception

                End Try
            Next
            ' Counts name clashes (registry backups and quarantined files) for the whole batch, not per item.
            Dim regcount As Integer = 1
            ' Walks the rows by index rather than over CheckedItems, so no row is removed while
            ' the loop runs; the rows are dropped after the loop.
            For i As Integer = 0 To ListView1.Items.Count - 1
                If ListView1.Items(i).Checked Then
                    If ListView1.Items(i).SubItems(1).Text = "Registry.Value" Then
                        Try
                            ' A value entry reads "HIVE\subkey|name|data". Swapping the backslash
                            ' after the hive name for a pipe lets one Split yield the hive,
                            ' subkey, value name and data. For example,
                            ' "HKEY_CURRENT_USER\Software\Run|Foo|x" gives "HKEY_CURRENT_USER",
                            ' "Software\Run", "Foo" and "x".
                            Dim regpart As String = ListView1.Items(i).Text.Replace("HKEY_LOCAL_MACHINE\", "HKEY_LOCAL_MACHINE|").Replace("HKEY_CURRENT_USER\", "HKEY_CURRENT_USER|").Replace("HKEY_CLASSES_ROOT\", "HKEY_CLASSES_ROOT|").Replace("HKEY_USERS\", "HKEY_USERS|").Replace("HKEY_CURRENT_CONFIG\", "HKEY_CURRENT_CONFIG|")
                            Dim parts As String() = regpart.Split(New [Char]() {"|"c})

                            ' The backup name is the day, month and year followed by the 24-hour
                            ' time, so a backup made at 14:05:09 ends in "-14-05-09". Two items in
                            ' the same second would share a name, so the shared counter appends
                            ' "_2", "_3" and so on.
                            Dim regbkpath As String = Application.StartupPath & "\quarantine\registry_backup" & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & "-" & DateAndTime.TimeOfDay.ToString("HH-mm-ss")
                            If File.Exists(regbkpath & ".reg") Then
                                regcount = regcount + 1
                                regbkpath = regbkpath & "_" & regcount.ToString
                            End If
                            ' File.Create returns an open stream, and disposing it at once
                            ' releases the file so the writer below can append to it.
                            If Not File.Exists(Application.StartupPath & "\quarantine\quarantinedata.txt") Then
                                System.IO.File.Create(Application.StartupPath & "\quarantine\quarantinedata.txt").Dispose()
                            End If


                            ' The log keeps the full path of the value as "HIVE\subkey\name",
                            ' followed by the backup file and the type tag.
                            Dim data As String = parts(0) & "\" & parts(1) & "\" & parts(2) & "|" & regbkpath & ".reg|Registry.Value"

                            Dim datafile As New IO.StreamWriter(Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                            datafile.WriteLine(data)
                            datafile.Close()


                            ' Writes a minimal .reg file that re-creates the value when merged:
                            ' the header line, the key in brackets, then "name"=data, with the
                            ' data copied exactly as written in the entry.
                            Dim newcontent As String = "Windows Registry Editor Version 5.00" & vbNewLine & vbNewLine & "[" & parts(0) & "\" & parts(1) & "]" & vbNewLine & """" & parts(2) & """" & "=" & parts(3)
                            Dim myWriter1 As New IO.StreamWriter(regbkpath & ".reg", True)
                            myWriter1.WriteLine(newcontent)
                            myWriter1.Close()

                            ' OpenSubKey with True opens the key for writing, and DeleteValue with
                            ' False does not throw when the value is already gone. If the key
                            ' itself is missing, OpenSubKey returns Nothing and the call lands in
                            ' the Catch below.
                            If parts(0) = "HKEY_LOCAL_MACHINE" Then
                                My.Computer.Registry.LocalMachine.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            ElseIf parts(0) = "HKEY_USERS" Then
                                My.Computer.Registry.Users.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            ElseIf parts(0) = "HKEY_CURRENT_USER" Then
                                My.Computer.Registry.CurrentUser.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            ElseIf parts(0) = "HKEY_CLASSES_ROOT" Then
                                My.Computer.Registry.ClassesRoot.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            ElseIf parts(0) = "HKEY_CURRENT_CONFIG" Then
                                My.Computer.Registry.CurrentConfig.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                        End Try

                    ElseIf ListView1.Items(i).SubItems(1).Text = "Registry.Key" Then
                        Try
                            ' Uses the same timestamped naming and the same shared counter as the
                            ' value branch.
                            Dim regbkpath As String = Application.StartupPath & "\quarantine\registry_backup" & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & "-" & DateAndTime.TimeOfDay.ToString("HH-mm-ss")
                            If File.Exists(regbkpath & ".reg") Then
                                regcount = regcount + 1
                                regbkpath = regbkpath & "_" & regcount.ToString
                            End If
                            If Not File.Exists(Application.StartupPath & "\quarantine\quarantinedata.txt") Then
                                System.IO.File.Create(Application.StartupPath & "\quarantine\quarantinedata.txt").Dispose()
                            End If
                            ' For a key, the entry text is already the full key path, so it is
                            ' logged unchanged.
                            Dim regstr As String = ListView1.Items(i).Text & "|" & regbkpath & ".reg|Registry.Key"
                            Dim datafile As New IO.StreamWriter(Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                            datafile.WriteLine(regstr)
                            datafile.Close()
                            ' reg.exe export writes the key and all its subkeys to the backup
                            ' file, in a hidden window. Quotes inside the path are escaped with a
                            ' backslash so the path stays a single quoted argument.
                            Dim pi As New ProcessStartInfo("reg.exe", "export " & Chr(34) & ListView1.Items(i).Text.Replace(Chr(34), "\" & Chr(34)) & Chr(34) & " " & Chr(34) & regbkpath & ".reg" & Chr(34))
                            pi.WindowStyle = ProcessWindowStyle.Hidden
                            Dim myProc As Process = Process.Start(pi)
                            ' The export must finish before the key tree is deleted below, or the
                            ' backup could be missing data.
                            myProc.WaitForExit()
                            ' Only parts(0) and parts(1) are used here: the hive and the subkey
                            ' path below it.
                            Dim regpart As String = ListView1.Items(i).Text.Replace("HKEY_LOCAL_MACHINE\", "HKEY_LOCAL_MACHINE|").Replace("HKEY_CURRENT_USER\", "HKEY_CURRENT_USER|").Replace("HKEY_CLASSES_ROOT\", "HKEY_CLASSES_ROOT|").Replace("HKEY_USERS\", "HKEY_USERS|").Replace("HKEY_CURRENT_CONFIG\", "HKEY_CURRENT_CONFIG|")
                            Dim parts As String() = regpart.Split(New [Char]() {"|"c})
                            If parts(0) = "HKEY_LOCAL_MACHINE" Then
                                ' DeleteSubKeyTree removes the key and everything under it, and
                                ' False keeps it from throwing when the key is already absent.
                                My.Computer.Registry.LocalMachine.DeleteSubKeyTree(parts(1), False)
                            ElseIf parts(0) = "HKEY_USERS" Then
                                My.Computer.Registry.Users.DeleteSubKeyTree(parts(1), False)
                            ElseIf parts(0) = "HKEY_CURRENT_USER" Then
                                My.Computer.Registry.CurrentUser.DeleteSubKeyTree(parts(1), False)
                            ElseIf parts(0) = "HKEY_CLASSES_ROOT" Then
                                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(parts(1), False)
                            ElseIf parts(0) = "HKEY_CURRENT_CONFIG" Then
                                My.Computer.Registry.CurrentConfig.DeleteSubKeyTree(parts(1), False)
                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                        End Try
                    Else ' quarantine files

                        Try
                            ' Contains compares the whole path exactly, case included, so a
                            ' process is stopped only when the entry text matches its module path
                            ' as reported. Any error while stopping it is ignored, and the copy
                            ' below is still attempted.
                            If processlist.Contains(ListView1.Items(i).Text) Then
                                killps(ListView1.Items(i).Text)
                            End If
                        Catch ex As Exception

                        End Try

                        ' The quarantine name joins the result of getfilenameonly with the same
                        ' timestamp used for registry backups and ends in .infected.
                        Dim newfilepath As String = Application.StartupPath & "\quarantine\" & getfilenameonly(ListView1.Items(i).Text) & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & "-" & DateAndTime.TimeOfDay.ToString("HH-mm-ss") & ".infected"
                        ' Two files of one name in the same second take a suffix, as the registry
                        ' backups do.
                        If File.Exists(newfilepath) Then
                            regcount = regcount + 1
                            ' The counter goes in before the extension, so "...-14-05-09.infected"
                            ' becomes "...-14-05-09_2.infected".
                            newfilepath = newfilepath.Replace(".infected", "_" & regcount.ToString & ".infected")
                        End If

                        Try


                            If Not File.Exists(Application.StartupPath & "\quarantine\quarantinedata.txt") Then
                                System.IO.File.Create(Application.StartupPath & "\quarantine\quarantinedata.txt").Dispose()
                            End If

                            ' The order is copy, then log, then delete. If the delete fails, the
                            ' copy and its record already exist and the Catch falls back to a move
                            ' at restart. A path that no longer exists is skipped without a
                            ' record.
                            If File.Exists(ListView1.Items(i).Text) Then
                                System.IO.File.Copy(ListView1.Items(i).Text, newfilepath)
                                Dim record As String = ListView1.Items(i).Text & "|" & newfilepath & "|" & ListView1.Items(i).SubItems(1).Text
                                Dim datafile As New IO.StreamWriter(Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                                datafile.WriteLine(record)
                                datafile.Close()
                                System.IO.File.Delete(ListView1.Items(i).Text)
                            End If


                        Catch ex As Exception

                            If File.Exists(ListView1.Items(i).Text) Then
                                ' Reached when the copy or delete throws, usually because the file
                                ' is locked. The original is moved into the quarantine path at the
                                ' next reboot instead, replacing a copy already made (flag 1).
                                MoveFileEx(ListView1.Items(i).Text, newfilepath, MOVEFILE_DELAY_UNTIL_REBOOT Or 1)
                                ' The Try block may already have logged this exact record before
                                ' Delete threw. The log is therefore read back, and the record is
                                ' appended only when it is not already present, which keeps one
                                ' line per file.
                                Dim stringcheck As String
                                Dim myReader As New IO.StreamReader(Application.StartupPath & "\quarantine\quarantinedata.txt")
                                stringcheck = myReader.ReadToEnd()
                                myReader.Close()
                                Dim record As String = ListView1.Items(i).Text & "|" & newfilepath & "|" & ListView1.Items(i).SubItems(1).Text
                                If Not stringcheck.Contains(record) Then
                                    Dim datafile As New IO.StreamWriter(Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                                    datafile.WriteLine(record)
                                    datafile.Close()
                                End If

                                ' Shown each time a file is deferred to a restart.
                                rebootneed.Show()
                            End If
                        End Try


                    End If

                End If
            Next

            ' Rows are dropped only after all the work is done, whether or not each item
            ' succeeded.
            For Each itm In ListView1.CheckedItems
                ListView1.Items.Remove(itm)
            Next

            processlist.Clear()
            System.Threading.Thread.Sleep(400)
            MsgBox(Threatsquarantined, MsgBoxStyle.Information)
            Try
                ' The quarantine form's Button13 is clicked only when that form has a window
                ' handle, and any error it raises is ignored.
                If quarantine.IsHandleCreated Then
                    quarantine.Button13.PerformClick()
                End If
            Catch ex As Exception

            End Try


        Else
            MsgBox(selectfile, MsgBoxStyle.Information)
        End If


    End Sub

    ''' <summary>
    ''' Deletes the checked entries with no backup and no quarantine record, so nothing removed here
    ''' can be restored from the quarantine list. It uses the same entry formats and the same
    ''' running-process check as the quarantine button.
    ''' </summary>
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        If ListView1.CheckedItems.Count > 0 Then

            Dim processlist As New List(Of String)

            For Each proc In Process.GetProcesses
                Try
                    processlist.Add(proc.MainModule.FileName)
                Catch ex As Exception

                End Try
            Next
            For i As Integer = 0 To ListView1.Items.Count - 1
                If ListView1.Items(i).Checked Then
                    If ListView1.Items(i).SubItems(1).Text = "Registry.Value" Then

                        Try
                            Dim regpart As String = ListView1.Items(i).Text.Replace("HKEY_LOCAL_MACHINE\", "HKEY_LOCAL_MACHINE|").Replace("HKEY_CURRENT_USER\", "HKEY_CURRENT_USER|").Replace("HKEY_CLASSES_ROOT\", "HKEY_CLASSES_ROOT|").Replace("HKEY_USERS\", "HKEY_USERS|").Replace("HKEY_CURRENT_CONFIG\", "HKEY_CURRENT_CONFIG|")
                            Dim parts As String() = regpart.Split(New [Char]() {"|"c})
                            If parts(0) = "HKEY_LOCAL_MACHINE" Then
                                My.Computer.Registry.LocalMachine.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            ElseIf parts(0) = "HKEY_USERS" Then
                                My.Computer.Registry.Users.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            ElseIf parts(0) = "HKEY_CURRENT_USER" Then
                                My.Computer.Registry.CurrentUser.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            ElseIf parts(0) = "HKEY_CLASSES_ROOT" Then
                                My.Computer.Registry.ClassesRoot.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            ElseIf parts(0) = "HKEY_CURRENT_CONFIG" Then
                                My.Computer.Registry.CurrentConfig.OpenSubKey(parts(1), True).DeleteValue(parts(2), False)
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                        End Try
                    ElseIf ListView1.Items(i).SubItems(1).Text = "Registry.Key" Then

                        Try
                            Dim regpart As String = ListView1.Items(i).Text.Replace("HKEY_LOCAL_MACHINE\", "HKEY_LOCAL_MACHINE|").Replace("HKEY_CURRENT_USER\", "HKEY_CURRENT_USER|").Replace("HKEY_CLASSES_ROOT\", "HKEY_CLASSES_ROOT|").Replace("HKEY_USERS\", "HKEY_USERS|").Replace("HKEY_CURRENT_CONFIG\", "HKEY_CURRENT_CONFIG|")
                            Dim parts As String() = regpart.Split(New [Char]() {"|"c})
                            If parts(0) = "HKEY_LOCAL_MACHINE" Then
                                My.Computer.Registry.LocalMachine.DeleteSubKeyTree(parts(1), False)
                            ElseIf parts(0) = "HKEY_USERS" Then
                                My.Computer.Registry.Users.DeleteSubKeyTree(parts(1), False)
                            ElseIf parts(0) = "HKEY_CURRENT_USER" Then
                                My.Computer.Registry.CurrentUser.DeleteSubKeyTree(parts(1), False)
                            ElseIf parts(0) = "HKEY_CLASSES_ROOT" Then
                                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree(parts(1), False)
                            ElseIf parts(0) = "HKEY_CURRENT_CONFIG" Then
                                My.Computer.Registry.CurrentConfig.DeleteSubKeyTree(parts(1), False)
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                        End Try
                    Else

                        Try
                            If processlist.Contains(ListView1.Items(i).Text) Then
                                killps(ListView1.Items(i).Text)
                            End If
                        Catch ex As Exception

                        End Try


                        Try
                            If File.Exists(ListView1.Items(i).Text) Then
                                ' A file that is locked or in use makes Delete throw, which sends
                                ' it to the Catch below.
                                System.IO.File.Delete(ListView1.Items(i).Text)
                            End If

                        Catch ex As Exception
                            If File.Exists(ListView1.Items(i).Text) Then
                                ' With a null destination and the delay-until-reboot flag,
                                ' MoveFileEx asks Windows to delete the file at the next restart
                                ' instead of moving it.
                                MoveFileEx(ListView1.Items(i).Text, vbNullString, MOVEFILE_DELAY_UNTIL_REBOOT)
                                rebootneed.Show()
                            End If
                        End Try

                    End If

                End If
            Next

            For Each itm In ListView1.CheckedItems
                ListView1.Items.Remove(itm)
            Next

            processlist.Clear()

            MsgBox(removed, MsgBoxStyle.Information)

        Else
            MsgBox(selectfile, MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        ' Clears only the list on screen; no file or registry entry is touched.
        ListView1.Items.Clear()
    End Sub

    Private Sub CopyClipToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyClipToolStripMenuItem.Click
        If ListView1.SelectedItems.Count > 0 Then
            ' Each SetText replaces the clipboard contents, so with several rows selected only the
            ' last row's text remains.
            For Each item As ListViewItem In ListView1.SelectedItems

                Clipboard.SetText(item.Text)
            Next

        Else
            MsgBox(selectfile, MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Shows each selected entry: registry keys and values in the registry editor, and files in
    ''' Explorer.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem4.Click
        If ListView1.SelectedItems.Count > 0 Then
            For Each item As ListViewItem In ListView1.SelectedItems
                If item.SubItems(1).Text = "Registry.Key" Then

                    For Each proc In Process.GetProcesses
                        ' Regedit reads LastKey when it starts, so any running copy is ended first
                        ' and the new one opens at the chosen key.
                        If proc.ProcessName = "regedit" Then
                            proc.Kill()
                        End If
                    Next
                    ' CreateSubKey opens the Regedit applet key, or makes it for a user who never ran
                    ' the registry editor.
                    Dim reg As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Applets\Regedit")
                    reg.SetValue("LastKey", item.Text)
                    reg.Close()
                    Process.Start("regedit.exe")
                ElseIf item.SubItems(1).Text = "Registry.Value" Then

                    ' A value entry is "HIVE\subkey|name|data", and the part before the first pipe
                    ' is the key holding the value, which is where the editor is pointed.
                    Dim parts As String() = item.Text.Split(New [Char]() {"|"c})

                    For Each proc In Process.GetProcesses
                        If proc.ProcessName = "regedit" Then
                            proc.Kill()
                        End If
                    Next


                    Dim reg As RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Applets\Regedit")
                    reg.SetValue("LastKey", parts(0))
                    reg.Close()
                    Process.Start("regedit.exe")
                Else
                    ' Explorer's /select, switch opens the containing folder with the file
                    ' highlighted, and the quotes keep paths with spaces intact.
                    Process.Start("explorer.exe", "/select," & Chr(34) & item.Text & Chr(34))
                End If

            Next

        Else
            MsgBox(selectfile, MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub AddToWhitelistToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AddToWhitelistToolStripMenuItem.Click
        ' Opens the page in the default browser; nothing is added to any local list here.
        Process.Start("http://www.samplevendor.example/submit.html")
    End Sub
End Class
