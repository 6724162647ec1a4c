''' <summary>
''' The file guard's "Ask the User" alert: Label1 (hidden) holds the detected file, the buttons
''' quarantine, remove, clean (Form1.delab with that action) or allow it. Closing frees the guard.
''' </summary>
Public Class askalert
    ''' <summary>
    ''' y is the form's top edge during the slide-in. It starts at the bottom of the working area,
    ''' just below the visible part.
    ''' </summary>
    Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Height
    ''' <summary>
    ''' drag is True only while FormMenu is held down; mousex and mousey keep the cursor's offset
    ''' from the form's corner.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' The [askalert] section sets control texts (Label5 also the caption), [askalert_placement]
    ''' their places (Control=x,y).
    ''' </summary>
    Public Sub load_lng()
        Dim reader As New IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim lng As String = reader.ReadToEnd()
        ' The reader is closed before parsing. An error opening the file escapes to Load's Try,
        ' and the designer texts stay.
        reader.Close()
        Dim texts, place As Boolean
        Try
            For Each line In lng.Split(vbCr)
                line = line.Trim().Replace("\n", vbNewLine)
                ' Any line containing "[" counts as a header and resets both flags. Lines of other
                ' sections are then skipped until a matching header appears.
                If line.Contains("[") Then
                    ' place needs the exact placement header. texts holds for any other header
                    ' that contains the form name, in any case.
                    place = line.ToLower = "[" & Me.Name.ToLower & "_placement]"
                    texts = line.ToLower.Contains(Me.Name.ToLower) And Not place
                ElseIf line.Length > 0 And (texts Or place) Then
                    ' A line without "=" makes splits(1) throw. The Catch then silently stops
                    ' reading the rest of the file.
                    Dim splits() As String = line.Split("=")
                    Dim found() As Control = Me.Controls.Find(splits(0), True)
                    If place Then
                        Dim ss() As String = splits(1).Split(",")
                        ' The "x,y" parts are converted to integers implicitly. A non-number
                        ' throws and ends the reading, as above.
                        If found.Length = 1 Then found(0).Location = New Point(ss(0), ss(1))
                    Else
                        If found.Length = 1 Then found(0).Text = splits(1)
                        If splits(0) = "Label5" Then Me.Text = splits(1)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The form rises 2 pixels per tick. With a 1040-pixel-high working area and a 160-pixel
        ' form, the timer stops once y reaches 880, after 80 ticks.
        y = y - 2
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)
        If y <= Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
            ' The sound plays once, when the slide ends, and only if fgsound is set. Background
            ' play returns at once, so the UI isn't held up.
            If My.Settings.fgsound Then
                My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
            End If
            Timer1.Stop()
        End If
    End Sub

    Private Sub act(ByVal action As String)
        Try
            ' The file path and the button's action go to Form1.delab. Any error is ignored, so
            ' the alert still closes afterwards.
            Form1.delab(Label1.Text, action)
        Catch ex As Exception
        End Try
        ' autoquarfile is autoalert's check of an automatic quarantine; none follows this one.
        Form1.autoquarfile = ""
        Try
            ' quarantine's Button13 is clicked only when its window has a handle, and failures
            ' there are ignored too.
            If quarantine.IsHandleCreated Then
                quarantine.Button13.PerformClick()
            End If
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        act("Quarantine")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        act("Remove")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        act("Clean")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Allowing adds the path to the in-memory list and appends it, one path per line, to
        ' localwhitelist.db. Append mode keeps the earlier entries.
        Form1.localwhitelist.Add(Label1.Text)
        Dim writer As New IO.StreamWriter(Application.StartupPath & "\localwhitelist.db", True)
        writer.WriteLine(Label1.Text)
        writer.Close()
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub askalert_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Form1.rtpalert = False
    End Sub

    Public Sub askalert_Load() Handles Me.Load
        ' The icon follows Form1's status label. If no status matches, the designer icon is kept.
        If Form1.Label10.Text = Form1.partial1 Then Me.Icon = My.Resources.Xorange
        If Form1.Label10.Text = Form1.secure Then Me.Icon = My.Resources.Xgreen
        If Form1.Label10.Text = Form1.unsecure Then Me.Icon = My.Resources.Xred

        ' If the path is empty or the file is already gone, nothing is asked. The guard is freed
        ' directly and the form closes before it slides in.
        If Label1.Text = "" OrElse Not IO.File.Exists(Label1.Text) Then
            Form1.rtpalert = False
            Me.Close()
            Exit Sub
        End If
        TextBox1.Text = Label1.Text
        ' A new file at this path is scanned again.
        Form1.rtpdb.Remove(Label1.Text)
        ' The form starts at the right edge with its top on the working area's bottom, hidden
        ' below it, and Timer1 then raises it.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Timer1.Start()
        Dim tip As New ToolTip
        ' The tooltip shows the full path when it is too long for the box.
        tip.SetToolTip(TextBox1, TextBox1.Text)
        Try
            ' Language texts load last. On failure the designer texts stay.
            load_lng()
        Catch ex As Exception
        End Try
    End Sub
End Class
