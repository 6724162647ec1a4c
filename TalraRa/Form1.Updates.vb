Imports System.Net
Imports System.Security.Cryptography
Imports System.IO
Imports System.Threading
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be called off the UI thread: on the UI thread InvokeRequired stays False and the wait
    ''' loop below never ends. It compares the program version with a text file under versionurl. It
    ''' then fetches six version strings under updateurl and compares each with its stored setting.
    ''' If all six match, the local databases are loaded and loading ends. Otherwise it enters the
    ''' updating state and starts one file download for each database whose string differed or could
    ''' not be fetched.
    ''' </summary>
    Private Sub checkupdate()
        ' One flag per database: check1 main, check2 daily, check3 heur, check4 white, vcheck reg,
        ' check5 vendor. A flag becomes True only when the server string equals the stored
        ' setting, so a failed download leaves it False and counts as out of date.
        Dim vcheck As Boolean = False
        Dim check1 As Boolean = False
        Dim check2 As Boolean = False
        Dim check3 As Boolean = False
        Dim check4 As Boolean = False
        Dim check5 As Boolean = False
        Dim channelcheck As String
        ' Mono raises Load before the window knows its thread, and until then Invoke runs on the
        ' calling thread (Timer3 started there never ticks): the check waits for the end of Load.
        Do Until InvokeRequired
            Thread.Sleep(100)
        Loop
        Try
            Dim channel As WebClient = New WebClient()
            channelcheck = channel.DownloadString(My.Settings.versionurl & "download/amv.txt")
            ' A reply longer than 15 characters is not treated as a version string. The method
            ' then loads the local databases and returns, so none of the database checks below
            ' run.
            If channelcheck.Length > 15 Then
                MsgBox(connectfail, MsgBoxStyle.Critical)
                loaddb()
                loadcomplete = 1
                ' End_loading finishes loading only if every download flag is already True;
                ' otherwise this call changes nothing.
                Invoke(Sub() End_loading("main"))
                Exit Sub
            End If
            If Application.ProductVersion = channelcheck Then
                Invoke(Sub()
                           Label33.Text = uptodate
                           Label33.Refresh()
                       End Sub)
                Invoke(Sub()
                           Label43.Text = uptodate
                           Label43.Refresh()
                       End Sub)
            Else
                Invoke(Sub()
                           Label33.Text = outdated
                           Label33.Refresh()
                       End Sub)
                Invoke(Sub()
                           Label43.Text = outdated
                           Label43.Refresh()
                       End Sub)
                ' With silent set to "3" an outdated program keeps the window hidden; every other
                ' value brings it up.
                If silent <> "3" Then
                    Invoke(Sub()
                               Me.Show()
                           End Sub)
                End If
            End If
        Catch ex As Exception
            ' Unlike the length case above, a failed version check does not return. After loading
            ' the local databases it goes on to the database checks.
            loaddb()
            loadcomplete = 1
            Invoke(Sub()
                       End_loading("main")
                   End Sub)
            ' The End_loading call just above clears isloading itself when every download flag is
            ' True. This block therefore runs only when some flag was False, and clearing
            ' isloading here means no later End_loading call will run prepproc.
            If isloading = True Then
                isloading = False
                Try
                    Invoke(Sub()
                               Form1.splash.mainprog.Value = 100
                               Form1.splash.Refresh()
                           End Sub)
                Catch en As Exception

                End Try

            End If
            If silent = "2" Then
                ' Aborting this thread raises ThreadAbortException inside the Try, so that case is
                ' kept silent.
                If Not TypeOf ex Is Threading.ThreadAbortException Then
                    MsgBox(internetcheck, MsgBoxStyle.Exclamation)
                End If
            End If
        End Try
        Dim mdb, ddb, hdb, wdb, rdb, vendordb As String
        Try
            Dim mainupd As WebClient = New WebClient()
            ' The main database is the one check whose failure returns from the whole method. The
            ' other five checks, the database load and every End_loading call below are then
            ' skipped.
            mdb = mainupd.DownloadString(My.Settings.updateurl & "db/maindb.txt")
            If My.Settings.maindb = mdb Then
                check1 = True
            Else
                ' mupd holds the server string until mdownload_DownloadFileCompleted writes it to
                ' My.Settings.maindb after a successful copy. The stored setting therefore changes
                ' only once the new file is in place.
                mupd = mdb
            End If
        Catch ex As Exception
            If Not TypeOf ex Is Threading.ThreadAbortException Then
                If silent = "2" Then
                    MsgBox(erroroccurred & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
                End If
            End If
            Exit Sub
        End Try
        Try
            Dim dailyupd As WebClient = New WebClient()
            ' A failure here only leaves check2 False, so the daily file is downloaded again
            ' below.
            ddb = dailyupd.DownloadString(My.Settings.updateurl & "db/dailydb.txt")
            If My.Settings.dailydb = ddb Then
                check2 = True
            Else
                ' ddownload_DownloadFileCompleted copies dupd into My.Settings.dailydb after the
                ' file is copied.
                dupd = ddb
            End If
        Catch ex As Exception
            If Not TypeOf ex Is Threading.ThreadAbortException Then
                If silent = "2" Then
                    MsgBox(erroroccurred & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
                End If
            End If
        End Try

        Try
            Dim heurupd As WebClient = New WebClient()
            hdb = heurupd.DownloadString(My.Settings.updateurl & "db/heurdb.txt")
            If My.Settings.heurlist = hdb Then
                check3 = True
            Else
                ' hdownload_DownloadFileCompleted copies hupd into My.Settings.heurlist after the
                ' file is copied.
                hupd = hdb
            End If
        Catch ex As Exception
            If silent = "2" Then
                If Not TypeOf ex Is Threading.ThreadAbortException Then
                    MsgBox(erroroccurred & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
                End If
            End If

        End Try
        Try
            Dim wlistup As WebClient = New WebClient()
            wdb = wlistup.DownloadString(My.Settings.updateurl & "db/wv.txt")
            If My.Settings.whitelist = wdb Then
                check4 = True
            Else
                ' On a mismatch check4 stays False, which starts the whitelist download below.
                whiteupd = wdb
            End If
        Catch ex As Exception
            If silent = "2" Then
                If Not TypeOf ex Is Threading.ThreadAbortException Then
                    MsgBox(erroroccurred & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
                End If
            End If

        End Try
        Try
            Dim rlistup As WebClient = New WebClient()
            rdb = rlistup.DownloadString(My.Settings.updateurl & "db/rv.txt")
            If My.Settings.reglist = rdb Then
                vcheck = True
            Else
                ' On a mismatch vcheck stays False, which starts the reglist download below.
                regupd = rdb
            End If
        Catch ex As Exception
            If silent = "2" Then
                If Not TypeOf ex Is Threading.ThreadAbortException Then
                    MsgBox(erroroccurred & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
                End If
            End If

        End Try
        Try
            Dim vendorclient As WebClient = New WebClient()
            vendordb = vendorclient.DownloadString(My.Settings.updateurl & "db/vendornumber.txt")
            If My.Settings.malvendor = vendordb Then
                check5 = True
            Else
                ' vendordownload_DownloadFileCompleted copies vendorupd into My.Settings.malvendor
                ' after the file is copied.
                vendorupd = vendordb
            End If
        Catch ex As Exception
            If silent = "2" Then
                MsgBox(erroroccurred & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
            End If

        End Try

        ' All six flags must be True. For example, if only the daily string differs, check2 is
        ' False and the Else branch runs. It enters the updating state and starts only the daily
        ' download.
        If check1 And check2 And check3 And check4 And vcheck And check5 Then
            ' loaddb and checkdb are called only on this up-to-date path; the update branch does
            ' not call them here.
            loaddb()
            checkdb()
            loadcomplete = 1
            If silent = "2" Then
                Invoke(Sub()
                           ' Label43 still holds the program-version result from the first check.
                           ' An outdated program therefore stays marked outdated even when every
                           ' database matches.
                           If Label43.Text = outdated Then
                               Label33.Text = outdated
                           Else
                               Label33.Text = uptodate
                           End If
                       End Sub)
                If My.Settings.gamemode = False Then Invoke(Sub() msgb.Show())
                Invoke(Sub()
                           Me.Invalidate()
                       End Sub)
            End If
            corrupt = 0
            ' End_loading ignores its argument, so these four calls run the same test. After the
            ' first one clears isloading, the rest only reset Button9, PictureBox4 and Label44.
            Invoke(Sub()
                       End_loading("main")
                   End Sub)
            Invoke(Sub()
                       End_loading("heur")
                   End Sub)
            Invoke(Sub()
                       End_loading("white")
                   End Sub)
            Invoke(Sub()
                       End_loading("malvendor")
                   End Sub)
            ' When every download flag is True, the End_loading calls above have already cleared
            ' isloading. This block then runs only if some flag was False.
            If isloading = True Then
                isloading = False
                Try
                    Invoke(Sub()
                               Form1.splash.mainprog.Value = 100
                               Form1.splash.Refresh()
                           End Sub)
                Catch ex As Exception

                End Try

            End If
        Else
            ' All three kinds do the same thing, and calling Start on an already running Timer3
            ' has no further effect. The repeats only set the same texts again.
            Invoke(Sub()
                       Me.Update_app("main")
                   End Sub)
            Invoke(Sub()
                       Me.Update_app("heur")
                   End Sub)
            Invoke(Sub()
                       Me.Update_app("white")
                   End Sub)
            If check1 = False Then
                ' The flag goes False before the download starts, so End_loading cannot end
                ' loading until the completion handler sets it True again.
                mupdatec = False
                Invoke(Sub()
                           Me.Update_app("maindb")
                       End Sub)
                ' The window is shown for each stale database. After the first one, these calls
                ' leave it as it already is.
                Invoke(Sub()
                           Me.Show()
                       End Sub)
                Invoke(Sub()
                           Me.ShowInTaskbar = True
                       End Sub)
            End If
            If check2 = False Then
                dupdatec = False
                Invoke(Sub()
                           Me.Update_app("daily")
                       End Sub)
                Invoke(Sub()
                           Me.Show()
                       End Sub)
                Invoke(Sub()
                           Me.ShowInTaskbar = True
                       End Sub)
            End If
            If check3 = False Then
                hupdatec = False
                Invoke(Sub()
                           Me.Update_app("heurdb")
                       End Sub)
                Invoke(Sub()
                           Me.Show()
                       End Sub)
                Invoke(Sub()
                           Me.ShowInTaskbar = True
                       End Sub)
            End If
            If check4 = False Then
                wupdatec = False
                Invoke(Sub()
                           Me.Update_app("whitedb")
                       End Sub)
                Invoke(Sub()
                           Me.Show()
                       End Sub)
                Invoke(Sub()
                           Me.ShowInTaskbar = True
                       End Sub)
            End If
            If vcheck = False Then
                regupdatec = False
                Invoke(Sub()
                           Me.Update_app("regdb")
                       End Sub)
                Invoke(Sub()
                           Me.Show()
                       End Sub)
                Invoke(Sub()
                           Me.ShowInTaskbar = True
                       End Sub)
            End If
            If check5 = False Then
                vendorupdatec = False
                Invoke(Sub()
                           Me.Update_app("vendordb")
                       End Sub)
                Invoke(Sub()
                           Me.Show()
                       End Sub)
                Invoke(Sub()
                           Me.ShowInTaskbar = True
                       End Sub)
            End If
            ' At least one download flag was cleared above. This call therefore ends loading only
            ' if every started download has already completed by the time it runs.
            Invoke(Sub()
                       End_loading("malvendor")
                   End Sub)
        End If
    End Sub

    ''' <summary>
    ''' "main", "heur" and "white" show the updating state, which Timer3 ends once every download has
    ''' finished. The database kinds download their file beside the program as *2.db; the
    ''' DownloadFileCompleted handlers move it into place. It runs through Invoke from the update
    ''' thread, where an exception would end the program, so none leaves it.
    ''' </summary>
    Private Sub Update_app(ByVal kind As String)
        Try
            If kind = "main" Or kind = "heur" Or kind = "white" Then
                Button9.Enabled = False
                Label44.Text = updating
                Label33.Text = updating
                PictureBox4.Image = My.Resources.appbar_cloud_download
                Timer3.Start()
            ElseIf kind = "maindb" Then
                ' WebClient accepts one operation at a time. A second request while this client is
                ' still downloading throws NotSupportedException, which the Catch swallows, so the
                ' running download goes on.
                mdownload.DownloadFileAsync(New Uri(My.Settings.updateurl & "db/viruslist.db"), Application.StartupPath & "\viruslist2.db")
            ElseIf kind = "daily" Then
                ddownload.DownloadFileAsync(New Uri(My.Settings.updateurl & "db/dailylist.db"), Application.StartupPath & "\dailylist2.db")
            ElseIf kind = "heurdb" Then
                hdownload.DownloadFileAsync(New Uri(My.Settings.updateurl & "db/heurlist.db"), Application.StartupPath & "\heurlist2.db")
            ElseIf kind = "whitedb" Then
                wdownload.DownloadFileAsync(New Uri(My.Settings.updateurl & "db/whitelist.db"), Application.StartupPath & "\whitelist2.db")
            ElseIf kind = "regdb" Then
                regdownload.DownloadFileAsync(New Uri(My.Settings.updateurl & "db/reglist.db"), Application.StartupPath & "\reglist2.db")
            ElseIf kind = "vendordb" Then
                vendordownload.DownloadFileAsync(New Uri(My.Settings.updateurl & "db/malvendor.db"), Application.StartupPath & "\malvendor2.db")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ends the loading state when no download is pending (otherwise Timer3 ends it). prepproc, which
    ''' starts the file guard, runs on the first end only; Timer3_Tick clears the same isloading flag.
    ''' </summary>
    Private Sub End_loading(ByVal kind As String)
        Try
            ' kind is not used. For example, five flags True and vendorupdatec False leaves the
            ' button, image and label unchanged.
            If mupdatec And dupdatec And hupdatec And wupdatec And regupdatec And vendorupdatec Then
                Button9.Enabled = True
                PictureBox4.Image = My.Resources.appbar_cloud
                Label44.Text = uptodate
                If isloading = True Then
                    isloading = False
                    prepproc()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' No splash window is shown: the splash lines of the loading code find Nothing and their Try
    ''' passes over them.
    ''' </summary>
    Private Shared splash As Object

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' These fields are written by the scanning code, and this tick copies them onto the
        ' scanner tab.
        threats.Text = ListView1.Items.Count
        files.Text = scanned
        TextBox1.Text = scanstatus
        ProgressBar2.Value = scanned
        ' Elapsed.Hours runs 0 to 23. For example, 3725 seconds shows 01:02:05, and a full day or
        ' more drops the days from the text.
        timesec.Text = String.Format("{0}:{1}:{2}", watch.Elapsed.Hours.ToString("00"), watch.Elapsed.Minutes.ToString("00"), watch.Elapsed.Seconds.ToString("00"))
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            Dim drives() As DriveInfo = DriveInfo.GetDrives()
            For Each drive As DriveInfo In drives
                ' IsReady filters out drives with no media, such as an empty card reader, whose
                ' RootDirectory would not be worth recording.
                If drive.IsReady = True Then
                    If drive.DriveType = DriveType.Removable Then
                        ' usbdb only grows in this method. A root such as "E:\" prompts once and
                        ' is skipped on every later tick, even after the drive is removed and
                        ' inserted again.
                        If usbdb.Contains(drive.RootDirectory.ToString) = False Then
                            If My.Settings.gamemode = False Then
                                If My.Settings.usbautoscan = True Then
                                    usbdb.Add(drive.RootDirectory.ToString)
                                    usbscan.Label1.Text = drive.RootDirectory.ToString()
                                    usbscan.WindowState = FormWindowState.Minimized
                                    usbscan.Show()
                                Else
                                    usbdb.Add(drive.RootDirectory.ToString)
                                    usbalert.Label1.Text = drive.RootDirectory.ToString
                                    usbalert.Show()
                                End If
                            Else
                                ' In game mode the root is still recorded, so that drive gets no
                                ' scan or alert later either.
                                usbdb.Add(drive.RootDirectory.ToString)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ddownload_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles ddownload.DownloadFileCompleted
        ' canceled is shared by every completion handler. When it is nonzero, the copy, the delete
        ' and the flag update are all skipped, and the first handler to run resets canceled to 0.
        If canceled = 0 Then
            Try
                If e.Error Is Nothing Then
                    ' Copy overwrites the live file, and the version string is stored only after
                    ' the copy succeeds. If the copy fails, the old string stays, so the next
                    ' check downloads the file again.
                    File.Copy(System.Windows.Forms.Application.StartupPath & "\dailylist2.db", System.Windows.Forms.Application.StartupPath & "\dailylist.db", True)
                    My.Settings.dailydb = dupd
                End If
            Catch ex As Exception

            End Try

            ' The temporary file is removed whether or not the download failed.
            File.Delete(System.Windows.Forms.Application.StartupPath & "\dailylist2.db")
            ' The flag becomes True even after an error, so a failed download still lets
            ' End_loading or Timer3 leave the updating state.
            dupdatec = True
        End If
        canceled = 0
    End Sub

    Private Sub mdownload_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles mdownload.DownloadFileCompleted
        If canceled = 0 Then
            Try
                If e.Error Is Nothing Then
                    File.Copy(System.Windows.Forms.Application.StartupPath & "\viruslist2.db", System.Windows.Forms.Application.StartupPath & "\viruslist.db", True)
                    My.Settings.maindb = mupd
                End If
            Catch ex As Exception

            End Try

            File.Delete(System.Windows.Forms.Application.StartupPath & "\viruslist2.db")
            ' Set even when the download or copy failed, so loading can still finish.
            mupdatec = True
        End If
        canceled = 0
    End Sub

    Private Sub hdownload_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles hdownload.DownloadFileCompleted
        If canceled = 0 Then
            Try
                If e.Error Is Nothing Then
                    File.Copy(System.Windows.Forms.Application.StartupPath & "\heurlist2.db", System.Windows.Forms.Application.StartupPath & "\heurlist.db", True)
                    My.Settings.heurlist = hupd
                End If
            Catch ex As Exception

            End Try

            File.Delete(System.Windows.Forms.Application.StartupPath & "\heurlist2.db")
            ' Set even when the download or copy failed, so loading can still finish.
            hupdatec = True
        End If
        canceled = 0

    End Sub

    Private Sub vendordownload_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles vendordownload.DownloadFileCompleted
        If canceled = 0 Then
            Try
                If e.Error Is Nothing Then
                    File.Copy(System.Windows.Forms.Application.StartupPath & "\malvendor2.db", System.Windows.Forms.Application.StartupPath & "\malvendor.db", True)
                    My.Settings.malvendor = vendorupd
                End If
            Catch ex As Exception

            End Try
            File.Delete(System.Windows.Forms.Application.StartupPath & "\malvendor2.db")
            ' Set even when the download or copy failed, so loading can still finish.
            vendorupdatec = True
        End If
        canceled = 0
    End Sub
    Private Sub rightclickfol()
        Try
            ' GetFiles builds the whole array before returning. If any subfolder cannot be read,
            ' the call throws and this loop adds nothing.
            For Each file In Directory.GetFiles(rscan, "*", SearchOption.AllDirectories)
                Dim myFile = New FileInfo(file)
                scannerlist.Add(myFile.FullName)


            Next
        Catch ex As Exception
            Try
                ' The fallback lists only the files directly in rscan. The Contains test skips
                ' paths already in scannerlist, for example from an earlier scan that was not
                ' cleared.
                For Each file In Directory.GetFiles(rscan, "*", SearchOption.TopDirectoryOnly)
                    Dim myFile = New FileInfo(file)
                    If scannerlist.Contains(myFile.FullName) = False Then
                        scannerlist.Add(myFile.FullName)
                    End If
                Next
            Catch en As Exception

            End Try

        End Try
        Try
            ' A Thread cannot be restarted, so each right-click scan creates a new one.
            scannerThread = New System.Threading.Thread(AddressOf scanner)
            scannerThread.IsBackground = True
            ' The progress reset and the starting state run on the UI thread before the scanner
            ' thread starts, so the scanner does not begin against old progress values.
            Invoke(New MethodInvoker(AddressOf resetprogress))
            Invoke(New MethodInvoker(AddressOf scanstarting))

            If My.Settings.scanpriort = True Then
                ' The value must match one of these five texts exactly. Any other text leaves the
                ' new thread at its default Normal priority.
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
            ' scanstarted runs only after Start returns. If Start throws, the Catch skips it and
            ' the form stays in the starting state.
            Invoke(New MethodInvoker(AddressOf scanstarted))
        Catch ex As Exception

        End Try

    End Sub
End Class
