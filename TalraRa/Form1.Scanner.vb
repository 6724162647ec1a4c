' Collects file paths for a full, folder or drive scan into scannerlist, then runs scanner on a
' background thread that checks each path and lists detections in ListView1. Each collecting
' method fills the shared list first. It then runs resetprogress and scanstarting on the UI
' thread, sets the thread priority from settings, starts the thread and calls scanstarted. scanner
' filters each path, compares its MD5 hash with whitelist and md5s, matches its signer against
' malvendor and its bytes against bytelist, and reports through addrow. At the end it records the
' scan time, clears scannerlist and hands over to scanend on the UI thread, while loadregdb
' separately fills reglist from a text file.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports Microsoft.Win32
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Scanning Tanımların Alanı

    Private Sub fullscan()
        ' With Resume Next, a folder that cannot be listed does not stop the collection: execution
        ' goes on at the next statement, so the remaining folders are still gathered.
        On Error Resume Next
        Dim resourcepath As String
        resourcepath = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
        ' Each folder contributes its own files and the files of its direct subfolders only. For
        ' C:\Windows, a file in C:\Windows\a\ is added but a file in C:\Windows\a\b\ is not.
        For Each p As String In Directory.GetFiles(resourcepath)
            scannerlist.Add(p)
        Next
        For Each d As String In Directory.GetDirectories(resourcepath)
            For Each f As String In Directory.GetFiles(d)
                scannerlist.Add(f)
            Next
        Next
        resourcepath = Environment.GetFolderPath(Environment.SpecialFolder.SystemX86)
        For Each p As String In Directory.GetFiles(resourcepath)
            scannerlist.Add(p)
        Next
        For Each d As String In Directory.GetDirectories(resourcepath)
            For Each f As String In Directory.GetFiles(d)
                scannerlist.Add(f)
            Next
        Next
        resourcepath = Environment.GetFolderPath(Environment.SpecialFolder.System)
        For Each p As String In Directory.GetFiles(resourcepath)
            scannerlist.Add(p)
        Next
        For Each d As String In Directory.GetDirectories(resourcepath)
            For Each f As String In Directory.GetFiles(d)
                scannerlist.Add(f)
            Next
        Next
        resourcepath = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        For Each p As String In Directory.GetFiles(resourcepath)
            scannerlist.Add(p)
        Next
        For Each d As String In Directory.GetDirectories(resourcepath)
            For Each f As String In Directory.GetFiles(d)
                scannerlist.Add(f)
            Next
        Next
        resourcepath = Environment.GetFolderPath(Environment.SpecialFolder.Programs)
        For Each p As String In Directory.GetFiles(resourcepath)
            scannerlist.Add(p)
        Next
        For Each d As String In Directory.GetDirectories(resourcepath)
            For Each f As String In Directory.GetFiles(d)
                scannerlist.Add(f)
            Next
        Next
        resourcepath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86)
        For Each p As String In Directory.GetFiles(resourcepath)
            scannerlist.Add(p)
        Next
        For Each d As String In Directory.GetDirectories(resourcepath)
            For Each f As String In Directory.GetFiles(d)
                scannerlist.Add(f)
            Next
        Next
        resourcepath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        For Each p As String In Directory.GetFiles(resourcepath)
            scannerlist.Add(p)
        Next
        For Each d As String In Directory.GetDirectories(resourcepath)
            For Each f As String In Directory.GetFiles(d)
                scannerlist.Add(f)
            Next
        Next
        ' The temp folder comes from the My namespace rather than SpecialFolder, and it gets the
        ' same one-level walk.
        resourcepath = My.Computer.FileSystem.SpecialDirectories.Temp
        For Each p As String In Directory.GetFiles(resourcepath)
            scannerlist.Add(p)
        Next
        For Each d As String In Directory.GetDirectories(resourcepath)
            For Each f As String In Directory.GetFiles(d)
                scannerlist.Add(f)
            Next
        Next
        ' As a background thread, the scan does not keep the process running once the foreground
        ' threads end.
        scannerThread = New Thread(AddressOf scanner)
        scannerThread.IsBackground = True
        ' Invoke blocks until the delegate has run on the UI thread, so progress is reset and
        ' scanstarting has finished before the first path is checked.
        Invoke(New MethodInvoker(AddressOf resetprogress))
        Invoke(New MethodInvoker(AddressOf scanstarting))
        ' scanprior must equal one of the five English names ComboBox3 stores to change the
        ' priority. Otherwise the thread keeps the default Normal priority.
        If My.Settings.scanpriort = True Then
            If My.Settings.scanprior = "Highest Priority" Then
                scannerThread.Priority = ThreadPriority.Highest
            ElseIf My.Settings.scanprior = "High Priority" Then
                scannerThread.Priority = ThreadPriority.AboveNormal
            ElseIf My.Settings.scanprior = "Normal Priority" Then
                scannerThread.Priority = ThreadPriority.Normal
            ElseIf My.Settings.scanprior = "Low Priority" Then
                scannerThread.Priority = ThreadPriority.BelowNormal
            ElseIf My.Settings.scanprior = "Lowest Priority" Then
                scannerThread.Priority = ThreadPriority.Lowest
            End If
        End If
        scannerThread.Start()
        ' scanstarted runs after Start, so it may overlap with scanner already working through the
        ' list.
        Invoke(New MethodInvoker(AddressOf scanstarted))
    End Sub

    Private Sub customscan()
        Try
            ' With AllDirectories, GetFiles throws as a whole if any subfolder cannot be read, and
            ' then nothing from this call is added. The catch falls back to the chosen folder's
            ' own files only.
            For Each file As String In Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*", SearchOption.AllDirectories)
                Dim filer As New FileInfo(file)
                scannerlist.Add(filer.FullName)
            Next
        Catch ex As Exception
            Try
                For Each file As String In Directory.GetFiles(FolderBrowserDialog1.SelectedPath, "*", SearchOption.TopDirectoryOnly)
                    Dim filer As New FileInfo(file)
                    ' The Contains check keeps a path already present in scannerlist from being
                    ' added a second time.
                    If scannerlist.Contains(filer.FullName) = False Then
                        scannerlist.Add(filer.FullName)
                    End If
                Next
            Catch ex2 As Exception
            End Try
        End Try
        Try
            ' Same thread setup and priority mapping as in fullscan. If a step throws, the method
            ' returns at once and the steps after it do not run.
            scannerThread = New Thread(AddressOf scanner)
            scannerThread.IsBackground = True
            Invoke(New MethodInvoker(AddressOf resetprogress))
            Invoke(New MethodInvoker(AddressOf scanstarting))
            If My.Settings.scanpriort = True Then
                If My.Settings.scanprior = "Highest Priority" Then
                    scannerThread.Priority = ThreadPriority.Highest
                ElseIf My.Settings.scanprior = "High Priority" Then
                    scannerThread.Priority = ThreadPriority.AboveNormal
                ElseIf My.Settings.scanprior = "Normal Priority" Then
                    scannerThread.Priority = ThreadPriority.Normal
                ElseIf My.Settings.scanprior = "Low Priority" Then
                    scannerThread.Priority = ThreadPriority.BelowNormal
                ElseIf My.Settings.scanprior = "Lowest Priority" Then
                    scannerThread.Priority = ThreadPriority.Lowest
                End If
            End If
            scannerThread.Start()
            Invoke(New MethodInvoker(AddressOf scanstarted))
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Same collection as customscan, with deviceletter as the root, for example "E:\", instead of
    ''' the folder chosen in FolderBrowserDialog1.
    ''' </summary>
    Public Sub usbdrivescan(ByVal deviceletter As String)
        Try
            For Each file As String In Directory.GetFiles(deviceletter, "*", SearchOption.AllDirectories)
                Dim filer As New FileInfo(file)
                scannerlist.Add(filer.FullName)
            Next
        Catch ex As Exception
            Try
                For Each file As String In Directory.GetFiles(deviceletter, "*", SearchOption.TopDirectoryOnly)
                    Dim filer As New FileInfo(file)
                    If scannerlist.Contains(filer.FullName) = False Then
                        scannerlist.Add(filer.FullName)
                    End If
                Next
            Catch ex2 As Exception
            End Try
        End Try
        Try
            scannerThread = New Thread(AddressOf scanner)
            scannerThread.IsBackground = True
            Invoke(New MethodInvoker(AddressOf resetprogress))
            Invoke(New MethodInvoker(AddressOf scanstarting))
            If My.Settings.scanpriort = True Then
                If My.Settings.scanprior = "Highest Priority" Then
                    scannerThread.Priority = ThreadPriority.Highest
                ElseIf My.Settings.scanprior = "High Priority" Then
                    scannerThread.Priority = ThreadPriority.AboveNormal
                ElseIf My.Settings.scanprior = "Normal Priority" Then
                    scannerThread.Priority = ThreadPriority.Normal
                ElseIf My.Settings.scanprior = "Low Priority" Then
                    scannerThread.Priority = ThreadPriority.BelowNormal
                ElseIf My.Settings.scanprior = "Lowest Priority" Then
                    scannerThread.Priority = ThreadPriority.Lowest
                End If
            End If
            scannerThread.Start()
            Invoke(New MethodInvoker(AddressOf scanstarted))
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Runs on scannerThread over the paths collected beforehand. Each path passes through the
    ''' filters, the hash checks, the signer check and the heuristics in that order, and may leave
    ''' at any stage.
    ''' </summary>
    Private Sub scanner()
        ' Resume Next lets a failing step for one file, such as a locked or vanished file, carry
        ' on at the next statement instead of ending the thread.
        On Error Resume Next
        ' skipregscan set to True skips regscan for this run only. It is reset so the next run
        ' calls regscan again.
        If skipregscan <> True Then
            regscan()
        Else
            skipregscan = False
        End If
        ' The per-file flags are declared inside the loop, so each path starts with no verdict
        ' from the one before.
        For Each filepath As String In scannerlist
            Dim virusname As String
            scanstatus = filepath
            Dim bytecheck As Boolean = False
            Dim infected As Boolean = False
            Dim signermatch As Integer = 0
            Dim inwhitefolder As Integer = 0
            Dim virus As Boolean = False
            Dim extension As String = Path.GetExtension(filepath).ToLower
            ' The counter rises before any whitelist, size or type check, so skipped files are
            ' counted as scanned as well, and scanend shows this number.
            scanned = scanned + 1
            If localwhitelist.Contains(filepath) Then
                Continue For
            End If
            ' Each local whitelist entry other than a three-character one such as D:\ gets a
            ' trailing separator. For example, C:\Tools then excludes C:\Tools\a.exe but not
            ' C:\Toolsbox\a.exe.
            For Each localentry As String In localwhitelist
                If localentry <> "" Then
                    If localentry.Length <> 3 Then
                        localentry = localentry & IO.Path.DirectorySeparatorChar
                    End If
                    If filepath.StartsWith(localentry) Then
                        inwhitefolder = 1
                    End If
                End If
            Next
            If inwhitefolder = 1 Then
                Continue For
            End If
            ' The extension was lower-cased, so ".INFECTED" is skipped too.
            If extension = ".infected" Then
                Continue For
            End If
            Dim finfo As New FileInfo(filepath)
            Dim size As Long = finfo.Length
            'File Size Scan
            If My.Settings.scansizet = True Then
                ' The limits are binary megabytes: 5MB is 5×1024×1024 = 5242880 bytes, and 10, 25,
                ' 50 and 100 MB scale the same way. A file at or above the chosen limit is
                ' skipped. An unrecognised scansize value leaves bytecheck False, and the file
                ' goes on without a byte read.
                If My.Settings.scansize = "5MB" Then
                    If size < 5242880 Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                ElseIf My.Settings.scansize = "10MB" Then
                    If size < 10485760 Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                ElseIf My.Settings.scansize = "25MB" Then
                    If size < 26214400 Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                ElseIf My.Settings.scansize = "50MB" Then
                    If size < 52428800 Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                ElseIf My.Settings.scansize = "100MB" Then
                    If size < 104857600 Then
                        bytecheck = True
                    Else
                        Continue For
                    End If
                End If
            Else
                ' With the size setting off, 25MB (26214400 bytes) limits only the byte read. A
                ' larger file is not skipped; it goes on to the hash checks with bytecheck False.
                If size < 26214400 Then
                    bytecheck = True
                End If
            End If
            If File.Exists(filepath) = False Then
                Continue For
            End If
            If bytecheck = True Then
                Dim bytelen As New FileInfo(filepath)
                Dim numBytes As Long = bytelen.Length
                ' The whole file is read into memory and turned into text by
                ' BitConverter.ToString: uppercase hex pairs joined by hyphens. The bytes 0x4D,
                ' 0x5A, 0x90 become "4D-5A-90", and bytelist patterns are matched against this
                ' form.
                Dim fsr As New FileStream(filepath, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim br As New BinaryReader(fsr)
                Dim bin() As Byte = br.ReadBytes(numBytes)
                bytes = (BitConverter.ToString(bin))
                br.Close()
                fsr.Close()
                ' With scanexe on, a byte-read file must begin with 4D-5A or it is skipped. With
                ' it off, such a file is still hashed, but bytecheck False keeps it out of
                ' heuristic matching.
                If My.Settings.scanexe = True Then
                    If bytes.StartsWith("4D-5A") = False Then
                        bytes = ""
                        Continue For
                    End If
                Else
                    If bytes.StartsWith("4D-5A") = False Then
                        bytecheck = False
                    End If
                End If
            Else
                ' A file that was not byte-read cannot be checked by content, so with scanexe on
                ' it passes only with the extension .exe, .dll or .scr.
                If My.Settings.scanexe = True Then
                    If extension <> ".exe" And extension <> ".dll" And extension <> ".scr" Then
                        Continue For
                    End If
                End If
            End If
            ' The hash becomes 32 uppercase hex characters, two per byte through {0:X2}. A byte of
            ' 0x0A gives "0A", so whitelist and md5s must hold hashes in that form to match.
            Dim MD5CSP As New MD5CryptoServiceProvider
            Dim stream As New FileStream(filepath, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
            MD5CSP.ComputeHash(stream)
            Dim bytehash() As Byte
            bytehash = MD5CSP.Hash
            Dim strBuilder As New System.Text.StringBuilder
            For Each by As Byte In bytehash
                strBuilder.Append(String.Format("{0:X2}", by))
            Next
            stream.Close()
            If whitelist.Contains(strBuilder.ToString) Then
                bytes = ""
                Continue For
            End If
            ' When checkfile is True, each malvendor entry has the form "subject text|name". The
            ' first entry whose text is contained in the signer certificate's subject gives the
            ' reported name. For example, "Sample Ltd|Adware.Sample" matches the subject
            ' "CN=Sample Ltd, O=Sample Ltd".
            If checkfile(filepath) = True Then
                For i As Integer = 0 To malvendor.Count - 1
                    Dim array() As String = malvendor(i).Split(New Char() {"|"c})
                    Dim ca As X509Certificate = X509Certificate.CreateFromSignedFile(filepath)
                    Dim certt As X509Certificate2 = New X509Certificate2(ca)
                    Dim subject As String = certt.SubjectName.Name
                    If subject.Contains(array(0)) Then
                        signermatch = 1
                        virusname = array(1)
                        Exit For
                    End If
                Next
            End If
            ' The hash list is consulted only without a signer match. A signer-matched file keeps
            ' infected and virus False, so it gets one row with the vendor name and no quarantine
            ' step.
            If signermatch = 0 Then
                If md5s.Contains(strBuilder.ToString) Then
                    infected = True
                End If
            End If
            If signermatch = 1 Then
                addrow(filepath, virusname)
            End If
            Dim num As Integer
            If signermatch = 0 Then
                ' Heuristics run only when the heuristics setting is on, the file has no signer
                ' match, its bytes lack the fixed sequence given here, and it was byte-read.
                If My.Settings.scanheur = True Then
                    If bytes.Contains("43-00-6F-00-6D-00-70-00-61-00-6E-00-79-00-4E-00-61-00-6D-00-65-00-00-00-00-00-4D-00-69-00-63-00-72-00-6F-00-73-00-6F-00-66-00-74-00-20-00-43-00-6F-00-72-00-70-00-6F-00-72-00-61-00-74-00-69-00-6F-00-6E") = False Then
                        If bytecheck = True Then
                            If File.Exists(filepath) Then
                                num = 0
                                ' Each bytelist entry is "pattern,name", and num counts the
                                ' matching patterns in list order. Low reports on the third match,
                                ' Medium on the second, and any other level on the first. At
                                ' Medium, with entries A, B and C where only A and C match, num
                                ' reaches 2 at C, and C's name is reported.
                                For f As Integer = 0 To bytelist.Count - 1
                                    Dim array() As String = bytelist(f).Split(New Char() {","c})
                                    If bytes.Contains(array(0)) Then
                                        num = num + 1
                                        ' An entry with an empty name still counts toward num but
                                        ' never produces a report itself.
                                        If array(1) <> "" Then
                                            ' The whole entry line is lower-cased before the test,
                                            ' so "adware" in either the pattern or the name puts
                                            ' the entry on this branch.
                                            If bytelist(f).ToLower.Contains("adware") Then
                                                If infected Then
                                                    ' For a hash-matched file, entries whose text
                                                    ' contains "heuristics" or "susp" are counted but
                                                    ' not reported, so the report comes from a later
                                                    ' entry with a more specific name.
                                                    If bytelist(f).ToLower.Contains("heuristics") = False Then
                                                        If bytelist(f).ToLower.Contains("susp") = False Then
                                                            If My.Settings.scanhlevel = "Low" Then
                                                                If num > 2 Then
                                                                    addrow(filepath, array(1))
                                                                    ' virus is set only on this hash-matched path. A
                                                                    ' hash-matched file reported here therefore skips
                                                                    ' the clean/quarantine step after the loop and
                                                                    ' appears in one row only, with the adware name.
                                                                    virus = True
                                                                    Exit For
                                                                End If
                                                            ElseIf My.Settings.scanhlevel = "Medium" Then
                                                                If num > 1 Then
                                                                    addrow(filepath, array(1))
                                                                    virus = True
                                                                    Exit For
                                                                End If
                                                            Else
                                                                addrow(filepath, array(1))
                                                                virus = True
                                                                Exit For
                                                            End If
                                                        End If
                                                    End If
                                                Else
                                                    ' Reports for files without a hash match do not set
                                                    ' virus, so they only add a row.
                                                    If My.Settings.scanhlevel = "Low" Then
                                                        If num > 2 Then
                                                            addrow(filepath, array(1))
                                                            Exit For
                                                        End If
                                                    ElseIf My.Settings.scanhlevel = "Medium" Then
                                                        If num > 1 Then
                                                            addrow(filepath, array(1))
                                                            Exit For
                                                        End If
                                                    Else
                                                        addrow(filepath, array(1))
                                                        Exit For
                                                    End If
                                                End If
                                            Else
                                                ' Entries that are not adware are reported only when
                                                ' checkfile returns False for the file; adware
                                                ' entries have no such condition.
                                                If checkfile(filepath) = False Then
                                                    If infected Then
                                                        If bytelist(f).ToLower.Contains("heuristics") = False Then
                                                            If bytelist(f).ToLower.Contains("susp") = False Then
                                                                If My.Settings.scanhlevel = "Low" Then
                                                                    If num > 2 Then
                                                                        addrow(filepath, array(1))
                                                                        virus = True
                                                                        Exit For
                                                                    End If
                                                                ElseIf My.Settings.scanhlevel = "Medium" Then
                                                                    If num > 1 Then
                                                                        addrow(filepath, array(1))
                                                                        virus = True
                                                                        Exit For
                                                                    End If
                                                                Else
                                                                    addrow(filepath, array(1))
                                                                    virus = True
                                                                    Exit For
                                                                End If
                                                            End If
                                                        End If
                                                    Else
                                                        If My.Settings.scanhlevel = "Low" Then
                                                            If num > 2 Then
                                                                addrow(filepath, array(1))
                                                                Exit For
                                                            End If
                                                        ElseIf My.Settings.scanhlevel = "Medium" Then
                                                            If num > 1 Then
                                                                addrow(filepath, array(1))
                                                                Exit For
                                                            End If
                                                        Else
                                                            addrow(filepath, array(1))
                                                            Exit For
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
            If virus Then
                Continue For
            End If
            ' A hash match that the heuristics did not report is handled here. With cleanauto on,
            ' dela is called and the row reads Quarantined after a 400 ms wait; otherwise the row
            ' reads Malware.
            If infected Then
                If My.Settings.cleanauto = True Then
                    dela(filepath)
                    Thread.Sleep(400)
                    addrow(filepath, Quarantined)
                Else
                    addrow(filepath, Malware)
                End If
                ' bytes is cleared after a hash match, as it is on the whitelist and
                ' non-matching-header skips above.
                bytes = ""
            End If
        Next
        ' The time is saved only after the whole list is done, and scanend then shows it as the
        ' last scan.
        My.Settings.lastscan = DateTime.Now
        ' Clearing the list leaves it empty for the next collecting method, which appends to it.
        scannerlist.Clear()
        ' scanend touches form controls, so it is run on the UI thread through Invoke.
        Invoke(New MethodInvoker(AddressOf scanend))
    End Sub

    ''' <summary>
    ''' Lists a detection as a row of ListView1: the path, and the threat name or type. Called
    ''' from the scan thread.
    ''' </summary>
    Private Sub addrow(ByVal filepath As String, ByVal name As String)
        Invoke(Sub() ListView1.Items.Add(filepath).SubItems.Add(name))
    End Sub

    ''' <summary>
    ''' Ends a finished scan on the scanner page: the status reads Complete, the counters show
    ''' their last values, the progress bar is full, pause and cancel go off, and the time of the
    ''' scan shows as the last scan. The log is written when the scan log setting is on. A scan
    ''' cancelled with Button10 was ended there (its cleared scannerlist ends the loop above).
    ''' </summary>
    Private Sub scanend()
        ' Once isscanning is False, scanend returns without touching the UI, so its updates happen
        ' once per scan.
        If isscanning = False Then Exit Sub
        isscanning = False
        scanstatus = Complete
        Timer1.Stop()
        watch.Stop()
        watch.Reset()
        TextBox1.Text = scanstatus
        ' scanned includes every path the loop visited, whitelisted and skipped ones too.
        files.Text = scanned
        ' The threat count is the number of ListView1 rows, so signer, heuristic, Malware and
        ' Quarantined rows all count.
        threats.Text = ListView1.Items.Count
        ProgressBar2.Value = ProgressBar2.Maximum
        PictureBox3.Image = My.Resources.appbar_magnify
        Button10.Enabled = False
        Button14.Enabled = False
        Label35.Text = My.Settings.lastscan
        Label58.Text = Label35.Text
        If My.Settings.scanlog = True Then
            savelog()
        End If
    End Sub

    ''' <summary>
    ''' Reads reglist.db from the application folder and puts one reglist entry per line, replacing
    ''' the earlier entries.
    ''' </summary>
    Private Sub loadregdb()
        Try
            Dim regdbp As String = Application.StartupPath & "\reglist.db"
            Dim strr As String
            ' If the file cannot be opened, the StreamReader constructor throws before Clear, so
            ' reglist keeps its previous entries and the error is swallowed by the empty catch.
            Using streader As StreamReader = New StreamReader(regdbp)
                reglist.Clear()
                Do
                    strr = streader.ReadLine
                    ' ReadLine returns Nothing only at the end of the file. A blank line comes
                    ' back as an empty string and is added as an empty entry.
                    If strr Is Nothing = False Then
                        reglist.Add(strr)
                    End If
                Loop Until strr Is Nothing
            End Using
        Catch ex As Exception

        End Try
    End Sub
End Class
