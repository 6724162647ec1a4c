' Runs the background file guard for the form. The FileSystemWatcher1 handlers put each new,
' changed or renamed path into rtpfs. rtpthread drains that queue every two seconds: it filters
' each file by whitelisted folder, extension and size, then checks its MD5 against whitelist and
' md5s, its signer subject against malvendor, and its contents against bytelist patterns. Hits
' reach the UI thread through Invoke, which calls delab1/delab (clean, quarantine or remove),
' hitslog and the alert forms. While rtpalert is True the scan loop waits. The rest of the file
' handles FileSystemWatcher2 driver alerts, the update tab's look and the update button.
Imports System.Runtime.InteropServices
Imports System.Threading


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Never returns, so it must run on its own thread. It checks the fileguard setting on every
    ''' pass, which means turning the setting off pauses the scan without stopping the thread.
    ''' </summary>
    Private Sub rtpthread()

        While True

            If My.Settings.fileguard = True Then
                If rtpfs.Count > 0 Then

                    ' Once this runs, an error in the loop body, such as a file that is locked or
                    ' vanishes before the stream opens at 137 or 167, moves on to the next
                    ' statement instead of ending the thread.
                    On Error Resume Next


                    For Each item In rtpfs

waitalert:

                        ' While an earlier alert holds rtpalert True, this item waits in
                        ' two-second steps. This file only ever sets rtpalert to True, so the wait
                        ' lasts until it is set False.
                        If rtpalert = True Then
                            Thread.Sleep(2000)
                            GoTo waitalert
                        End If

                        ' The path is recorded before any Continue For, so every path visited here
                        ' leaves rtpfs at 342, whether it was scanned or skipped.
                        rtpremove.Add(item)
                        ' detectadd reads rtpfile rather than taking the path as an argument, so
                        ' this must be set before any detection for this item.
                        rtpfile = item


                        Dim bytecheck As Boolean
                        bytecheck = False

                        Dim inwhitefolder As Integer = 0

                        Dim ext1 As String = System.IO.Path.GetExtension(item).ToLower

                        ' A path deleted before its turn is passed over but still dropped from the
                        ' queue.
                        If System.IO.File.Exists(item) Then
                            ' An exact whitelist entry skips the file. The loop below also treats
                            ' each entry as a folder prefix.
                            If localwhitelist.Contains(item) Then
                                Continue For
                            End If

                            For Each key In localwhitelist
                                If key <> "" Then
                                    ' A 3-character key such as "C:\" already ends in a separator.
                                    ' Any other key gets one added, so the key "D:\app" matches
                                    ' "D:\app\x.exe" but not "D:\apps\x.exe".
                                    If key.Length <> 3 Then key = key & IO.Path.DirectorySeparatorChar
                                    If item.StartsWith(key) Then inwhitefolder = 1
                                End If
                            Next

                            If inwhitefolder = 1 Then Continue For

                            ' .infected is the suffix delab gives quarantine copies, so
                            ' quarantining a file does not trigger a rescan of its own copy.
                            If ext1 = ".infected" Or ext1 = ".wid" Or ext1 = ".ci" Or ext1 = ".dir" Or ext1 = ".log" Or ext1 = ".txt" Or ext1 = ".db" Then
                                Continue For
                            End If

                            ' A .tmp file is flagged at once. The flag reaches the alert at 233
                            ' unless the signer branch at 229 resets it, or a hash match jumps to
                            ' nextitem first.
                            If ext1 = ".tmp" Then sigdetect1 = 1

                            Dim fl As New IO.FileInfo(item)

                            Dim sz As Long = fl.Length

                            ' The limits are binary megabytes, for example 5MB = 5 × 1024 × 1024 =
                            ' 5242880 bytes. An fgsize value outside the five listed ones leaves
                            ' bytecheck False, so the file gets only the extension filter and the
                            ' hash check.
                            If My.Settings.fgsizet = True Then
                                If My.Settings.fgsize = "5MB" Then

                                    If sz < 5242880 Then
                                        bytecheck = True

                                    Else
                                        Continue For

                                    End If

                                ElseIf My.Settings.fgsize = "10MB" Then

                                    If sz < 10485760 Then
                                        bytecheck = True

                                    Else
                                        Continue For

                                    End If

                                ElseIf My.Settings.fgsize = "25MB" Then

                                    If sz < 26214400 Then
                                        bytecheck = True

                                    Else
                                        Continue For

                                    End If

                                ElseIf My.Settings.fgsize = "50MB" Then

                                    If sz < 52428800 Then
                                        bytecheck = True

                                    Else
                                        Continue For

                                    End If

                                ElseIf My.Settings.fgsize = "100MB" Then

                                    If sz < 104857600 Then
                                        bytecheck = True

                                    Else
                                        Continue For

                                    End If

                                End If

                            Else
                                ' Without a chosen limit, 25 MB (26214400 bytes) applies, and
                                ' larger files fall through with bytecheck False rather than being
                                ' skipped.
                                If sz < 26214400 Then
                                    bytecheck = True

                                End If
                            End If


                            If bytecheck = True Then

                                If Not System.IO.File.Exists(item) Then Continue For
                                Dim f As New System.IO.FileInfo(item)
                                Dim flen As Long = f.Length
                                Dim fstream As New System.IO.FileStream(item, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                                Dim binRead As New System.IO.BinaryReader(fstream) 'And we'll need a BinaryReader to perform I/O on it:
                                Dim bytes() As Byte = binRead.ReadBytes(flen) 'To read into a byte array, we'll need a variable to read into. That's what these bytes are for:
                                ' The whole file becomes one dash-separated hex string, for
                                ' example the bytes 4D 5A 90 give "4D-5A-90". The size limits
                                ' above cap how large this string grows.
                                byt = BitConverter.ToString(bytes)

                                binRead.Close() 'Then close our BinaryReader,
                                fstream.Close() 'and close our FileStream!


                                ' When fgexe is on, a file whose bytes do not start with 4D-5A is
                                ' skipped entirely. When it is off, the file still gets the hash
                                ' check, but bytecheck False keeps it out of the signer and
                                ' heuristic steps.
                                If My.Settings.fgexe Then
                                    If Not byt.StartsWith("4D-5A") Then
                                        byt = ""
                                        Continue For
                                    End If
                                Else
                                    If Not byt.StartsWith("4D-5A") Then bytecheck = False


                                End If

                            Else
                                ' These are files at or above the size limit, which were not read
                                ' into byt. With fgexe on, only their extension decides whether
                                ' they are hashed.
                                If My.Settings.fgexe Then
                                    If Not (ext1 = ".exe" Or ext1 = ".dll" Or ext1 = ".scr" Or ext1 = ".com") Then
                                        Continue For

                                    End If
                                End If
                            End If

                            ' The hash is built as 32 uppercase hex digits with no dashes, for
                            ' example a byte 0x0A becomes "0A". whitelist and md5s must hold
                            ' hashes in this exact form.
                            Dim MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
                            Dim FileStream As New System.IO.FileStream(item, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read, 8192)
                            MD5.ComputeHash(FileStream)
                            Dim ByteHash() As Byte = MD5.Hash
                            Dim Str As New System.Text.StringBuilder()
                            For Each Dbyte As Byte In ByteHash
                                Str.Append(String.Format("{0:X2}", Dbyte))
                            Next
                            FileStream.Close()
                            ' The whitelist is checked before md5s, so a hash in both lists is
                            ' treated as clean.
                            If whitelist.Contains(Str.ToString).Equals(True) Then
                                byt = ""
                                GoTo nextitem
                            End If
                            If md5s.Contains(Str.ToString).Equals(True) Then
                                ' The automatic action runs even in game mode, and only the log
                                ' entry and alert are left out there. delab1 runs on the UI thread
                                ' through Invoke, so the file is acted on before beep shows the
                                ' result.
                                If My.Settings.fgaction = "Clean" Or My.Settings.fgaction = "Quarantine" Or My.Settings.fgaction = "Remove" Then
                                    Invoke(New Action(Of String)(AddressOf delab1), item)

                                    If Not My.Settings.gamemode Then

                                        rtpalert = True
                                        Invoke(New Action(Of String)(AddressOf hitslog), item)
                                        Invoke(New MethodInvoker(AddressOf beep))
                                    End If
                                ElseIf My.Settings.fgaction = "Ask the User" Then


                                    If Not My.Settings.gamemode Then
                                        rtpalert = True
                                        Invoke(New Action(Of String)(AddressOf askuserfile), item)
                                        Invoke(New MethodInvoker(AddressOf showalert))
                                    End If
                                End If

                                byt = ""
                                GoTo nextitem
                            End If


                            If bytecheck = True Then
                                If checkfile(item) = True Then
                                    If Not System.IO.File.Exists(item) Then Continue For
                                    ' Runs only when checkfile reports True for the file. The
                                    ' signer's subject name is then compared against malvendor.
                                    Dim oCert As System.Security.Cryptography.X509Certificates.X509Certificate = System.Security.Cryptography.X509Certificates.X509Certificate.CreateFromSignedFile(item)
                                    Dim oCert2 As New System.Security.Cryptography.X509Certificates.X509Certificate2(oCert)
                                    Dim Cert As String = oCert2.SubjectName.Name
                                    If Cert <> "" Then

                                        ' Each malvendor entry has the form "subject part|threat
                                        ' name". The first entry whose subject part appears in the
                                        ' certificate subject sets the detection name, e.g.
                                        ' "CN=X|Y" sets adwaredetection to "Y".
                                        For k = 0 To malvendor.Count - 1

                                            Dim wantArr = malvendor(k).Split({"|"c})


                                            If Cert.Contains(wantArr(0)) Then
                                                sigdetect1 = 1
                                                adwaredetection = wantArr(1)
                                                Exit For
                                            End If
                                        Next

                                    End If

                                    Cert = ""

                                Else
                                    ' When checkfile reports False, this also clears a .tmp flag
                                    ' set at 58.
                                    sigdetect1 = 0
                                End If
                            End If

                            ' A signer or .tmp hit shows the name in adwaredetection through
                            ' detectadd, logs the path and alerts. The heuristic step is then
                            ' skipped for this item.
                            If sigdetect1 = 1 Then
                                sigdetect1 = 0
                                rtpalert = True

                                Invoke(New Action(Of String)(AddressOf detectadd), adwaredetection)
                                Invoke(New Action(Of String)(AddressOf hitslog), item)
                                Invoke(New MethodInvoker(AddressOf beep))

                                byt = ""
                            Else
                                ' byt is empty after 148, 176, 199 or 241 reset it, and then
                                ' nothing here is left to match.
                                If byt = "" Then
                                    GoTo nextitem
                                End If
                                ' A file whose bytes contain this fixed hex sequence is left out
                                ' of the heuristic step.
                                If Not byt.Contains("43-00-6F-00-6D-00-70-00-61-00-6E-00-79-00-4E-00-61-00-6D-00-65-00-00-00-00-00-4D-00-69-00-63-00-72-00-6F-00-73-00-6F-00-66-00-74-00-20-00-43-00-6F-00-72-00-70-00-6F-00-72-00-61-00-74-00-69-00-6F-00-6E") Then
                                    'my byte check
                                    If sigdetect1 = 0 Then

                                        If My.Settings.fgheur Then
                                            If bytecheck = True Then


                                                Dim heur As Integer = 0
                                                Dim heurm As String = "0"

                                                If Not System.IO.File.Exists(item) Then Continue For

                                                ' Each bytelist entry has the form "hex
                                                ' pattern,name". Every pattern found in byt adds one
                                                ' to heur, including patterns whose entry has no
                                                ' name, and only named entries can trigger an alert.
                                                For m = 0 To bytelist.Count - 1
                                                    Dim wantsarr = bytelist(m).Split(",")
                                                    If byt.Contains(wantsarr(0)) Then
                                                        heur = heur + 1
                                                        If wantsarr(1) <> "" Then
                                                            ' Entries whose text contains "adware" (any case)
                                                            ' count for every file. Other named entries alert
                                                            ' only when checkfile reports False. Game mode
                                                            ' silences both kinds, but heur still counts.
                                                            If bytelist(m).ToLower.Contains("adware") Then
                                                                If Not My.Settings.gamemode Then
                                                                    ' At Low, an alert fires at the first named match
                                                                    ' reached once heur is at least 3, e.g. matches on
                                                                    ' entries 2, 5 and 9 alert at entry 9 if it is
                                                                    ' named. Any level other than Low or Medium alerts
                                                                    ' on the first named match.
                                                                    If My.Settings.fghlevel = "Low" Then
                                                                        If heur > 2 Then
                                                                            rtpalert = True
                                                                            Invoke(New Action(Of String)(AddressOf detectadd), wantsarr(1))
                                                                            Invoke(New Action(Of String)(AddressOf hitslog), item)
                                                                            Invoke(New MethodInvoker(AddressOf beep))
                                                                            Exit For
                                                                        End If
                                                                    ElseIf My.Settings.fghlevel = "Medium" Then
                                                                        ' At Medium, heurm keeps the name of the last named
                                                                        ' match, and the decision waits until the loop ends.
                                                                        heurm = wantsarr(1)
                                                                    Else
                                                                        rtpalert = True
                                                                        Invoke(New Action(Of String)(AddressOf detectadd), wantsarr(1))
                                                                        Invoke(New Action(Of String)(AddressOf hitslog), item)
                                                                        Invoke(New MethodInvoker(AddressOf beep))
                                                                        Exit For
                                                                    End If
                                                                End If

                                                            ElseIf checkfile(item) = False Then

                                                                If Not My.Settings.gamemode Then
                                                                    If My.Settings.fghlevel = "Low" Then
                                                                        If heur > 2 Then
                                                                            rtpalert = True
                                                                            adwaredetection = wantsarr(1)
                                                                            Invoke(New Action(Of String)(AddressOf heurdetectadd), item)
                                                                            Invoke(New Action(Of String)(AddressOf hitslog), item)
                                                                            Invoke(New MethodInvoker(AddressOf beep))
                                                                            Exit For
                                                                        End If
                                                                    ElseIf My.Settings.fghlevel = "Medium" Then
                                                                        heurm = wantsarr(1)
                                                                    Else
                                                                        rtpalert = True
                                                                        adwaredetection = wantsarr(1)
                                                                        Invoke(New Action(Of String)(AddressOf heurdetectadd), item)
                                                                        Invoke(New Action(Of String)(AddressOf hitslog), item)
                                                                        Invoke(New MethodInvoker(AddressOf beep))
                                                                        Exit For
                                                                    End If
                                                                End If

                                                            End If
                                                        End If

                                                    End If
                                                Next
                                                ' At Medium, the alert needs at least two matching
                                                ' patterns with one of them named. For example,
                                                ' three matches with names on the second and third
                                                ' report the third name.
                                                If sigdetect1 = 0 Then
                                                    If heurm <> "0" Then
                                                        If My.Settings.fghlevel = "Medium" Then
                                                            If heur > 1 Then
                                                                rtpalert = True
                                                                Invoke(New Action(Of String)(AddressOf detectadd), heurm)
                                                                Invoke(New Action(Of String)(AddressOf hitslog), item)
                                                                Invoke(New MethodInvoker(AddressOf beep))

                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If

                                End If

                                ' Clears the flag so it cannot carry into the next queued path.
                                sigdetect1 = 0

                            End If


nextitem:
                        End If
                    Next

                    ' Finished paths are taken out of rtpfs only after the pass ends, because
                    ' removing them during the For Each over rtpfs would break the enumeration.
                    For Each key In rtpremove
                        If rtpfs.Contains(key) Then
                            rtpfs.Remove(key)
                        End If
                    Next

                    rtpremove.Clear()
                End If
                ' The queue is checked every 2 seconds while the guard is on, and the setting is
                ' polled every 4 seconds while it is off.
                Thread.Sleep(2000)
            Else
                Thread.Sleep(4000)
            End If
        End While
    End Sub
    Private Function getfilenameonly(ByVal fullpath As String) As String
        Return IO.Path.GetFileName(fullpath)

    End Function
    Private Function getfilenameonlywithoutext(ByVal fullpath As String) As String
        Return IO.Path.GetFileNameWithoutExtension(fullpath)

    End Function


    ''' <summary>
    ''' Walks every process's loaded modules and ends each process that has a module path exactly
    ''' equal to pss, using ZwTerminateProcess with exit status 0. The comparison is case-sensitive.
    ''' </summary>
    Private Sub killps(ByVal pss As String)
        Dim module1 As System.Diagnostics.ProcessModule
        ' Reading Modules of some processes throws, and this line lets the loop go on to the next
        ' process instead of stopping.
        On Error Resume Next

        For Each p As Process In System.Diagnostics.Process.GetProcesses()
            For Each module1 In p.Modules
                If module1.FileName <> "" Then
                    If module1.FileName = pss Then
                        ZwTerminateProcess(p.Handle, 0)
                        ' Leaves only the module loop, so later processes that loaded the same
                        ' file are ended too.
                        Exit For
                    End If
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' First ends any process using the file, so the file is less likely to be locked, then carries
    ''' out the action. An action other than the three named ones does nothing after that.
    ''' </summary>
    Public Sub delab(ByVal virus As String, ByVal action As String)

        Try
            killps(virus)
        Catch ex As Exception

        End Try

        If action = "Clean" Then
            ' The quarantine name is the file name followed directly by unpadded day-month-year
            ' and HH-mm-ss, then .infected. For example, "a.exe" becomes "a.exe" +
            ' day-month-year-HH-mm-ss + ".infected" inside the quarantine folder.
            Dim quar As String = Application.StartupPath & "\quarantine\" & getfilenameonly(virus) & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss") & ".infected"

            Try
                If IO.File.Exists(virus) Then
                    IO.File.Copy(virus, quar)
                    ' Each quarantine record is one "original path|quarantine path|Malware" line,
                    ' appended to quarantinedata.txt.
                    Dim virinfo As String = virus & "|" & quar & "|Malware"

                    Dim repor As New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                    repor.WriteLine(virinfo)
                    repor.Close()
                    ' autoquarfile holds the quarantine path of the most recent capture.
                    autoquarfile = quar
                    IO.File.Delete(virus)
                End If
            Catch ex As Exception
                ' If the copy, the record or the delete fails, a plain delete is tried. If that
                ' fails too, deletion is scheduled for the next restart.
                Try
                    If IO.File.Exists(virus) Then
                        IO.File.Delete(virus)
                    End If
                Catch ex2 As Exception
                    If IO.File.Exists(virus) Then
                        ' With MOVEFILE_DELAY_UNTIL_REBOOT and no target, Windows deletes
                        ' the file at the next restart.
                        MoveFileEx(virus, Nothing, MOVEFILE_DELAY_UNTIL_REBOOT)
                        ' Adding the path to rtpdb keeps the watcher handlers from queuing it
                        ' again while it awaits the restart.
                        rtpdb.Add(virus)
                        rebootneed.Show()
                    End If
                End Try
            End Try

        ElseIf action = "Quarantine" Then
            Dim quar As String = Application.StartupPath & "\quarantine\" & getfilenameonly(virus) & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & "-" & TimeOfDay.ToString("HH-mm-ss") & ".infected"

            Try
                If IO.File.Exists(virus) Then
                    ' Here the record and autoquarfile are written before the copy, whereas Clean
                    ' copies first.
                    Dim virinfo As String = virus & "|" & quar & "|Malware"

                    Dim repor As New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\quarantine\quarantinedata.txt", True)
                    repor.WriteLine(virinfo)
                    repor.Close()
                    autoquarfile = quar
                    IO.File.Copy(virus, quar)
                    IO.File.Delete(virus)
                End If
            Catch ex As Exception
                If IO.File.Exists(virus) Then
                    ' The file is moved to its quarantine name at restart instead of being
                    ' deleted; flag 1 (MOVEFILE_REPLACE_EXISTING) lets it replace a copy made above.
                    MoveFileEx(virus, quar, MOVEFILE_DELAY_UNTIL_REBOOT Or 1)
                    rtpdb.Add(virus)
                    rebootneed.Show()
                End If
            End Try

        ElseIf action = "Remove" Then
            Try

                ' Remove deletes without keeping a copy or writing a record.
                If IO.File.Exists(virus) Then
                    IO.File.Delete(virus)
                End If
            Catch ex As Exception
                Try
                    If IO.File.Exists(virus) Then
                        IO.File.Delete(virus)
                    End If
                Catch ex2 As Exception
                    If IO.File.Exists(virus) Then
                        MoveFileEx(virus, Nothing, MOVEFILE_DELAY_UNTIL_REBOOT)
                        rtpdb.Add(virus)
                        rebootneed.Show()
                    End If
                End Try
            End Try
        End If
    End Sub



    ''' <summary>
    ''' The file the guard (or the first-run scan) is checking now; detectadd shows it in heuralert.
    ''' </summary>
    Private rtpfile As String = ""
    ''' <summary>
    ''' Set by delab1 and taken by beep, which shows it in autoalert. A heuralert clears it, so
    ''' beep then only sounds.
    ''' </summary>
    Private autofile As String = ""
    ''' <summary>
    ''' Holds the askalert built by askuserfile until showalert shows it.
    ''' </summary>
    Private askform As askalert

    ''' <summary>
    ''' The file-guard action setting (Clean, Quarantine or Remove) taken at once.
    ''' </summary>
    Private Sub delab1(ByVal virus As String)
        ' autofile is set before acting so that the following beep can name the file in autoalert.
        autofile = virus
        delab(virus, My.Settings.fgaction)
    End Sub

    ''' <summary>
    ''' One line per hit in SP\logs\hitslog(day-month-year).txt, listed with the scan logs.
    ''' </summary>
    Private Sub hitslog(ByVal x As String)
        Try
            IO.Directory.CreateDirectory(Application.StartupPath & "\logs")
            ' A new log file starts each day. Day and month are not zero-padded in the name.
            Dim sw As New IO.StreamWriter(Application.StartupPath & "\logs\hitslog" & Date.Now.Day & "-" & Date.Now.Month & "-" & Date.Now.Year & ".txt", True)
            sw.WriteLine(Date.Now & " " & x)
            sw.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After an automatic action autoalert tells of it and plays the sound itself (CheckBox12 is
    ''' fgsound); after a detection shown in heuralert the sound plays here.
    ''' </summary>
    Private Sub beep()
        If autofile <> "" Then
            Dim al As New autoalert
            al.Label1.Text = autofile
            ' Cleared so that the next beep does not show the same file again.
            autofile = ""
            al.Show()
        ElseIf My.Settings.fgsound Then
            My.Computer.Audio.Play(My.Resources.telvevik_alert, AudioPlayMode.Background)
        End If
    End Sub

    ''' <summary>
    ''' "Ask the User": askalert is made for the file here and shown by showalert.
    ''' </summary>
    Private Sub askuserfile(ByVal x As String)
        askform = New askalert
        askform.Label1.Text = x
    End Sub

    ''' <summary>
    ''' Assumes askuserfile ran first for the current file. rtpthread invokes the two in that order.
    ''' </summary>
    Private Sub showalert()
        askform.Show()
    End Sub

    ''' <summary>
    ''' A named detection (signer, adware or heuristic entry) of the current file.
    ''' </summary>
    Private Sub detectadd(ByVal x As String)
        adwaredetection = x
        ' The file shown is whatever rtpfile holds when this runs on the UI thread, which
        ' rtpthread sets at 30.
        heurdetectadd(rtpfile)
    End Sub

    ''' <summary>
    ''' Shows heuralert for file x with the threat name in adwaredetection.
    ''' </summary>
    Private Sub heurdetectadd(ByVal x As String)
        ' Clearing autofile makes the beep that follows only play the sound.
        autofile = ""
        Dim al As New heuralert
        al.Label1.Text = x
        al.TextBox2.Text = adwaredetection
        al.Show()
    End Sub


    Private Sub FileSystemWatcher1_Changed(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed
        ' rtpdb keeps every path ever queued, so each path enters rtpfs at most once, and the
        ' repeated Changed events from one write collapse into a single scan.
        If rtpdb.Contains(e.FullPath).Equals(False) Then
            rtpfs.Add(e.FullPath)
            rtpdb.Add(e.FullPath)
        End If


    End Sub

    Private Sub FileSystemWatcher1_Created(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        If rtpdb.Contains(e.FullPath).Equals(False) Then
            rtpfs.Add(e.FullPath)
            rtpdb.Add(e.FullPath)
        End If
    End Sub

    ''' <summary>
    ''' A rename queues the new path, e.FullPath, not the old one.
    ''' </summary>
    Private Sub FileSystemWatcher1_Renamed(ByVal sender As System.Object, ByVal e As System.IO.RenamedEventArgs) Handles FileSystemWatcher1.Renamed
        If rtpdb.Contains(e.FullPath).Equals(False) Then
            rtpfs.Add(e.FullPath)
            rtpdb.Add(e.FullPath)

        End If
    End Sub

    Private Sub fsw_error() Handles FileSystemWatcher1.Error
        On Error Resume Next
        ' Only enlarges the watcher's buffer after an error. Nothing is re-queued for events
        ' dropped before this runs.
        FileSystemWatcher1.InternalBufferSize = 16000
    End Sub


    ''' <summary>
    ''' Watches for new .exe, .sys and .dll files when bgdrivers is on. Files for which checkfile
    ''' reports False are always added to behdb, and outside game mode they are also shown in a
    ''' driveralert.
    ''' </summary>
    Private Sub FileSystemWatcher2_Created(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher2.Created
        Dim tt As New bevent
        tt.e1 = e

        If Not My.Settings.bgdrivers = True Then Exit Sub

        Dim ext1 As String = IO.Path.GetExtension(tt.e1.FullPath).ToLower
        If ext1 = ".exe" Or ext1 = ".sys" Or ext1 = ".dll" Then

            If checkfile(tt.e1.FullPath) = False Then

                If My.Settings.gamemode Then
                    behdb.Add(tt.e1.FullPath)
                Else
                    Dim drivewarning As New driveralert

                    ' The alert's label, display and timer are set through Invoke so they run on
                    ' the form's UI thread. The event arrives on a watcher thread.
                    Invoke(Sub() drivewarning.Label1.Text = tt.e1.FullPath)
                    Invoke(Sub() drivewarning.Show())

                    behdb.Add(tt.e1.FullPath)
                    Invoke(Sub() drivewarning.Timer1.Start())
                End If

            End If
        End If

    End Sub

    Private Sub Updatetab_click() Handles Panel12.Click, Label6.Click, PictureBox4.Click, Panel13.Click
        Panel9.BackColor = Color.Transparent
        Panel11.BackColor = Color.Transparent
        ' Panel13 takes the colour of the current status text: orange for partial1, green for
        ' secure, red for unsecure. It stays unchanged if Label10 matches none of them.
        If Label10.Text = partial1 Then

            Panel13.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel13.BackColor = Color.FromArgb(28, 147, 64)
        End If
        If Label10.Text = unsecure Then
            Panel13.BackColor = Color.FromArgb(226, 63, 63)
        End If
        Panel15.BackColor = Color.Transparent
        Panel17.BackColor = Color.Transparent
        Panel7.BackColor = Color.Transparent
        ' The other tab panels are cleared before the update tab is brought to the front, so only
        ' this tab looks selected.
        updatetab.BringToFront()
    End Sub


    ''' <summary>
    ''' Panel12 and the controls over it (Label6, PictureBox4, Panel13) all darken Panel12 from grey
    ''' 45 to 25 on hover and restore it on leave, so the whole button reacts as one.
    ''' </summary>
    Private Sub Panel12_MouseEnter() Handles Panel12.MouseEnter
        Panel12.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel12_MouseLeave() Handles Panel12.MouseLeave
        Panel12.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    Private Sub Label6_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.MouseEnter
        Panel12.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.MouseLeave
        Panel12.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub PictureBox4_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox4.MouseEnter
        Panel12.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub PictureBox4_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox4.MouseLeave
        Panel12.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    Private Sub Panel13_MouseEnter() Handles Panel13.MouseEnter
        Panel12.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel13_MouseLeave() Handles Panel13.MouseLeave
        Panel12.BackColor = Color.FromArgb(45, 45, 45)

    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' No update check starts while a scan runs.
        If isscanning Then
            MsgBox(Inprogress, vbInformation, Me.Text)
            Exit Sub
        End If

        updatework = New Thread(AddressOf checkupdate)
        updatework.IsBackground = True
        ' silent is set before the thread starts, so checkupdate sees "2" from its first line.
        silent = "2"
        updatework.Priority = ThreadPriority.AboveNormal
        ' Disabled so a second update thread cannot be started. This method does not re-enable it.
        Button9.Enabled = False
        updatework.Start()
    End Sub

End Class

''' <summary>
''' The event data of one FileSystemWatcher2 event, kept for the Invoke calls.
''' </summary>
Public Class bevent
    ''' <summary>
    ''' The lambdas in FileSystemWatcher2_Created read the event data through this field.
    ''' </summary>
    Public e1 As IO.FileSystemEventArgs
End Class
