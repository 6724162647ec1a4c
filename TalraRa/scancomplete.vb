' Shows a small notice window that slides up into the bottom-right corner of the primary screen's
' working area and then closes itself. Load picks the window icon by comparing Form1.Label10's
' text with three Form1 values, places the window just below the working area, starts Timer1 and
' applies captions and control positions from a language file. Timer1 raises the window until it
' is fully visible and then hands over to Timer2, which closes it after 20 ticks. The user can
' drag it by FormMenu or close it early with Button1.
Imports System.IO
Public Class scancomplete
    ''' <summary>
    ''' y tracks the form's top edge and starts at the bottom of the working area, just out of view.
    ''' countdown counts the seconds left before auto-close.
    ''' </summary>
    Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Height, countdown As Integer = 20, drag As Boolean, mousex As Integer, mousey As Integer
    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner so the form keeps the same offset
    ''' while dragging, e.g. cursor (500,300) and form (450,280) give (50,20).
    ''' </summary>
    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = Cursor.Position.X - Me.Left
        mousey = Cursor.Position.Y - Me.Top
    End Sub
    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reads the file language\&lt;lang&gt;.lng under the startup folder. A header naming this form
    ''' switches on caption mode, and the exact header "[&lt;form name&gt;_placement]" switches on
    ''' position mode. Any exception, such as a line without "=", silently ends the loop, and lines
    ''' already handled stay applied.
    ''' </summary>
    Sub load_lng()
        Dim sr1 As New StreamReader(Application.StartupPath + "\language\" + My.Settings.lang + ".lng")
        Dim lng As String = sr1.ReadToEnd
        sr1.Close()
        Dim properform, placement As String
        Try
            ' vbCrLf is converted to its first character, so each piece keeps a leading line feed,
            ' which Trim removes.
            For Each linee In lng.Split(vbCrLf)
                ' A literal \n in the file becomes a real line break in control text.
                linee = linee.Trim.Replace("\n", vbCrLf)
                If linee.Length = 0 Then Continue For
                If Not properform = 1 Then
                    If linee.Contains("[") Then
                        If linee.ToLower.Contains(Me.Name.ToLower) Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    Else
                        properform = 0
                    End If
                End If
                If Not placement = 1 Then
                    If linee.Contains("[") Then
                        If linee.ToLower = "[" + Me.Name.ToLower() + "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                End If
                ' Header lines set the mode and other lines leave it unchanged, so each name=value
                ' line uses the most recent header.
                If linee.Contains("[") Then
                    If linee.ToLower.Contains(Me.Name.ToLower) Then
                        properform = 1
                    Else
                        properform = 0
                    End If
                End If
                If linee.Contains("[") Then
                    If linee.ToLower = "[" + Me.Name.ToLower() + "_placement]" Then
                        placement = 1
                        ' The placement header also contains the form name and sets properform above,
                        ' so properform is cleared here to keep coordinates from being read as text.
                        properform = 0
                    Else
                        placement = 0
                    End If
                End If
                ' Placement lines look like "Button1=10,20", and the strings are converted to
                ' Integer for the Point.
                If placement = 1 AndAlso Not linee.ToLower = "[" + Me.Name.ToLower() + "_placement]" Then
                    Dim kv = linee.Split("=")
                    Dim found = Me.Controls.Find(kv(0), True)
                    Dim xy = kv(1).Split(",")
                    ' Find also searches nested controls, and only a single match is changed, so
                    ' unknown or repeated names are skipped.
                    If found.Count = 1 Then
                        found(0).Location = New Point(xy(0), xy(1))
                    End If
                End If
                If properform = 1 Then
                    Dim kv = linee.Split("=")
                    Dim found = Me.Controls.Find(kv(0), True)
                    If found.Count = 1 Then
                        found(0).Text = kv(1)
                    End If
                    ' The Label5 entry also becomes the window caption.
                    If kv(0) = "Label5" Then Me.Text = kv(1)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    Public Sub scancomplete_Load() Handles MyBase.Load
        ' If several comparisons match, the last one sets the icon, and if none match, the
        ' designer icon stays.
        If Form1.Label10.Text = Form1.partial1 Then Me.Icon = My.Resources.Xorange
        If Form1.Label10.Text = Form1.secure Then Me.Icon = My.Resources.Xgreen
        If Form1.Label10.Text = Form1.unsecure Then Me.Icon = My.Resources.Xred
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width - Me.Width), Screen.PrimaryScreen.WorkingArea.Height)
        Timer1.Start()
        ' A failed language load, such as a missing file, leaves the designer text in place.
        Try
            load_lng()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' With a working height of 1040 and a form height of 150, y starts at 1040 and stops at 890
    ''' after 75 ticks.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        y = y - 2
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)
        If y <= Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
            Timer1.Stop()
            Timer2.Start()
        End If
    End Sub
    ''' <summary>
    ''' Resets the counter to 20 before closing.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        countdown = countdown - 1
        If countdown = 0 Then
            countdown = 20
            Me.Close()
        End If
    End Sub
End Class
