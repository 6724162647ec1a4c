' Gathers hardware details from a fixed list of WMI classes and space figures for ready drives,
' and renders them as plain text. GetCompInfo builds the text in the shared sysinfotext field: one
' section per WMI class, then one line per ready fixed or removable drive. It then shows
' rtbCompInfo on Sysinfo and briefly raises infoready. WriteCompInfo writes a similar report to a
' file, with a header line and a drives section ahead of the WMI sections. meminfo reads free and
' total physical memory from the first Win32_OperatingSystem instance into a list item it keeps
' local.
Imports System.Management
Imports System.IO
Module CompInfoMod
    ''' <summary>
    ''' Set to 1 only after GetCompInfo has finished building sysinfotext, and reset to 0 at the
    ''' start of each call.
    ''' </summary>
    Public infoready As Integer
    ''' <summary>
    ''' Report text from GetCompInfo, with lines ended by vbLf alone. It is emptied at the start of
    ''' each call, so a second call rebuilds the text rather than appending to it.
    ''' </summary>
    Public sysinfotext As String
    Public Sub GetCompInfo()
        infoready = 0
        sysinfotext = ""

        Dim mo As ManagementObject


        ' Each class becomes a section headed by its name without the "Win32_" prefix, so
        ' "Win32_USBHub" is headed "USBHub". Only Processor and BIOS get detail lines; every other
        ' class lists just the Caption of each instance.
        Dim wmiClasses() As String = _
        { _
            "Win32_Processor", _
            "Win32_Keyboard", _
            "Win32_PointingDevice", _
            "Win32_CDROMDrive", _
            "Win32_DiskDrive", _
            "Win32_FloppyDrive", _
            "Win32_TapeDrive", _
            "Win32_1394Controller", _
            "Win32_BIOS", _
            "Win32_FloppyController", _
            "Win32_IDEController", _
            "Win32_InfraredDevice", _
            "Win32_ParallelPort", _
            "Win32_PCMCIAController", _
            "Win32_SCSIController", _
            "Win32_SerialPort", _
            "Win32_SMBIOSMemory", _
            "Win32_SoundDevice", _
            "Win32_USBController", _
            "Win32_USBHub", _
            "Win32_NetworkAdapter", _
            "Win32_AssociatedBattery", _
            "Win32_Battery", _
            "Win32_CurrentProbe", _
            "Win32_PortableBattery", _
            "Win32_UninterruptiblePowerSupply", _
            "Win32_VoltageProbe", _
            "Win32_Printer", _
            "Win32_POTSModem", _
            "Win32_POTSModemToSerialPort", _
            "Win32_DesktopMonitor", _
            "Win32_DisplayConfiguration", _
            "Win32_DisplayControllerConfiguration", _
            "Win32_VideoConfiguration", _
            "Win32_VideoController" _
        }
        Dim classCount As Integer

        For classCount = 0 To wmiClasses.Length - 1
            Dim className As String = wmiClasses(classCount).Replace("Win32_", "")

            sysinfotext += className & vbLf & "==================" & vbLf

            ' Builds a WQL query such as "Select * from Win32_Processor". A class with no
            ' instances leaves its heading with no entries beneath it.
            Dim mos As New ManagementObjectSearcher("Select * from " & wmiClasses(classCount))
            For Each mo In mos.Get()
                ' Once this runs, it stays in effect for the rest of the Sub, including the drive
                ' loop. A property that is missing or Nothing makes its statement fail, and
                ' execution carries on at the next statement.
                On Error Resume Next
                sysinfotext += "     " & mo("Caption").ToString & vbLf
                If className = "Processor" Then
                    ' This is a single statement. If any one of these properties fails, all nine
                    ' detail lines are skipped for that processor, not just the failing one.
                    sysinfotext += "        Speed: " & mo("CurrentClockSpeed").ToString & " MHz" & vbLf & _
                        "        Descr.: " & mo("Description").ToString & vbLf & _
                        "        ID: " & mo("DeviceID").ToString & vbLf & _
                        "        Ext. Clock: " & mo("ExtClock").ToString & vbLf & _
                        "        L2 Cache: " & mo("L2CacheSize").ToString & vbLf & _
                        "        Manuf.: " & mo("Manufacturer").ToString & vbLf & _
                        "        Name: " & mo("Name").ToString & vbLf & _
                        "        Socket: " & mo("SocketDesignation").ToString & vbLf & _
                        "        Status: " & mo("Status").ToString & vbLf

                    ' The string is compared with integer cases, so "3" matches Case 3 and writes
                    ' "Central Processor". Values outside 1 to 4 write no Type line.
                    Select Case mo("ProcessorType").ToString
                        Case 1
                            sysinfotext += "        Type: Other" & vbLf
                        Case 2
                            sysinfotext += "        Type: Unknown" & vbLf
                        Case 3
                            sysinfotext += "        Type: Central Processor" & vbLf
                        Case 4
                            sysinfotext += "        Type: Math Processor" & vbLf
                    End Select
                End If

                If className = "BIOS" Then
                    sysinfotext += "        Descr.: " & mo("Description").ToString & vbLf & _
                        "        Manuf.: " & mo("Manufacturer").ToString & vbLf & _
                        "        BIOS: " & mo("SMBIOSBIOSVersion").ToString & vbLf & _
                        "        Version: " & mo("Version").ToString & vbLf & _
                        "        Status: " & mo("Status").ToString & vbLf
                End If

            Next
            ' Blank line that separates one class section from the next.
            sysinfotext += vbLf
        Next

        For Each d As DriveInfo In My.Computer.FileSystem.Drives
            Dim item As System.Windows.Forms.ListViewItem
            ' IsReady keeps empty or unmounted drives out before DriveFormat, VolumeLabel and the
            ' sizes are read. Network, optical and RAM drives are excluded by type.
            If (d.DriveType = DriveType.Fixed Or d.DriveType = DriveType.Removable) And d.IsReady = True Then
                item = New System.Windows.Forms.ListViewItem()

                item.Text = d.Name

                item.SubItems.Add(d.DriveFormat)

                item.SubItems.Add(d.VolumeLabel)

                ' FormatNumber inserts group separators, and the leading group is shown in the
                ' unit it counts. For example, 500,107,862,016 gives "500 GB", 64,023,257,088 gives
                ' "64 GB" and 2,000,398,934,016 gives "2 TB".
                Dim Replaced As String = FormatNumber(d.TotalSize, 0)
                If d.TotalSize < 1000000000 Then
                    ' Left 3 of "64,023,257,088" is "64,", which ends in a comma, so Left 2 keeps
                    ' "64". For "500,107,862,016" the third character is "0", so Split keeps the
                    ' text before the first comma, "500".
                    If Right(Left(Replaced, 3), 1) = "," Then
                        item.SubItems.Add(Left(FormatNumber(d.TotalSize, 0), 2) + " MB")
                    Else
                        item.SubItems.Add(Split(Replaced, ",")(0) + " MB")
                    End If

                Else
                    If Right(Left(Replaced, 3), 1) = "," Then
                        item.SubItems.Add(Left(FormatNumber(d.TotalSize, 0), 2) + " " & If(d.TotalSize >= 1000000000000, "TB", "GB"))
                    Else
                        item.SubItems.Add(Split(Replaced, ",")(0) + " " & If(d.TotalSize >= 1000000000000, "TB", "GB"))
                    End If
                End If


                ' Free space uses the same scheme plus a rounded percentage of the total. For
                ' example, 64,023,257,088 free of 500,107,862,016 gives 12.8, shown as "64 GB   13
                ' %".
                Replaced = FormatNumber(d.TotalFreeSpace, 0)
                If d.TotalFreeSpace < 1000000000 Then
                    If Right(Left(Replaced, 3), 1) = "," Then
                        item.SubItems.Add(Left(FormatNumber(d.TotalFreeSpace, 0), 2) + " MB   " + CStr(Math.Round((d.TotalFreeSpace / d.TotalSize) * 100)) + " %")
                    Else
                        item.SubItems.Add(Split(Replaced, ",")(0) + " MB   " + CStr(Math.Round((d.TotalFreeSpace / d.TotalSize) * 100)) + " %")

                    End If
                Else
                    If Right(Left(Replaced, 3), 1) = "," Then
                        item.SubItems.Add(Left(FormatNumber(d.TotalFreeSpace, 0), 2) + " " & If(d.TotalFreeSpace >= 1000000000000, "TB", "GB") & "   " + CStr(Math.Round((d.TotalFreeSpace / d.TotalSize) * 100)) + " %")
                    Else
                        item.SubItems.Add(Split(Replaced, ",")(0) + " " & If(d.TotalFreeSpace >= 1000000000000, "TB", "GB") & "   " + CStr(Math.Round((d.TotalFreeSpace / d.TotalSize) * 100)) + " %")
                    End If
                End If

                item.ImageIndex = 7
                ' SubItems starts with the item's Text, so the joined line reads name, format,
                ' label, total and free, separated by five spaces each.
                sysinfotext += String.Join("     ", item.SubItems.Cast(Of System.Windows.Forms.ListViewItem.ListViewSubItem)().Select(Function(s) s.Text)) & vbLf


            End If
        Next
        ' The control is made visible before infoready is raised.
        Sysinfo.rtbCompInfo.Visible = True
        ' Holds infoready at 1 for about 100 ms before setting it back to 0. Anything watching
        ' infoready sees the 1 only during that sleep.
        infoready = 1
        ' Sleep blocks whichever thread called GetCompInfo for the 100 ms.
        System.Threading.Thread.Sleep(100)
        infoready = 0
    End Sub

    Public Sub meminfo()
        ' Queries every Win32_OperatingSystem instance through ManagementClass rather than a WQL
        ' searcher.
        Dim cName As String = "Win32_OperatingSystem"
        Dim mClass As New ManagementClass(cName)
        Dim moCollection As ManagementObjectCollection
        moCollection = mClass.GetInstances
        Dim mEnum As ManagementObjectCollection.ManagementObjectEnumerator
        mEnum = moCollection.GetEnumerator
        Dim licon As New System.Windows.Forms.ListViewItem()
        Dim CheckFree As String
        ' Moves onto the first instance, since Current cannot be read before MoveNext. Any further
        ' instances are not read.
        mEnum.MoveNext()
        CheckFree = FormatNumber(mEnum.Current.Properties("FreePhysicalMemory").Value.ToString, 0)
        ' Both properties count kilobytes.
        licon.Text = FormatNumber(mEnum.Current.Properties("FreePhysicalMemory").Value / 1024, 0) + " MB"
        ' The values are divided by 1024 to give megabytes. For example, a TotalVisibleMemorySize
        ' of 8,388,608 gives "8,192 MB" in this sub-item, while the free amount goes into the item
        ' Text.
        licon.SubItems.Add(FormatNumber(mEnum.Current.Properties("TotalVisibleMemorySize").Value / 1024, 0) + " MB")
    End Sub

    ''' <summary>
    ''' Writes the report to FileLoc, with drives first and then the WMI sections.
    ''' </summary>
    Public Sub WriteCompInfo(ByVal FileLoc As String)
        Dim mo As ManagementObject


        Dim wmiClasses() As String = _
        { _
            "Win32_Processor", _
            "Win32_Keyboard", _
            "Win32_PointingDevice", _
            "Win32_CDROMDrive", _
            "Win32_DiskDrive", _
            "Win32_FloppyDrive", _
            "Win32_TapeDrive", _
            "Win32_1394Controller", _
            "Win32_BIOS", _
            "Win32_FloppyController", _
            "Win32_IDEController", _
            "Win32_InfraredDevice", _
            "Win32_ParallelPort", _
            "Win32_PCMCIAController", _
            "Win32_SCSIController", _
            "Win32_SerialPort", _
            "Win32_SMBIOSMemory", _
            "Win32_SoundDevice", _
            "Win32_USBController", _
            "Win32_USBHub", _
            "Win32_NetworkAdapter", _
            "Win32_AssociatedBattery", _
            "Win32_Battery", _
            "Win32_CurrentProbe", _
            "Win32_PortableBattery", _
            "Win32_UninterruptiblePowerSupply", _
            "Win32_VoltageProbe", _
            "Win32_Printer", _
            "Win32_POTSModem", _
            "Win32_POTSModemToSerialPort", _
            "Win32_DesktopMonitor", _
            "Win32_DisplayConfiguration", _
            "Win32_DisplayControllerConfiguration", _
            "Win32_VideoConfiguration", _
            "Win32_VideoController" _
        }

        Dim tw As StreamWriter
        ' File.CreateText creates the file or overwrites an existing one, and writes UTF-8.
        tw = File.CreateText(FileLoc)
        ' The header line carries the machine name and the current local date and time.
        tw.WriteLine(Environment.MachineName & " System Information " & Now)
        tw.WriteLine("~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~")
        tw.WriteLine()
        tw.WriteLine("Drives")
        tw.WriteLine("==================")
        For Each d As DriveInfo In My.Computer.FileSystem.Drives
            ' Only fixed drives are listed here, so removable drives that GetCompInfo includes are
            ' left out of the file.
            If d.DriveType = DriveType.Fixed And d.IsReady Then
                Dim TSReplace As String
                ' Total size and free space are shortened by the same leading-group rules used in
                ' GetCompInfo. For example, 2,000,398,934,016 bytes becomes "2 TB".
                TSReplace = FormatNumber(d.TotalSize, 0)
                If d.TotalSize < 1000000000 Then
                    If Right(Left(TSReplace, 3), 1) = "," Then
                        TSReplace = Left(FormatNumber(d.TotalSize, 0), 2) + " MB"
                    Else
                        TSReplace = Split(TSReplace, ",")(0) + " MB"
                    End If
                Else
                    If Right(Left(TSReplace, 3), 1) = "," Then
                        TSReplace = Left(FormatNumber(d.TotalSize, 0), 2) + " " & If(d.TotalSize >= 1000000000000, "TB", "GB")
                    Else
                        TSReplace = Split(TSReplace, ",")(0) + " " & If(d.TotalSize >= 1000000000000, "TB", "GB")
                    End If
                End If

                Dim FSReplace As String
                FSReplace = FormatNumber(d.TotalFreeSpace, 0)
                If d.TotalFreeSpace < 1000000000 Then
                    If Right(Left(FSReplace, 3), 1) = "," Then
                        FSReplace = Left(FormatNumber(d.TotalFreeSpace, 0), 2) + " MB   " + CStr(Math.Round((d.TotalFreeSpace / d.TotalSize) * 100)) + " %"
                    Else
                        FSReplace = Split(FSReplace, ",")(0) + " MB   " + CStr(Math.Round((d.TotalFreeSpace / d.TotalSize) * 100)) + " %"
                    End If
                Else
                    If Right(Left(FSReplace, 3), 1) = "," Then
                        FSReplace = Left(FormatNumber(d.TotalFreeSpace, 0), 2) + " " & If(d.TotalFreeSpace >= 1000000000000, "TB", "GB") & "   " + CStr(Math.Round((d.TotalFreeSpace / d.TotalSize) * 100)) + " %"
                    Else
                        FSReplace = Split(FSReplace, ",")(0) + " " & If(d.TotalFreeSpace >= 1000000000000, "TB", "GB") & "   " + CStr(Math.Round((d.TotalFreeSpace / d.TotalSize) * 100)) + " %"
                    End If
                End If


                ' One line per drive: name, format, label, then the labelled total and free
                ' figures.
                tw.WriteLine(d.Name + "     " + d.DriveFormat & "     " & d.VolumeLabel + "     Total Space - " & TSReplace + "     Free Sapce - " + FSReplace)
            End If
        Next
        tw.WriteLine()

        Dim classCount As Integer
        ' Same classes and detail fields as GetCompInfo. Here each field is written as its own
        ' WriteLine, so a failing property skips only its own line.
        For classCount = 0 To wmiClasses.Length - 1
            Dim className As String = wmiClasses(classCount).Replace("Win32_", "")

            tw.WriteLine(className)
            tw.WriteLine("==================")

            Dim mos As New ManagementObjectSearcher("Select * from " & wmiClasses(classCount))

            For Each mo In mos.Get()
                ' From here on, a failing property read skips just that statement, and the loop
                ' and the later Close still run.
                On Error Resume Next
                tw.WriteLine("     " & mo("Caption").ToString)
                If className = "Processor" Then
                    tw.WriteLine("        Speed: " & mo("CurrentClockSpeed").ToString & " MHz")
                    tw.WriteLine("        Descr.: " & mo("Description").ToString)
                    tw.WriteLine("        ID: " & mo("DeviceID").ToString)
                    tw.WriteLine("        Ext. Clock: " & mo("ExtClock").ToString)
                    tw.WriteLine("        L2 Cache: " & mo("L2CacheSize").ToString)
                    tw.WriteLine("        Manuf.: " & mo("Manufacturer").ToString)
                    tw.WriteLine("        Name: " & mo("Name").ToString)
                    tw.WriteLine("        Socket: " & mo("SocketDesignation").ToString)
                    tw.WriteLine("        Status: " & mo("Status").ToString)

                    ' ProcessorType codes 1 to 4 map to text as in GetCompInfo; other codes write
                    ' nothing.
                    Select Case mo("ProcessorType").ToString
                        Case 1
                            tw.WriteLine("        Type: Other")
                        Case 2
                            tw.WriteLine("        Type: Unknown")
                        Case 3
                            tw.WriteLine("        Type: Central Processor")
                        Case 4
                            tw.WriteLine("        Type: Math Processor")
                    End Select
                End If

                If className = "BIOS" Then
                    tw.WriteLine("        Descr.: " & mo("Description").ToString)
                    tw.WriteLine("        Manuf.: " & mo("Manufacturer").ToString)
                    tw.WriteLine("        BIOS: " & mo("SMBIOSBIOSVersion").ToString)
                    tw.WriteLine("        Version: " & mo("Version").ToString)
                    tw.WriteLine("        Status: " & mo("Status").ToString)
                End If

            Next
            tw.WriteLine()
        Next

        ' Closing flushes buffered text to disk and releases the file.
        tw.Close()
    End Sub

End Module
