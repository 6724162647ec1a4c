' A borderless alert window that slides up from the bottom-right corner of the primary screen's
' working area, shows the item named in Label1 and closes itself after a countdown or when Button1
' is clicked. On load it checks state shared with Form1 and closes before the slide starts if
' Label1 is empty or the pending file is missing. It also closes early, deleting the file, if the
' file's MD5 hex string is not in Form1.md5s. Timer1 raises the window until it is fully visible,
' then hands over to Timer2, which closes it after twenty ticks. Each close the code performs
' first sets Form1.rtpalert to False.
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Public Class autoalert
    ''' <summary>
    ''' Starts at the working-area height, so the window begins just below the visible area; Timer1
    ''' lowers this value to raise the window.
    ''' </summary>
    Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Height
    ''' <summary>
    ''' Number of Timer2 ticks the fully shown alert stays open; it is set back to 20 when the
    ''' countdown closes the window.
    ''' </summary>
    Dim countdown As Integer = 20
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner so MouseMove keeps the grab point
    ''' under the cursor. For example, a cursor at X 500 with Left 420 gives mousex 80, and moving
    ''' the cursor to 600 sets Left to 520.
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


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Form1.rtpalert = False

        Me.Close()


    End Sub
#Region "Language Loader"

    ''' <summary>
    ''' Reads language\&lt;My.Settings.lang&gt;.lng under the startup path, splits it on carriage
    ''' returns and turns literal "\n" into real newlines. A header containing this form's name
    ''' turns on text mode, where Name=Text lines set a control's Text. The "[autoalert_placement]"
    ''' header turns on placement mode, where Name=x,y lines move the control. A line is applied
    ''' only when exactly one control matches its name, and any parse error silently ends the whole
    ''' pass through the catch.
    ''' </summary>
    Public Sub load_lng()

        Dim strr As New StreamReader(Application.StartupPath + "\language\" + My.Settings.lang + ".lng")
        Dim content As String = strr.ReadToEnd
        strr.Close()

        Dim line_s As String

        Dim loc_check, lang_check As String


        Try
            For Each line_s In content.Split(Chr(13))
                Application.DoEvents()
                line_s = line_s.Trim.Replace("\n", vbNewLine)
                If line_s.Length = 0 Then Continue For
                If lang_check <> 1 Then
                    If line_s.Contains("[") Then If line_s.ToLower.Contains(Me.Name.ToLower) Then lang_check = 1 Else lang_check = 0 Else lang_check = 0
                End If
                If loc_check <> 1 Then
                    If line_s.Contains("[") Then If line_s.ToLower = "[" + Me.Name.ToLower + "_placement]" Then loc_check = 1 : lang_check = 0 Else loc_check = 0 Else loc_check = 0
                End If
                If line_s.Contains("[") Then If line_s.ToLower.Contains(Me.Name.ToLower) Then lang_check = 1 Else lang_check = 0
                ' The placement header also contains the form name, so text mode is switched back
                ' off here for it.
                If line_s.Contains("[") Then If line_s.ToLower = "[" + Me.Name.ToLower + "_placement]" Then loc_check = 1 : lang_check = 0 Else loc_check = 0
                If loc_check = 1 Then
                    If line_s.ToLower = "[" + Me.Name.ToLower + "_placement]" Then Continue For
                    Dim arrtext() As String = line_s.Split("=")
                    Dim foundcontrols() As Control = Me.Controls.Find(arrtext(0), True)
                    Dim points() As String = arrtext(1).Split(",")
                    If foundcontrols.Count = 1 Then
                        foundcontrols(0).Location = New Point(points(0), points(1))
                    End If
                End If
                If lang_check = 1 Then
                    Dim arrtext() As String = line_s.Split("=")
                    Dim foundcontrols() As Control = Me.Controls.Find(arrtext(0), True)
                    If foundcontrols.Count = 1 Then
                        foundcontrols(0).Text = arrtext(1)
                    End If
                    ' Label5's entry also becomes the window title.
                    If arrtext(0) = "Label5" Then Me.Text = arrtext(1)
                End If
            Next
        Catch ex As Exception
        End Try


    End Sub
#End Region
    ''' <summary>
    ''' The icon is chosen by comparing Form1.Label10 with its partial, secure and unsecure values,
    ''' and Label1 must already be filled when the form loads.
    ''' </summary>
    Public Sub autoalert_Load() Handles Me.Load
        Dim stop_load As Integer = 0
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If

        TextBox1.Text = Label1.Text

        Try
            If Label1.Text = "" Then
                Form1.rtpalert = False
                stop_load = 1
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception

            Form1.rtpalert = False
            stop_load = 1
            Me.Close()
            Exit Sub
        End Try


        Try


            ' An empty path skips hashing entirely.
            If Form1.autoquarfile <> "" Then

                If Not System.IO.File.Exists(Form1.autoquarfile) Then
                    Form1.rtpalert = False

                    stop_load = 1
                    Me.Close()
                    Exit Sub
                End If

                Dim md5 As New MD5CryptoServiceProvider()
                Dim stream As New FileStream(Form1.autoquarfile, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
                md5.ComputeHash(stream)
                Dim bytes As Byte() = md5.Hash
                Dim sb As New StringBuilder()
                For Each b As Byte In bytes
                    sb.Append(String.Format("{0:X2}", b))
                Next
                stream.Close()

                If sb.ToString.Length < 30 Then
                    Form1.rtpalert = False

                    stop_load = 1
                    File.Delete(Form1.autoquarfile)
                    Form1.autoquarfile = ""
                    Me.Close()
                    Exit Sub
                End If

                ' Only a hash found in Form1.md5s keeps the file; otherwise the file is deleted
                ' and the alert closes.
                If Not Form1.md5s.Contains(sb.ToString) Then
                    Form1.rtpalert = False

                    stop_load = 1
                    File.Delete(Form1.autoquarfile)
                    Form1.autoquarfile = ""
                    Me.Close()
                    Exit Sub
                End If


                ' Cleared after a successful check so that a later alert does not hash the same
                ' path again.
                Form1.autoquarfile = ""

            End If
        Catch ex As Exception
            Form1.rtpalert = False

            stop_load = 1
            Me.Close()
            Exit Sub
        End Try


        Try
            ' Refreshes the quarantine window through its Button13, but only if that window's
            ' handle exists; any error is ignored.
            If quarantine.IsHandleCreated Then
                quarantine.Button13.PerformClick()
            End If
        Catch ex As Exception

        End Try

        ' Places the form flush right, with its top edge on the bottom of the working area, so it
        ' starts out of view.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height)

        If stop_load = 0 Then
            stop_load = 1
            Timer1.Start()
        End If
        Dim ToolTip1 As New ToolTip()
        ToolTip1.SetToolTip(TextBox1, TextBox1.Text)

        ' Removes this item's entry from Form1.rtpdb once the alert has been accepted.
        Form1.rtpdb.Remove(Label1.Text)

        Try
            load_lng()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Moves the window up two pixels per tick. For example, with a working area 1040 pixels
        ' tall and a form 100 pixels high, it takes 50 ticks for y to reach 940.
        y -= 2
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)

        If y <= Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then

            If Form1.CheckBox12.Checked Then
                My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
            End If
            Timer1.Stop()
            Timer2.Start()

        End If
    End Sub

    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        countdown -= 1
        If countdown = 0 Then
            countdown = 20
            Form1.rtpalert = False
            Me.Close()
        End If
    End Sub
End Class
