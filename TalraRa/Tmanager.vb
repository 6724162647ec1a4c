' A task-manager window lists running processes and lets the user end them, and it can be dragged
' by FormMenu. On load it picks an icon from Form1's status label, applies a language file's texts
' and control positions, and starts a background thread that fills the ListView through Invoke.
' That thread then shows the form, which hides itself when first shown until the fill ends. Rows
' hold name, private memory in KB, responding yes/no, start time and ID. The kill and
' force-terminate actions find each process by the ID column and drop its row only once the
' process is gone.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Public Class Tmanager
#Region "Aero Theme/Variables"
    ''' <summary>
    ''' True only between a mouse press and release on FormMenu; MouseMove moves the form only while
    ''' it is set.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub FormMenu_MouseDown(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's top-left corner, e.g. Left 100 and cursor X
        ' 130 give mousex 30.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormMenu_MouseMove(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            ' Keeps that offset: with mousex 30, cursor X 200 puts Left at 170, so the grabbed
            ' point stays under the pointer.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub FormMenu_MouseUp(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
#End Region
    ''' <summary>
    ''' Runs on the thread started in Load and also straight on the UI thread from the refresh menu
    ''' item. Every ListView and Label access goes through Me.Invoke, which waits until the UI
    ''' thread has run it, so each new row exists before later calls address Items(i).
    ''' </summary>
    Private Sub loadprocess()
        System.Threading.Thread.Sleep(100)
        Dim p As New Process
        ' Index of the next row; it counts only rows actually added, since skipped processes add
        ' none.
        Dim i As Integer = 0
        Me.Invoke(Sub() ListView1.Items.Clear())
        For Each p In System.Diagnostics.Process.GetProcesses
            Dim err As Integer = 0
            Try
                ' Reading StartTime throws for processes whose start time cannot be read; such
                ' processes get no row at all.
                Dim test As String = p.StartTime.ToString.Trim
            Catch ex As Exception
                err = 1
            End Try
            Try
                If Not err = 1 Then
                    Me.Invoke(Sub() ListView1.Items.Add(p.ProcessName))
                    ' Private memory in KB with no decimals, e.g. 5,242,880 bytes / 1024 = 5120.
                    Me.Invoke(Sub() ListView1.Items(i).SubItems.Add(FormatNumber(Math.Round(p.PrivateMemorySize64 / 1024), 0)))
                    If p.Responding Then
                        ' The yes and no words come from the language file, so they hold text only
                        ' after load_lng has set them.
                        Me.Invoke(Sub() ListView1.Items(i).SubItems.Add(yes))
                    Else
                        Me.Invoke(Sub() ListView1.Items(i).SubItems.Add(no))
                    End If
                    Me.Invoke(Sub() ListView1.Items(i).SubItems.Add(p.StartTime.ToString.Trim))
                    ' The kill handlers read this ID column (SubItems index 4) to find the process
                    ' again.
                    Me.Invoke(Sub() ListView1.Items(i).SubItems.Add(p.Id))
                    i = i + 1
                End If
            Catch ex As Exception
                ' A process that ended while its row was filled leaves no partial row, so the next
                ' row is Items(i) again.
                Me.Invoke(Sub() If ListView1.Items.Count > i Then ListView1.Items.RemoveAt(i))

            End Try

        Next
        ' Shows the localized processes word followed by the row count.
        Me.Invoke(Sub() Label1.Text = processes & " " & ListView1.Items.Count)
        ' Reveals the form that formhide hid, so it first appears with the list already filled.
        Me.Invoke(Sub() Me.Show())

    End Sub
    ''' <summary>
    ''' Shown comes after Load has started the fill thread, so the form stays hidden until
    ''' loadprocess calls Show.
    ''' </summary>
    Public Sub formhide() Handles Me.Shown
        Me.Hide()
    End Sub
