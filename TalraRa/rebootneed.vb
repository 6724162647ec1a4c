''' <summary>
''' A notification window that slides up into the bottom-right corner of the primary screen's
''' working area and offers a button that restarts the computer. On load it picks its icon from
''' Form1's status label, places itself just below the working area, starts Timer1 and applies
''' translated texts and positions from a language file. Each timer tick raises it by 2 px until it
''' is fully visible, then it can play an alert sound. The field y carries the slide position
''' between ticks, and dragging FormMenu moves the whole window.
''' </summary>
Public Class rebootneed
    
    ''' <summary>
    ''' Starts at the same Y that Load uses for the window's top edge, so the first tick continues
    ''' from there.
    ''' </summary>
    Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Height

    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private Sub FormMenu_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True 'Sets drag to true
        ' Stores the cursor's offset from the window corner, e.g. cursor X 500 with Left 450 gives
        ' mousex 50.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets mousex to be MousePositionX -WindowPositionX, remember this is from VB.net 2008, not vb6.
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top ' Sets mousey to be MousePositionY - WindowPositionY, remember this is vb.net 2008, not vb6.
    End Sub

    Private Sub FormMenu_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then 'If the drag variable is true? , if it is then:
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey ' Sets windosPositionY to be MousePositionY - mousey, remember this is vb.net 2008, not vb6.
            ' Keeps that offset fixed, so with mousex 50, a cursor X of 600 puts Left at 550.
            Me.Left = Windows.Forms.Cursor.Position.X - mousex ' Sets windosPositionX to be MousePositionX - mousex, remember this is vb.net 2008, not vb6.
        End If 'End this if statement.
    End Sub

    Private Sub FormMenu_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False 'set the drag variable to false
    End Sub

    Public Sub load_lng()
        ' The reader is opened outside the Try, so a missing file throws to the caller, and
        ' rebootneed_Load catches it.
        Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim contents As String = objReader.ReadToEnd()
        objReader.Close()

        Dim lines() As String
        Dim line As String
        Dim words() As String
        Dim form_placements As String
        Dim form_items As String

        ' Any exception, such as a line without "=" or a non-numeric position, silently stops
        ' parsing the remaining lines.
        Try
            ' Splitting on CR leaves a leading LF on later lines, which Trim removes, and a
            ' literal \n in the file becomes a real line break.
            lines = contents.Split(Chr(13))
            For Each line In lines
                line = line.Trim.Replace("\n", vbNewLine)

                If line.Length = 0 Then Continue For

                If form_items <> 1 Then
                    If line.Contains("[") Then
                        If line.ToLower.Contains(Me.Name.ToLower) Then form_items = 1 Else form_items = 0
                    Else
                        form_items = 0
                    End If
                End If

                If form_placements <> 1 Then
                    If line.Contains("[") Then
                        If line.ToLower = "[" & Me.Name.ToLower & "_placement]" Then form_placements = 1 : form_items = 0 Else form_placements = 0
                    Else
                        form_placements = 0
                    End If
                End If

                ' Every header line resets both flags. A "[rebootneed_placement]" header also
                ' contains the form name, so the check below must run after this one to switch
                ' item mode off again.
                If line.Contains("[") Then
                    If line.ToLower.Contains(Me.Name.ToLower) Then form_items = 1 Else form_items = 0
                End If

                If line.Contains("[") Then
                    If line.ToLower = "[" & Me.Name.ToLower & "_placement]" Then form_placements = 1 : form_items = 0 Else form_placements = 0
                End If

                ' Placement entries read as "Name=x,y", so "Button2=120,80" moves Button2 to
                ' (120,80).
                If form_placements = 1 AndAlso (line.ToLower <> "[" & Me.Name.ToLower & "_placement]") Then
                    words = line.Split("=")
                    Dim objItems() As Control = Controls.Find(words(0), True)
                    Dim positions() As String = words(1).Split(",")
                    If objItems.Count = 1 Then
                        objItems(0).Location = New Point(CInt(positions(0)), CInt(positions(1)))
                    End If
                End If

                ' Item entries read as "Name=text" and set the text of the one control found by
                ' that name. Label5's text also becomes the window caption.
                If form_items = 1 Then
                    words = line.Split("=")
                    Dim objItems() As Control = Controls.Find(words(0), True)
                    If objItems.Count = 1 Then
                        objItems(0).Text = (words(1))
                    End If
                    If words(0) = "Label5" Then Me.Text = words(1)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Sub rebootneed_Load() Handles MyBase.Load
        ' The checks run in this order, so if several match, the last one sets the icon. If none
        ' match, the icon stays as it is.
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If

        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If

        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If

        ' X right-aligns the window, and Y puts its top edge at the bottom of the working area, so
        ' it starts out of view.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Timer1.Start()
        Try
            load_lng()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        y = y - 2
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)
        ' The slide stops once the whole form is in view. At 192 px it takes 96 ticks.
        If y <= Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
            If My.Settings.fgsound = True Then
                My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
            End If
            Timer1.Stop()
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Try
            ' Restarts Windows immediately with a hidden console. If the command fails to launch,
            ' the error is ignored and the window still closes.
            Shell("Shutdown -r -t 0", AppWinStyle.Hide)
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub
End Class
