' Shows a sliding alert for a suspicious executable whose full path is in Label1, suspends running
' processes started from that file, and lets the user quarantine, resume or whitelist it. The Load
' handler checks that the file exists and begins with the MZ executable signature. It then places
' the form below the screen, starts Timer1 to slide it up, suspends matching processes and applies
' translated texts. Button2 terminates processes that loaded the file, copies it to the quarantine
' folder, logs it and deletes it, falling back to deletef; Button1 and Button3 resume the
' processes. The closing paths clear Form1.startupalertb first.
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Public Class suspalert
    Inherits System.Windows.Forms.Form
#Region "Fields"
    ''' <summary>
    ''' Starts at the working-area height so the form begins just below the visible area;
    ''' Timer1_Tick lowers it by 2 on each tick to slide the form up.
    ''' </summary>
    Dim y As Integer = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height

    ''' <summary>
    ''' Bit flags for OpenThread's desired access; only SUSPEND_RESUME is requested in this class.
    ''' </summary>
    Enum ThreadAccess
        TERMINATE = 1
        SUSPEND_RESUME = 2
        GET_CONTEXT = 8
        SET_CONTEXT = 16
        SET_INFORMATION = 32
        QUERY_INFORMATION = 64
        SET_THREAD_TOKEN = 128
        IMPERSONATE = 256
        DIRECT_IMPERSONATION = 512

    End Enum


    ''' <summary>
    ''' With a null new name, MoveFileEx and this flag schedule the file for deletion at the next
    ''' reboot; deletef uses this when an immediate delete fails.
    ''' </summary>
    Public Const MOVEFILE_DELAY_UNTIL_REBOOT As Integer = &H4
    Public Declare Function MoveFileEx Lib "kernel32" Alias "MoveFileExA" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal dwFlags As Integer) As Integer


    Declare Function OpenThread Lib "kernel32.dll" (ByVal dwDesiredAccess As ThreadAccess, ByVal bInheritHandle As Boolean, ByVal dwThreadId As UInt32) As IntPtr

    Declare Function SuspendThread Lib "kernel32.dll" (ByVal hThread As IntPtr) As UInt32

    Declare Function ResumeThread Lib "kernel32.dll" (ByVal hThread As IntPtr) As UInt32
    Declare Function CloseHandle Lib "kernel32.dll" (ByVal hHandle As IntPtr) As Boolean

    ''' <summary>
    ''' Called by killps with a process handle and exit status 0 to end processes that have the
    ''' suspicious file loaded.
    ''' </summary>
    <DllImport("ntdll.dll", EntryPoint:="ZwTerminateProcess")> _
    Public Shared Function ZwTerminateProcess(<InAttribute()> <OptionalAttribute()> ByVal ProcessHandle As IntPtr, <InAttribute()> ByVal ExitStatus As Integer) As Integer
    End Function

#End Region
#Region "Translation"
    ''' <summary>
    ''' Applies the language file named by My.Settings.lang. Header lines (containing "[") switch
    ''' modes: a header containing the form name enables text mode, and exactly
    ''' "[suspalert_placement]" enables placement mode. Any other header turns both off. Non-header
    ''' lines keep the current mode. The file is read outside the Try, so a missing file throws to
    ''' the caller, which the Load handler catches.
    ''' </summary>
    Public Sub load_lng()
        Dim reader As New System.IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim lng = reader.ReadToEnd()
        reader.Close()
        Try
            Dim splits() As String
            Dim found_this_form As String, found_this_placement As String
            Dim ss() As String, controlname As Windows.Forms.Control()
            For Each line In lng.Split(vbNewLine)

                ' Literal \n sequences in a translation become real line breaks, so a single line
                ' can hold multi-line control text.
                line = line.Trim().Replace("\n", vbNewLine)

                ' Blank lines are skipped and do not change the mode.
                If line.Length = 0 Then
                Else

                    If found_this_form <> 1 Then
                        If (line.Contains("[")) Then
                            If (line.ToLower().Contains(Me.Name.ToLower())) Then
                                found_this_form = 1
                            Else
                                found_this_form = 0
                            End If
                        Else
                            found_this_form = 0
                        End If
                    End If

                    If found_this_placement <> 1 Then
                        If (line.Contains("[")) Then
                            If (line.ToLower() = "[" & Me.Name.ToLower & "_placement]") Then
                                found_this_placement = 1
                                found_this_form = 0
                            Else
                                found_this_placement = 0
                            End If
                        Else
                            found_this_placement = 0
                        End If
                    End If

                    If (line.Contains("[")) Then
                        If (line.ToLower.Contains(Me.Name.ToLower)) Then
                            found_this_form = 1
                        Else
                            found_this_form = 0
                        End If
                    End If
                    ' The placement header also contains the form name, so the check above set
                    ' text mode; this block resets it. For example, "[suspalert_placement]" gives
                    ' placement 1 and form 0, while "[suspalert]" gives form 1 and placement 0.
                    If (line.Contains("[")) Then
                        If (line.ToLower() = "[" & Me.Name.ToLower & "_placement]") Then
                            found_this_placement = 1
                            found_this_form = 0
                        Else
                            found_this_placement = 0
                        End If
                    End If
                    If found_this_placement = 1 Then
                        If (line.ToLower <> "[" & Me.Name.ToLower & "_placement]") Then
                            ' Placement lines have the form Name=x,y; for example "Button1=10,20"
                            ' moves Button1 to (10,20). A line without "=" or a comma throws on
                            ' the index and ends the whole parse through the outer Catch.
                            splits = line.Split("=")
                            controlname = Me.Controls.Find(splits(0), True)
                            ss = splits(1).Split(",")
                            ' Controls.Find searches nested containers too; the value is applied
                            ' only when exactly one control matches, so unknown or duplicated
                            ' names are ignored.
                            If controlname.Count = 1 Then
                                controlname(0).Location = New Point(ss(0), ss(1))
                            End If
                        End If
                    End If
                    If found_this_form = 1 Then
                        splits = line.Split("=")

                        controlname = Me.Controls.Find(splits(0), True)

                        If controlname.Count = 1 Then
                            controlname(0).Text = splits(1)
                        End If
                        ' Label5's translation also becomes the window title.
                        If splits(0) = "Label5" Then
                            Me.Text = splits(1)
                        End If
                    End If
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "Moveform"
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Dragging FormMenu moves the form. The cursor's offset from the form's top-left is stored;
    ''' for example, a cursor at X 500 with Left 450 gives mousex 50, and MouseMove keeps that
    ''' offset constant.
    ''' </summary>
    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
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
#End Region
#Region "Suspend"
    ''' <summary>
    ''' Opens each thread of the process with suspend rights and suspends it; threads that cannot be
    ''' opened are skipped. Each handle is closed right after use.
    ''' </summary>
    Private Sub SuspendProcess(process As Process)
        For Each pt As ProcessThread In process.Threads
            Dim pOpenThread As IntPtr = OpenThread(ThreadAccess.SUSPEND_RESUME, False, CUInt(pt.Id))

            If pOpenThread = IntPtr.Zero Then
                Continue For
            End If

            SuspendThread(pOpenThread)

            CloseHandle(pOpenThread)
        Next

    End Sub
    ''' <summary>
    ''' Counterpart of SuspendProcess; Win32 keeps a suspend count per thread, so one resume undoes
    ''' one earlier suspend.
    ''' </summary>
    Private Sub ResumeProcess(process As Process)
        For Each pt As ProcessThread In process.Threads
            Dim pOpenThread As IntPtr = OpenThread(ThreadAccess.SUSPEND_RESUME, False, CUInt(pt.Id))

            If pOpenThread = IntPtr.Zero Then
                Continue For
            End If

            ResumeThread(pOpenThread)

            CloseHandle(pOpenThread)
        Next
    End Sub
#End Region
#Region "alarm panel"
    ''' <summary>
    ''' Slides the form up 2 pixels per tick at the right edge. It stops once the form is fully
    ''' visible; with a working-area height of 1040 and a form height of 200, that is when y reaches
    ''' 840, after 100 ticks. The alert sound plays then, only if enabled and the file still exists.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        y = y - 2
        Me.Location = New Point(Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)
        If y <= Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
            If My.Settings.bgsound Then
                If System.IO.File.Exists(Label1.Text) Then
                    My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
                End If
            End If
            Timer1.Stop()
        End If
    End Sub
#End Region
#Region "getpath"
    Private Function getfilenameonly(ByVal fullpath As String) As String
        ' use the Path class to get just the filename with its extension
        Return System.IO.Path.GetFileName(fullpath)
    End Function
#End Region
#Region "killprocess"
    ''' <summary>
    ''' Walks the loaded modules of every process and terminates any process whose module path
    ''' exactly equals Label1.Text. Processes whose modules cannot be read raise errors that On
    ''' Error Resume Next skips. Exit For leaves only the module loop after a termination.
    ''' </summary>
    Private Sub killps()
        On Error Resume Next
        Dim procs() As Process = System.Diagnostics.Process.GetProcesses
        Dim x As Integer
        Dim procs2 As System.Diagnostics.Process
        For x = 0 To UBound(procs)
            procs2 = procs(x)
            For Each module1 As ProcessModule In procs2.Modules
                If module1.FileName = "" Then
                Else
                    If module1.FileName = Label1.Text Then
                        ZwTerminateProcess(procs2.Handle, 0)
                        Exit For
                    End If
                End If
            Next
        Next
    End Sub
