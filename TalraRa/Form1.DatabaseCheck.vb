' Checks the scanner's database files beside the executable, restores the heuristic list from an
' embedded resource, and starts a background update when any database is missing or too small.
' checkdb marks each bad database by setting its own My.Settings entry to 1 and setting the shared
' corrupt flag, then starts one checkupdate thread for all of them. The same form also whitelists
' checked result items, finishes the registry-list download, and refreshes context-menu captions
' from string fields.
Imports System.IO
Imports System.Threading
Imports System.Net

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    Private Sub checkdb()

        If File.Exists(Application.StartupPath & "\heurlist.db") Then
            Dim dbinfo As New FileInfo(Application.StartupPath & "\heurlist.db")
            ' The heuristic list is judged bad when the in-memory bytelist is empty or heurlist.db
            ' is under 60000 bytes. The restore fills bytelist from the embedded copy, but
            ' heurlist.db itself is not rewritten.
            If bytelist Is Nothing Or bytelist.Count = 0 Or dbinfo.Length < 60000 Then
                corrupt = 1
                My.Settings.heurlist = 1
                ' Restore failures are swallowed here and in the restore for a missing file below.
                Try
                    ' The resource is written to a temporary heurlist3.db so it can be read back
                    ' line by line with a StreamReader.
                    SaveFromResources(Application.StartupPath & "\heurlist3.db", My.Resources.heurlist)
                    Dim tempFile As String = Application.StartupPath & "\heurlist3.db"
                    Using reader As StreamReader = New StreamReader(tempFile)
                        ' Clearing first replaces any partial content rather than appending the
                        ' resource's lines to it.
                        bytelist.Clear()
                        While Not reader.EndOfStream
                            bytelist.Add(reader.ReadLine())
                        End While
                    End Using
                    ' The temporary copy is deleted only when the read succeeded, because an
                    ' exception jumps past this line.
                    File.Delete(Application.StartupPath & "\heurlist3.db")
                Catch ex As Exception
                End Try
            End If
        Else
            corrupt = 1
            My.Settings.heurlist = 1
            Try
                ' This is the same restore as above, for when heurlist.db does not exist at all.
                SaveFromResources(Application.StartupPath & "\heurlist3.db", My.Resources.heurlist)
                Dim tempFile As String = Application.StartupPath & "\heurlist3.db"
                Using reader As StreamReader = New StreamReader(tempFile)
                    bytelist.Clear()
                    While Not reader.EndOfStream
                        bytelist.Add(reader.ReadLine())
                    End While
                End Using
                File.Delete(Application.StartupPath & "\heurlist3.db")
            Catch ex As Exception
            End Try
        End If
        ' The remaining five databases are only checked for existence and a minimum size of 32
        ' bytes. For example, a 31-byte dailylist.db counts as corrupt, and a 32-byte one passes.
        ' Their contents are not loaded here.
        If File.Exists(Application.StartupPath & "\dailylist.db") Then
            Dim dbinfo As New FileInfo(Application.StartupPath & "\dailylist.db")
            If dbinfo.Length < 32 Then
                corrupt = 1
                My.Settings.dailydb = 1
            End If
        Else
            corrupt = 1
            My.Settings.dailydb = 1
        End If
        If File.Exists(Application.StartupPath & "\viruslist.db") Then
            Dim dbinfo As New FileInfo(Application.StartupPath & "\viruslist.db")
            If dbinfo.Length < 32 Then
                corrupt = 1
                My.Settings.maindb = 1
            End If
        Else
            corrupt = 1
            My.Settings.maindb = 1
        End If
        If File.Exists(Application.StartupPath & "\malvendor.db") Then
            Dim dbinfo As New FileInfo(Application.StartupPath & "\malvendor.db")
            If dbinfo.Length < 32 Then
                corrupt = 1
                My.Settings.malvendor = 1
            End If
        Else
            corrupt = 1
            My.Settings.malvendor = 1
        End If
        If File.Exists(Application.StartupPath & "\reglist.db") Then
            Dim dbinfo As New FileInfo(Application.StartupPath & "\reglist.db")
            If dbinfo.Length < 32 Then
                corrupt = 1
                My.Settings.reglist = 1
            End If
        Else
            corrupt = 1
            My.Settings.reglist = 1
        End If
        If File.Exists(Application.StartupPath & "\whitelist.db") Then
            Dim dbinfo As New FileInfo(Application.StartupPath & "\whitelist.db")
            If dbinfo.Length < 32 Then
                corrupt = 1
                My.Settings.whitelist = 1
            End If
        Else
            corrupt = 1
            My.Settings.whitelist = 1
        End If
        ' One update thread handles every flagged database. Each database's setting was set to 1
        ' above.
        If corrupt = 1 Then
            fixdb = New System.Threading.Thread(AddressOf checkupdate)
            ' As a background thread, it does not keep the process alive when the form closes.
            fixdb.IsBackground = True
            ' silent is assigned before Start so the thread sees "3" from its first instruction.
            silent = "3"
            fixdb.Priority = ThreadPriority.AboveNormal
            Button9.Enabled = False
            fixdb.Start()
        End If
    End Sub

    ''' <summary>
    ''' Overwrites FilePath with the resource bytes, because append is False. A resource that is not
    ''' a Byte array throws InvalidCastException from the CType.
    ''' </summary>
    Public Sub SaveFromResources(ByVal FilePath As String, ByVal File As Object)
        Dim FileBytes() As Byte
        FileBytes = CType(File, Byte())
        My.Computer.FileSystem.WriteAllBytes(FilePath, FileBytes, False)
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        If ListView1.CheckedItems.Count > 0 Then
            ' For each checked item, the item's text is appended as one line to localwhitelist.db,
            ' and the item is added to the in-memory localwhitelist.
            For c = 0 To ListView1.Items.Count - 1
                If ListView1.Items.Item(c).Checked Then
                    Try
                        ' The file is opened in append mode for each item, and it is closed inside
                        ' both branches.
                        Dim writeln As New StreamWriter(Application.StartupPath & "\localwhitelist.db", True)
                        If (ListView1.Items(c).SubItems(1).Text = "Registry.Value") Then
                            ' Registry values keep their whole text in the file. In memory, only
                            ' the first two '|' parts are stored, joined by a backslash. For
                            ' example, "HKCU\Run|App|x" becomes "HKCU\Run\App".
                            localwhitelist.Add(ListView1.Items(c).Text.Split("|"c)(0) & "\" & ListView1.Items(c).Text.Split("|"c)(1))
                            writeln.WriteLine(ListView1.Items(c).Text)
                            writeln.Close()
                        Else
                            localwhitelist.Add(ListView1.Items(c).Text)
                            writeln.WriteLine(ListView1.Items(c).Text)
                            writeln.Close()
                        End If
                    Catch err As System.Exception
                    End Try
                End If
            Next
            ' Checked rows are removed in a separate pass so the index loop above sees a stable
            ' item list.
            For Each item In ListView1.CheckedItems
                ListView1.Items.Remove(item)
            Next
            MsgBox(whitelisted, MsgBoxStyle.Information)
        Else
            MsgBox(selectfile, MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub regdownload_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles regdownload.DownloadFileCompleted
        ' When canceled is nonzero, the copy, the delete and the completion flag are all skipped.
        ' canceled is then reset so the next download is handled normally.
        If canceled = 0 Then
            Try
                ' Overwrites reglist.db and records its number only when the download and the copy
                ' succeeded; the delete and the flag below run in every case.
                If e.Error Is Nothing Then
                    ' The download lands in reglist2.db first, so a failed download leaves the
                    ' existing reglist.db intact.
                    System.IO.File.Copy(Application.StartupPath & "\reglist2.db", Application.StartupPath & "\reglist.db", True)
                    My.Settings.reglist = regupd
                End If
            Catch ex As Exception
            End Try
            File.Delete(Application.StartupPath & "\reglist2.db")
            ' regupdatec records that this download has finished, whatever its outcome.
            regupdatec = True
        End If
        canceled = 0
    End Sub

    ''' <summary>
    ''' Every time one of the five context menus opens, every menu caption is reassigned from its
    ''' string field, so the captions always show the fields' current values.
    ''' </summary>
    Private Sub TranslatingContext(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening, ContextMenuStrip1.Opening, ContextMenuStrip3.Opening, ContextMenuStrip5.Opening, ContextMenuStrip4.Opening
        ToolStripMenuItem2.Text = MenuItem2
        ToolStripMenuItem3.Text = MenuItem3
        AddToWhitelistToolStripMenuItem1.Text = AddtoWhitelistMenuItem1
        AddToWhitelistToolStripMenuItem.Text = AddtoWhitelistMenuItem
        ToolStripMenuItem4.Text = MenuItem4
        CopyClipToolStripMenuItem.Text = CopyClipMenuItem
        ChangeToToolStripMenuItem.Text = ChangeToMenuItem
        CheckForUpdatesToolStripMenuItem.Text = CheckForUpdatesMenuItem
        CheckForUpdatesToolStripMenuItem1.Text = CheckForUpdatesMenuItem1
        CloseToolStripMenuItem.Text = CloseMenuItem
        EnableGameModeToolStripMenuItem.Text = EnableGameModeMenuItem
        GoToSettingsToolStripMenuItem.Text = GoToSettingsMenuItem
        HistoryToolStripMenuItem.Text = HistoryMenuItem
        ProtectionToolStripMenuItem.Text = ProtectionMenuItem
        ScanNowToolStripMenuItem.Text = ScanNowMenuItem
        SeeProtectionToolStripMenuItem.Text = SeeProtectionMenuItem
        ToolboxToolStripMenuItem.Text = ToolboxMenuItem
        ToolStripMenuItem1.Text = MenuItem1
        ToolStripMenuItem10.Text = MenuItem10
        ToolStripMenuItem11.Text = MenuItem11
        ToolStripMenuItem12.Text = MenuItem12
        ToolStripMenuItem13.Text = MenuItem13
        ToolStripMenuItem14.Text = MenuItem14
        ToolStripMenuItem15.Text = MenuItem15
        ToolStripMenuItem16.Text = MenuItem16
        ToolStripMenuItem17.Text = MenuItem17
        ToolStripMenuItem18.Text = MenuItem18
        ToolStripMenuItem5.Text = MenuItem5
        ToolStripMenuItem6.Text = MenuItem6
        ToolStripMenuItem7.Text = MenuItem7
        ToolStripMenuItem8.Text = MenuItem8
        ToolStripMenuItem9.Text = MenuItem9

    End Sub
End Class
