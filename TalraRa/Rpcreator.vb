''' <summary>
''' Creates a Windows restore point through WMI (Windows only) and refreshes rpmanager's list.
''' </summary>
Public Class Rpcreator
    ''' <summary>
    ''' drag is True only from a MouseDown on FormMenu until the matching MouseUp; mousex and mousey
    ''' keep the cursor's offset from the form's top-left corner, taken at that press.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' For example, with the cursor at x 500 and Left at 400, mousex is 100. Moving the cursor
        ' to 650 then sets Left to 550, so the grabbed point stays under the cursor.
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

    ''' <summary>
    ''' In the [Rpcreator] section each "Control=text" line sets that control's text (Label5 also the
    ''' window title); in [Rpcreator_placement] each "Control=x,y" line moves it.
    ''' </summary>
    Public Sub load_lng()
        Dim lng As New IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim section As String = ""
        ' Splitting on CR leaves each LF at the start of the next piece, and Trim removes it. A
        ' literal \n in a value becomes a real line break.
        For Each line As String In lng.ReadToEnd.Split(vbCr)
            line = line.Trim.Replace("\n", vbNewLine)
            If line.StartsWith("[") Then section = line.ToLower
            ' Header lines usually hold no "=" and are skipped by the next check. Only the text
            ' between the first and second "=" is used as the value.
            Dim kv() As String = line.Split("=")
            If kv.Length < 2 Then Continue For
            Dim found() As Control = Me.Controls.Find(kv(0), True)
            If section = "[" & Me.Name.ToLower & "]" Then
                If found.Length = 1 Then found(0).Text = kv(1)
                If kv(0) = "Label5" Then Me.Text = kv(1)
            ElseIf section = "[" & Me.Name.ToLower & "_placement]" And found.Length = 1 Then
                ' Both strings are converted to integers implicitly. A value without a comma, or
                ' with a non-number, throws; that ends load_lng and is swallowed by Load's Catch.
                found(0).Location = New Point(kv(1).Split(",")(0), kv(1).Split(",")(1))
            End If
        Next
        lng.Close()
    End Sub

    Private Sub Rpcreator_Load() Handles MyBase.Load
        Me.Icon = Form1.Icon
        Try
            ' A missing language file or a bad entry is ignored, and the designer texts stay.
            load_lng()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' SystemRestore.CreateRestorePoint(description, 0 = application install, 100 = begin system
    ''' change), on the WMI namespace rpmanager lists.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Try
            Dim oWMI = GetObject("winmgmts:root/default")
            oWMI.Get("SystemRestore").CreateRestorePoint(TextBox1.Text, 0, 100)
            ' The manager's list is refreshed only when rpmanager's window has a handle.
            If rpmanager.IsHandleCreated Then rpmanager.ListPoints()
            ' The form closes only on success. On failure the message is shown and the window
            ' stays open for another try.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
