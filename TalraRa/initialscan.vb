''' <summary>
''' Shows a small window that can be dragged by its FormMenu control and closed with Button1. On
''' load, it takes its icon from Form1's Label10 status, docks itself to the bottom-right corner of
''' the primary screen's working area, and applies control text and positions from a language file.
''' load_lng reads the whole file named by My.Settings.lang and walks it line by line. Section
''' headers set two flags that decide whether each following line sets a control's text or its
''' location. Any exception stops parsing of the remaining lines without notice.
''' </summary>
Public Class initialscan
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' The cursor's offset from the form's corner is kept so the form does not jump; e.g.
        ' cursor X 500 with Left 450 gives mousex 50, and a later cursor X of 620 sets Left to
        ' 570.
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
    Public Sub load_lng()
        ' The path is the startup folder, then "language", then the setting plus ".lng". This line
        ' is outside the Try, so a missing file throws to the caller.
        Dim reader As IO.StreamReader = New System.IO.StreamReader(Application.StartupPath + "\language\" + My.Settings.lang + ".lng")
        Dim lang As String = reader.ReadToEnd
        reader.Close()
        Dim curline As String
        Dim forform As String
        Dim forplace As String
        Try
            ' Splitting on CR alone leaves each LF at the start of the next piece, and Trim
            ' removes it. A literal "\n" in a value becomes CRLF.
            For Each curline In lang.Split(Chr(13))

                curline = curline.Trim.Replace("\n", Chr(13) + Chr(10))
                If curline.Length = 0 Then GoTo nextone
                If forform <> 1 Then
                    If curline.Contains("[") = True Then
                        If curline.ToLower.Contains(Me.Name.ToLower) Then
                            forform = 1
                        Else
                            forform = 0
                        End If
                    Else
                        forform = 0
                    End If
                End If
                If forplace <> 1 Then
                    If curline.Contains("[") = True Then
                        If curline.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                            forplace = 1
                            forform = 0
                        Else
                            forplace = 0
                        End If
                    Else
                        forplace = 0
                    End If
                End If
                ' Every line containing "[" resets both flags. A header that mentions this form's
                ' name anywhere, ignoring case, turns text mode on. Only the exact
                ' "[name_placement]" header turns placement mode on and text mode off.
                If curline.Contains("[") = True Then
                    If curline.ToLower.Contains(Me.Name.ToLower) Then
                        forform = 1
                    Else
                        forform = 0
                    End If
                Else

                End If
                If curline.Contains("[") = True Then
                    If curline.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                        forplace = 1
                        forform = 0
                    Else
                        forplace = 0
                    End If
                Else

                End If
                ' Placement lines have the form "Control=x,y"; e.g. "Button1=10,20" moves Button1
                ' to (10,20). The change applies only when the recursive search finds exactly one
                ' control.
                If forplace = 1 Then
                    If curline.ToLower <> "[" + Me.Name.ToLower + "_placement]" Then
                        Dim kv = curline.Split("=")
                        Dim found As Control() = Me.Controls.Find(kv(0), True)
                        Dim xy As String() = kv(1).Split(",")
                        If found.Count = 1 Then
                            found(0).Location = New Point(CInt(xy(0)), CInt(xy(1)))
                        End If
                    End If
                End If
                ' Text lines have the form "Control=Value". The value for Label5 also becomes the
                ' window title.
                If forform = 1 Then
                    Dim kv = curline.Split("=")
                    Dim found As Control() = Me.Controls.Find(kv(0), True)
                    If found.Count = 1 Then
                        found(0).Text = kv(1)
                    End If
                    If kv(0) = "Label5" Then
                        Me.Text = kv(1)
                    End If
                End If
NextOne:
            Next
        Catch ex As Exception
        End Try
    End Sub
    Public Sub initialscan_Load() Handles MyBase.Load
        ' If Label10 matches none of the three Form1 values, the form keeps its default icon.
        If Form1.Label10.Text = Form1.partial1 Then Me.Icon = My.Resources.Xorange
        If Form1.Label10.Text = Form1.secure Then Me.Icon = My.Resources.Xgreen
        If Form1.Label10.Text = Form1.unsecure Then Me.Icon = My.Resources.Xred

        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height - Me.Height)
        Try
            load_lng()
        Catch ex As Exception

        End Try
    End Sub
End Class
