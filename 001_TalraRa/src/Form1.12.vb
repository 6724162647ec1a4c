Imports System.Net
Imports System.Security.Cryptography
Imports System.IO
Imports System.Threading
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub checkupdate()
        Dim vcheck As Boolean = False
        Dim check1 As Boolean = False
        Dim check2 As Boolean = False
        Dim check3 As Boolean = False
        Dim check4 As Boolean = False
        Dim check5 As Boolean = False
        Dim channelcheck As String
        Try
            Dim channel As WebClient = New WebClient()
            channelcheck = channel.DownloadString("http://version.example/download/amv.txt")
            If channelcheck.Length > 15 Then
                MsgBox(connectfail, MsgBoxStyle.Critical)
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
                Invoke(Sub()
                           Label1.Text = uptodate
                           Label1.Refresh()
                       End Sub)
                Invoke(Sub()
                           ProgressBar2.Value = 100
                           ProgressBar2.Refresh()
                       End Sub)
                Invoke(Sub()
                           ListView1.Items(0).SubItems(1).Text = uptodate
                           ListView1.Refresh()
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
                Invoke(Sub()
                           Label1.Text = outdated
                           Label1.Refresh()
                       End Sub)
                Invoke(Sub()
                           ProgressBar2.Value = 0
                           ProgressBar2.Refresh()
                       End Sub)
                Invoke(Sub()
                           ListView1.Items(0).SubItems(1).Text = outdated
                           ListView1.Refresh()
                       End Sub)
                If silent <> "3" Then
                    Invoke(Sub()
                               Me.Show()
                           End Sub)
                End If
            End If
        Catch ex As Exception
            loaddb()
            loadcomplete = 1
            If loadingg = True Then
                loadingg = False
                Try
                    Invoke(Sub()
                               Form1.splash.mainprog.Value = 100
                               Form1.splash.Refresh()
                           End Sub)
                Catch en As Exception

                End Try

            End If
            Invoke(Sub()
                       End_loading("main")
                   End Sub)
            If silent = "2" Then
                If Not TypeOf ex Is Threading.ThreadAbortException Then
                    MsgBox(internetcheck, MsgBoxStyle.Exclamation)
                End If
            End If
        End Try
        Dim mdb, ddb, hdb, wdb, rdb, vendordb As String
        Try
            Dim mainupd As WebClient = New WebClient()
            mdb = mainupd.DownloadString("https://updates.example/db/maindb.txt")
            If My.Settings.maindb = mdb Then
                check1 = True
            Else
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
            ddb = dailyupd.DownloadString("https://updates.example/db/dailydb.txt")
            If My.Settings.dailydb = ddb Then
                check2 = True
            Else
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
            hdb = heurupd.DownloadString("https://updates.example/db/heurdb.txt")
            If My.Settings.heurlist = hdb Then
                check3 = True
            Else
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
            wdb = wlistup.DownloadString("https://updates.example/db/wv.txt")
            If My.Settings.whitelist = wdb Then
                check4 = True
            Else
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
            rdb = rlistup.DownloadString("https://updates.example/db/rv.txt")
            If My.Settings.reglist = rdb Then
                vcheck = True
            Else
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
            Dim vendorurl As WebClient = New WebClient()
            vendordb = vendorurl.DownloadString("https://updates.example/db/vendornumber.txt")
            If My.Settings.malvendor = vendordb Then
                check5 = True
            Else
                vendorupd = vendordb
            End If
        Catch ex As Exception
            If silent = "2" Then
                MsgBox(erroroccurred & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
            End If

        End Try

        If check1 And check2 And check3 And check4 And vcheck And check5 Then
            loaddb()
            checkdb()
            loadcomplete = 1
            If silent = "2" Then
                If Label43.Text = outdated Then
                    Label33.Text = outdated
                Else
                    Label33.Text = uptodate
                End If
                Invoke(Sub()
                           Me.Invalidate()
                       End Sub)
            End If
            corrupt = 0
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
            If loadingg = True Then
                loadingg = False
                Try
                    Invoke(Sub()
                               Form1.splash.mainprog.Value = 100
                               Form1.splash.Refresh()
                           End Sub)
                Catch ex As Exception

                End Try

            End If
        Else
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
                Invoke(Sub()
                           Me.Update_app("maindb")
                       End Sub)
                Invoke(Sub()
                           Me.Show()
                       End Sub)
                Invoke(Sub()
                           Me.ShowInTaskbar = True
                       End Sub)
                mupdatec = False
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
            Invoke(Sub()
                       End_loading("malvendor")
                   End Sub)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        threats.Text = ListView1.Items.Count
        files.Text = scanned
        TextBox1.Text = viruss
        ProgressBar2.Value = scanned
        timesec.Text = String.Format("{0}:{1}:{2}", watch.Elapsed.Hours.ToString("00"), watch.Elapsed.Minutes.ToString("00"), watch.Elapsed.Seconds.ToString("00"))
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            Dim drives() As DriveInfo = DriveInfo.GetDrives()
            For Each drive As DriveInfo In drives
                If drive.IsReady = True Then
                    If drive.DriveType = DriveType.Removable Then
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
                                usbdb.Add(drive.RootDirectory.ToString)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ddownlaod_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles ddownlaod.DownloadFileCompleted
        If canceled = 0 Then
            Try
                File.Copy(System.Windows.Forms.Application.StartupPath & "\dailylist2.db", System.Windows.Forms.Application.StartupPath & "\dailylist.db", True)
            Catch ex As Exception

            End Try

            File.Delete(System.Windows.Forms.Application.StartupPath & "\dailylist2.db")
            dupdatec = True
            My.Settings.dailydb = dupd
        End If
        canceled = 0
    End Sub

    Private Sub mdownlaod_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles mdownlaod.DownloadFileCompleted
        If canceled = 0 Then
            Try
                File.Copy(System.Windows.Forms.Application.StartupPath & "\viruslist2.db", System.Windows.Forms.Application.StartupPath & "\viruslist.db", True)
            Catch ex As Exception

            End Try

            File.Delete(System.Windows.Forms.Application.StartupPath & "\viruslist2.db")
            mupdatec = True
            My.Settings.maindb = mupd
        End If
        canceled = 0
    End Sub

    Private Sub hdownlaod_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles hdownlaod.DownloadFileCompleted
        If canceled = 0 Then
            Try
                File.Copy(System.Windows.Forms.Application.StartupPath & "\heurlist2.db", System.Windows.Forms.Application.StartupPath & "\heurlist.db", True)
            Catch ex As Exception

            End Try

            File.Delete(System.Windows.Forms.Application.StartupPath & "\heurlist2.db")
            hupdatec = True
            My.Settings.heurlist = hupd
        End If
        canceled = 0

    End Sub

    Private Sub vendordownlaod_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles vendordownlaod.DownloadFileCompleted
        If canceled = 0 Then
            Try
                File.Copy(System.Windows.Forms.Application.StartupPath & "\malvendor2.db", System.Windows.Forms.Application.StartupPath & "\malvendor.db", True)
            Catch ex As Exception

            End Try
            File.Delete(System.Windows.Forms.Application.StartupPath & "\malvendor2.db")
            vendorupdatec = True
            My.Settings.malvendor = vendorupd
        End If
        canceled = 0
    End Sub
    Private Sub rightclickfol()
        Try
            For Each file In Directory.GetFiles(rscan, "*", SearchOption.AllDirectories)
                Dim myFile = New FileInfo(file)
                scannerlist.Add(myFile.FullName)


            Next
        Catch ex As Exception
            Try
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
            scannerThread = New System.Threading.Thread(AddressOf scanner)
            scannerThread.IsBackground = True
            Invoke(Sub()
                   End Sub)
            Invoke(Sub()
                       Button4.Enabled = True
                   End Sub)
            Invoke(Sub()
                       Button4.Visible = True
                       Button4.Refresh()
                   End Sub)

            If rightclick.Checkbox12.Checked = True Then
                If rightclick.ComboBox2.Text = HighestP Then
                    scannerThread.Priority = ThreadPriority.Highest
                ElseIf rightclick.ComboBox2.Text = HighP Then
                    scannerThread.Priority = ThreadPriority.AboveNormal
                ElseIf rightclick.ComboBox2.Text = NormalP Then
                    scannerThread.Priority = ThreadPriority.Normal
                ElseIf rightclick.ComboBox2.Text = LowP Then
                    scannerThread.Priority = ThreadPriority.BelowNormal
                ElseIf rightclick.ComboBox2.Text = LowestP Then
                    scannerThread.Priority = ThreadPriority.Lowest
                End If
            End If
            scannerThread.Start()
            Invoke(Sub()
                   End Sub)
        Catch ex As Exception

        End Try

    End Sub
End Class