#Region "Language"
    Dim confirmation_title As String
    Dim confirmation As String
    Dim processes, id, initialized, working, name1, memory, yes, no, refreshlist, force, killprocess As String
    ''' <summary>
    ''' Reads the whole language file, made of bracketed header lines each followed by key=value
    ''' lines. A header containing this form's name, in any case, starts a text section; exactly
    ''' [&lt;name&gt;_placement] starts a placement section; any other header ends both. A literal
    ''' \n in a value becomes a line break.
    ''' </summary>
    Public Sub load_lng()
        ' A missing file throws here, outside the Try, so it reaches the caller's Try in
        ' Tmanager_Load.
        Dim reader As New IO.StreamReader(Application.StartupPath + "\language\" + My.Settings.lang + ".lng")
        Dim text As String = reader.ReadToEnd
        reader.Close()
        Dim placement As String
        Dim properform As String
        Try
            ' Each line is trimmed, and blank lines are skipped.
            For Each txt As String In text.Split(vbNewLine)
                txt = txt.Trim.Replace("\n", vbNewLine)
                If txt.Length = 0 Then
                Else
                    If properform = 1 Then
                    Else
                        If txt.Contains("[") Then
                            If txt.ToLower.Contains(Me.Name.ToLower) Then
                                properform = 1
                            Else
                                properform = 0
                            End If
                        Else
                            properform = 0
                        End If
                    End If


                    If placement = 1 Then
                    Else
                        If txt.Contains("[") Then
                            ' The placement header also contains the form name, so this resets the
                            ' properform set just before; placement takes precedence.
                            If txt.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                                placement = 1
                                properform = 0
                            Else
                                placement = 0
                            End If
                        Else
                            placement = 0
                        End If
                    End If

                    If txt.Contains("[") Then
                        If txt.ToLower.Contains(Me.Name.ToLower) Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    End If

                    If txt.Contains("[") Then
                        If txt.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    End If

                    ' A line such as Button9=120,45 moves the one control named Button9, searched
                    ' through all nested controls, to (120,45). Names that match no control, or
                    ' several, change nothing.
                    If placement = 1 Then
                        If Not txt.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                            Dim parts As String() = txt.Split("=")
                            Dim temp As Control() = Me.Controls.Find(parts(0), True)
                            ' A line without a comma throws here; the Catch at the end then stops
                            ' reading the rest of the file.
                            Dim locations As String() = parts(1).Split(",")
                            If temp.Count = 1 Then
                                temp(0).Location = New Point(locations(0), locations(1))
                            End If
                        End If
                    End If


                    ' A key sets the Text of the control with the same name, and certain keys are
                    ' also kept in fields. The value used is the text between the first and second
                    ' equals sign.
                    If properform = 1 Then
                        Dim parts As String() = txt.Split("=")
                        Dim temp As Control() = Me.Controls.Find(parts(0), True)
                        If temp.Count = 1 Then
                            temp(0).Text = parts(1)
                        End If
                        If parts(0) = "processes" Then
                            processes = parts(1)
                        End If
                        If parts(0) = "confirmation" Then
                            confirmation = parts(1)
                        End If
                        If parts(0) = "yes" Then
                            yes = parts(1)
                        End If
                        If parts(0) = "no" Then
                            no = parts(1)
                        End If
                        If parts(0) = "confirmation_title" Then
                            confirmation_title = parts(1)
                        End If
                        If parts(0) = "name1" Then
                            name1 = parts(1)
                            ' Column indexes 0 to 4 are name, memory, responding, start time and
                            ' ID, the order in which loadprocess adds subitems.
                            ListView1.Columns(0).Text = name1
                        End If
                        If parts(0) = "memory" Then
                            memory = parts(1)
                            ListView1.Columns(1).Text = memory
                        End If
                        If parts(0) = "working" Then
                            working = parts(1)
                            ListView1.Columns(2).Text = working
                        End If
                        If parts(0) = "initialized" Then
                            initialized = parts(1)
                            ListView1.Columns(3).Text = initialized
                        End If
                        If parts(0) = "id" Then
                            id = parts(1)
                            ListView1.Columns(4).Text = id
                        End If
                        If parts(0) = "Label5" Then
                            Me.Text = parts(1)
                        End If
                        If parts(0) = "force" Then
                            force = parts(1)
                        End If
                        If parts(0) = "Button9" Then
                            ' The Button9 caption also becomes the kill menu item's text.
                            killprocess = parts(1)
                        End If
                        If parts(0) = "refreshlist" Then
                            refreshlist = parts(1)
                        End If
                    End If


                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
#End Region
    Public Sub Tmanager_Load() Handles MyBase.Load
        ' The icon depends on which of Form1's three values Label10's text equals; if none, the
        ' designer icon stays.
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If
        ' Language errors are ignored, and the form keeps its designer texts.
        Try
            load_lng()
        Catch ex As Exception

        End Try
        Dim loadprocess_th As New Threading.Thread(AddressOf loadprocess)

        ' As a background thread it does not keep the program running if the app exits during the
        ' fill.
        loadprocess_th.IsBackground = True
        loadprocess_th.Priority = Threading.ThreadPriority.AboveNormal
        loadprocess_th.Start()
    End Sub


    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Flag: "1" once the killed ID is still found among running processes.
        Dim exists As String = 0
        Try
            For Each selected As ListViewItem In ListView1.SelectedItems
                ' A row named TalraRa opens areyousure instead of being killed.
                If selected.SubItems(0).Text = "TalraRa" Then
                    areyousure.ShowDialog()
                Else
                    ' The ID text is turned into an Integer. Any exception in the loop shows its
                    ' message and skips all remaining selected rows.
                    Dim myproc As Process = System.Diagnostics.Process.GetProcessById(selected.SubItems(4).Text)
                    myproc.Kill()
                    ' Kill returns before the process has ended. The row goes once that process,
                    ' by its ID, no longer runs.
                    myproc.WaitForExit(2000)
                    exists = 0
                    ' Searches only processes with the row's name for the same ID. If the process
                    ' outlives the two-second wait, its row stays.
                    For Each ch As Process In System.Diagnostics.Process.GetProcessesByName(selected.SubItems(0).Text)
                        If ch.Id = myproc.Id Then
                            exists = 1
                        End If
                    Next
                    If exists = 0 Then
                        ListView1.Items.Remove(selected)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Native call taking a process handle and an exit status. The result is never read.
    ''' </summary>
    Public Declare Function ZwTerminateProcess Lib "ntdll.dll" Alias _
     "ZwTerminateProcess" (ByVal ProcessHandle As IntPtr, ByVal ExitStatus As Integer) As Integer
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub UpdateListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateListToolStripMenuItem.Click
        loadprocess()
    End Sub

    Private Sub KillProcessToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KillProcessToolStripMenuItem.Click
        Button9.PerformClick()
    End Sub

    Private Sub ForceTerminateProcessToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ForceTerminateProcessToolStripMenuItem.Click
        Dim exists As String = 0
        ' Title and text come from the language file.
        Dim selection As MsgBoxResult = MsgBox(confirmation, MsgBoxStyle.YesNo, confirmation_title)
        If selection = MsgBoxResult.Yes Then
            Try
                For Each selected As ListViewItem In ListView1.SelectedItems
                    If selected.SubItems(0).Text = "TalraRa" Then
                        areyousure.ShowDialog()
                    Else
                        Dim myproc As Process = System.Diagnostics.Process.GetProcessById(selected.SubItems(4).Text)
                        ' Ends the process through its handle with exit status 0, in place of
                        ' Process.Kill.
                        ZwTerminateProcess(myproc.Handle, 0)
                        myproc.WaitForExit(2000)
                        exists = 0
                        ' Unlike the Kill handler, this scans every running process for the ID.
                        For Each ch As Process In System.Diagnostics.Process.GetProcesses
                            If ch.Id = myproc.Id Then
                                exists = 1
                            End If
                        Next
                        If exists = 0 Then
                            ListView1.Items.Remove(selected)
                        End If
                    End If
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the three localized menu texts each time the context menu opens, since no other
    ''' code sets them.
    ''' </summary>
    Private Sub TranslateContextMenu(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ForceTerminateProcessToolStripMenuItem.Text = force
        KillProcessToolStripMenuItem.Text = killprocess
        UpdateListToolStripMenuItem.Text = refreshlist
    End Sub


End Class
