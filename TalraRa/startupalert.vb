Imports System.Runtime.InteropServices

Public Class startupalert
    ''' <summary>
    ''' The slide-in starts at the bottom edge of the working area and moves up 2 pixels per tick.
    ''' </summary>
    Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Bottom
#Region "Movable Form"
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown

        drag = True
        ' The cursor offset from the form's corner is kept so the form moves with the grab point
        ' instead of jumping its corner to the cursor.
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

#Region "Multilingual"
    Public Sub load_lng()
        ' The file is opened outside the Try, so a missing language file throws to the caller,
        ' which swallows it.
        Dim ndr As New IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim lngs As String = ndr.ReadToEnd
        ndr.Close()
        Try
            For Each l As String In lngs.Split(CChar(vbCr))
                ' Splitting on CR leaves each LF at the line start, and Trim removes it. A literal
                ' \n in the file becomes a real line break.
                l = l.Trim.Replace("\n", vbNewLine)
                Dim properform, placement As String
                If l.Length <> 0 Then
                    If properform = 1 Then
                    ElseIf l.Contains("[") Then
                        If l.ToLower.Contains(Me.Name.ToLower) Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    Else
                        properform = 0
                    End If
                    If placement = 1 Then
                    ElseIf l.Contains("[") Then
                        If l.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                    If l.Contains("[") Then
                        If l.ToLower.Contains(Me.Name.ToLower) Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    End If
                    If l.Contains("[") Then
                        If l.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    End If
                    If placement = 1 Then
                        If l.ToLower <> "[" & Me.Name.ToLower & "_placement]" Then
                            ' Placement lines are "ControlName=x,y". A line without "=" or a comma
                            ' throws, and the Catch ends the whole loop, so no later lines are
                            ' applied.
                            Dim kv() As String = l.Split(CChar("="))
                            Dim found() As Control = Me.Controls.Find(kv(0), True)
                            Dim xy() As String = kv(1).Split(CChar(","))
                            If found.Count = 1 Then
                                found(0).Location = New Point(CInt((xy(0))), CInt((xy(1))))
                            End If
                        End If
                    End If
                    If properform = 1 Then
                        ' Text lines are "ControlName=text". A Label5 entry also sets the window
                        ' title.
                        Dim kv() As String = l.Split(CChar("="))
                        Dim found() As Control = Me.Controls.Find(kv(0), True)
                        If found.Count = 1 Then
                            found(0).Text = kv(1)
                        End If
                        If kv(0) = "Label5" Then
                            Me.Text = kv(1)
                        End If
                        If kv(0) = "invalidreg" Then invalidregtext = kv(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Entry"
    ''' <summary>
    ''' The Run or RunOnce key that holds the new entry, and the entry's value name (its data is
    ''' the program's command line). Both are set before pathname runs.
    ''' </summary>
    Public key As Microsoft.Win32.RegistryKey
    Public valuename As String
    ''' <summary>
    ''' Label4's text for an entry whose file does not exist ("invalidreg" in the language file).
    ''' </summary>
    Dim invalidregtext As String = "Behavior: Invalid Startup Entry"

    ''' <summary>
    ''' Label1 = the program path: the value's data up to the first "/" (Load removes the quotes).
    ''' </summary>
    Public Sub pathname()
        Label1.Text = CStr(key.GetValue(valuename)).Split("/")(0)
    End Sub

    ''' <summary>
    ''' Label7 = the value name Button2 deletes; Label2 = which key holds it: "1" HKLM Run, "2" HKCU
    ''' Run, "3" HKLM RunOnce, "4" HKCU RunOnce. Mono gives the key names in lower case.
    ''' </summary>
    Public Sub value()
        Label7.Text = valuename
        Dim machine As Boolean = key.Name.ToUpper.StartsWith("HKEY_LOCAL_MACHINE")
        If key.Name.ToLower.EndsWith("\run") Then
            Label2.Text = If(machine, "1", "2")
        Else
            Label2.Text = If(machine, "3", "4")
        End If
    End Sub

    ''' <summary>
    ''' Adds the program's own description, when it has one, under its path.
    ''' </summary>
    Public Sub description()
        Dim fdesc As String = FileVersionInfo.GetVersionInfo(Label1.Text).FileDescription
        If fdesc <> "" Then TextBox1.Text = Label1.Text & vbNewLine & fdesc
    End Sub

    ''' <summary>
    ''' The entry names a file that does not exist.
    ''' </summary>
    Public Sub invalidreg()
        Label4.Text = invalidregtext
    End Sub

    ''' <summary>
    ''' Frees the behaviour guard when the alert closed itself on load (no path to show).
    ''' </summary>
    Public Sub untick()
        If Not Me.Visible Then Form1.startupalertb = False
    End Sub
