' Shows a small popup for a path held in Label1 that slides up into the bottom-right corner of the
' primary screen's work area and can be dragged by FormMenu. On load it picks an icon from Form1's
' status label, applies texts and control positions from a language file, and starts the slide
' timer. When Form1's CheckBox17 is checked, it also deletes an autorun.inf file at the top of
' that path. Button2 passes the path to Form1.drivescan unless Form1 reports a scan in progress.
Imports System.IO
Public Class usbalert
    ''' <summary>
    ''' Top edge used by the slide; it starts at the work-area height, just below the visible area.
    ''' </summary>
    Dim y As Integer = Screen.PrimaryScreen.WorkingArea.Height
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim anotherscan As String
    ''' <summary>
    ''' Stores the cursor's offset from the form's corner so MouseMove keeps that offset while
    ''' dragging.
    ''' </summary>
    Private Sub FormMenu_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub FormMenu_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub FormMenu_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    Private Function getfilenameonly(ByVal fullpath As String) As String
        Return System.IO.Path.GetFileName(fullpath)
    End Function
    Sub load_lng()
        ' The file is read outside the Try, so a missing language file throws out of load_lng;
        ' usbalert_Load catches it.
        Dim reader As New System.IO.StreamReader(Application.StartupPath + "\language\" + My.Settings.lang + ".lng")
        Dim lang As String = reader.ReadToEnd()
        reader.Close()
        Try
            Dim a As String
            Dim properform As String
            Dim placement As String
            Dim splitted As String()
            Dim xy As String()
            Dim foundcontrols() As Control

            Dim splitted2 As String()
            Dim format2 As String()
            Dim foundcontrols2() As Control

            ' Lines are split on carriage returns only; Trim drops the following line feed, and
            ' literal \n sequences become real line breaks.
            For Each a In lang.Split(Chr(13))
                a = a.Trim().Replace("\n", vbNewLine)
                If a.Length = 0 Then Continue For
                If properform <> 1 Then
                    If a.Contains("[") Then
                        If a.ToLower.Contains(Me.Name.ToLower) Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    Else
                        properform = 0
                    End If
                End If
                If placement <> 1 Then
                    If a.Contains("[") Then
                        If a.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                End If
                ' Every header line resets both modes. A header containing the form name selects
                ' text mode. The exact [name_placement] header selects placement mode and clears
                ' text mode, since that header also contains the name.
                If a.Contains("[") Then
                    If a.ToLower.Contains(Me.Name.ToLower) Then
                        properform = 1
                    Else
                        properform = 0
                    End If
                End If
                If a.Contains("[") Then
                    If a.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                        placement = 1
                        properform = 0
                    Else
                        placement = 0
                    End If
                End If
                ' In placement mode each line is name=x,y, so "Button1=10,20" moves Button1 to
                ' (10,20). A name matching zero or several controls is skipped, and a malformed
                ' line throws into the Catch, which ends the whole load.
                If placement = 1 Then
                    If a.ToLower <> "[" + Me.Name.ToLower + "_placement]" Then
                        splitted = a.Split("=")
                        foundcontrols = Me.Controls.Find(splitted(0), True)
                        xy = splitted(1).Split(",")
                        If foundcontrols.Count = 1 Then
                            foundcontrols(0).Location = New Point(CInt(xy(0)), CInt(xy(1)))
                        End If
                    End If
                End If
                ' In text mode, name=text sets the Text of a single matching control. The key
                ' anotherscan stores Button2's busy message, and Label5 also sets the window
                ' title.
                If properform = 1 Then
                    splitted2 = a.Split("=")
                    foundcontrols2 = Me.Controls.Find(splitted2(0), True)
                    If foundcontrols2.Count = 1 Then
                        foundcontrols2(0).Text = splitted2(1)
                    End If
                    If splitted2(0) = "anotherscan" Then
                        anotherscan = splitted2(1)
                    End If
                    If splitted2(0) = "Label5" Then
                        Me.Text = splitted2(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    'Load
    Public Sub usbalert_Load() Handles MyBase.Load
        ' Matches Form1's status label against its three status strings to choose an orange, green
        ' or red icon; with no match the form keeps its own icon.
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Xred
        End If
        Try
            load_lng()
        Catch ex As Exception
        End Try
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height)
        Timer1.Start()
        If Form1.CheckBox17.Checked Then
            Try
                Dim files() As String
                ' Only top-level files are checked; the loop stops at the first file named
                ' autorun.inf in any letter case, and I/O errors are ignored.
                files = IO.Directory.GetFiles(Label1.Text)
                For Each f As String In files
                    If getfilenameonly(f).ToLower = "autorun.inf" Then
                        File.Delete(f)
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The slide stops once y reaches WorkingArea.Height - Height. For example, with a work area
        ' 1040 high and a form 192 high, it stops at 848 after 96 ticks.
        y -= 2
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, y)
        ' Once the form is fully visible, the optional sound plays once in the background and the
        ' slide stops.
        If y <= Screen.PrimaryScreen.WorkingArea.Height - Me.Height Then
            If My.Settings.usbsound Then
                My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
            End If
            Timer1.Stop()
        End If
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Form1.isscanning prevents starting a second scan; the popup closes and Form1 is
            ' shown either way.
            If Not Form1.isscanning Then
                Form1.drivescan(Label1.Text)
            Else
                MsgBox(anotherscan)
            End If
        Catch ex As Exception
        End Try
        Me.Close()
        Form1.Show()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub
End Class
