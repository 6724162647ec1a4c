' Shows a corner alert for a flagged file whose path is in Label1, which must be set before the
' form loads because Load reads it. On load, every process whose main module path equals that path
' is suspended thread by thread, and a timer slides the form up from below the working area.
' Button2 ends processes that have the file loaded, copies it into the quarantine folder with a
' log line and deletes it. Button1 resumes the suspended processes, and Button3 also adds the path
' to the local whitelist first. Captions and control positions come from a language file read by
' load_lng.
Imports System.IO
Imports System.Runtime.InteropServices
Imports TalraRa.Form1
Imports System.Diagnostics
Public Class driveralert
    ''' <summary>
    ''' The form's current top edge during the slide. Load places the form at the working-area
    ''' height, so the first tick moves it two pixels into view.
    ''' </summary>
    Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Height
    ''' <summary>
    ''' Used by killps to end each process that has the flagged file loaded, with exit status 0.
    ''' </summary>
    <DllImport("ntdll.dll", EntryPoint:="ZwTerminateProcess")>
    Public Shared Function ZwTerminateProcess(<[In](), [Optional]()> ByVal ProcessHandle As IntPtr, <[In]()> ByVal ExitStatus As Integer) As Integer
    End Function
    ''' <summary>
    ''' Passed to MoveFileEx in deletef. With a null target, the file is marked for deletion at the
    ''' next restart instead of being moved.
    ''' </summary>
    Public Const MOVEFILE_DELAY_UNTIL_REBOOT As Integer = &H4
    Public Declare Function MoveFileEx Lib "kernel32" Alias "MoveFileExA" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal dwFlags As Integer) As Integer
#Region "Suspend to resume threads"
    ''' <summary>
    ''' Each handle is opened with SUSPEND_RESUME access only and is closed straight after one
    ''' suspend or resume call.
    ''' </summary>
    Public Declare Function OpenThread Lib "kernel32.dll" (ByVal dwDesiredAccess As ThreadAccess, ByVal bInheritHandle As Boolean, ByVal dwThreadId As UInteger) As IntPtr

    Public Declare Function SuspendThread Lib "kernel32.dll" (ByVal hThread As IntPtr) As UInteger

    Public Declare Function ResumeThread Lib "kernel32.dll" (ByVal hThread As IntPtr) As UInteger

    Public Declare Function CloseHandle Lib "kernel32.dll" (ByVal hHandle As IntPtr) As Boolean

    Public Enum ThreadAccess As Integer
        TERMINATE = &H1
        SUSPEND_RESUME = &H2
        GET_CONTEXT = &H8
        SET_CONTEXT = &H10
        SET_INFORMATION = &H20
        QUERY_INFORMATION = &H40
        SET_THREAD_TOKEN = &H80
        IMPERSONATE = &H100
        DIRECT_IMPERSONATION = &H200
    End Enum
#End Region
    ''' <summary>
    ''' Stores the cursor's offset from the form's corner, so MouseMove keeps the grip point under
    ''' the cursor while dragging.
    ''' </summary>
    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If (drag) Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' Suspends every thread of the process that can be opened; threads that can't be opened are
    ''' skipped, so the process may end up only partly frozen. Windows counts suspensions per
    ''' thread, so each call needs a matching ResumeProcess before the threads run again.
    ''' </summary>
    Private Sub SuspendProcess(ByVal process As System.Diagnostics.Process)
        For Each pT As ProcessThread In process.Threads
            Dim pOpenThread As IntPtr = OpenThread(ThreadAccess.SUSPEND_RESUME, False, CUInt(pT.Id))

            If pOpenThread = IntPtr.Zero Then
                Continue For
            End If

            SuspendThread(pOpenThread)

            CloseHandle(pOpenThread)
        Next
    End Sub

    ''' <summary>
    ''' Mirror of SuspendProcess. Resuming a thread whose suspend count is already zero has no
    ''' effect.
    ''' </summary>
    Private Sub ResumeProcess(ByVal process As System.Diagnostics.Process)
        For Each pT As ProcessThread In process.Threads
            Dim pOpenThread As IntPtr = OpenThread(ThreadAccess.SUSPEND_RESUME, False, CUInt(pT.Id))

            If pOpenThread = IntPtr.Zero Then
                Continue For
            End If

            ResumeThread(pOpenThread)

            CloseHandle(pOpenThread)
        Next
    End Sub
    ''' <summary>
    ''' Each tick raises the form two pixels and keeps it flush with the right edge of the working
    ''' area.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        y = y - 2
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)
        ' The slide stops once the whole form is in view. For example, a working height of 1040
        ' and form height of 248 stop at y = 792 after 124 ticks.
        If y <= Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
            ' The alert sound plays only when the setting is on and the flagged file still exists.
            If My.Settings.bgsound = True Then
                If System.IO.File.Exists(Label1.Text) Then
                    My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
                End If
            End If
            Timer1.Stop()
        End If
    End Sub
    Private Function getfilenameonly(fullpath As String) As String
        Return System.IO.Path.GetFileName(fullpath)
    End Function
    ''' <summary>
    ''' Scans the loaded modules of every process, not just the main module. Any process with a
    ''' module path equal to Label1 is terminated. Exit For leaves only that process's module loop,
    ''' so the scan goes on to the next process. Errors, such as processes whose modules can't be
    ''' read, are ignored.
    ''' </summary>
    Private Sub killps()
        On Error Resume Next
        Dim ps As Process

        Dim CurrentModule As ProcessModule
        For Each ps In Process.GetProcesses
            For Each CurrentModule In ps.Modules
                If Not (CurrentModule.FileName = "") Then
                    If (CurrentModule.FileName = Label1.Text) Then
                        ZwTerminateProcess(ps.Handle, 0)
                        Exit For
                    End If
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Processes are ended first so the file is less likely to be locked when it is copied and
    ''' deleted.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Try
            killps()
        Catch ex As Exception
        End Try
        Try
            If System.IO.File.Exists(Label1.Text) Then
                ' The name is the file name plus day-month-year-hour-minute-second.
                Dim movepath = System.Windows.Forms.Application.StartupPath + "\quarantine\" + getfilenameonly(Label1.Text) & System.DateTime.Now.Day & "-" & DateTime.Now.Month & "-" & DateTime.Now.Year & "-" & TimeOfDay.ToString("HH" & "-" & "mm" & "-" & "ss") & ".infected"
                System.IO.File.Copy(Label1.Text, movepath)
                ' The log line has three pipe-separated fields: the original path, the quarantine
                ' copy path and the behaviour tag.
                Dim qdata = Label1.Text & "|" & movepath & "|" & "Behav:DriverInstall"
                Dim s As New StreamWriter(System.Windows.Forms.Application.StartupPath + "\quarantine\quarantinedata.txt", True)
                s.WriteLine(qdata)
                s.Close()
                ' Deletion comes after the copy and the log entry, so if it throws, deletef
                ' retries while a quarantined copy already exists.
                System.IO.File.Delete(Label1.Text)
                Me.Close()
            Else
                Me.Close()
            End If
        Catch ex As Exception
            ' Any failure in the copy, log or delete steps falls back to deletef, which removes
            ' the file without quarantining it.
            deletef()
        End Try
        Try
            ' Acts only while the quarantine window has a handle; any error from the click is
            ' ignored.
            If quarantine.IsHandleCreated = True Then
                quarantine.Button13.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Tries an immediate delete. If that throws and the file is still there, it schedules deletion
    ''' at restart and shows rebootneed. The alert closes in every case.
    ''' </summary>
    Private Sub deletef()

        Try
            If System.IO.File.Exists(Label1.Text) = True Then
                System.IO.File.Delete(Label1.Text)
            End If
        Catch ex As Exception
            If System.IO.File.Exists(Label1.Text) = True Then
                MoveFileEx(Label1.Text, vbNullString, MOVEFILE_DELAY_UNTIL_REBOOT)
                rebootneed.Show()
            End If
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Releases the processes suspended at load without touching the file. Processes whose
    ''' MainModule can't be read throw and are skipped by the inner Try.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            Dim proc As Process
            For Each proc In Process.GetProcesses
                Try
                    If (proc.MainModule.FileName = Label1.Text) Then
                        ResumeProcess(proc)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ' The path goes into Form1's in-memory list and is also appended as one line to
        ' localwhitelist.db, so it is kept after a restart.
        Form1.localwhitelist.Add(Label1.Text)

        Dim s As New StreamWriter(System.Windows.Forms.Application.StartupPath + "\localwhitelist.db", True)
        s.WriteLine(Label1.Text)
        s.Close()
        Try
            Dim proc As Process
            For Each proc In Process.GetProcesses
                Try
                    If (proc.MainModule.FileName = Label1.Text) Then
                        ResumeProcess(proc)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reads the language file named by the lang setting and splits it on carriage returns; Trim
    ''' also drops the line feeds. A line containing "[" is a header. A header that contains the
    ''' form name turns on text mode. The exact header "[driveralert_placement]" turns on placement
    ''' mode and turns off text mode. Other lines keep the current mode.
    ''' </summary>
    Sub load_lng()
        Dim read_language = New StreamReader(System.Windows.Forms.Application.StartupPath + "\language\" + My.Settings.lang + ".lng")
        Dim language As String = read_language.ReadToEnd()
        read_language.Close()
        Dim whereform As String
        Dim whereplacement As String
        Try
            For Each line As String In language.Split(ControlChars.Cr)
                line = line.Trim().Replace("\n", ControlChars.NewLine)

                If line.Length = 0 Then
                    Continue For

                End If
                If Not (whereform = 1) Then
                    If (line.Contains("[")) Then
                        If (line.ToLower.Contains(Me.Name.ToLower)) Then
                            whereform = 1
                        Else
                            whereform = 0
                        End If
                    Else
                        whereform = 0
                    End If
                End If

                If Not (whereplacement = 1) Then
                    If (line.Contains("[")) Then
                        If (line.ToLower = "[" + Me.Name.ToLower + "_placement]") Then
                            whereplacement = 1
                            whereform = 0
                        Else
                            whereplacement = 0
                        End If
                    Else
                        whereplacement = 0
                    End If
                End If
                If (line.Contains("[")) Then
                    If (line.ToLower.Contains(Me.Name.ToLower)) Then

                        whereform = 1
                    Else

                        whereform = 0
                    End If
                End If
                If (line.Contains("[")) Then
                    If (line.ToLower = "[" + Me.Name.ToLower + "_placement]") Then
                        whereplacement = 1
                        whereform = 0
                    Else
                        whereplacement = 0
                    End If
                End If

                If whereplacement = 1 Then
                    If Not (line.ToLower = "[" + Me.Name.ToLower + "_placement]") Then

                        ' Placement lines have the form Name=X,Y. For example, "Button1=10,20"
                        ' moves Button1 to (10, 20). A line is applied only when exactly one
                        ' control with that name exists anywhere in the form.
                        Dim s() As String = line.Split("=")
                        Dim matches = Me.Controls.Find(s(0), True)
                        Dim s1() As String = s(1).Split(",")
                        If matches.Count = 1 Then
                            matches(0).Location = New Point(s1(0), s1(1))
                        End If
                    End If
                End If

                If whereform = 1 Then
                    ' Text lines have the form Name=Text. For example, "Button2=Delete" sets
                    ' Button2's caption. A malformed line that reaches s(1) throws, and the outer
                    ' Catch then abandons all remaining lines.
                    Dim s() As String = line.Split("=")
                    Dim matches = Me.Controls.Find(s(0), True)

                    If matches.Count = 1 Then

                        matches(0).Text = s(1)
                    End If
                    ' The Label5 key also sets the window title.
                    If (s(0) = "Label5") Then
                        Me.Text = s(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The icon is picked by matching Form1.Label10's text against three Form1 values.
    ''' </summary>
    Sub driveralert_Load() Handles MyBase.Load
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If
        ' If the file is already gone, the form closes at once without suspending anything.
        If Not (System.IO.File.Exists(Label1.Text)) Then
            Me.Close()
        Else
            Try
                Dim proc As Process
                For Each proc In Process.GetProcesses
                    Try
                        If (proc.MainModule.FileName = Label1.Text) Then
                            SuspendProcess(proc)
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception

            End Try
            ' Starts just below the visible working area, so the timer's slide reveals the form
            ' from the bottom.
            Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height)
            Timer1.Start()
            TextBox1.Text = Label1.Text
            Dim Tooltip1 As New ToolTip
            ' The tooltip shows the full path, which may be too long for the text box.
            Tooltip1.SetToolTip(Me.TextBox1, TextBox1.Text)
            Try
                ' Failures in reading the language file leave the designer's captions and
                ' positions in place.
                load_lng()
            Catch ex As Exception

            End Try
        End If
    End Sub


End Class
