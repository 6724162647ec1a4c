' Collects a hardware and drive summary on a background thread and shows it in rtbCompInfo once it
' is complete. Sysinfo_Load sets the icon and applies the language file, shows the loading
' placeholder, starts info on a worker thread and starts Timer1. info builds sysinfotext from WMI
' queries and drive data, then raises infoready. Timer1_Tick polls that flag on the UI thread,
' copies the text into the box and enables the save button. Until then, rtbCompInfo.Text equals
' the loading field, and the save and hover handlers compare against it to tell whether collection
' has finished.
Imports System.Management
Imports System.IO
Imports System.Threading
Public Class Sysinfo
    ''' <summary>
    ''' drag, mousex and mousey are shared by the three FormMenu mouse handlers. The two offsets
    ''' hold the cursor position relative to the form's top-left corner, captured when the button
    ''' goes down.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Dim infoready As Integer
    Dim sysinfotext As String
    ''' <summary>
    ''' Placeholder text shown until data arrives. load_lng may replace it with a translation, and
    ''' several handlers compare rtbCompInfo.Text against its current value.
    ''' </summary>
    Dim loading As String = "Loading..."
    Public wait As New AutoResetEvent(False)
    ''' <summary>
    ''' Runs on the worker thread started by Sysinfo_Load and only writes the sysinfotext and
    ''' infoready fields. Sections appear in the order of strq, followed by one line per ready fixed
    ''' or removable drive.
    ''' </summary>
    Public Sub info()
        ' infoready is the handoff flag to Timer1_Tick: 0 while collecting, 1 once sysinfotext is
        ' complete. The worker thread never touches controls itself.
        infoready = 0
        sysinfotext = ""
        Dim strq As String() = {"Win32_Processor", "Win32_Keyboard", "Win32_PointingDevice", "Win32_CDROMDrive", "Win32_DiskDrive", "Win32_FloppyDrive", "Win32_TapeDrive", "Win32_1394Controller", "Win32_BIOS", "Win32_FloppyController", "Win32_IDEController", "Win32_InfraredDevice", "Win32_ParallelPort", "Win32_PCMCIAController", "Win32_SCSIController", "Win32_SerialPort", "Win32_SMBIOSMemory", "Win32_SoundDevice", "Win32_USBController", "Win32_USBHub", "Win32_NetworkAdapter", "Win32_AssociatedBattery", "Win32_Battery", "Win32_CurrentProbe", "Win32_PortableBattery", "Win32_UninterruptiblePowerSupply", "Win32_VoltageProbe", "Win32_Printer", "Win32_POTSModem", "Win32_POTSModemToSerialPort", "Win32_DesktopMonitor", "Win32_DisplayConfiguration", "Win32_DisplayControllerConfiguration", "Win32_VideoConfiguration", "Win32_VideoController"}
        For i As Integer = 0 To strq.Length - 1
            Dim wmiclass As String = strq(i).Replace("Win32_", "")
            ' Each class gets a heading without its prefix, for example "Win32_BIOS" becomes
            ' "BIOS". wmiclass is then matched against "Processor" and "BIOS" below.
            sysinfotext = sysinfotext & wmiclass & vbNewLine & "==================" & vbNewLine
            ' Builds a query such as "Select * from Win32_BIOS". A class with no instances still
            ' gets its heading, followed only by the blank line.
            Dim mos As New ManagementObjectSearcher("Select * from " & strq(i))
            For Each moj As ManagementObject In mos.Get
                ' Once executed, this handler stays active for the rest of the method, including
                ' the drive loop. If a property is Nothing, .ToString throws and the whole
                ' assignment statement is skipped. A single missing Processor property therefore
                ' drops that entire block of lines.
                On Error Resume Next
                sysinfotext = sysinfotext & "     " & moj("Caption").ToString & vbNewLine
                If wmiclass = "Processor" Then
                    sysinfotext = sysinfotext & "        Speed: " & moj("CurrentClockSpeed").ToString & " MHz" & vbNewLine & "        Descr.: " & moj("Description").ToString & vbNewLine & "        ID: " & moj("DeviceID").ToString & vbNewLine & "        Ext. Clock: " & moj("ExtClock").ToString & vbNewLine & "        L2 Cache: " & moj("L2CacheSize").ToString & vbNewLine & "        Manuf.: " & moj("Manufacturer").ToString & vbNewLine & "        Name: " & moj("Name").ToString & vbNewLine & "        Socket: " & moj("SocketDesignation").ToString & vbNewLine & "        Status: " & moj("Status").ToString & vbNewLine
                    ' The string is compared with integer cases through implicit conversion, so
                    ' "3" matches Case 3 and adds "Central Processor". Values outside 1 to 4 add
                    ' no Type line.
                    Select Case moj("ProcessorType").ToString
                        Case 1
                            sysinfotext = sysinfotext & "        Type: Other" & vbNewLine
                        Case 2
                            sysinfotext = sysinfotext & "        Type: Unknown" & vbNewLine
                        Case 3
                            sysinfotext = sysinfotext & "        Type: Central Processor" & vbNewLine
                        Case 4
                            sysinfotext = sysinfotext & "        Type: Math Processor" & vbNewLine
                    End Select
                End If
                If wmiclass = "BIOS" Then
                    sysinfotext = sysinfotext & "        Descr.: " & moj("Description").ToString & vbNewLine & "        Manuf.: " & moj("Manufacturer").ToString & vbNewLine & "        BIOS: " & moj("SMBIOSBIOSVersion").ToString & vbNewLine & "        Version: " & moj("Version").ToString & vbNewLine & "        Status: " & moj("Status").ToString & vbNewLine
                End If
            Next
            sysinfotext = sysinfotext & vbNewLine
        Next
        ' Drives that are not ready are skipped because their size and format cannot be read. The
        ' ListViewItem only gathers the columns, which are then joined into one text line.
        For Each hdd As IO.DriveInfo In My.Computer.FileSystem.Drives
            If (hdd.DriveType = IO.DriveType.Fixed Or hdd.DriveType = IO.DriveType.Removable) And hdd.IsReady = True Then
                Dim item As New ListViewItem
                item.Text = hdd.Name
                item.SubItems.Add(hdd.DriveFormat)
                item.SubItems.Add(hdd.VolumeLabel)
                ' FormatNumber with 0 decimals adds group separators, and both branches keep only
                ' the leading group before the first comma. For example, 256,060,514,304 becomes
                ' "256 GB", 12,000,000,000 takes the Left branch and becomes "12 GB", and
                ' 1,500,000,000,000 becomes "1 TB". The fraction is dropped.
                Dim sizetext As String = FormatNumber(hdd.TotalSize, 0)
                If hdd.TotalSize >= 1000000000 Then 'GB
                    If Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(sizetext, 3), 1) = "," Then
                        item.SubItems.Add(Microsoft.VisualBasic.Left(FormatNumber(hdd.TotalSize, 0), 2) & " " & If(hdd.TotalSize >= 1000000000000, "TB", "GB"))
                    Else
                        item.SubItems.Add(Split(sizetext, ",")(0) & " " & If(hdd.TotalSize >= 1000000000000, "TB", "GB"))
                    End If
                Else 'MB
                    ' Below 1,000,000,000 the same leading-group rule applies with an MB label.
                    ' For example, 524,288,000 becomes "524 MB".
                    If Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(sizetext, 3), 1) = "," Then
                        item.SubItems.Add(Microsoft.VisualBasic.Left(FormatNumber(hdd.TotalSize, 0), 2) & " MB")
                    Else
                        item.SubItems.Add(Split(sizetext, ",")(0) & " MB")
                    End If
                End If
                ' Free space follows the same scheme, plus a percentage from Double division
                ' rounded by Math.Round. For example, 100 GB free of 400 GB gives "100 GB   25 %".
                ' Math.Round's default rounds halves to even, so 12.5 becomes 12.
                sizetext = FormatNumber(hdd.TotalFreeSpace, 0)
                If hdd.TotalFreeSpace >= 1000000000 Then 'GB
                    If Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(sizetext, 3), 1) = "," Then
                        item.SubItems.Add(Microsoft.VisualBasic.Left(FormatNumber(hdd.TotalFreeSpace, 0), 2) & " " & If(hdd.TotalFreeSpace >= 1000000000000, "TB", "GB") & "   " & Math.Round((hdd.TotalFreeSpace / hdd.TotalSize) * 100) & " %")
                    Else
                        item.SubItems.Add(Split(sizetext, ",")(0) & " " & If(hdd.TotalFreeSpace >= 1000000000000, "TB", "GB") & "   " & Math.Round((hdd.TotalFreeSpace / hdd.TotalSize) * 100) & " %")
                    End If
                Else
                    If Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(sizetext, 3), 1) = "," Then
                        item.SubItems.Add(Microsoft.VisualBasic.Left(FormatNumber(hdd.TotalFreeSpace, 0), 2) & " MB   " & Math.Round((hdd.TotalFreeSpace / hdd.TotalSize) * 100) & " %")
                    Else
                        item.SubItems.Add(Split(sizetext, ",")(0) & " MB   " & Math.Round((hdd.TotalFreeSpace / hdd.TotalSize) * 100) & " %")
                    End If
                End If
                item.ImageIndex = 7
                ' SubItems(0) mirrors item.Text, so the line reads drive name, format, label,
                ' size, then free space, joined by five spaces.
                sysinfotext = sysinfotext & String.Join("     ", item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text)) & vbNewLine
            End If
        Next
        ' Set only after every section and drive has been appended, so Timer1_Tick never copies
        ' partial text.
        infoready = 1
    End Sub
    Private Sub FormMenu_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' Stores the cursor offset from the form origin, so MouseMove can keep that offset
        ' constant while dragging.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub FormMenu_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub FormMenu_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' Reads language\&lt;lang&gt;.lng under the startup path and splits it on carriage returns;
    ''' Trim then removes the leftover line feeds. The StreamReader is opened outside the Try, so a
    ''' missing file throws to the caller. Inside the Try, any failure, such as a line without "=",
    ''' ends processing of all remaining lines.
    ''' </summary>
    Public Sub load_lng()
        Dim fsr As New IO.StreamReader((Application.StartupPath + "\language\") + My.Settings.lang + ".lng")
        Dim file_contents As String = fsr.ReadToEnd
        fsr.Close()
        Dim properform As String
        Dim placement As String
        Try
            Dim line_array As String() = file_contents.Split(Chr(13))
            For Each line As String In line_array
                line = line.Trim
                line = line.Replace("\n", vbCrLf)
                If line.Length = 0 Then
                    Continue For
                End If
                ' Together with the blocks below, the two flags change only on lines containing
                ' "[". Non-header lines leave them as they were. A header containing the form name
                ' enables text lines.
                If properform <> 1 Then
                    If line.Contains("[") Then
                        If line.ToLower.Contains(Me.Name.ToLower) = True Then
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
                        If line.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                            placement = 1
                            properform = 0
                        Else
                            placement = 0
                        End If
                    Else
                        placement = 0
                    End If
                End If
                If line.Contains("[") Then
                    If line.ToLower.Contains(Me.Name.ToLower) = True Then
                        properform = 1
                    Else
                        properform = 0
                    End If
                End If
                ' This check runs after the properform check on purpose. "[sysinfo_placement]"
                ' also contains the form name, so without resetting properform here, placement
                ' lines would be applied as text too.
                If line.Contains("[") Then
                    If line.ToLower = "[" + Me.Name.ToLower + "_placement]" Then
                        placement = 1
                        properform = 0
                    Else
                        placement = 0
                    End If
                End If
                If placement = 1 Then
                    If line.ToLower <> "[" + Me.Name.ToLower + "_placement]" Then
                        ' A placement line has the form Name=x,y. It is applied only when exactly
                        ' one control with that name exists, searching nested controls.
                        Dim line_splitted As String() = line.Split("="c)
                        Dim found As Control() = Me.Controls.Find(line_splitted(0), True)
                        Dim point_array As String() = line_splitted(1).Split(","c)
                        If found.Count = 1 Then
                            found(0).Location = New Point(CInt(point_array(0)), CInt(point_array(1)))
                        End If
                    End If
                End If
                If properform = 1 Then
                    ' Only the part between the first and second "=" is used, so a value
                    ' containing "=" is cut short.
                    Dim line_splitted As String() = line.Split("="c)
                    Dim found As Control() = Me.Controls.Find(line_splitted(0), True)
                    If found.Count = 1 Then
                        found(0).Text = line_splitted(1)
                    End If

                    If line_splitted(0) = "SaveFileDialog1_Title" Then
                        SaveFileDialog1.Title = line_splitted(1)
                    End If
                    ' The box is switched to the translated placeholder only while it still shows
                    ' the old one. This keeps a later reload from overwriting collected data.
                    If line_splitted(0) = "loading" Then
                        If rtbCompInfo.Text = loading Then
                            rtbCompInfo.Text = line_splitted(1)
                        End If
                        loading = line_splitted(1)
                    End If
                    If line_splitted(0) = "Label5" Then
                        Me.Text = line_splitted(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Sysinfo_Load() Handles MyBase.Load
        ' The icon is picked by matching Form1.Label10.Text against three Form1 fields. If none
        ' matches, the icon is left unchanged.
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
            ' Runs before the placeholder is shown, so a translated loading text from the language
            ' file is displayed.
            load_lng()
        Catch ex As Exception
        End Try
        rtbCompInfo.Text = loading
        Dim infoThread As Thread
        infoThread = New Threading.Thread(AddressOf info)
        ' As a background thread, the worker does not keep the process alive after the forms
        ' close.
        infoThread.IsBackground = True
        infoThread.Priority = Threading.ThreadPriority.AboveNormal
        infoThread.Start()
        ' Polls every 10 ms on the UI thread until the worker sets infoready to 1.
        Timer1.Interval = 10
        Timer1.Start()
    End Sub
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        ' Saving is ignored while the placeholder is still shown, because sysinfotext is not yet
        ' complete.
        If rtbCompInfo.Text = loading Then
            Exit Sub
        End If
        ' FileName is cleared first, so a cancelled dialog leaves it empty and nothing is written.
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.ShowDialog()
        If Not SaveFileDialog1.FileName = "" Then
            saveinfo(SaveFileDialog1.FileName)
        End If
    End Sub
    Public Sub saveinfo(ByVal filepath As String)
        ' Writes the collected text rather than the box contents, replacing any existing file at
        ' that path.
        System.IO.File.WriteAllText(filepath, sysinfotext)
    End Sub
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        If infoready = 1 Then
            ' The text is copied here on the UI thread, and infoready is reset so the copy happens once.
            rtbCompInfo.Text = sysinfotext
            infoready = 0
            ' WhiteSmoke marks the button as active. From now on the hover handlers no longer
            ' change its color, because the box no longer holds the placeholder.
            Button9.Enabled = True
            Button9.ForeColor = Color.WhiteSmoke
            Timer1.Stop()
        End If
    End Sub
    Private Sub Hover_button9(sender As System.Object, e As System.EventArgs) Handles Button9.MouseEnter, Button9.MouseHover
        ' While loading, the button lightens on hover and MouseLeave turns it back to gray, giving
        ' feedback even though saving is not yet possible.
        If rtbCompInfo.Text = loading Then
            Button9.ForeColor = Color.WhiteSmoke
        End If
    End Sub
    Private Sub Button9_MouseLeave(sender As System.Object, e As System.EventArgs) Handles Button9.MouseLeave
        If rtbCompInfo.Text = loading Then
            Button9.ForeColor = Color.Gray
        End If
    End Sub
End Class
