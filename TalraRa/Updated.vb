' Shows a small borderless-style popup that slides up from below the bottom-right corner of the
' screen's working area, stays for a countdown, then closes itself. On load it picks its icon from
' the state text shown in Form1's Label10, starts the slide on Timer1 and applies texts and
' control positions from the current language file. When the slide ends, Timer1 hands over to
' Timer2, which counts down to the close. Dragging the FormMenu control moves the window.
Imports System.IO
Public Class Updated
    ''' <summary>
    ''' Tracks the form's current top edge during the slide; it starts at the working-area height so
    ''' the first Timer1 tick continues from the position set on load.
    ''' </summary>
    Private y As Integer = My.Computer.Screen.WorkingArea.Height
    ''' <summary>
    ''' Number of Timer2 ticks the fully shown popup stays open before closing itself.
    ''' </summary>
    Dim countdown As Integer = 20
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private Sub FormMenu_MouseDown(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' Store the cursor's offset from the form's top-left corner so that moving keeps the same
        ' grip point instead of snapping the corner to the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormMenu_MouseMove(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseMove
        If drag = True Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub FormMenu_MouseUp(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Reads "&lt;startup&gt;\language\&lt;lang&gt;.lng", where bracketed header lines open
    ''' sections: a header containing this form's name starts its text section, and
    ''' "[&lt;name&gt;_placement]" starts its position section.
    ''' </summary>
    Sub load_lng()
        ' The reader is opened outside the Try, so a missing file throws to the caller;
        ' Updated_Load catches that and the form keeps its designer texts.
        Dim SR As New IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim lng As String
        Dim placement As String
        Dim properform As String
        lng = SR.ReadToEnd()
        SR.Close()

        ' Any exception, such as a line without "=" or a non-numeric coordinate, ends processing
        ' of the rest of the file; lines already applied stay applied.
        Try
            Dim myarray() As String = lng.Split(vbCrLf)
            For Each element As String In myarray
                ' A literal "\n" in the file becomes a real line break in the control text.
                element = element.Trim().Replace("\n", vbCrLf)
                If element.Length = 0 Then
                Else
                    ' language specific part                                  
                    If (properform = 1) Then
                    Else

                        If element.Contains("[") Then
                            If element.ToLower.Contains(Me.Name.ToLower) Then
                                properform = 1
                            Else
                                properform = 0
                            End If
                        Else
                            properform = 0
                        End If
                    End If

                    ' placement specific part                                  
                    If (placement = 1) Then
                    Else

                        If element.Contains("[") Then
                            ' This runs after the name check, because the placement header also
                            ' contains the form name and would otherwise leave the text section
                            ' switched on.
                            If element.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                                placement = 1
                                properform = 0
                            Else
                                placement = 0
                            End If
                        Else
                            placement = 0
                        End If
                    End If
                    ' Headers are re-checked here so that a new header can leave a section that
                    ' the checks above kept open.
                    If element.Contains("[") Then
                        If element.ToLower.Contains(Me.Name.ToLower) Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    End If
                    If element.Contains("[") Then
                        If element.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    End If
                    ' placement control                         
                    If (placement = 1) Then
                        If element.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                        Else
                            ' Position lines look like "Button1=10,20", which moves Button1 to
                            ' (10,20); Find also searches nested containers, and the line is
                            ' applied only when exactly one control matches.
                            Dim sPart() As String = element.Split("=")
                            Dim a As Control() = Me.Controls.Find(sPart(0), True)
                            Dim pts() As String = sPart(1).Split(",")
                            If a.Count = 1 Then
                                a(0).Location = New Point(CInt(pts(0)), CInt(pts(1)))
                            End If
                        End If


                    End If
                    ' language control                                        
                    If (properform = 1) Then
                        ' Text lines look like "Name=text"; the header line itself also passes
                        ' through here but normally matches no control.
                        Dim sPart() As String = element.Split("=")
                        Dim a As Control() = Me.Controls.Find(sPart(0), True)
                        If a.Count = 1 Then
                            a(0).Text = sPart(1)
                        End If
                        ' The Label5 entry also becomes the window title.
                        If sPart(0) = "Label5" Then
                            Me.Text = sPart(1)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try


    End Sub
    Sub Updated_Load() Handles MyBase.Load
        ' If none of the three states match, the designer's default icon is kept.
        If (Form1.Label10.Text = Form1.partial1) Then
            Me.Icon = My.Resources.Xorange
        End If
        If (Form1.Label10.Text = Form1.secure) Then
            Me.Icon = My.Resources.Xgreen
        End If
        If (Form1.Label10.Text = Form1.unsecure) Then
            Me.Icon = My.Resources.Xred
        End If
        ' The top edge starts at the working-area height, so the form begins just below the
        ' visible area.
        Location = New Point(My.Computer.Screen.WorkingArea.Width - Me.Width, My.Computer.Screen.WorkingArea.Height)
        Timer1.Start()
        Try
            load_lng()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick raises the form 2 pixels; with a working-area height of 1040 and a form 200
        ' tall it stops at y = 840 after 100 ticks.
        y -= 2
        Location = New Point(My.Computer.Screen.WorkingArea.Width - Me.Width, y)
        If y <= My.Computer.Screen.WorkingArea.Height - Me.Height Then
            Timer1.Stop()
            Timer2.Start()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Reset to 20 before closing, so the count starts over if this instance runs Timer2 again.
        countdown -= 1
        If countdown = 0 Then
            countdown = 20
            Close()
        End If
    End Sub
End Class
