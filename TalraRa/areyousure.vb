' Implements a borderless confirmation dialog that the user drags by its FormMenu control, and
' whose buttons either just close it or save settings and quit the whole program. On load it picks
' its icon by comparing Form1.Label10's text with three of Form1's values. It then applies the
' current language file, whose sections, found by the dialog's name, set control texts and
' positions.
Imports System.IO
Public Class areyousure

    ''' <summary>
    ''' Drag state shared by the three FormMenu mouse handlers; mousex and mousey hold the cursor's
    ''' offset from the form's top-left corner.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' Example: with Left at 100 and the cursor at X 130, mousex becomes 30, so moving the
        ' cursor to 200 puts Left at 170 and the grabbed point stays under the cursor.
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

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Settings are saved first because nothing after End runs.
        My.Settings.Save()
        Application.Exit()
        ' Called from a modal dialog, Application.Exit on Mono ends only the dialog's message loop,
        ' so the program is ended here once every window has closed.
        End
    End Sub

    Sub load_lng()
        ' The path is built from StartupPath and the lang setting; a missing file throws here,
        ' outside the Try, and is caught by the caller in the Load handler.
        Dim sr As IO.StreamReader = New IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim sContents As String = sr.ReadToEnd
        sr.Close()
        Dim placement, properform As String
        Try
            ' Splitting on CR leaves each LF at the start of the next line, which Trim then
            ' removes; a literal \n in a text becomes a real line break.
            For Each line In sContents.Split(vbCr)
                line = line.Trim.Replace("\n", vbCrLf)
                If line.Length = 0 Then Continue For
                If properform <> 1 Then
                    If line.Contains("[") Then
                        If line.ToLower.Contains(Me.Name.ToLower) Then
                            properform = 1
                        Else
                            properform = 0
                        End If
                    Else
                        properform = 0
                    End If
                End If
                If placement <> 1 Then
                    If line.Contains("[") Then
                        If line.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                End If
                ' Any section header naming this form turns text mode on until the next header,
                ' whose own check clears it again; a non-header line keeps the current mode.
                If line.Contains("[") Then
                    If line.ToLower.Contains(Me.Name.ToLower) Then
                        properform = 1
                    Else
                        properform = 0
                    End If
                End If
                ' The placement header also contains the form name, so properform is reset here;
                ' lines in that section set positions, not texts.
                If line.Contains("[") Then
                    If line.ToLower = "[" & Me.Name.ToLower & "_placement]" Then
                        placement = 1
                        properform = 0
                    Else
                        placement = 0
                    End If
                End If
                If placement = 1 AndAlso line.ToLower <> "[" & Me.Name.ToLower & "_placement]" Then
                    ' Placement lines take the form Name=x,y; for example Button1=10,20 moves the
                    ' control to (10,20) when exactly one control of that name is found, searching
                    ' nested containers too.
                    Dim key = line.Split("=")
                    Dim control = Me.Controls.Find(key(0), True)
                    Dim pointsplit = key(1).Split(",")
                    If control.Count = 1 Then
                        control(0).Location = New Point(pointsplit(0), pointsplit(1))
                    End If
                End If
                If properform = 1 Then
                    ' A line without = makes key(1) throw, and the Catch ends the whole pass, so
                    ' the lines after it are not applied.
                    Dim key = line.Split("=")
                    Dim control = Me.Controls.Find(key(0), True)
                    If control.Count = 1 Then
                        control(0).Text = key(1)
                    End If
                    ' Label5's entry also becomes the window title.
                    If key(0) = "Label5" Then
                        Text = key(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Public Sub areyousure_Load() Handles MyBase.Load
        ' The three checks run in turn, so when more than one matches, the last one's icon is
        ' kept; when none matches, the designer icon stays.
        If Form1.Label10.Text = Form1.partial1 Then
            Me.Icon = My.Resources.Resources.Xorange
        End If
        If Form1.Label10.Text = Form1.secure Then
            Me.Icon = My.Resources.Resources.Xgreen
        End If
        If Form1.Label10.Text = Form1.unsecure Then
            Me.Icon = My.Resources.Resources.Xred
        End If
        Try
            load_lng()
        Catch ex As Exception

        End Try
    End Sub

End Class