#End Region

    Public Sub startupalert_Load() Handles Me.Load
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If
        ' Quotes are removed because the path is compared exactly in killps and passed to file
        ' calls.
        If Label1.Text.Contains(ControlChars.Quote) Then
            Label1.Text = Label1.Text.Replace(ControlChars.Quote, "")
        End If
        ' The form starts just below the visible working area, so it is off-screen until Timer1
        ' lifts it.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Right - Me.Width, Screen.PrimaryScreen.WorkingArea.Bottom)
        Timer1.Start()
        TextBox1.Text = Label1.Text
        ' An empty path closes the form, but only after Timer1 has already started.
        If Label1.Text = "" Then
            Me.Close()
        Else
            Dim ToolTip1 As New ToolTip()
            ToolTip1.SetToolTip(Me.TextBox1, Me.TextBox1.Text)
            Try
                load_lng()
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub killps() ' make sure the process is terminate so that the file can delete
        On Error Resume Next
        Dim procProcess As Process
        Dim intCounter As Integer
        Dim procArray() As Process
        Dim modules As ProcessModuleCollection
        Dim CurrentModule As ProcessModule
        'Get the array of the processes running on the machine
        procArray = Process.GetProcesses
        intCounter = 0

        While intCounter < procArray.Length
            'Get the process modules
            procProcess = procArray(intCounter)
            'Get the process module collection from the targeted pid
            modules = procProcess.Modules()
            For Each CurrentModule In modules
                If CurrentModule.FileName <> "" Then
                    ' Windows paths ignore case. Any process with this file loaded as a module
                    ' is terminated, not just one whose main program is the file.
                    If CurrentModule.FileName.ToLower = Label1.Text.ToLower Then
                        ' The process is ended so the file is no longer locked when it is copied
                        ' and deleted.
                        ZwTerminateProcess(procProcess.Handle, 0)
                        Exit For
                    End If
                End If
            Next
            intCounter = intCounter + 1
        End While
    End Sub
    
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'del from reg
        If Label2.Text = "1" Then
            Try
                My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(Label7.Text, False)
            Catch ex As Exception
            End Try
        ElseIf Label2.Text = "2" Then
            Try
                My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(Label7.Text, False)
            Catch ex As Exception
            End Try
        ElseIf Label2.Text = "3" Then
            Try
                My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True).DeleteValue(Label7.Text, False)
            Catch ex As Exception
            End Try
        ElseIf Label2.Text = "4" Then
            Try
                My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\RunOnce", True).DeleteValue(Label7.Text, False)
            Catch ex As Exception
            End Try
        End If
        'delete file
        Try
            killps()
        Catch ex As Exception

        End Try
        Try
            If System.IO.File.Exists(Label1.Text) Then
                ' The name is the file name, then day-month-year, then a 24-hour HH-mm-ss time,
                ' then ".infected". If the same file is quarantined again at a matching name,
                ' File.Copy throws and deletef deletes the file without keeping a copy.
                Dim qpath As String = Application.StartupPath & "\quarantine\" & getfilenameonly(Label1.Text) & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss") & ".infected"
                System.IO.File.Copy(Label1.Text, qpath)
                ' Each record is "original|quarantine copy|reason", appended one per line.
                Dim qdata As String = Label1.Text & "|" & qpath & "|Behav:StartupAdd"
                Dim mystreamwriter As New System.IO.StreamWriter(Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                mystreamwriter.WriteLine(qdata)
                mystreamwriter.Close()
                ' The delete runs only after the copy and the record are written. If it fails,
                ' deletef retries and closes the form.
                System.IO.File.Delete(Label1.Text)
                Form1.startupalertb = False
                Me.Close()
            Else
                Form1.startupalertb = False
                Me.Close()
            End If
        Catch ex As Exception
            deletef()
        End Try
        Try
            ' The click is forwarded only when the quarantine form already has a window handle.
            If quarantine.IsHandleCreated Then
                quarantine.Button13.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Function getfilenameonly(ByVal fullpath As String) As String
        Return IO.Path.GetFileName(fullpath)
    End Function
    Public Const MOVEFILE_DELAY_UNTIL_REBOOT As Integer = &H4
    Public Declare Function MoveFileEx Lib "kernel32" Alias "MoveFileExA" (ByVal lpExistingFileName As String, ByVal lpNewFileName As String, ByVal dwFlags As Int32) As Integer

    <DllImport("ntdll.dll")> _
    Public Shared Function ZwTerminateProcess(<[In]()> <[Optional]()> ByVal ProcessHandle As IntPtr, _
    <[In]()> ByVal ExitStatus As Int32) As Int32
    End Function
    Private Sub deletef()
        Try
            If IO.File.Exists(Label1.Text) Then
                IO.File.Delete(Label1.Text)
            End If
        Catch ex As Exception
            If IO.File.Exists(Label1.Text) Then
                ' A Nothing destination with this flag schedules the file for deletion at the next
                ' reboot.
                MoveFileEx(Label1.Text, Nothing, MOVEFILE_DELAY_UNTIL_REBOOT)
                rebootneed.Show()
            End If
        End Try
        Form1.startupalertb = False
        Me.Close()
    End Sub
    
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        y = y - 2
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Right - Me.Width, y)
        If y <= Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height Then
            If My.Settings.bgsound = True Then
                My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
            Else
            End If
            Timer1.Stop()
        End If
    End Sub
    
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.startupalertb = False
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' No duplicate check is made, so allowing the same path twice writes two lines.
        Form1.localwhitelist.Add(Label1.Text)
        Dim mystreamwriter As New System.IO.StreamWriter(Application.StartupPath & "\localwhitelist.db", True)
        mystreamwriter.WriteLine(Label1.Text)
        mystreamwriter.Close()
        Form1.startupalertb = False
        Me.Close()
    End Sub
End Class
