''' <summary>
''' A window for listing and deleting Windows restore points. On load it picks its icon from the
''' state shown on Form1, applies the language file and fills the list from WMI. load_lng must run
''' before ListPoints, because the type names and messages used later are only filled in from the
''' language file. The list can be refreshed, entries removed through Srclient.dll, and the caption
''' bar used to drag the borderless form.
''' </summary>
Public Class rpmanager
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer

    Dim appinstall As String
    Dim appuninstall As String
    Dim system1 As String
    Dim manual As String
    Dim unknown As String
    Dim pointremoved As String
    Dim selectpoint As String

    Dim id As String
    Dim desc As String
    Dim datetime1 As String
    Dim type1 As String

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's top-left corner, so that MouseMove can keep
        ' that same offset while dragging.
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
    Sub load_lng()
        ' The file path is built from My.Settings.lang, so each language is a separate .lng file
        ' under the startup folder's language directory.
        Dim lng As New IO.StreamReader(Application.StartupPath + "\language\" + My.Settings.lang + ".lng")
        Dim language As String = lng.ReadToEnd
        lng.Close()

        Dim placement As String
        placement = Nothing
        Dim language_status As String

        Try
            ' Each line is trimmed, so any stray line-break characters left by the split are
            ' removed before the checks below.
            For Each line As String In language.Split(vbNewLine)
                line = line.Trim
                line = line.Replace("\n", vbNewLine)
                If line.Length = 0 Then Continue For
                ' While no section is active, any non-header line resets the flag to 0. A header
                ' line sets it to 1 if the header contains this form's name, so the state lasts
                ' until the next header.
                If language_status <> 1 Then


                    If line.Contains("[") Then
                        If line.ToLower.Contains(Me.Name.ToLower) Then
                            language_status = 1
                        Else
                            language_status = 0
                        End If
                    Else
                        language_status = 0
                    End If
                End If
                If placement <> 1 Then


                    If line.Contains("[") Then
                        ' The placement header also contains the form name, so language_status is
                        ' cleared here to keep coordinate lines from being read as text entries.
                        If line.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                            placement = 1
                            language_status = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                End If
                ' This repeats the header check on every line, so a new header always switches
                ' sections, even from inside an active one.
                If line.Contains("[") Then
                    If line.ToLower.Contains(Me.Name.ToLower) Then
                        language_status = 1
                    Else
                        language_status = 0
                    End If
                End If
                If line.Contains("[") Then
                    If line.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                        placement = 1
                        language_status = 0
                    Else
                        placement = 0
                    End If
                End If

                If placement = 1 Then
                    If line.ToLower <> "[" + Me.Name.ToLower + "_placement]" Then
                        ' A placement line looks like "Name=x,y". For example, "Button1=10,20"
                        ' moves the single control named Button1 to (10,20). If more than one
                        ' control matches the name, or none does, the line is ignored.
                        Dim loc As String = (line.Split("="))(0)
                        Dim found() As Control = Me.Controls.Find(loc, True)
                        Dim result() As String = (line.Split("="))(1).Split(",")
                        If found.Count = 1 Then found(0).Location = New Point(result(0), result(1))
                    End If
                End If

                If language_status = 1 Then
                    ' A line without "=" fails at index 1, and the exception is swallowed by the
                    ' outer Catch, so every line after it is also skipped.
                    Dim loc As String = (line.Split("="))(0)
                    Dim found() As Control = Me.Controls.Find(loc, True)
                    Dim result As String = (line.Split("="))(1)
                    If found.Count = 1 Then found(0).Text = result

                    ' These keys are kept in fields for later messages and type names. Keys that
                    ' also match a control change that control's text as well.
                    If loc = "appinstall" Then appinstall = result
                    If loc = "appuninstall" Then appuninstall = result
                    If loc = "system1" Then system1 = result
                    If loc = "manual" Then manual = result
                    If loc = "unknown" Then unknown = result
                    If loc = "pointremoved" Then pointremoved = result
                    If loc = "selectpoint" Then selectpoint = result
                    If loc = "id" Then
                        id = result
                        lvSystemRestorePoints.Columns(0).Text = id
                    End If

                    If loc = "desc" Then
                        desc = result
                        lvSystemRestorePoints.Columns(1).Text = desc
                    End If
                    If loc = "type1" Then
                        type1 = result
                        lvSystemRestorePoints.Columns(2).Text = type1
                    End If
                    If loc = "datetime1" Then
                        datetime1 = result
                        lvSystemRestorePoints.Columns(3).Text = datetime1
                    End If

                    ' The value for the key Label5 also becomes the window title.
                    If loc = "Label5" Then Me.Text = result
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Sub rpmanager_Load() Handles MyBase.Load
        ' Each check is independent, so if several match, the last one wins. If none match, the
        ' form keeps its default icon.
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
        ListPoints()
    End Sub

    Public Sub ListPoints()
        lvSystemRestorePoints.Items.Clear()
        ' Uses late binding to the WMI SystemRestore class in root/default. Each instance is one
        ' restore point.
        Dim oWMI = GetObject("winmgmts:root/default") ' connect to WMI
        Dim col = oWMI.InstancesOf("SystemRestore") ' get the list of Restore Points
        Dim s(4) As String '    declare the array with 5 elements
        Dim strRestorePointType As String
        For Each restorePoint In col ' for each Restore Point in the list
            ' CreationTime is read as a fixed-position string: characters 1-4 are the year, 5-6
            ' the month, 7-8 the day, 9-10 the hour and 11-12 the minutes. These are rearranged
            ' into day/month/year hour:minute.
            Dim iYear As String = Mid(restorePoint.CreationTime, 1, 4)
            Dim iMonth As String = Mid(restorePoint.CreationTime, 5, 2)
            Dim iDay As String = Mid(restorePoint.CreationTime, 7, 2)
            Dim iHour As String = Mid(restorePoint.CreationTime, 9, 2)
            Dim iMinute As String = Mid(restorePoint.CreationTime, 11, 2)
            Dim strTime As String = iDay & "/" & iMonth & "/" & iYear & " " & iHour & ":" & iMinute

            ' Type codes 0, 1, 7 and 16 map to labels from the language file, and 18 maps to a
            ' fixed English label. Any other code shows the "unknown" text.
            If restorePoint.RestorePointType = "0" Then
                strRestorePointType = appinstall
            ElseIf restorePoint.RestorePointType = "1" Then
                strRestorePointType = appuninstall
            ElseIf restorePoint.RestorePointType = "7" Then
                strRestorePointType = system1
            ElseIf restorePoint.RestorePointType = "16" Then
                strRestorePointType = manual
            ElseIf restorePoint.RestorePointType = "18" Then
                strRestorePointType = "Windows Update"
            Else
                strRestorePointType = unknown
            End If

            ' Column 0 holds the sequence number, which Button5_Click later reads back as the
            ' index to delete.
            s(0) = restorePoint.SequenceNumber ' set the values of the array
            s(1) = restorePoint.Description
            s(2) = strRestorePointType
            s(3) = strTime
            Dim itemx As New ListViewItem(s) ' create a New ListViewItem
            lvSystemRestorePoints.Items.Add(itemx) 'add the item To the ListView
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        Rpcreator.Show()
    End Sub

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        ListPoints()
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        Dim res As Integer
        If lvSystemRestorePoints.SelectedItems.Count > 0 Then
            Dim i As ListViewItem
            Dim value As Integer
            ' Each selected item is removed in turn. A failure shows its error and the loop moves
            ' on to the next item.
            For Each i In lvSystemRestorePoints.SelectedItems

                Try
                    value = CInt(i.Text)
                    res = SRRemoveRestorePoint(value)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            Next

            Try
                ' The list is rebuilt after deletion so that it matches what WMI now reports. The
                ' removal message follows whether or not each call succeeded.
                ListPoints()
            Catch ex As Exception

            End Try


            MsgBox(pointremoved, MsgBoxStyle.Information)

        Else
            MsgBox(selectpoint, MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub lvSystemRestorePoints_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvSystemRestorePoints.MouseDoubleClick
        ' Opens the system's rstrui.exe from the System folder. It only does so when a row is
        ' selected, but the selected row is not passed to it.
        If lvSystemRestorePoints.SelectedItems.Count > 0 Then
            Dim windows As String = System.Environment.GetFolderPath(Environment.SpecialFolder.System)
            Process.Start(windows + "\rstrui.exe")
        End If
    End Sub
    ''' <summary>
    ''' Deletes the restore point whose sequence number is given. The integer it returns is Win32
    ''' status code.
    ''' </summary>
    Public Declare Function SRRemoveRestorePoint Lib "Srclient.dll" (ByVal index As Integer) As Integer
End Class