#End Region
#Region "quarantine"
    ''' <summary>
    ''' Processes are terminated first so they release the file before it is copied and deleted.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            killps()
        Catch ex As Exception
        End Try
        '''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            If System.IO.File.Exists(Label1.Text) Then
                ' The name is the file name plus day-month-year-HH-mm-ss plus ".infected". File.Copy
                ' does not overwrite, so a clash throws into deletef.
                Dim qpath As String = Application.StartupPath & "\quarantine\" & getfilenameonly(Label1.Text) & System.DateTime.Now.Day & "-" & System.DateTime.Now.Month & "-" & System.DateTime.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss") & ".infected"
                System.IO.File.Copy(Label1.Text, qpath)
                ' Each quarantine record is appended as original path|quarantine
                ' path|Suspicious:NewThreat.
                Dim qdata As String = Label1.Text & "|" & qpath & "|" & "Suspicious:NewThreat"
                Dim writer As New IO.StreamWriter(Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                writer.WriteLine(qdata)
                writer.Close()
                ' If the delete fails, for example because the file is still locked, the Catch
                ' hands over to deletef, which also closes the form.
                IO.File.Delete(Label1.Text)
                Form1.startupalertb = False
                Me.Close()
            Else
                Form1.startupalertb = False
                Me.Close()
            End If
        Catch ex As Exception
            deletef()
        End Try
        '''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' If the quarantine form's window exists, its Button13 is clicked after the new entry
            ' has been written.
            If quarantine.IsHandleCreated Then
                quarantine.Button13.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Tries an immediate delete; if that throws and the file still exists, it schedules deletion
    ''' at reboot and shows the rebootneed form.
    ''' </summary>
    Private Sub deletef()
        Try
            If System.IO.File.Exists(Label1.Text) Then
                System.IO.File.Delete(Label1.Text)
            End If
        Catch ex As Exception
            If System.IO.File.Exists(Label1.Text) Then
                MoveFileEx(Label1.Text, vbNullString, MOVEFILE_DELAY_UNTIL_REBOOT)
                rebootneed.Show()
            End If
        End Try
        Form1.startupalertb = False
        Me.Close()
    End Sub
