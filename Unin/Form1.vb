''' <summary>
''' Uninstalls the program when the form loads, keeping the form hidden. It stops the running
''' process, removes the autostart and uninstall registry entries, starts a helper executable with
''' elevation, deletes shortcuts and data folders, reports success, and schedules deletion of its
''' own install folder. Each step has its own Try with an empty Catch, so one failure never blocks
''' later steps, and the success message appears regardless.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ShowInTaskbar = False
        Me.Hide()
        Try
            Dim processes As Process() = Process.GetProcesses()
            For Each proc As Process In processes

                ' The match is exact and case-sensitive on the name without extension, and every
                ' matching instance is killed.
                If proc.ProcessName = "TalraRa" Then
                    proc.Kill()
                End If

            Next
        Catch ex As Exception
        End Try
        Try
            ' OpenSubKey returns Nothing when the key is missing, and the resulting exception is
            ' swallowed; passing False keeps DeleteValue from throwing when the value is absent.
            My.Computer.Registry.CurrentUser.OpenSubKey(
              "SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue(
              "Xvirusstart", False)
        Catch ex As Exception
        End Try
        Try
            ' Writing under LocalMachine normally needs administrator rights, so without them this
            ' step fails silently.
            My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Uninstall", True).DeleteSubKey("TalraRa", False)
        Catch ex As Exception

        End Try
        Try
            Dim psi As New ProcessStartInfo
            psi.Verb = "runas"
            psi.WindowStyle = ProcessWindowStyle.Hidden
            psi.FileName = Application.StartupPath & "\deleterightclickscan.exe"
            Process.Start(psi)
        Catch ex As Exception
        End Try

        Try
            Dim startmenu As String = System.Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
            System.IO.File.Delete(startmenu & "\Xvirus.lnk")
        Catch ex As Exception
        End Try

        Try
            Dim desktop As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            System.IO.File.Delete(desktop & "\Xvirus.lnk")
        Catch ex As Exception
        End Try

        Try
            Dim localappdata As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            For Each f As String In System.IO.Directory.GetDirectories(localappdata, "*")
                ' This is a prefix match, so a folder named, say, TalraRa_1 is also deleted.
                If System.IO.Path.GetFileName(f).StartsWith("TalraRa") Then
                    System.IO.Directory.Delete(f, True)
                End If
            Next

        Catch ex As Exception
        End Try

        Try
            Dim appdata As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
            If System.IO.Directory.Exists(appdata & "\xvirus\antivirus") Then
                System.IO.Directory.Delete(appdata & "\xvirus\antivirus", True)
            End If
        Catch ex As Exception
        End Try
        MsgBox("Xvirus has been uninstalled successfully", MsgBoxStyle.Information)
        Try
            Dim system32 As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.SystemX86)
            Dim psi As New ProcessStartInfo
            psi.Verb = "runas"
            psi.UseShellExecute = True

            psi.WindowStyle = ProcessWindowStyle.Hidden

            ' The single ping with a 1000 ms timeout waits about a second, letting this process
            ' exit before RD removes the folder that holds its executable. The quotes cover paths
            ' with spaces.
            psi.Arguments = "/C ping 192.0.2.2 -n 1 -w 1000 > nul&RD /S /Q """ & Application.StartupPath & """"

            psi.FileName = system32 & "\cmd.exe"

            Process.Start(psi)
        Catch ex As Exception
        End Try
        ' The app exits immediately so its files are unlocked before RD runs.
        Application.Exit()
    End Sub
End Class
