' A stand-in for WMI (System.Management) on a machine without Windows: reads the instances of
' each Win32 class from this machine (/proc, /sys, /etc, DriveInfo-like sources, NetworkInterface).
' A class whose kind of device the machine does not have gives an empty list.
Imports System.IO
Imports System.Net.NetworkInformation

Namespace System.Management

    Friend Module Win32

        Function Instances(className As String) As List(Of ManagementObject)
            ' The win32_ prefix is dropped and case is ignored before matching, so "Bios" finds
            ' the BIOS in this stub, although WMI has no class of that name.
            Select Case className.ToLowerInvariant.Replace("win32_", "")
                Case "operatingsystem" : Return OperatingSystem()
                Case "processor" : Return Processors()
                Case "bios" : Return Bios()
                Case "keyboard" : Return InputDevices("kbd")
                Case "pointingdevice" : Return InputDevices("mouse")
                Case "cdromdrive" : Return Disks("sr*")
                Case "floppydrive" : Return Disks("fd*")
                Case "diskdrive" : Return Disks("*")
                Case "tapedrive" : Return Named(Entries("/sys/class/scsi_tape", "st*").Where(Function(d) Char.IsDigit(d.Last)))
                Case "1394controller" : Return Pci("0c00")
                Case "floppycontroller" : Return Pci("0102")
                Case "idecontroller" : Return Pci("0101", "0106")
                Case "pcmciacontroller" : Return Pci("0605", "0607")
                Case "scsicontroller" : Return Pci("0100", "0104", "0107", "0108", "0180")
                Case "usbcontroller" : Return Pci("0c03")
                Case "videocontroller" : Return Pci("0300", "0301", "0302", "0380")
                Case "sounddevice" : Return SoundCards()
                Case "infrareddevice" : Return Named(Entries("/sys/class/rc", "rc*"))
                Case "parallelport" : Return Named(Entries("/sys/class/ppdev", "parport*"))
                Case "serialport" : Return Named(Entries("/sys/class/tty", "tty*").Where(Function(d) Path.GetFileName(d) Like "ttyS#*" AndAlso Read(d & "/type") <> "0" OrElse Path.GetFileName(d) Like "tty[UA][SC][BM]*"))
                Case "usbhub" : Return UsbHubs()
                Case "networkadapter" : Return NetworkAdapters()
                Case "battery", "portablebattery" : Return PowerSupplies("Battery")
                Case "uninterruptiblepowersupply" : Return PowerSupplies("UPS")
                Case "currentprobe" : Return Probes("curr")
                Case "voltageprobe" : Return Probes("in")
                Case "printer" : Return Printers()
                Case "potsmodem" : Return Named(Entries("/dev", "modem"))
                Case "smbiosmemory" : Return {Dev("System Memory", "0", "BlockSize", 1024UL, "NumberOfBlocks", MemInfo("MemTotal"))}.ToList
                Case "desktopmonitor" : Return Monitors()
                Case "displayconfiguration", "displaycontrollerconfiguration", "videoconfiguration" : Return FrameBuffers()
                ' An unknown class name gives an empty list in this stub, unlike WMI, which throws
                ' a ManagementException (Invalid class) when such a query is run.
                Case Else : Return New List(Of ManagementObject) ' associations such as AssociatedBattery or POTSModemToSerialPort: none are known here
            End Select
        End Function

        ' Text of a /proc or /sys file, trimmed, or Nothing when it is not there.
        Private Function Read(file As String) As String
            Try
                Return IO.File.ReadAllText(file).Trim
            Catch
                Return Nothing
            End Try
        End Function

        Private Function Entries(dir As String, pattern As String) As IEnumerable(Of String)
            If Not Directory.Exists(dir) Then Return New String() {}
            Return Directory.GetFileSystemEntries(dir, pattern).OrderBy(Function(d) d)
        End Function

        ' An object from name/value pairs.
        Private Function Obj(ParamArray pairs() As Object) As ManagementObject
            Dim mo As New ManagementObject
            For i = 0 To pairs.Length - 1 Step 2
                mo.Properties(pairs(i)) = New PropertyData(pairs(i + 1))
            Next
            Return mo
        End Function

        ' A device: its name is its Caption, Description and Name.
        Private Function Dev(name As String, id As String, ParamArray more() As Object) As ManagementObject
            Return Obj(New Object() {"Caption", name, "Description", name, "Name", name, "DeviceID", id}.Concat(more).ToArray)
        End Function

        Private Function Named(paths As IEnumerable(Of String)) As List(Of ManagementObject)
            Return paths.Select(Function(p) Dev(Path.GetFileName(p), p)).ToList
        End Function

        ' A /proc/meminfo value in KB.
        Private Function MemInfo(key As String) As ULong
            Dim line = File.ReadLines("/proc/meminfo").FirstOrDefault(Function(l) l.StartsWith(key & ":"))
            Return If(line Is Nothing, 0UL, CULng(line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)(1)))
        End Function

        Private Function OperatingSystem() As List(Of ManagementObject)
            Dim osName = File.ReadLines("/etc/os-release").FirstOrDefault(Function(l) l.StartsWith("PRETTY_NAME="))
            osName = If(osName Is Nothing, "Linux", osName.Substring(12).Trim(""""c))
            Return {Obj("Caption", osName, "Name", osName, "Version", Read("/proc/sys/kernel/osrelease"), "CSName", Environment.MachineName,
                        "FreePhysicalMemory", MemInfo("MemAvailable"), "TotalVisibleMemorySize", MemInfo("MemTotal"))}.ToList
        End Function

        ' One instance per physical package in /proc/cpuinfo.
        Private Function Processors() As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            Dim cpus = File.ReadAllText("/proc/cpuinfo").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries).
                Select(Function(b) b.Split(vbLf).Where(Function(l) l.Contains(":")).ToDictionary(Function(l) l.Split(":")(0).Trim, Function(l) l.Substring(l.IndexOf(":") + 1).Trim)).
                Where(Function(c) c.ContainsKey("processor"))
            For Each pkg In cpus.GroupBy(Function(c) If(c.ContainsKey("physical id"), c("physical id"), "0"))
                Dim c = pkg.First, v As String = Nothing
                Dim f = Function(k As String) If(c.TryGetValue(k, v), v, Nothing)
                Dim arch = If(Environment.Is64BitOperatingSystem, If(f("vendor_id") = "GenuineIntel", "Intel64", "AMD64"), "x86")
                Dim caption = arch & " Family " & f("cpu family") & " Model " & f("model") & " Stepping " & f("stepping")
                Dim l2 = Entries("/sys/devices/system/cpu/cpu" & c("processor") & "/cache", "index*").FirstOrDefault(Function(d) Read(d & "/level") = "2")
                list.Add(Obj("Caption", caption, "Description", caption, "DeviceID", "CPU" & list.Count, "Name", f("model name"),
                             "Manufacturer", f("vendor_id"), "CurrentClockSpeed", If(f("cpu MHz") Is Nothing, Nothing, CUInt(Math.Round(Val(f("cpu MHz"))))),
                             "ExtClock", Nothing, "L2CacheSize", If(l2 Is Nothing, Nothing, CUInt(Val(Read(l2 & "/size")))),
                             "SocketDesignation", Nothing, "Status", "OK", "ProcessorType", 3US))
            Next
            Return list
        End Function

        Private Function Bios() As List(Of ManagementObject)
            Dim id = "/sys/class/dmi/id/"
            If Read(id & "bios_vendor") Is Nothing Then Return New List(Of ManagementObject)
            Return {Obj("Caption", Read(id & "bios_version"), "Description", Read(id & "bios_version"), "Manufacturer", Read(id & "bios_vendor"),
                        "SMBIOSBIOSVersion", Read(id & "bios_version"), "Version", Read(id & "bios_vendor") & " - " & Read(id & "bios_date"),
                        "ReleaseDate", Read(id & "bios_date"), "Status", "OK")}.ToList
        End Function

        ' Input devices whose handlers include the given one (kbd for keyboards, mouse for pointers).
        Private Function InputDevices(handler As String) As List(Of ManagementObject)
            If Not File.Exists("/proc/bus/input/devices") Then Return New List(Of ManagementObject)
            Return File.ReadAllText("/proc/bus/input/devices").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries).
                Where(Function(b) b.Split(vbLf).Any(Function(l) l.StartsWith("H: Handlers=") AndAlso l.Substring(12).Split(" "c).Contains(handler))).
                Select(Function(b) Dev(b.Split(vbLf).First(Function(l) l.StartsWith("N: Name=")).Substring(8).Trim(""""c),
                                       b.Split(vbLf).FirstOrDefault(Function(l) l.StartsWith("S: Sysfs="))?.Substring(9))).ToList
        End Function

        ' Block devices backed by hardware (loop and zram devices have no device folder).
        Private Function Disks(pattern As String) As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            For Each d In Entries("/sys/block", pattern).Where(Function(b) Directory.Exists(b & "/device"))
                Dim n = Path.GetFileName(d)
                If pattern = "*" AndAlso (n.StartsWith("sr") OrElse n.StartsWith("fd")) Then Continue For
                Dim model = (Read(d & "/device/vendor") & " " & Read(d & "/device/model")).Trim
                If Read(d & "/device/model") Is Nothing Then model = Read(d & "/device/uevent").Split(vbLf).FirstOrDefault(Function(l) l.StartsWith("DRIVER="))?.Substring(7) & " " & n
                list.Add(Dev(model, "/dev/" & n, "Size", CULng(Val(Read(d & "/size"))) * 512UL, "MediaType", If(Read(d & "/removable") = "1", "Removable Media", "Fixed hard disk media")))
            Next
            Return list
        End Function

        ' PCI devices of the given class codes, named from pci.ids when it is installed.
        Private Function Pci(ParamArray classes() As String) As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            For Each d In Entries("/sys/bus/pci/devices", "*")
                If Not classes.Contains(Read(d & "/class").Substring(2, 4)) Then Continue For
                Dim ven = Read(d & "/vendor").Substring(2).ToUpper, devId = Read(d & "/device").Substring(2).ToUpper
                list.Add(Dev(PciName(ven.ToLower, devId.ToLower), "PCI\VEN_" & ven & "&DEV_" & devId & "\" & Path.GetFileName(d)))
            Next
            Return list
        End Function

        Private Function PciName(ven As String, dev As String) As String
            For Each ids In {"/usr/share/misc/pci.ids", "/usr/share/hwdata/pci.ids"}.Where(AddressOf File.Exists)
                Dim vendor As String = Nothing
                For Each l In File.ReadLines(ids)
                    If vendor Is Nothing Then
                        If l.StartsWith(ven & "  ") Then vendor = l.Substring(6)
                    ElseIf l.StartsWith(vbTab & dev & "  ") Then
                        Return vendor & " " & l.Substring(7)
                    ElseIf l <> "" AndAlso Uri.IsHexDigit(l(0)) Then
                        Exit For
                    End If
                Next
                If vendor IsNot Nothing Then Return vendor & " device " & dev
            Next
            Return "PCI device " & ven & ":" & dev
        End Function

        ' ALSA's card list: " 0 [PCH            ]: HDA-Intel - HDA Intel PCH".
        Private Function SoundCards() As List(Of ManagementObject)
            If Not File.Exists("/proc/asound/cards") Then Return New List(Of ManagementObject)
            Return File.ReadLines("/proc/asound/cards").Where(Function(l) l Like "*#*[[]*]:*").
                Select(Function(l) Dev(l.Substring(l.IndexOf(" - ") + 3).Trim, "card" & l.Trim.Split(" "c)(0))).ToList
        End Function

        Private Function UsbHubs() As List(Of ManagementObject)
            Return Entries("/sys/bus/usb/devices", "*").Where(Function(d) Read(d & "/bDeviceClass") = "09").
                Select(Function(d) Dev(If(Read(d & "/product"), "USB Hub"), "USB\VID_" & Read(d & "/idVendor") & "&PID_" & Read(d & "/idProduct") & "\" & Path.GetFileName(d))).ToList
        End Function

        Private Function NetworkAdapters() As List(Of ManagementObject)
            ' AdapterType is the .NET NetworkInterfaceType name, such as Ethernet, in this stub,
            ' unlike WMI, which gives texts such as "Ethernet 802.3".
            Return NetworkInterface.GetAllNetworkInterfaces.Select(Function(n, i) Obj("Caption", "[" & i.ToString("00000000") & "] " & n.Description,
                "Description", n.Description, "Name", n.Name, "NetConnectionID", n.Name, "DeviceID", i.ToString, "AdapterType", n.NetworkInterfaceType.ToString,
                "MACAddress", String.Join(":", n.GetPhysicalAddress.GetAddressBytes.Select(Function(b) b.ToString("X2"))))).ToList
        End Function

        Private Function PowerSupplies(kind As String) As List(Of ManagementObject)
            ' EstimatedChargeRemaining is the capacity file's text, a string, where WMI gives a
            ' number; Status is the kernel's charging state, such as Discharging, rather than a
            ' WMI status such as "OK".
            Return Entries("/sys/class/power_supply", "*").Where(Function(d) Read(d & "/type") = kind).
                Select(Function(d) Obj("Caption", If(kind = "UPS", "Uninterruptible Power Supply", "Internal Battery"), "Description", Read(d & "/model_name"),
                    "Name", If(Read(d & "/model_name"), Path.GetFileName(d)), "DeviceID", Path.GetFileName(d), "Manufacturer", Read(d & "/manufacturer"),
                    "EstimatedChargeRemaining", Read(d & "/capacity"), "Status", Read(d & "/status"))).ToList
        End Function

        ' hwmon sensors: currN_input in mA, inN_input in mV.
        Private Function Probes(prefix As String) As List(Of ManagementObject)
            Dim list As New List(Of ManagementObject)
            For Each h In Entries("/sys/class/hwmon", "hwmon*")
                For Each s In Entries(h, prefix & "*_input").Where(Function(f) Char.IsDigit(Path.GetFileName(f)(prefix.Length)))
                    Dim n = Path.GetFileName(s).Replace("_input", "")
                    Dim label = If(Read(h & "/" & n & "_label"), Read(h & "/name") & " " & n)
                    list.Add(Dev(label, Path.GetFileName(h) & "/" & n, "CurrentReading", CInt(Val(Read(s)))))
                Next
            Next
            Return list
        End Function

        ' Printers CUPS lists in /etc/printcap: "name|description:...".
        Private Function Printers() As List(Of ManagementObject)
            If Not File.Exists("/etc/printcap") Then Return New List(Of ManagementObject)
            Return File.ReadLines("/etc/printcap").Where(Function(l) l <> "" AndAlso Not l.StartsWith("#")).
                Select(Function(l) l.Split("|"c, ":"c)(0)).Select(Function(n) Dev(n, n)).ToList
        End Function

        ' Connected DRM connectors, with the first mode they offer ("1920x1080").
        Private Function Monitors() As List(Of ManagementObject)
            Return Entries("/sys/class/drm", "card*-*").Where(Function(d) Read(d & "/status") = "connected").
                Select(Function(d)
                           Dim m = If(Read(d & "/modes"), "x").Split(vbLf)(0).Split("x"c)
                           Return Dev(Path.GetFileName(d), Path.GetFileName(d), "ScreenWidth", Val(m(0)), "ScreenHeight", Val(m(1)))
                       End Function).ToList
        End Function

        ' Framebuffers: their driver name, size ("1920,1080") and colour depth.
        Private Function FrameBuffers() As List(Of ManagementObject)
            Return Entries("/sys/class/graphics", "fb*").
                Select(Function(d)
                           Dim s = If(Read(d & "/virtual_size"), "0,0").Split(","c), bits = Val(Read(d & "/bits_per_pixel"))
                           Return Dev(Read(d & "/name"), Path.GetFileName(d), "PelsWidth", Val(s(0)), "PelsHeight", Val(s(1)), "BitsPerPel", bits,
                                      "HorizontalResolution", Val(s(0)), "VerticalResolution", Val(s(1)), "BitsPerPixel", bits)
                       End Function).ToList
        End Function

    End Module

End Namespace
