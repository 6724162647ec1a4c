''' <summary>
''' Virus key: lists the registry values that lock Windows tools (Task Manager, Registry Editor,
''' Command Prompt, Folder Options, Run), as malware sets them, and removes the checked ones.
''' </summary>
Public Class vkey
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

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

    ''' <summary>
    ''' In the [vkey] section each "Control=text" line sets that control's text (Label5 also the
    ''' window title); in [vkey_placement] each "Control=x,y" line moves it.
    ''' </summary>
    Public Sub load_lng()
        Dim lng As New IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim section As String = ""
        For Each line As String In lng.ReadToEnd.Split(vbCr)
            ' Trim drops the vbLf left by splitting CRLF text on vbCr, and a literal \n becomes a
            ' line break.
            line = line.Trim.Replace("\n", vbNewLine)
            If line.StartsWith("[") Then section = line.ToLower
            Dim kv() As String = line.Split("=")
            If kv.Length < 2 Then Continue For
            Dim found() As Control = Me.Controls.Find(kv(0), True)
            If section = "[" & Me.Name.ToLower & "]" Then
                If found.Length = 1 Then found(0).Text = kv(1)
                If kv(0) = "Label5" Then Me.Text = kv(1)
            ElseIf section = "[" & Me.Name.ToLower & "_placement]" And found.Length = 1 Then
                ' x and y are converted implicitly to Integer, so a non-numeric value throws and
                ' ends loading in vkey_Load's empty Catch.
                found(0).Location = New Point(kv(1).Split(",")(0), kv(1).Split(",")(1))
            End If
        Next
        lng.Close()
    End Sub

    Private Sub vkey_Load() Handles MyBase.Load
        Me.Icon = Form1.Icon
        Try
            load_lng()
        Catch ex As Exception
        End Try
        ' Runs outside the Try, so the registry list is filled even when the language file could
        ' not be read.
        listkeys()
    End Sub

    ''' <summary>
    ''' Key|value pairs looked up under HKEY_CURRENT_USER and HKEY_LOCAL_MACHINE.
    ''' </summary>
    Dim locks() As String = {"Software\Microsoft\Windows\CurrentVersion\Policies\System|DisableTaskMgr",
                             "Software\Microsoft\Windows\CurrentVersion\Policies\System|DisableRegistryTools",
                             "Software\Policies\Microsoft\Windows\System|DisableCMD",
                             "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer|NoFolderOptions",
                             "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer|NoRun"}

    ''' <summary>
    ''' Lists each value that is set to something other than 0, as "HKEY_...\key\value".
    ''' </summary>
    Private Sub listkeys()
        ' Cleared first because Button2 calls this again after deleting, and the list must show
        ' only values that are still set.
        CheckedListBox1.Items.Clear()
        ' Each lock is checked under both hives; the root's Name (HKEY_CURRENT_USER or
        ' HKEY_LOCAL_MACHINE) begins each item, so Button2 knows which hive to open.
        For Each root As Microsoft.Win32.RegistryKey In {Microsoft.Win32.Registry.CurrentUser, Microsoft.Win32.Registry.LocalMachine}
            For Each l As String In locks
                Dim k As Microsoft.Win32.RegistryKey = root.OpenSubKey(l.Split("|")(0))
                If k IsNot Nothing Then
                    ' A missing value defaults to "0" and counts as unlocked; a DWORD of 1 becomes
                    ' "1" and is listed, for example as
                    ' HKEY_CURRENT_USER\Software\Policies\Microsoft\Windows\System\DisableCMD.
                    If CStr(k.GetValue(l.Split("|")(1), "0")) <> "0" Then CheckedListBox1.Items.Add(root.Name & "\" & l.Replace("|", "\"))
                    k.Close()
                End If
            Next
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        For Each item As String In CheckedListBox1.CheckedItems
            Try
                Dim root As Microsoft.Win32.RegistryKey = If(item.StartsWith("HKEY_CURRENT_USER"), Microsoft.Win32.Registry.CurrentUser, Microsoft.Win32.Registry.LocalMachine)
                ' The text between the first and last backslash is the key path: for the
                ' DisableCMD item above it is Software\Policies\Microsoft\Windows\System, and the
                ' text after the last backslash is the value name.
                Dim path As String = item.Substring(item.IndexOf("\") + 1, item.LastIndexOf("\") - item.IndexOf("\") - 1)
                ' Opened writable; with False, DeleteValue does not throw if the value is already
                ' gone. A failure, such as missing write access under HKEY_LOCAL_MACHINE, is
                ' shown, and the next checked item is still tried.
                root.OpenSubKey(path, True).DeleteValue(item.Substring(item.LastIndexOf("\") + 1), False)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        Next
        listkeys()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