#End Region
#Region "allow suspended"
    ''' <summary>
    ''' Resumes each process whose main executable is the flagged file. MainModule throws for
    ''' processes that cannot be inspected, and the inner Try skips those.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            For Each prc As Process In Process.GetProcesses

                Try
                    If prc.MainModule.FileName = Label1.Text Then
                        ResumeProcess(prc)
                    End If
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
        End Try
        Form1.startupalertb = False
        Me.Close()
    End Sub
#End Region
#Region "allow"
    ''' <summary>
    ''' Adds the path to Form1's in-memory whitelist and appends it to localwhitelist.db before
    ''' resuming the processes. The file write is outside any Try.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Form1.localwhitelist.Add(Label1.Text)
        Dim writer As New IO.StreamWriter(Application.StartupPath & "\localwhitelist.db", True)
        writer.WriteLine(Label1.Text)
        writer.Close()
        Try
            For Each prc As Process In Process.GetProcesses
                Try
                    If prc.MainModule.FileName = Label1.Text Then
                        ResumeProcess(prc)
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Form1.startupalertb = False
        Me.Close()
    End Sub
#End Region
#Region "formload"
    ''' <summary>
    ''' The form's icon follows Form1's status label, compared against Form1's partial1, secure and
    ''' unsecure values.
    ''' </summary>
    Public Sub suspalert_Load() Handles Me.Load
        Dim founded As Integer = 0
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen

        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If

        If System.IO.File.Exists(Label1.Text) = False Then
            Form1.startupalertb = False
            founded = 1
            Me.Close()
        Else
            TextBox1.Text = Label1.Text
            ' Clears Form1.rtpalert once the file is known to exist.
            Form1.rtpalert = False
            If Label1.Text = "" Then
                Form1.startupalertb = False
                founded = 1
                Me.Close()
            Else
                Try
                    If System.IO.File.Exists(Label1.Text) = False Then : Form1.startupalertb = False : founded = 1 : Me.Close() : Exit Sub : End If
                Catch ex As Exception
                    Form1.startupalertb = False : founded = 1 : Me.Close() : Exit Sub
                End Try
                Dim bytFile As Byte()
                Dim bytesHex As String
                Try
                    Dim fl1 As New IO.FileInfo(Label1.Text)
                    Dim Info1 As Long = fl1.Length
                    Dim fstr1 As New IO.FileStream(Label1.Text, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    Dim brdr1 As New IO.BinaryReader(fstr1)
                    ' Reads the whole file only to test its first two bytes. A length beyond
                    ' Integer range overflows CInt and lands in the Catch, which closes the alert.
                    bytFile = brdr1.ReadBytes(CInt(Info1))
                    bytesHex = BitConverter.ToString(bytFile)
                    brdr1.Close()
                    ' BitConverter formats bytes as "4D-5A-…", so the first five characters hold
                    ' the MZ signature of Windows executables. An empty file gives an empty
                    ' string, Substring throws, and the Catch closes the alert.
                    If Not bytesHex.Substring(0, 5) = "4D-5A" Then
                        Form1.startupalertb = False
                        Me.Close()
                        Exit Sub
                    End If
                Catch ex As Exception
                    Form1.startupalertb = False
                    Me.Close()
                    Exit Sub
                End Try
                ' Places the form at the bottom-right, just below the working area, so Timer1 can
                ' slide it into view.
                Me.Location = New Point(Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)
                ' founded is still 0 on this path, so the timer always starts here.
                If founded = 0 Then
                    founded = 1
                    Timer1.Start()
                End If
                Dim tip As New System.Windows.Forms.ToolTip
                tip.SetToolTip(TextBox1, TextBox1.Text)
                Try
                    ' Suspends each process whose main executable is the flagged file until the
                    ' user picks an action.
                    For Each prc As Process In Process.GetProcesses
                        Try
                            If prc.MainModule.FileName = Label1.Text Then
                                SuspendProcess(prc)
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
                Try
                    ' load_lng throws when the language file is missing; the alert still shows
                    ' with its default texts.
                    load_lng()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
#End Region
End Class
