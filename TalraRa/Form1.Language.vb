' Reloads the main window's interface language from a text file, then rebuilds the screen state
' that depends on the loaded strings. The single method first records which status labels
' currently show the previously loaded texts for secure, outdated, updating and last scan, because
' those comparisons are only possible before the strings are replaced. It then reads
' language\<setting>.lng, falling back to English.lng, and walks the file's sections line by line
' to set control texts, control positions and many shared string fields, then calls load_lng on
' each dialog listed after the loop. Finally it recolours the protection status, rewrites the
' Explorer context-menu registry entries with the new caption when CheckBox2 is checked, and
' reselects combo box items matching the English values stored in the settings.
Imports System.IO
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Management
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Security.Principal
Imports Microsoft.Win32
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless loadtype is "load". The whole application exits when neither the chosen
    ''' language file nor English.lng exists, or when the language folder is missing; in that case
    ''' the folder is created first so a later run can find it. Shared fields such as secure,
    ''' outdated, updating and resumescan hold the texts of the last load on entry and the new ones
    ''' on return.
    ''' </summary>
    Private Sub load_lng(ByVal loadtype As String)
        ' start language loader
        Dim placement As String
        Dim currentline As String
        If loadtype = "load" Then
            ' The old context-menu keys are removed before the file is read and are written again
            ' near the end with the caption of the new language. The False argument means a
            ' missing key raises no error.
            If CheckBox2.Checked = True Then
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("*\shell\telvevik_context", False)
                My.Computer.Registry.ClassesRoot.DeleteSubKeyTree("Folder\shell\telvevik_context", False)
            End If
            ' A colon in the last-scan label is taken as a stored scan time. Setting lastscan2 = 1
            ' then stops the never key below from overwriting that time.
            If Label35.Text.Contains(":") Then
                lastscan2 = 1
            Else
                lastscan2 = 0
            End If
            ' These checks must run before the loop, because the loop replaces outdated, updating
            ' and secure with the new language's words. Each state is matched against both the
            ' previously loaded text and the built-in English text, so the label still counts when
            ' it shows the English default.
            If Label43.Text = outdated Then
                outdated2 = 1
            End If
            If Label44.Text = updating Then
                updatingstate = 1
            End If
            If Label44.Text = "Updating..." Then
                updatingstate = 1
            End If
            If Label43.Text = "Outdated" Then
                outdated2 = 1
            End If
            If Label10.Text = secure Then
                secure2 = 1
            End If
            If Label10.Text = "You are secure" Then
                secure2 = 1
            End If
            ' The combo boxes are emptied so the loop can refill them with the new item texts;
            ' without this, each reload would append a second set of entries.
            ComboBox6.Items.Clear()
            ComboBox3.Items.Clear()
            ComboBox4.Items.Clear()
            ComboBox7.Items.Clear()
            ComboBox8.Items.Clear()
            If Directory.Exists(Application.StartupPath + "\language") Then
                If File.Exists(Application.StartupPath + "\language\" + My.Settings.lang + ".lng") Then
                    Dim reader As New StreamReader(Application.StartupPath + "\language\" + My.Settings.lang + ".lng")
                    lngfile = reader.ReadToEnd
                    reader.Close()
                ElseIf File.Exists(Application.StartupPath + "\language\English.lng") Then
                    Dim readeren As New StreamReader(Application.StartupPath + "\language\English.lng")
                    lngfile = readeren.ReadToEnd
                    readeren.Close()

                Else
                    ' Application.Exit only asks the message loop to end, so Exit Sub is needed to
                    ' keep the rest of this method from running with whatever lngfile held before.
                    Application.Exit()
                    Exit Sub
                End If
            Else
                Directory.CreateDirectory(Application.StartupPath + "\language")
                Application.Exit()
                Exit Sub
            End If
            ' currentlng.dat is deleted first because AppendAllText would otherwise add the name
            ' to the old contents; afterwards the file holds exactly the current language name.
            ' blocked.html is removed on every load as well.
            If File.Exists(Application.StartupPath + "\currentlng.dat") = True Then
                File.Delete(Application.StartupPath + "\currentlng.dat")
            End If
            If File.Exists(Application.StartupPath + "\blocked.html") = True Then
                File.Delete(Application.StartupPath + "\blocked.html")
            End If

            File.AppendAllText(Application.StartupPath + "\currentlng.dat", My.Settings.lang)
            ' skipscanresume stays True unless Button14 currently shows the resume text of the
            ' previous language. Only in that case does the exact resumescan key below retranslate
            ' the button, so a button showing any other caption keeps it.
            Dim skipscanresume As Boolean = True
            If Button14.Text = resumescan Then
                skipscanresume = False
            End If
            ' Any exception inside the loop ends the whole loop, and the method carries on after
            ' the Catch. Examples are a key line with no = sign, whose content(1) does not exist,
            ' or a placement value that CInt cannot convert. Lines after the failing one are not
            ' applied.
            Try


                ' Each piece is trimmed before use, so stray carriage-return, line-feed or space
                ' characters around a line are dropped before any comparison.
                For Each line As String In lngfile.Split(vbCrLf)

                    ' A literal backslash-n inside a value becomes a real line break, so one file
                    ' line can carry multi-line text; for example, Scan\ncomplete is shown on two
                    ' lines.
                    currentline = line.Trim.Replace("\n", vbCrLf)
                    If currentline.Length = 0 Then

                        Continue For
                    End If
                    ' A header is any line containing [. A header that contains the form name,
                    ' ignoring case, turns properform on. An exact [<form name>_placement] header
                    ' then turns placement on and properform off again. That reset is needed
                    ' because the placement header also contains the form name; without it,
                    ' placement lines would also be read as text keys.
                    If properform <> 1 Then
                        If currentline.Contains("[") = True Then
                            If currentline.ToLower.Contains(Me.Name.ToLower) = True Then
                                properform = 1
                            Else
                                properform = 0
                            End If
                        Else
                            properform = 0
                        End If
                    End If
                    ' Placement headers are matched exactly and case-sensitively, unlike the
                    ' case-insensitive substring test used for the text section.
                    If placement <> 1 Then
                        If currentline.Contains("[") = True Then
                            If currentline = "[" + Me.Name + "_placement]" Then
                                placement = 1
                                properform = 0
                            Else
                                placement = 0
                            End If
                        Else
                            placement = 0
                        End If
                    End If
                    ' Every header is tested again here whatever the earlier state was, so a later
                    ' header for another section ends the text section. The block above only runs
                    ' while properform is not already 1.
                    If currentline.Contains("[") = True Then
                        If currentline.ToLower.Contains(Me.Name.ToLower) = True Then
                            properform = 1
                        Else
                            properform = 0

                        End If

                    End If

                    ' Runs after the test above, so an exact placement header ends with properform
                    ' = 0 even though the previous block just set it to 1.
                    If currentline.Contains("[") Then
                        If currentline = "[" + Me.Name + "_placement]" Then
                            placement = 1
                            properform = 0

                        Else
                            placement = 0

                        End If
                    End If
                    ' Placement entries have the form Name=x,y; for example, Name=120,48 moves
                    ' that control to (120, 48). Controls.Find also searches nested containers,
                    ' and the move is applied only when exactly one control has that name. The
                    ' header line itself is skipped.
                    If placement = 1 Then
                        If Not currentline = "[" + Me.Name + "_placement]" Then
                            Dim content() As String = currentline.Split("=")
                            Dim theControlArray() As Control

                            theControlArray = Me.Controls.Find(content(0), True)
                            Dim loc() As String = content(1).Split(",")
                            If theControlArray.Count = 1 Then
                                theControlArray(0).Location = New Point(CInt(loc(0)), CInt(loc(1)))
                            End If
                        End If
                    End If
                    ' Text entries have the form key=value and are split on every =, so only the
                    ' text between the first and second = is used; for example, Label2=a=b sets
                    ' Label2 to a. A key that names a single control sets that control's Text. The
                    ' section header also reaches this point and is tested against the keys like
                    ' any other line.
                    If properform = 1 Then
                        Dim content() As String = currentline.Split("=")
                        Dim theControlArray() As Control

                        theControlArray = Me.Controls.Find(content(0), True)
                        If theControlArray.Count = 1 Then
                            theControlArray(0).Text = content(1)
                        End If
                        ' Label1 also sets the window caption, in addition to any control named
                        ' Label1 that was found above.
                        If content(0) = "Label1" Then
                            Me.Text = content(1)
                        End If
                        ' Most keys below are matched with Contains, so any key that includes the
                        ' word counts, and the match is case-sensitive. Keys tested with = must
                        ' match exactly.
                        If content(0).Contains("dbloadfail") Then
                            dbloadfail = content(1)
                        End If
                        If content(0).Contains("enable") Then
                            enable = content(1)
                        End If
                        ' Because the match is a substring test, unsecure also passes the secure
                        ' test below. secure is therefore first set to the unsecure text and only
                        ' corrected if a secure key comes later in the file. secure2 picks which
                        ' of the two texts Label10 shows for now; Label10 is set again in every
                        ' branch after the loop.
                        If content(0).Contains("unsecure") Then
                            unsecure = content(1)
                            If secure2 <> 1 Then
                                Label10.Text = unsecure
                            End If
                        End If

                        If content(0).Contains("secure") Then
                            secure = content(1)
                            If secure2 = 1 Then
                                Label10.Text = secure
                            End If
                        End If

                        If content(0).Contains("loaderror") Then
                            loaderror = content(1)
                        End If
                        If content(0).Contains("Disabled") Then
                            Disabled = content(1)
                        End If
                        If content(0).Contains("Complete") Then
                            Complete = content(1)
                        End If
                        If content(0).Contains("Quarantined") Then
                            Quarantined = content(1)
                        End If
                        If content(0).Contains("Malware") Then
                            Malware = content(1)
                        End If
                        If content(0).Contains("Registryscan") Then
                            Registryscan = content(1)
                        End If
                        ' Low, Medium and High are exact keys, so LowP, HighP, LowestP and similar
                        ' keys do not also land in ComboBox7 and ComboBox8. Items appear in the
                        ' order their keys occur in the file.
                        If content(0) = "Low" Then
                            Low = content(1)
                            ComboBox7.Items.Add(content(1))
                            ComboBox8.Items.Add(content(1))

                        End If
                        If content(0) = "Medium" Then
                            Medium = content(1)
                            ComboBox7.Items.Add(content(1))
                            ComboBox8.Items.Add(content(1))

                        End If
                        If content(0) = "High" Then
                            High = content(1)
                            ComboBox7.Items.Add(content(1))
                            ComboBox8.Items.Add(content(1))

                        End If
                        ' Each priority key adds its text to ComboBox3 in file order. HighestP
                        ' does not contain HighP and LowestP does not contain LowP, so each
                        ' priority text is added exactly once.
                        If content(0).Contains("HighestP") Then
                            HighestP = content(1)
                            ComboBox3.Items.Add(content(1))

                        End If
                        If content(0).Contains("HighP") Then
                            HighP = content(1)
                            ComboBox3.Items.Add(content(1))

                        End If

                        If content(0).Contains("NormalP") Then
                            NormalP = content(1)
                            ComboBox3.Items.Add(content(1))

                        End If
                        If content(0).Contains("LowP") Then
                            LowP = content(1)
                            ComboBox3.Items.Add(content(1))

                        End If


                        If content(0).Contains("LowestP") Then
                            LowestP = content(1)
                            ComboBox3.Items.Add(content(1))

                        End If

                        If content(0).Contains("Inprogress") Then
                            Inprogress = content(1)
                        End If
                        If content(0).Contains("Alreadychecking") Then
                            Alreadychecking = content(1)
                        End If

                        ' Threatsquarantined does not pass the Quarantined test above, because
                        ' Contains is case-sensitive and the q here is lower case.
                        If content(0).Contains("Threatsquarantined") Then
                            Threatsquarantined = content(1)
                        End If


                        If content(0).Contains("connectfail") Then
                            connectfail = content(1)
                        End If
                        If content(0).Contains("internetcheck") Then
                            internetcheck = content(1)
                        End If

                        If content(0).Contains("erroroccurred") Then
                            erroroccurred = content(1)
                        End If
                        If content(0).Contains("updating") Then
                            updating = content(1)
                        End If
                        ' ComboBox4 receives the four action texts. Quarantine1 is the key matched
                        ' rather than Quarantine, so the Quarantined key above does not add an
                        ' item here.
                        If content(0).Contains("Clean") Then
                            Clean = content(1)
                            ComboBox4.Items.Add(content(1))

                        End If
                        If content(0).Contains("Remove") Then
                            Remove = content(1)
                            ComboBox4.Items.Add(content(1))
                        End If


                        If content(0).Contains("Quarantine1") Then
                            Quarantine1 = content(1)
                            ComboBox4.Items.Add(content(1))

                        End If

                        If content(0).Contains("Askuser") Then
                            Askuser = content(1)
                            ComboBox4.Items.Add(content(1))

                        End If
                        ' removed is lower case, so it does not pass the Remove test above, and a
                        ' Remove key does not pass this one.
                        If content(0).Contains("removed") Then
                            removed = content(1)
                        End If
                        If content(0).Contains("selectfile") Then
                            selectfile = content(1)
                        End If
                        If content(0).Contains("pause") Then
                            pause = content(1)
                        End If
                        ' The stored resumescan text is updated by substring match here. Button14
                        ' is retranslated only by the exact-key test at the end of this block,
                        ' after the new text has already been stored.
                        If content(0).Contains("resumescan") Then
                            resumescan = content(1)
                        End If


                        If content(0).Contains("whitelisted") Then
                            whitelisted = content(1)

                        End If
                        If content(0).Contains("uptodate") Then
                            uptodate = content(1)
                        End If
                        ' outdated is the text compared with Label43 at the start of the next
                        ' load. It is replaced only after that comparison has been made for this
                        ' load.
                        If content(0).Contains("outdated") Then
                            outdated = content(1)
                        End If


                        If content(0).Contains("heurdbcorruption") Then
                            heurdbcorruption = content(1)
                        End If
                        If content(0).Contains("loadingscan") Then
                            loadingscan = content(1)
                        End If
                        If content(0).Contains("detectedthreats") Then
                            detectedthreats = content(1)

                        End If
                        If content(0).Contains("scannedfiles") Then
                            scannedfiles = content(1)
                        End If
                        If content(0).Contains("datetime1") Then
                            datetime1 = content(1)
                        End If
                        If content(0).Contains("scanreport") Then
                            scanreport = content(1)
                        End If
                        If content(0).Contains("checkingforupd") Then
                            checkingforupd = content(1)
                        End If
                        If content(0).Contains("fullscan1") Then
                            fullscan1 = content(1)
                        End If
                        If content(0).Contains("restored") Then
                            restored = content(1)
                        End If
                        ' The folder dialog's description is set directly because the dialog is a
                        ' component, not a control, so Controls.Find cannot reach it.
                        If content(0).Contains("selectdir") Then
                            selectdir = content(1)
                            FolderBrowserDialog1.Description = selectdir
                        End If
                        ' never fills both last-scan labels only while no scan time is shown.
                        ' Setting lastscan2 = 1 keeps a second never key from writing them again.
                        If content(0).Contains("never") Then
                            never = content(1)
                            If lastscan2 <> 1 Then
                                Label35.Text = never
                                Label58.Text = never
                                lastscan2 = 1
                            End If
                        End If
                        ' These values are stored only in fields named like their keys; nothing in
                        ' this method applies them to a control.
                        If content(0) = "MenuItem2" Then
                            MenuItem2 = content(1)
                        End If
                        If content(0) = "MenuItem3" Then
                            MenuItem3 = content(1)
                        End If
                        If content(0) = "AddtoWhitelistMenuItem1" Then
                            AddtoWhitelistMenuItem1 = content(1)
                        End If
                        If content(0) = "AddtoWhitelistMenuItem" Then
                            AddtoWhitelistMenuItem = content(1)
                        End If
                        If content(0) = "MenuItem4" Then
                            MenuItem4 = content(1)
                        End If
                        If content(0) = "CopyClipMenuItem" Then
                            CopyClipMenuItem = content(1)
                        End If
                        If content(0) = "ChangeToMenuItem" Then
                            ChangeToMenuItem = content(1)
                        End If

                        If content(0) = "CheckForUpdatesMenuItem" Then
                            CheckForUpdatesMenuItem = content(1)
                        End If
                        If content(0) = "cancelscan_confirmation" Then
                            cancelscan_confirmation = content(1)
                        End If
                        If content(0) = "CheckForUpdatesMenuItem1" Then
                            CheckForUpdatesMenuItem1 = content(1)
                        End If
                        If content(0) = "CloseMenuItem" Then
                            CloseMenuItem = content(1)
                        End If
                        If content(0) = "EnableGameModeMenuItem" Then
                            EnableGameModeMenuItem = content(1)
                        End If
                        If content(0) = "GoToSettingsMenuItem" Then
                            GoToSettingsMenuItem = content(1)
                        End If
                        If content(0) = "HistoryMenuItem" Then
                            HistoryMenuItem = content(1)
                        End If
                        If content(0) = "ProtectionMenuItem" Then
                            ProtectionMenuItem = content(1)
                        End If
                        If content(0) = "ScanNowMenuItem" Then
                            ScanNowMenuItem = content(1)
                        End If
                        If content(0) = "SeeProtectionMenuItem" Then
                            SeeProtectionMenuItem = content(1)
                        End If
                        If content(0) = "ToolboxMenuItem" Then
                            ToolboxMenuItem = content(1)
                        End If
                        If content(0) = "MenuItem1" Then
                            MenuItem1 = content(1)
                        End If
                        ' The scanwithxvirus key supplies contextmenuitem, which is written as the
                        ' MUIVerb caption of the Explorer context-menu entries near the end.
                        If content(0) = "scanwithxvirus" Then
                            contextmenuitem = content(1)
                        End If

                        If content(0) = "MenuItem10" Then
                            MenuItem10 = content(1)
                        End If
                        If content(0) = "MenuItem11" Then
                            MenuItem11 = content(1)
                        End If
                        If content(0) = "MenuItem12" Then
                            MenuItem12 = content(1)
                        End If
                        If content(0) = "MenuItem13" Then
                            MenuItem13 = content(1)
                        End If
                        If content(0) = "MenuItem14" Then
                            MenuItem14 = content(1)
                        End If
                        If content(0) = "MenuItem15" Then
                            MenuItem15 = content(1)
                        End If
                        If content(0) = "MenuItem16" Then
                            MenuItem16 = content(1)
                        End If
                        If content(0) = "MenuItem17" Then
                            MenuItem17 = content(1)
                        End If
                        If content(0) = "MenuItem18" Then
                            MenuItem18 = content(1)
                        End If
                        If content(0) = "MenuItem5" Then
                            MenuItem5 = content(1)
                        End If
                        If content(0) = "MenuItem6" Then
                            MenuItem6 = content(1)
                        End If
                        If content(0) = "MenuItem7" Then
                            MenuItem7 = content(1)
                        End If
                        If content(0) = "MenuItem8" Then
                            MenuItem8 = content(1)
                        End If
                        If content(0) = "MenuItem9" Then
                            MenuItem9 = content(1)
                        End If
                        If content(0) = "quickaction_scan" Then
                            quickaction_scan = content(1)
                        End If
                        If content(0) = "quickaction_update" Then
                            quickaction_update = content(1)
                        End If
                        If content(0) = "quickaction_history" Then
                            quickaction_history = content(1)
                        End If
                        If content(0) = "quickaction_protection" Then
                            quickaction_protection = content(1)
                        End If
                        If content(0) = "quickaction_toolbox" Then
                            quickaction_toolbox = content(1)
                        End If
                        If content(0) = "quickaction_settings" Then
                            quickaction_settings = content(1)
                        End If
                        ' The exact fullscan1 and quickscan1 keys fill ComboBox6. The selection
                        ' from My.Settings.usbscan is made after the loop by comparing against
                        ' these texts.
                        If content(0) = "fullscan1" Then

                            ComboBox6.Items.Add(content(1))
                            fullscan1 = content(1)

                        End If
                        If content(0) = "quickscan1" Then

                            ComboBox6.Items.Add(content(1))
                            quickscan1 = content(1)

                        End If
                        If content(0) = "path1" Then
                            path1 = content(1)
                        End If
                        If content(0) = "tname" Then
                            tname = content(1)
                        End If
                        If content(0) = "siteblocked" Then
                            siteblocked = content(1)
                        End If
                        If content(0) = "partial1" Then
                            partial1 = content(1)
                        End If
                        ' Exact key only. resumescan above already holds the same value, and the
                        ' button changes only when skipscanresume was cleared before the loop.
                        If content(0) = "resumescan" Then
                            If skipscanresume = False Then
                                Button14.Text = content(1)
                            End If


                        End If


                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                ' These calls have a Try of their own, so the dialogs reload their strings even
                ' when a line of the file stopped the loop above.
                About.load_lng()
                ' All of these calls share one Try, so an exception in one load_lng skips every
                ' call listed after it.
                areyousure.load_lng()
                askalert.load_lng()
                autoalert.load_lng()
                driveralert.load_lng()
                filesh.load_lng()
                heuralert.load_lng()
                hidalert.load_lng()
                initialscan.load_lng()
                msgb.load_lng()
                newupdate.load_lng()
                quarantine.load_lng()
                rebootneed.load_lng()
                Rpcreator.load_lng()
                rpmanager.load_lng()
                scancomplete.load_lng()
                startupalert.load_lng()
                suspalert.load_lng()
                Sysinfo.load_lng()
                Tmanager.load_lng()
                Updated.load_lng()
                usbalert.load_lng()
                usbscan.load_lng()
                vkey.load_lng()
                Wfirewall.load_lng()
            Catch ex As Exception

            End Try
            ' outdated2 was set before the loop from the old texts. The database status labels are
            ' rewritten here with the new language's texts, so the outdated state survives the
            ' switch.
            If outdated2 = 1 Then
                Label44.Text = uptodate
                Label54.Text = outdated
                Label33.Text = outdated
                Label43.Text = outdated
            End If
            ' The state flags are cleared so the next call records them afresh. updatingstate is
            ' cleared later, after it is used, and lastscan2 is recomputed at the start of every
            ' load.
            properform = 0
            outdated2 = 0
            secure2 = 0

            ' Only guards switched off in the settings are changed here; an enabled guard's button
            ' keeps its current text, and the checks below compare that text with enable.
            If My.Settings.fileguard = False Then
                Button8.Text = Disabled
                Button8.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
                Panel34.BackColor = Color.FromArgb(226, 63, 63)

            End If


            If My.Settings.behaviorg = False Then
                Button7.Text = Disabled
                Button7.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
                Panel35.BackColor = Color.FromArgb(226, 63, 63)

            End If


            If My.Settings.webguard = False Then
                Button22.Text = Disabled
                Button22.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
                Panel31.BackColor = Color.FromArgb(226, 63, 63)

            End If

            If My.Settings.usbguard = False Then
                Button3.Text = Disabled
                Button3.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
                Panel36.BackColor = Color.FromArgb(226, 63, 63)

            End If
            ' Overall status uses Button8, Button7 and Button3 only; Button22 is not part of it.
            ' All three showing enable selects PictureBox1, and all three showing Disabled selects
            ' PictureBox18. Any other mix, such as two enabled and one disabled, selects
            ' PictureBox19 and sets Label32 to Disabled.
            If Button8.Text = enable And Button7.Text = enable And Button3.Text = enable Then
                Label32.Text = enable


                PictureBox1.Visible = True
                PictureBox18.Visible = False
                PictureBox19.Visible = False

            ElseIf Button8.Text = Disabled And Button7.Text = Disabled And Button3.Text = Disabled Then
                Label32.Text = Disabled


                PictureBox1.Visible = False
                PictureBox18.Visible = True
                PictureBox19.Visible = False
            Else
                Label32.Text = Disabled

                PictureBox1.Visible = False
                PictureBox18.Visible = False
                PictureBox19.Visible = True
            End If
            ' The same three-way test drives the security colours and the main status text: green
            ' (28, 147, 64) with secure, red (226, 63, 63) with unsecure, and orange (230, 130, 0)
            ' with partial1. The tray icon follows the same choice.
            If Button8.Text = enable And Button7.Text = enable And Button3.Text = enable Then
                PictureBox9.Image = My.Resources.appbar_check

                PictureBox9.BackColor = Color.FromArgb(28, 147, 64)
                Label10.Text = secure
                Label10.ForeColor = Color.FromArgb(28, 147, 64)
                Panel32.BackColor = Color.FromArgb(28, 147, 64)
                Panel39.BackColor = Color.FromArgb(28, 147, 64)
                Label35.ForeColor = Color.FromArgb(28, 147, 64)
                Label58.ForeColor = Color.FromArgb(28, 147, 64)
                ' The quarantine panels are recoloured only when they are not Transparent, so
                ' transparent panels stay that way. They use a lighter tint than the main window
                ' in the green and orange cases.
                If quarantine.Panel18.BackColor <> Color.Transparent Then
                    quarantine.Panel18.BackColor = Color.FromArgb(34, 194, 84)
                End If
                If quarantine.Panel3.BackColor <> Color.Transparent Then
                    quarantine.Panel3.BackColor = Color.FromArgb(34, 194, 84)
                End If
                If quarantine.Panel4.BackColor <> Color.Transparent Then
                    quarantine.Panel4.BackColor = Color.FromArgb(34, 194, 84)

                End If
                NotifyIcon1.Icon = My.Resources.Xgreen

            ElseIf Button8.Text = Disabled And Button7.Text = Disabled And Button3.Text = Disabled Then
                PictureBox9.Image = My.Resources.appbar_close
                PictureBox9.BackColor = Color.FromArgb(226, 63, 63)
                Label10.Text = unsecure
                Label10.ForeColor = Color.FromArgb(226, 63, 63)
                Panel32.BackColor = Color.FromArgb(226, 63, 63)
                Panel39.BackColor = Color.FromArgb(226, 63, 63)
                Label35.ForeColor = Color.FromArgb(226, 63, 63)
                Label58.ForeColor = Color.FromArgb(226, 63, 63)
                If Not quarantine.Panel18.BackColor = Color.Transparent Then
                    quarantine.Panel18.BackColor = Color.FromArgb(226, 63, 63)
                End If
                If quarantine.Panel3.BackColor <> Color.Transparent Then
                    quarantine.Panel3.BackColor = Color.FromArgb(226, 63, 63)
                End If
                If quarantine.Panel4.BackColor <> Color.Transparent Then
                    quarantine.Panel4.BackColor = Color.FromArgb(226, 63, 63)

                End If


                NotifyIcon1.Icon = My.Resources.Xred
            Else
                PictureBox9.Image = My.Resources.appbar_close
                PictureBox9.BackColor = Color.FromArgb(230, 130, 0)
                Label10.Text = partial1
                Label10.ForeColor = Color.FromArgb(230, 130, 0)
                Panel32.BackColor = Color.FromArgb(230, 130, 0)
                Panel39.BackColor = Color.FromArgb(230, 130, 0)
                Label58.ForeColor = Color.FromArgb(230, 130, 0)
                Label35.ForeColor = Color.FromArgb(230, 130, 0)
                If Not quarantine.Panel18.BackColor = Color.Transparent Then
                    quarantine.Panel18.BackColor = Color.FromArgb(255, 174, 0)
                End If
                If quarantine.Panel3.BackColor <> Color.Transparent Then
                    quarantine.Panel3.BackColor = Color.FromArgb(255, 174, 0)
                End If
                If quarantine.Panel4.BackColor <> Color.Transparent Then
                    quarantine.Panel4.BackColor = Color.FromArgb(255, 174, 0)

                End If
                NotifyIcon1.Icon = My.Resources.Xorange

            End If

            ' The context-menu entry is rebuilt under HKEY_CLASSES_ROOT for folders (Folder\Shell)
            ' and for all files (*\Shell). Any old subkey named after the caption text is deleted
            ' first. telvevik_context then gets the program's icon, the localized caption as
            ' MUIVerb, and a Command default value that runs the helper with the selected path,
            ' which Explorer passes as %1.
            If CheckBox2.Checked = True Then
                Dim a As RegistryKey = Registry.ClassesRoot.OpenSubKey("Folder\Shell\", True)
                If Registry.ClassesRoot.OpenSubKey("Folder\Shell\" + contextmenuitem) IsNot Nothing Then
                    a.DeleteSubKeyTree(contextmenuitem)
                End If
                a.CreateSubKey("telvevik_context")
                ' The key returned by CreateSubKey is not kept, so the new key is opened again
                ' with write access before its values are set; Command follows the same pattern.
                a = Registry.ClassesRoot.OpenSubKey("Folder\Shell\telvevik_context", True)
                a.SetValue("Icon", Assembly.GetEntryAssembly.Location)
                a.SetValue("MUIVerb", contextmenuitem)
                a.CreateSubKey("Command")
                a = Registry.ClassesRoot.OpenSubKey("Folder\Shell\telvevik_context\Command", True)
                ' Both the executable path and %1 are quoted, so a path containing spaces reaches
                ' shellfolder.exe as a single argument.
                a.SetValue("", """" + Application.StartupPath + "\shellfolder.exe"" ""%1""")


                a.Close()
                Dim b As RegistryKey = Registry.ClassesRoot.OpenSubKey("*\Shell\", True)
                If Registry.ClassesRoot.OpenSubKey("*\Shell\" + contextmenuitem) IsNot Nothing Then
                    b.DeleteSubKeyTree(contextmenuitem)
                End If
                b.CreateSubKey("telvevik_context")
                b = Registry.ClassesRoot.OpenSubKey("*\Shell\telvevik_context", True)
                b.SetValue("Icon", Assembly.GetEntryAssembly.Location)
                b.SetValue("MUIVerb", contextmenuitem)
                b.CreateSubKey("Command")
                b = Registry.ClassesRoot.OpenSubKey("*\Shell\telvevik_context\Command", True)
                ' Files use shellfile.exe in the same way that folders use shellfolder.exe.
                b.SetValue("", """" + Application.StartupPath + "\shellfile.exe"" ""%1""")

                b.Close()
            End If

            ' updatingstate was recorded before the loop. Label44 and Label33 switch to the new
            ' updating text here, after the outdated handling above, so an update in progress
            ' takes precedence over the texts set there.
            If updatingstate = 1 Then
                Label44.Text = updating
                Label33.Text = updating
                updatingstate = 0

            End If
            ' The settings store English values; each one is mapped to the loaded text and
            ' selected by value. For example, scanprior = "Low Priority" selects the item equal to
            ' LowP. A setting that matches none of these values leaves the combo box with no
            ' selection, because its items were cleared and refilled above.
            If My.Settings.usbscan = "Full scan" Then
                ComboBox6.SelectedItem = fullscan1
            End If
            If My.Settings.usbscan = "Quick scan" Then
                ComboBox6.SelectedItem = quickscan1
            End If
            If My.Settings.fgaction = "Ask the User" Then
                ComboBox4.SelectedItem = Askuser
            End If
            If My.Settings.fgaction = "Remove" Then
                ComboBox4.SelectedItem = Remove
            End If

            If My.Settings.fgaction = "Clean" Then
                ComboBox4.SelectedItem = Clean
            End If
            If My.Settings.fgaction = "Quarantine" Then
                ComboBox4.SelectedItem = Quarantine1
            End If


            If My.Settings.scanprior = "High Priority" Then
                ComboBox3.SelectedItem = HighP
            End If
            If My.Settings.scanprior = "Normal Priority" Then
                ComboBox3.SelectedItem = NormalP
            End If
            If My.Settings.scanprior = "Low Priority" Then
                ComboBox3.SelectedItem = LowP
            End If
            If My.Settings.scanprior = "Highest Priority" Then
                ComboBox3.SelectedItem = HighestP
            End If
            If My.Settings.scanprior = "Lowest Priority" Then
                ComboBox3.SelectedItem = LowestP
            End If
            ' ComboBox7 follows scanhlevel and ComboBox8 follows fghlevel; both hold the same Low,
            ' Medium and High texts.
            If My.Settings.scanhlevel = "Low" Then
                ComboBox7.SelectedItem = Low
            End If
            If My.Settings.scanhlevel = "Medium" Then
                ComboBox7.SelectedItem = Medium
            End If


            If My.Settings.scanhlevel = "High" Then
                ComboBox7.SelectedItem = High
            End If
            If My.Settings.fghlevel = "Low" Then
                ComboBox8.SelectedItem = Low
            End If
            If My.Settings.fghlevel = "Medium" Then
                ComboBox8.SelectedItem = Medium
            End If


            If My.Settings.fghlevel = "High" Then

                ComboBox8.SelectedItem = High
            End If
            ' Both None and Never mean no scan has been recorded. This overrides Label35 even when
            ' lastscan2 was set by a time shown before the load.
            If My.Settings.lastscan = "None" Then
                Label35.Text = never
            End If
            If My.Settings.lastscan = "Never" Then
                Label35.Text = never
            End If
            ' These run last, after every text, colour and selection above is in place.
            button1load()
            button2load()
            button3load()
        End If
        ' end language loader

    End Sub
End Class
