' A stand-in for Windows' reg.exe on a machine without Windows. It works on Mono's registry
' (Microsoft.Win32.Registry) and knows two commands:
'   reg export KEY FILE [/y]   writes KEY, its values and its subkeys to FILE as a .reg file
'   reg import FILE            writes the keys and values of a .reg file into the registry
' KEY starts with HKEY_LOCAL_MACHINE (HKLM), HKEY_CURRENT_USER (HKCU), HKEY_CLASSES_ROOT (HKCR),
' HKEY_USERS (HKU) or HKEY_CURRENT_CONFIG (HKCC). Values are strings ("name"="text"), dwords
' (dword:0000002a) and the other kinds as hex(n): bytes, as in Windows' .reg format.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

Module Reg

    Function Main(args() As String) As Integer
        Try
            Select Case args(0).ToLowerInvariant
                Case "export"
                    Dim key = Open(args(1), False)
                    If key Is Nothing Then Throw New IOException("The system was unable to find the specified registry key or value.")
                    Dim text As New StringBuilder("Windows Registry Editor Version 5.00" & vbCrLf)
                    Export(key, LongName(args(1)), text)
                    File.WriteAllText(args(2), text.ToString & vbCrLf, Encoding.Unicode)
                Case "import"
                    Import(args(1))
                Case Else
                    Throw New ArgumentException("Invalid syntax.")
            End Select
            Console.WriteLine("The operation completed successfully.")
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("ERROR: " & ex.Message)
            Return 1
        End Try
    End Function

    Private ReadOnly Hives As New Dictionary(Of String, RegistryKey)(StringComparer.OrdinalIgnoreCase) From {
        {"HKEY_LOCAL_MACHINE", Registry.LocalMachine}, {"HKLM", Registry.LocalMachine},
        {"HKEY_CURRENT_USER", Registry.CurrentUser}, {"HKCU", Registry.CurrentUser},
        {"HKEY_CLASSES_ROOT", Registry.ClassesRoot}, {"HKCR", Registry.ClassesRoot},
        {"HKEY_USERS", Registry.Users}, {"HKU", Registry.Users},
        {"HKEY_CURRENT_CONFIG", Registry.CurrentConfig}, {"HKCC", Registry.CurrentConfig}}

    ' The key at "HIVE\sub\key"; with create, made when missing.
    Private Function Open(path As String, create As Boolean) As RegistryKey
        Dim parts = path.Trim("\"c).Split({"\"c}, 2)
        If Not Hives.ContainsKey(parts(0)) Then Throw New ArgumentException("Invalid key name.")
        If parts.Length = 1 Then Return Hives(parts(0))
        Return If(create, Hives(parts(0)).CreateSubKey(parts(1)), Hives(parts(0)).OpenSubKey(parts(1)))
    End Function

    ' The path with its hive written out in full, as .reg files name keys.
    Private Function LongName(path As String) As String
        Dim parts = path.Trim("\"c).Split({"\"c}, 2)
        Return Hives(parts(0)).Name & If(parts.Length = 2, "\" & parts(1), "")
    End Function

    Private Function Quote(s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Sub Export(key As RegistryKey, path As String, text As StringBuilder)
        text.Append(vbCrLf & "[" & path & "]" & vbCrLf)
        For Each name In key.GetValueNames
            Dim value = key.GetValue(name, Nothing, RegistryValueOptions.DoNotExpandEnvironmentNames)
            text.Append(If(name = "", "@", Quote(name)) & "=")
            Select Case key.GetValueKind(name)
                Case RegistryValueKind.String : text.Append(Quote(value))
                Case RegistryValueKind.DWord : text.Append("dword:" & CInt(value).ToString("x8"))
                Case RegistryValueKind.Binary : text.Append("hex:" & Hex(value))
                Case RegistryValueKind.ExpandString : text.Append("hex(2):" & Hex(Encoding.Unicode.GetBytes(value & vbNullChar)))
                Case RegistryValueKind.MultiString : text.Append("hex(7):" & Hex(Encoding.Unicode.GetBytes(String.Join(vbNullChar, CType(value, String())) & vbNullChar & vbNullChar)))
                Case RegistryValueKind.QWord : text.Append("hex(b):" & Hex(BitConverter.GetBytes(CLng(value))))
            End Select
            text.Append(vbCrLf)
        Next
        For Each subName In key.GetSubKeyNames
            Export(key.OpenSubKey(subName), path & "\" & subName, text)
        Next
    End Sub

    Private Function Hex(bytes As Byte()) As String
        Return String.Join(",", bytes.Select(Function(b) b.ToString("x2")))
    End Function

    Private Sub Import(file As String)
        Dim key As RegistryKey = Nothing
        ' Long hex values may go on over lines ending in "\".
        For Each line In IO.File.ReadAllText(file).Replace("\" & vbCrLf, "").Replace("\" & vbLf, "").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim m = Regex.Match(line, "^\[(.+)\]$")
            If m.Success Then
                key?.Flush()
                key = Open(m.Groups(1).Value, True)
                Continue For
            End If
            m = Regex.Match(line, "^(@|""((?:[^""\\]|\\.)*)"")=(.*)$")
            If Not m.Success OrElse key Is Nothing Then Continue For
            Dim name = Regex.Replace(m.Groups(2).Value, "\\(.)", "$1"), data = m.Groups(3).Value.Trim
            Dim s = Regex.Match(data, "^""((?:[^""\\]|\\.)*)""$"), d = Regex.Match(data, "^dword:([0-9a-fA-F]{8})$"), h = Regex.Match(data, "^hex(?:\((\w+)\))?:(.*)$")
            If s.Success Then
                key.SetValue(name, Regex.Replace(s.Groups(1).Value, "\\(.)", "$1"), RegistryValueKind.String)
            ElseIf d.Success Then
                key.SetValue(name, Convert.ToInt32(d.Groups(1).Value, 16), RegistryValueKind.DWord)
            ElseIf h.Success Then
                Dim bytes = h.Groups(2).Value.Split({","c, " "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(b) Convert.ToByte(b, 16)).ToArray
                Dim u = Encoding.Unicode.GetString(bytes)
                Select Case h.Groups(1).Value.ToLowerInvariant
                    Case "" : key.SetValue(name, bytes, RegistryValueKind.Binary)
                    Case "2" : key.SetValue(name, u.TrimEnd(ChrW(0)), RegistryValueKind.ExpandString)
                    Case "7" : key.SetValue(name, u.TrimEnd(ChrW(0)).Split(ChrW(0)), RegistryValueKind.MultiString)
                    Case "b" : key.SetValue(name, BitConverter.ToInt64(bytes, 0), RegistryValueKind.QWord)
                End Select
            End If
        Next
        ' Mono's registry writes values to its files later; Flush writes them before this program ends.
        key?.Flush()
    End Sub

End Module
