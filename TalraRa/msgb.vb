' Shows a small notification window that slides up into the bottom-right corner of the primary
' screen's working area, waits, and then closes itself. Timer1 moves the form two pixels per tick
' until it is fully visible, then starts Timer2, which counts down twenty ticks before closing. On
' load, the icon is picked by comparing Form1.Label10's text with Form1's partial1, secure and
' unsecure values. Control captions and positions come from the language file named by
' My.Settings.lang. Dragging the FormMenu control moves the window.
Imports System.IO
Public Class msgb
    ''' <summary>
    ''' Starts at the working-area bottom; Timer1 raises it until the whole form is visible above
    ''' the taskbar.
    ''' </summary>
    Private y As Integer = Screen.PrimaryScreen.WorkingArea.Height
    ''' <summary>
    ''' Ticks of Timer2 left before the form closes; it is set back to 20 just before closing.
    ''' </summary>
    Dim countdown As Integer = 20

#Region "formmove"
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' Cursor offset from the form's top-left corner, so the form keeps the same grab point
        ' while it follows the cursor.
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

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Example: a working area 1040 high and a form 100 high take y from 1040 down to 940 in 50
        ' ticks.
        y -= 2
        ' The right edge stays aligned with the working area's right edge on every tick.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)
        ' The slide stops once the whole form is above the working area's bottom edge.
        If y <= Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
            Timer1.Stop()
            Timer2.Start()
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        countdown = countdown - 1
        If countdown = 0 Then
            countdown = 20
            Me.Close()
        End If
    End Sub
    Sub load_lng()
        ' Reads the whole file from the startup folder's language subfolder; a missing file
        ' throws, which msgb_Load catches.
        Dim reader As New StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim lng As String = reader.ReadToEnd()
        reader.Close()
        Dim placement As String
        Dim properform As String
        ' Any exception stops processing of all remaining lines, for example a line with no "="
        ' inside a section.
        Try
            For Each item As String In lng.Split(vbCrLf)
                ' A literal \n in a value becomes a line break.
                item = item.Trim.Replace("\n", vbCrLf)
                If item.Length = 0 Then Continue For
                If properform <> 1 Then
                    If item.Contains("[") = True Then
                        If item.ToLower.Contains(Me.Name.ToLower) = True Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    Else
                        properform = 0
                    End If
                End If
                If placement <> 1 Then
                    If item.Contains("[") = True Then
                        If item.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                End If

                If item.Contains("[") = True Then
                    If item.ToLower.Contains(Me.Name.ToLower) = True Then
                        properform = 1
                    Else
                        properform = 0
                    End If
                End If

                ' A header naming this form, in any case, turns caption mode on. The exact
                ' placement header turns placement mode on and caption mode off; this order
                ' matters because that header also contains the form name.
                If item.Contains("[") = True Then
                    If item.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                        placement = 1
                        properform = 0
                    Else
                        placement = 0
                    End If
                End If

                ' Placement entries look like Button1=10,20, which moves Button1 to (10, 20); the
                ' header line itself is skipped.
                If placement = 1 AndAlso item.ToLower <> "[" & Me.Name.ToLower & "_placement]" Then
                    Dim kv() As String = item.Split("=")
                    Dim found() As Control = Me.Controls.Find(kv(0), True)
                    Dim xy() As String = kv(1).Split(",")
                    ' Nested controls are searched too, and a control is changed only when exactly
                    ' one match is found.
                    If found.Count = 1 Then found(0).Location = New Point(xy(0), xy(1))
                End If
                If properform = 1 Then
                    Dim kv() As String = item.Split("=")
                    Dim found() As Control = Me.Controls.Find(kv(0), True)
                    If found.Count = 1 Then
                        found(0).Text = kv(1)
                    End If
                    ' The Label5 entry also becomes the window title.
                    If kv(0) = "Label5" Then
                        Me.Text = kv(1)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Sub msgb_Load() Handles MyBase.Load
        ' If none of the three states match, the form keeps the icon it already has.
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If
        ' The form starts at the working area's bottom edge, the same as y's starting value, so
        ' Timer1's slide begins there.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Timer1.Start()
        Try
            load_lng()
        Catch ex As Exception

        End Try
    End Sub
End Class
