' Manages the quarantine, log and whitelist screens of the scanner window. On load it sets the
' icon and accent colour from the status text in Form1.Label10 and applies language captions
' through load_lng. It then fills ListView1 from quarantinedata.txt, ListView2 from the logs
' folder and ListView3 from Form1.localwhitelist. Each quarantine record is a line "original
' path|quarantined copy path|threat name". Delete and restore rewrite that file from the rows left
' in ListView1, so after either action the list is the source of truth. Whitelist changes go to
' Form1.localwhitelist, ListView3 and localwhitelist.db together.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class quarantine
    'Delete file after reboot
    Public Const MOVEFILE_DELAY_UNTIL_REBOOT = &H4
    Public Declare Function MoveFileEx Lib "kernel32" Alias "MoveFileExA" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal dwFlags As Integer) As Integer
    'kill process
    <DllImport("ntdll.dll")> _
    Public Shared Function ZwTerminateProcess(<[In](), [Optional]()> ByVal ProcessHandle As IntPtr, <[In]()> ByVal ExitStatus As Integer) As Integer

    End Function
    Dim quar As List(Of String)
    ''' <summary>
    ''' These localised captions and messages are filled only by load_lng. Any key missing from the
    ''' language file leaves its string as Nothing.
    ''' </summary>
    Dim fname, cpath, opath, path1, removed, filenotselected, exists, tname, confirmation_title, confirmation_message, restored, removeerror, adderror, selectlog, OpenFileDialog_Title As String
    ''' <summary>
    ''' Opens each selected log path with the shell's default handler for that file type.
    ''' </summary>
    Private Sub ListView2_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseDoubleClick
        If ListView2.SelectedItems.Count > 0 Then
            For Each itm As ListViewItem In ListView2.SelectedItems
                Process.Start(itm.Text)
            Next
        Else
            MsgBox(filenotselected, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Directory.GetFiles counts files but not subfolders. quarantinedata.txt lives in the
    ''' quarantine folder, so the count is zero only when that file is gone as well; only then is
    ''' quarantine.db truncated to an empty file before closing.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim filecount As Integer
        filecount = Directory.GetFiles(Application.StartupPath + "\quarantine").Length
        If filecount = 0 Then
            IO.File.Delete(Application.StartupPath + "\quarantine.db")
            IO.File.CreateText(Application.StartupPath + "\quarantine.db").Close()
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' drag is true between MouseDown and MouseUp on FormMenu. mousex and mousey hold the cursor's
    ''' offset from the form's top-left corner. Example: cursor at (500,300) and form at (400,250)
    ''' give an offset of (100,50); moving the cursor to (520,310) then puts the form at (420,260).
    ''' </summary>
    Dim drag As Boolean
    Dim mousex, mousey As Integer


    Private Sub FormMenu_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormMenu_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub FormMenu_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Function getfilenameonly(ByVal fullpath As String) As String
        Return System.IO.Path.GetFileNameWithoutExtension(fullpath)
    End Function

    ''' <summary>
    ''' Keeps the extension, e.g. "C:\a\b.exe" gives "b.exe". Used for the file-name column of
    ''' ListView1.
    ''' </summary>
    Private Function getfilenamewithext(ByVal fullpath As String) As String
        Return System.IO.Path.GetFileName(fullpath)
    End Function
    ''' <summary>
    ''' Reads language\&lt;My.Settings.lang&gt;.lng and applies it to this form. A bracketed header
    ''' whose text contains the form name, compared case-insensitively as a substring, starts
    ''' caption mode, where each line is "Key=Text". The header "[&lt;formname&gt;_placement]"
    ''' starts placement mode, where each line is "ControlName=x,y". Any other header turns both
    ''' modes off.
    ''' </summary>
    Sub load_lng()
        Dim lng As New StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim language As String
        language = lng.ReadToEnd
        lng.Close()


        Dim placement As String
        Dim properform As String

        Try
            ' Each line is trimmed below, which also strips any line-break characters left over
            ' from the split.
            Dim lines As String() = language.Split(vbNewLine)

            For Each line As String In lines

                ' A literal "\n" in a translation becomes a real line break in the caption.
                line = line.Trim.Replace("\n", vbNewLine)
                If line.Length = 0 Then
                    Continue For
                End If

                ' properform and placement are strings used as 0/1 flags through VB's implicit
                ' number conversion. On a line with no header, a flag that is already 1 is kept,
                ' so body lines inherit the mode set by the last header.
                If properform <> 1 Then
                    If line.Contains("[") Then
                        If (line.ToLower.Contains(Me.Name.ToLower)) = True Then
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
                        If line.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                End If

                ' Header lines decide the mode here. With form name "quarantine", "[quarantine]"
                ' gives captions on and placement off, and "[form1]" turns both off.
                If line.Contains("[") Then
                    If (line.ToLower.Contains(Me.Name.ToLower)) = True Then
                        properform = 1
                    Else
                        properform = 0
                    End If
                End If

                ' This check runs after the caption check on purpose. The placement header also
                ' contains the form name and would switch caption mode on, so it must clear
                ' properform afterwards.
                If line.Contains("[") Then
                    If line.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                        placement = 1
                        properform = 0
                    Else
                        placement = 0
                    End If
                End If
                If placement = 1 Then
                    ' Skips the header line itself. Every other line must contain "=" and a comma;
                    ' otherwise the index access throws, the outer Try ends the whole parse, and
                    ' the column headers below are never set.
                    If line.ToLower <> "[" + Me.Name.ToLower + "_placement]" Then

                        Dim controlids = line.Split("=")
                        Dim element As Control() = Me.Controls.Find(controlids(0), True)
                        Dim newpos = controlids(1).Split(",")
                        If element.Count = 1 Then
                            ' The coordinate strings are converted to integers implicitly. A name
                            ' matching no control, or more than one, is ignored.
                            element(0).Location = New Point(newpos(0), newpos(1))
                        End If
                    End If
                End If

                ' A header line also reaches here while caption mode is on. It splits into a
                ' single element that matches no key, so it causes no index error. Text is cut at
                ' a second "=": "a=b=c" yields "b".
                If properform = 1 Then

                    Dim controlids = line.Split("=")
                    Dim element As Control() = Me.Controls.Find(controlids(0), True)
                    If element.Count = 1 Then
                        element(0).Text = controlids(1)
                    End If
                    If controlids(0) = "fname" Then
                        fname = controlids(1)
                    End If
                    If controlids(0) = "tname" Then
                        tname = controlids(1)
                    End If
                    If controlids(0) = "cpath" Then
                        cpath = controlids(1)
                    End If
                    If controlids(0) = "opath" Then
                        opath = controlids(1)
                    End If
                    If controlids(0) = "path1" Then
                        path1 = controlids(1)
                    End If
                    If controlids(0) = "removed" Then
                        removed = controlids(1)
                    End If
                    If controlids(0) = "filenotselected" Then
                        filenotselected = controlids(1)
                    End If
                    If controlids(0) = "restored" Then
                        restored = controlids(1)
                    End If
                    If controlids(0) = "removeerror" Then
                        removeerror = controlids(1)
                    End If
                    If controlids(0) = "adderror" Then
                        adderror = controlids(1)
                    End If
                    If controlids(0) = "selectlog" Then
                        selectlog = controlids(1)
                    End If
                    If controlids(0) = "confirmation_message" Then
                        confirmation_message = controlids(1)
                    End If
                    If controlids(0) = "confirmation_title" Then
                        confirmation_title = controlids(1)
                    End If
                    If controlids(0) = "OpenFileDialog_Title" Then
                        OpenFileDialog_Title = controlids(1)
                        OpenFileDialog1.Title = OpenFileDialog_Title
                    End If
                    ' The Label10 key also becomes the window title, besides any control of that
                    ' name getting the text.
                    If controlids(0) = "Label10" Then
                        Me.Text = controlids(1)
                    End If
                End If

            Next
            ' ListView1 needs at least four columns. A header stays Nothing when its key was never
            ' found.
            ListView1.Columns(0).Text = tname
            ListView1.Columns(1).Text = fname
            ListView1.Columns(2).Text = opath
            ListView1.Columns(3).Text = cpath
            ListView2.Columns(0).Text = path1
            ListView3.Columns(0).Text = path1
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Form1.Label10 holds the protection status, and its text picks the icon: partial1, secure or
    ''' unsecure. Text equal to none of them keeps the designer icon.
    ''' </summary>
    Public Sub quarantine_Load() Handles MyBase.Load
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If
        ' A missing language file makes the StreamReader in load_lng throw before its own Try, so
        ' the exception is swallowed here and default captions stay.
        Try
            load_lng()
        Catch ex As Exception
        End Try
        'Load quarantine information from the db file
        ListView1.Items.Clear()
        Try
            ' Rows appear only for records whose quarantined copy (field 1) still exists. A
            ' two-field record shows "Unknown" as the threat name. ListView1 columns are: threat
            ' name, file name, original path (SubItems(2)) and quarantined copy (SubItems(3)).
            Dim quarantinedata As StreamReader = New StreamReader(Application.StartupPath + "\quarantine\quarantinedata.txt")
            Dim templine As String
            Dim tempstring() As String
            Do While quarantinedata.Peek <> -1
                templine = quarantinedata.ReadLine()
                If templine <> "" Then
                    tempstring = templine.Split("|")
                    ' exists is a shared string flag set to 1 and reset to 0 after use. It is
                    ' shared with the same loop in Button13_Click.
                    If File.Exists(tempstring(1)) Then
                        exists = 1
                    End If
                    Dim item As New ListViewItem
                    If exists = 1 Then
                        ' A record with more than three fields leaves item as the detached New
                        ' ListViewItem, so its sub-items go nowhere and no row is shown. A
                        ' one-field record throws at tempstring(1), and the rest of the file is
                        ' skipped.
                        If tempstring.Length = 2 Then
                            item = ListView1.Items.Add("Unknown", 0)
                        End If
                        If tempstring.Length = 3 Then
                            item = ListView1.Items.Add(tempstring(2), 0)
                        End If
                        item.SubItems.Add(getfilenamewithext(tempstring(0)))
                        item.SubItems.Add(tempstring(0))
                        item.SubItems.Add(tempstring(1))
                        exists = 0
                    End If
                End If
            Loop
            quarantinedata.Close()
        Catch ex As Exception

        End Try
        'Classify logs
        ListView2.Items.Clear()
        Try
            ' Full paths are listed. Button6_Click and Button3_Click rely on the item text being
            ' the exact path returned by Directory.GetFiles.
            For Each fileName As String In Directory.GetFiles(Application.StartupPath & "\logs")
                ListView2.Items.Add(fileName)
            Next
        Catch ex As Exception

        End Try
        'load whitelist
        ListView3.Items.Clear()
        Try
            For Each line As String In Form1.localwhitelist
                If line <> "" Then
                    ListView3.Items.Add(line)
                End If
            Next line
        Catch ex As Exception

        End Try

        ' Same status-to-colour mapping as the tab handlers. Panel18 is the indicator under the
        ' Label12 tab, which is shown first.
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Panel18.BackColor = Color.FromArgb(255, 174, 0)
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Panel18.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Panel18.BackColor = Color.FromArgb(226, 63, 63)
        End If
    End Sub
  

    ''' <summary>
    ''' A DarkGray foreground marks the active tab. Label_mouseleave reads it to keep the active
    ''' label bold, and every tab handler resets the other two labels and indicators.
    ''' </summary>
    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        Me.Label12.ForeColor = Color.DarkGray
        Me.Label1.ForeColor = Color.WhiteSmoke
        Me.Label3.ForeColor = Color.WhiteSmoke
        Me.Label3.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        Me.Label1.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        Me.Panel4.BackColor = Color.Transparent
        Me.Panel3.BackColor = Color.Transparent
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Panel18.BackColor = Color.FromArgb(255, 174, 0)
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Panel18.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Panel18.BackColor = Color.FromArgb(226, 63, 63)
        End If
        Me.Panel2.BringToFront()
    End Sub

    ''' <summary>
    ''' Reloads ListView1 from disk with the same rules as the load handler, dropping rows whose
    ''' quarantined copy has disappeared.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ListView1.Items.Clear()
        Try
            Dim quarantinedata As StreamReader = New StreamReader(Application.StartupPath + "\quarantine\quarantinedata.txt")
            Dim templine As String
            Dim tempstring() As String
            Do While quarantinedata.Peek <> -1
                templine = quarantinedata.ReadLine()
                If templine <> "" Then
                    tempstring = templine.Split("|")
                    If File.Exists(tempstring(1)) Then
                        exists = 1
                    End If
                    Dim item As New ListViewItem
                    If exists = 1 Then
                        If tempstring.Length = 2 Then
                            item = ListView1.Items.Add("Unknown", 0)
                        End If
                        If tempstring.Length = 3 Then
                            item = ListView1.Items.Add(tempstring(2), 0)
                        End If
                        item.SubItems.Add(getfilenamewithext(tempstring(0)))
                        item.SubItems.Add(tempstring(0))
                        item.SubItems.Add(tempstring(1))
                        exists = 0
                    End If
                End If
            Loop
            quarantinedata.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the quarantined copies of checked rows and removes the rows. The data file is then
    ''' rebuilt from whatever rows remain, even when nothing was checked. Records hidden at load
    ''' because their copy was missing are dropped from the file, and "Unknown" names are written
    ''' out as a third field.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        'delete selected
        If ListView1.CheckedItems.Count > 0 Then
            For Each itm As ListViewItem In ListView1.CheckedItems
                If IO.File.Exists(itm.SubItems(3).Text) Then
                    IO.File.Delete(itm.SubItems(3).Text)
                End If
                ListView1.Items.Remove(itm)
            Next
            MsgBox(removed, MsgBoxStyle.Information)
        Else
            MsgBox(filenotselected, MsgBoxStyle.Information)
        End If
        Dim filepath As String
        filepath = Application.StartupPath + "\quarantine\quarantinedata.txt"
        Dim datafile As System.IO.StreamWriter
        datafile = New System.IO.StreamWriter(filepath)
        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1 Step 1
            datafile.WriteLine(ListView1.Items.Item(i).SubItems(2).Text & "|" & ListView1.Items.Item(i).SubItems(3).Text & "|" & ListView1.Items.Item(i).Text)
        Next
        datafile.Close()
    End Sub
    ''' <summary>
    ''' Finds every process that has a loaded module whose path equals pss exactly (case-sensitive),
    ''' and ends it with exit status 0. On Error Resume Next skips processes whose module list
    ''' cannot be read. Exit For leaves only the module loop, so later processes are still checked.
    ''' </summary>
    Private Sub killps(ByVal pss As String)
        On Error Resume Next
        For Each proc As Process In Process.GetProcesses
            For Each Module1 As ProcessModule In proc.Modules
                If Module1.FileName <> "" Then
                    If Module1.FileName = pss Then
                        ZwTerminateProcess(proc.Handle, 0)
                        Exit For
                    End If
                End If
            Next

        Next
    End Sub

    ''' <summary>
    ''' Restores checked items. Running executable paths are captured first so that only originals
    ''' actually in use are passed to killps. The Yes/No answer, asked once, decides whether every
    ''' restored original is also whitelisted.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        'restore selected
        If ListView1.CheckedItems.Count > 0 Then
            Dim runningprocess As List(Of String) = New List(Of String)
            ' MainModule throws for processes that cannot be inspected; those are left out of the
            ' snapshot.
            For Each proc As Process In Process.GetProcesses
                Try
                    runningprocess.Add(proc.MainModule.FileName)
                Catch ex As Exception

                End Try

            Next
            Dim dr As DialogResult
            dr = MessageBox.Show(confirmation_message, confirmation_title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Dim filepath1 As String
            filepath1 = Application.StartupPath + "\quarantine\quarantinedata.txt"
            Dim filereader As StreamReader
            filereader = New StreamReader(filepath1, System.Text.Encoding.Default)
            Dim datatext As String
            datatext = filereader.ReadToEnd
            For Each itm As ListViewItem In ListView1.CheckedItems
                Try
                    datatext = datatext.Replace(itm.SubItems(2).Text + "|" + itm.SubItems(3).Text + "|" + itm.Text, "").Replace(itm.SubItems(2).Text + "|" + itm.SubItems(3).Text, "")
                    filereader.Close()

                    ' When the quarantined copy is already gone, nothing is copied, but the row is
                    ' still removed and may still be whitelisted.
                    If IO.File.Exists(itm.SubItems(3).Text) Then
                        ' A quarantined .reg file is restored by importing it with reg.exe in a
                        ' hidden window, waiting until the import finishes.
                        If Path.GetExtension(itm.SubItems(3).Text) = ".reg" Then
                            Dim regrestore As New ProcessStartInfo("reg.exe", "import """ & itm.SubItems(3).Text & """")
                            regrestore.WindowStyle = ProcessWindowStyle.Hidden
                            Dim regrestore1 As Process = Process.Start(regrestore)
                            regrestore1.WaitForExit()
                        Else
                            ' A running executable's file cannot be deleted, so its process is
                            ' ended first. If the delete still fails, Continue For keeps the row,
                            ' and its record survives the rewrite below.
                            If IO.File.Exists(itm.SubItems(2).Text) Then
                                If runningprocess.Contains(itm.SubItems(2).Text) Then
                                    Try
                                        killps(itm.SubItems(2).Text)
                                    Catch ex As Exception
                                    End Try
                                End If
                                Try
                                    IO.File.Delete(itm.SubItems(2).Text)
                                Catch ex As Exception
                                    Continue For
                                End Try

                            End If
                            Try
                                ' Copies the quarantined file back over the original path with
                                ' overwrite. If the copy fails, the row and record are kept, and
                                ' so is the quarantined copy.
                                IO.File.Copy(itm.SubItems(3).Text, itm.SubItems(2).Text, True)
                            Catch ex As Exception
                                Continue For
                            End Try

                        End If
                        ' The quarantined copy is removed only after a successful import or copy.
                        IO.File.Delete(itm.SubItems(3).Text)
                    End If
                    ListView1.Items.Remove(itm)
                    ' The original path goes into memory, the whitelist tab and an appended line
                    ' of localwhitelist.db. Sub-items are still readable after the row was
                    ' removed.
                    If dr = Windows.Forms.DialogResult.Yes Then
                        'add to local whitelist
                        Form1.localwhitelist.Add(itm.SubItems(2).Text)
                        ListView3.Items.Add(itm.SubItems(2).Text)
                        Dim wl_write As StreamWriter = New StreamWriter(Application.StartupPath + "\localwhitelist.db", True)
                        wl_write.WriteLine(itm.SubItems(2).Text)
                        wl_write.Close()
                    End If
                Catch ex As Exception
                End Try
            Next
            ' Rebuilds the data file from the rows left in ListView1, keeping items that failed to
            ' restore in the format the loaders read.
            Dim datafile As System.IO.StreamWriter
            datafile = New System.IO.StreamWriter(filepath1)
            Dim i As Integer
            For i = 0 To ListView1.Items.Count - 1 Step 1
                datafile.WriteLine(ListView1.Items.Item(i).SubItems(2).Text & "|" & ListView1.Items.Item(i).SubItems(3).Text & "|" & ListView1.Items.Item(i).Text)
            Next
            datafile.Close()
            runningprocess.Clear()
            MsgBox(restored, MsgBoxStyle.Information)
        Else
            MsgBox(filenotselected, MsgBoxStyle.Information)
        End If
        
    End Sub

    ''' <summary>
    ''' Shows resulttab, with Panel3 as its status-coloured indicator. The other two labels and
    ''' indicators are reset.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.Label12.ForeColor = Color.WhiteSmoke
        Me.Label1.ForeColor = Color.DarkGray
        Me.Label3.ForeColor = Color.WhiteSmoke
        Me.Label12.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        Me.Label3.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        Me.Panel4.BackColor = Color.Transparent
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Panel3.BackColor = Color.FromArgb(255, 174, 0)
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Panel3.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Panel3.BackColor = Color.FromArgb(226, 63, 63)
        End If
        Me.Panel18.BackColor = Color.Transparent
        Me.resulttab.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows Panel5, with Panel4 as its status-coloured indicator.
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Me.Label12.ForeColor = Color.WhiteSmoke
        Me.Label1.ForeColor = Color.WhiteSmoke
        Me.Label3.ForeColor = Color.DarkGray
        Me.Label12.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        Me.Label1.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Panel4.BackColor = Color.FromArgb(255, 174, 0)
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Panel4.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Panel4.BackColor = Color.FromArgb(226, 63, 63)
        End If
        Me.Panel3.BackColor = Color.Transparent
        Me.Panel18.BackColor = Color.Transparent
        Me.Panel5.BringToFront()
    End Sub

    ''' <summary>
    ''' The dialog's FileOk handler does the adding, so cancelling changes nothing.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        OpenFileDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Adds the chosen file to the whitelist. The in-memory and list entries are added before the
    ''' file append, so if the write fails they stay even though adderror is shown.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        Try
            Form1.localwhitelist.Add(OpenFileDialog1.FileName)
            ListView3.Items.Add(OpenFileDialog1.FileName)
            Dim wl_write As StreamWriter = New StreamWriter(Application.StartupPath + "\localwhitelist.db", True)
            wl_write.WriteLine(OpenFileDialog1.FileName)
            wl_write.Close()
        Catch ex As Exception
            MsgBox(adderror, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' List.Remove takes out only the first matching string, so a path added twice keeps one copy
    ''' in Form1.localwhitelist. The db file is rewritten from the remaining ListView3 rows so that
    ''' it matches the list.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'remove from whitelist
        If ListView3.CheckedItems.Count > 0 Then
            Try
                For Each itm As ListViewItem In ListView3.CheckedItems
                    ListView3.Items.Remove(itm)
                    Form1.localwhitelist.Remove(itm.Text)
                Next
                Dim wlfile As System.IO.StreamWriter
                wlfile = New System.IO.StreamWriter(Application.StartupPath + "\localwhitelist.db")
                Dim i As Integer
                For i = 0 To ListView3.Items.Count - 1 Step 1
                    wlfile.WriteLine(ListView3.Items.Item(i).Text)
                Next
                wlfile.Close()
            Catch ex As Exception
                MsgBox(removeerror, MsgBoxStyle.Critical)
            End Try
        Else
            MsgBox(filenotselected, MsgBoxStyle.Information)

        End If
    End Sub

    Private Sub Label12_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.MouseEnter
        Me.Label12.Font = New Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' Shared by all three tab labels. Only labels that are not active drop back to regular; the
    ''' active one keeps the bold it got on hover, because the click handlers never reset its own
    ''' font.
    ''' </summary>
    Private Sub Label_mouseleave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.MouseLeave, Label3.MouseLeave, Label1.MouseLeave
        If Me.Label12.ForeColor <> Color.DarkGray Then
            Me.Label12.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        End If
        If Me.Label3.ForeColor <> Color.DarkGray Then
            Me.Label3.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        End If
        If Me.Label1.ForeColor <> Color.DarkGray Then
            Me.Label1.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        End If
    End Sub

    Private Sub Label3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.MouseEnter
        Me.Label3.Font = New Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    Private Sub Label1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.MouseEnter
        Me.Label1.Font = New Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' Deletes every log file. The Try wraps the whole loop, so the first failure stops further
    ''' deletes. The list is then rebuilt from disk and shows whatever files remain.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            For Each fileName As String In Directory.GetFiles(Application.StartupPath + "\logs")
                File.Delete(fileName)
            Next
        Catch ex As Exception

        End Try
        ListView2.Items.Clear()
        Try
            For Each fileName1 As String In Directory.GetFiles(Application.StartupPath + "\logs")
                ListView2.Items.Add(fileName1)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes each selected log whose path matches a file in the folder. The list is then rebuilt
    ''' from disk, so undeleted files reappear. An error stops the remaining deletions.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If ListView2.SelectedItems.Count > 0 Then
            Try
                For Each itm As ListViewItem In ListView2.SelectedItems
                    For Each fileName As String In Directory.GetFiles(Application.StartupPath + "\logs")
                        If fileName = itm.Text Then
                            File.Delete(fileName)
                        End If
                    Next
                    ListView2.Items.Remove(itm)
                Next
            Catch ex As Exception

            End Try
            ListView2.Items.Clear()
            Try
                For Each fileName1 As String In Directory.GetFiles(Application.StartupPath + "\logs")
                    ListView2.Items.Add(fileName1)
                Next
            Catch ex As Exception

            End Try
        Else
            MsgBox(selectlog, MsgBoxStyle.Information)

        End If
    End Sub

    ''' <summary>
    ''' Opens each selected log with its default program. An error on one skips the rest.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ListView2.SelectedItems.Count > 0 Then
            Try
                For Each itm As ListViewItem In ListView2.SelectedItems
                    Process.Start(itm.Text)
                Next
            Catch ex As Exception

            End Try
        Else
            MsgBox(selectlog, MsgBoxStyle.Information)
        End If


    End Sub

    ''' <summary>
    ''' Whitelists a whole folder path, writing it to the same three places as a single file and
    ''' showing adderror on any failure.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        'add folder to whitelist
        Try
            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Form1.localwhitelist.Add(FolderBrowserDialog1.SelectedPath)
                ListView3.Items.Add(FolderBrowserDialog1.SelectedPath)
                Dim wl_write As StreamWriter = New StreamWriter(Application.StartupPath + "\localwhitelist.db", True)
                wl_write.WriteLine(FolderBrowserDialog1.SelectedPath)
                wl_write.Close()
            End If
        Catch ex As Exception
            MsgBox(adderror, MsgBoxStyle.Critical)
        End Try

    End Sub
End Class
