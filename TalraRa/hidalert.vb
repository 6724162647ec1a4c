' Shows a slide-in alert about the executable whose path is in Label1.Text, which must be set
' before the form loads, and lets the user resume, whitelist or quarantine it. On load it closes
' at once unless the file exists and starts with the MZ bytes. Otherwise it places itself under
' the bottom-right of the working area and starts Timer1 to slide it up. It then suspends every
' process whose main module is that file and applies the language file. Button1 and Button3 resume
' those processes. Button2 kills them, copies the file into the quarantine folder and deletes the
' original, falling back to deletef on failure; each exit path sets Form1.startupalertb to False.
Imports System.IO
Imports System.Runtime.InteropServices
Public Class hidalert
    ''' <summary>
    ''' Starts at the working-area height, so the form begins just below the visible area;
    ''' Timer1_Tick lowers it by 2 each tick.
    ''' </summary>
    Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Height
    ''' <summary>
    ''' With a Nothing target and MOVEFILE_DELAY_UNTIL_REBOOT, the file is registered for deletion
    ''' at the next restart; deletef uses this when an immediate delete fails.
    ''' </summary>
    Declare Function MoveFileEx Lib "kernel32" Alias "MoveFileExA" (ByVal lpExistingFileName As String,
         ByVal lpNewFileName As String, ByVal dwFlags As Integer) As Integer
    Public Const MOVEFILE_DELAY_UNTIL_REBOOT = 4

    ''' <summary>
    ''' Only SUSPEND_RESUME access is ever requested, by SuspendProcess and ResumeProcess.
    ''' </summary>
    Declare Function OpenThread Lib "kernel32.dll" (ByVal dwDesiredAccess As ThreadAccess, ByVal bInheritHandle As Boolean, ByVal dwThreadId As UInteger) As IntPtr
    Public Enum ThreadAccess
        TERMINATE = (&H1)
        SUSPEND_RESUME = (&H2)
        GET_CONTEXT = (&H8)
        SET_CONTEXT = (&H10)
        SET_INFORMATION = (&H20)
        QUERY_INFORMATION = (&H40)
        SET_THREAD_TOKEN = (&H80)
        IMPERSONATE = (&H100)
        DIRECT_IMPERSONATION = (&H200)
    End Enum
    Declare Function SuspendThread Lib "kernel32.dll" (ByVal hThread As IntPtr) As UInteger
    Declare Function ResumeThread Lib "kernel32.dll" (ByVal hThread As IntPtr) As UInteger
    Declare Function CloseHandle Lib "kernel32.dll" (ByVal hHandle As IntPtr) As Boolean

    ''' <summary>
    ''' killps passes P.Handle and exit status 0.
    ''' </summary>
    <DllImport("ntdll.dll", EntryPoint:="ZwTerminateProcess")> _
    Public Shared Function ZwTerminateProcess(<[In]()> <[Optional]()> ByVal ProcessHandle As IntPtr, <[In]()> ByVal ExitStatus As Integer) As Integer
    End Function

    ''' <summary>
    ''' While drag is True, mousex and mousey hold the cursor's offset from the form's top-left
    ''' corner, so the form follows the cursor without jumping.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' Example: cursor X 500 with Left 420 gives mousex 80; moving the cursor to X 600 then
        ' sets Left to 520.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If

    End Sub
    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' Suspends each thread once; a thread that has exited or denies access is skipped, so the
    ''' process may be left only partly suspended.
    ''' </summary>
    Private Sub SuspendProcess(ByVal [process] As Process)
        For Each T As ProcessThread In process.Threads
            Dim pOpenThread As IntPtr = OpenThread(ThreadAccess.SUSPEND_RESUME, False, CType(T.Id, UInt32))

            If pOpenThread = IntPtr.Zero Then
                Continue For
            End If

            SuspendThread(pOpenThread)

            ' Closing the handle does not undo the suspension; the thread stays stopped until
            ' ResumeThread is called on it.
            CloseHandle(pOpenThread)
        Next
    End Sub
    ''' <summary>
    ''' Each ResumeThread lowers a thread's suspend count by one, matching one SuspendProcess call.
    ''' </summary>
    Private Sub ResumeProcess(ByVal [process] As Process)
        For Each T As ProcessThread In process.Threads
            Dim pOpenThread As IntPtr = OpenThread(ThreadAccess.SUSPEND_RESUME, False, CType(T.Id, UInt32))

            If pOpenThread = IntPtr.Zero Then
                Continue For
            End If

            ResumeThread(pOpenThread)

            CloseHandle(pOpenThread)
        Next
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Slides 2 pixels per tick until the bottom edge meets the working area: with a 1040
        ' working height and a 200-pixel form, it stops at y 840 after 100 ticks.
        y = y - 2
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)
        If y <= Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
            ' The sound plays only once, when the slide finishes, and only if the setting is on
            ' and the file still exists.
            If My.Settings.bgsound = True Then
                If IO.File.Exists(Label1.Text) Then
                    My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
                End If
            End If
            Timer1.Stop()
        End If
    End Sub
    ''' <summary>
    ''' Reads the language file named by My.Settings.lang. A header containing the form name starts
    ''' ControlName=Text lines; the exact header [name_placement] starts ControlName=x,y lines. A
    ''' missing file throws before the Try and reaches the caller; a parse error ends processing of
    ''' the remaining lines silently.
    ''' </summary>
    Sub load_lng()
        Dim sr As New System.IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim filestring As String = sr.ReadToEnd()
        sr.Close()
        Dim properform, placement As String
        Try
            For Each line As String In filestring.Split(ControlChars.CrLf)
                ' Trim drops surrounding whitespace, including any line feed left after splitting,
                ' and a literal \n becomes a real line break so translated text can span lines.
                line = line.Trim. _
                Replace("\n", ControlChars.NewLine)
                ' Length is used as a Boolean, so blank lines are skipped.
                If line.Length() Then
                    If properform <> 1 Then
                        If line.Contains("[") = True Then
                            If line.ToLower.Contains(Name.ToLower) = True Then
                                properform = 1
                            Else
                                properform = 0
                            End If
                        Else
                            properform = 0
                        End If
                    End If

                    If placement <> 1 Then
                        If line.Contains("[") = True Then
                            ' The placement header also contains the form name, so properform has
                            ' just been set to 1. Resetting it here keeps coordinate lines from
                            ' being applied as label text.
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


                    ' Headers are evaluated again here regardless of the flags, so each new header
                    ' ends the previous section.
                    If line.Contains("[") = True Then
                        If line.ToLower.Contains(Name.ToLower) = True Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    End If

                    ' Any header that names the form first set properform; the placement header
                    ' clears it again, so coordinates are never written as text.
                    If line.Contains("[") = True Then
                        If line.ToLower = "[" & Name.ToLower & "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    End If
                    ' Example: "Button1=10,20" moves Button1 to (10,20); the header line itself is
                    ' skipped.
                    If placement = 1 Then
                        If line.ToLower <> "[" & Name.ToLower & "_placement]" Then
                            Dim kv() As String = line.Split("=")
                            Dim found() As Control = Controls.Find(kv(0), True)
                            Dim xy As String() = kv(1).Split(",")
                            ' Controls.Find searches nested containers, and a name is applied only
                            ' when exactly one control matches.
                            If found.Count = 1 Then
                                found(0).Location = New Point(CInt(xy(0)), CInt(xy(1)))
                            End If
                        End If
                    End If

                    ' The header line also passes here, but it has no "=" and matches no control,
                    ' so nothing is changed.
                    If properform = 1 Then
                        Dim split() As String = line.Split("=")
                        Dim find() As Control = Controls.Find(split(0), True)
                        If find.Count = 1 Then
                            find(0).Text = split(1)
                        End If
                        ' The Label5 entry also becomes the window caption.
                        If split(0) = "Label5" Then
                            Me.Text = split(1)
                        End If
                    End If

                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    Public Sub hidalert_Load() Handles Me.Load
        Dim dragging As Integer
        ' The icon reflects Form1.Label10 against the partial, secure and unsecure states; the
        ' default icon stays if none match.
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If
        If File.Exists(Label1.Text) = False Then
            Form1.startupalertb = False
            dragging = 1
            Me.Close()
        Else
            TextBox1.Text = Label1.Text

            Try
                ' Exit Sub after Close stops the rest of the load, including the slide and the
                ' suspension.
                If Label1.Text = "" Then
                    Form1.startupalertb = False
                    dragging = 1
                    Me.Close()
                    Exit Sub
                End If
                If File.Exists(Label1.Text) = False Then
                    Form1.startupalertb = False
                    dragging = 1
                    Me.Close()
                    Exit Sub
                End If
                ' The whole file is read into memory and turned into text like "4D-5A-…"; the
                ' first five characters cover the first two bytes. A file shorter than two bytes
                ' makes Substring throw, and the Catch closes the form.
                Dim fInfo As New FileInfo(Label1.Text)
                Dim numBytes As Long = fInfo.Length
                Dim fStream As New FileStream(Label1.Text, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim br As New BinaryReader(fStream)
                Dim data As Byte() = br.ReadBytes(CInt(numBytes))
                Dim bytesHex As String = BitConverter.ToString(data)
                br.Close()
                If bytesHex.Substring(0, 5) <> "4D-5A" Then
                    Form1.startupalertb = False
                    dragging = 1
                    Me.Close()
                    Exit Sub
                End If
            Catch ex As Exception
                Form1.startupalertb = False
                dragging = 1
                Me.Close()
                Exit Sub
            End Try

            ' dragging is still 0 on this path, so the timer starts exactly once.
            Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width) - Me.Width, Screen.PrimaryScreen.WorkingArea.Height)
            If dragging = 0 Then
                dragging = 1
                Timer1.Start()
            End If

            Dim ToolTip2 As New ToolTip()
            ToolTip2.SetToolTip(Me.TextBox1, TextBox1.Text)


            Try
                ' Processes are matched by main-module path. Reading MainModule throws for
                ' processes that deny access, and the inner Try skips just that process.
                For Each P As Process In Process.GetProcesses()
                    Try
                        If P.MainModule.FileName = Label1.Text Then
                            SuspendProcess(P)
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception

            End Try

            Try
                load_lng()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Function getfilenameonly(ByVal fullpath As String) As String
        getfilenameonly = Path.GetFileName(fullpath)
    End Function
    ''' <summary>
    ''' Matches any process with a module loaded from the path, not only its main module. Exit For
    ''' leaves that process's module loop after terminating it. On Error Resume Next skips processes
    ''' whose modules cannot be listed.
    ''' </summary>
    Private Sub killps()
        On Error Resume Next
        For Each P As Process In Process.GetProcesses()

            Dim CurrentModule As ProcessModule
            For Each CurrentModule In P.Modules
                If CurrentModule.FileName <> "" Then
                    If CurrentModule.FileName = Label1.Text Then
                        ZwTerminateProcess(P.Handle, 0)
                        Exit For
                    End If
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Processes using the file are terminated first so the image is no longer in use when it is
    ''' copied and deleted.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            killps()
        Catch ex As Exception

        End Try
        Dim newpath, qdata As String
        Try
            If IO.File.Exists(Label1.Text) Then
                ' Name pattern: original file name plus ".day-month-year-HH-mm-ss.infected", with
                ' day and month not zero-padded, so repeated quarantines of one file get distinct
                ' names.
                newpath = System.Windows.Forms.Application.StartupPath & "\quarantine\" & getfilenameonly(Label1.Text) & "." & Date.Now.Day & "-" & DateAndTime.Month(System.DateTime.Now) & "-" & DateAndTime.Year(System.DateTime.Now) & "-" & DateAndTime.TimeOfDay.ToString("HH-mm-ss") & ".infected"
                IO.File.Copy(Label1.Text, newpath)
                ' One record per line in quarantinedata.txt: original path, quarantined path and
                ' the behaviour tag, separated by "|".
                qdata = Label1.Text & "|" & newpath & "|Behav:HideProcess"
                Dim writer As New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                writer.WriteLine(qdata)
                writer.Close()
                IO.File.Delete(Label1.Text)
                Form1.startupalertb = False
                Me.Close()
            Else
                Form1.startupalertb = False

                Me.Close()
            End If

        Catch ex As Exception
            ' Any failure in copying, writing the record or deleting goes to deletef, which
            ' removes the file without keeping a quarantine copy.
            deletef()
        End Try
        Try
            ' If the quarantine window has been created, clicking its Button13 brings it up to
            ' date with the new record.
            If quarantine.IsHandleCreated Then
                quarantine.Button13.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub deletef()
        Try
            If IO.File.Exists(Label1.Text) Then
                IO.File.Delete(Label1.Text)
            End If
        Catch ex As Exception
            If IO.File.Exists(Label1.Text) Then
                ' The immediate delete failed, so deletion is deferred to the next restart and the
                ' rebootneed form is shown.
                MoveFileEx(Label1.Text, Nothing, MOVEFILE_DELAY_UNTIL_REBOOT)
                rebootneed.Show()
            End If
        End Try

        Form1.startupalertb = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resumes the suspended processes and closes the form, leaving the file untouched.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            For Each P As Process In Process.GetProcesses()
                Try
                    If P.MainModule.FileName = Label1.Text Then
                        ResumeProcess(P)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception

        End Try
        Form1.startupalertb = False

        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The path is added to Form1's in-memory whitelist and appended to localwhitelist.db; the
        ' processes are then resumed as in Button1_Click.
        Form1.localwhitelist.Add(Label1.Text)
        Dim sw As New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\localwhitelist.db", True)
        sw.WriteLine(Label1.Text)
        sw.Close()

        Try
            For Each P As Process In Process.GetProcesses()
                Try
                    If P.MainModule.FileName = Label1.Text Then
                        ResumeProcess(P)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception

        End Try

        Form1.startupalertb = False

        Me.Close()
    End Sub
End Class
