' Wires the toolbox tiles and the protection tab of the main form to their actions and hover
' effects. Each tile is a panel that holds a label and a picture box. Clicking any of the three
' either starts an executable from the startup folder or shows another form. Hovering darkens the
' shared panel from 30,30,30 to 10,10,10, and leaving restores it. The protection-tab handler
' clears the other tab highlights and colours its strip from the status text in Label10. The USB
' guard button flips its own text, the saved setting and Timer2, then recomputes the overall
' status from the texts of Button8, Button7 and Button3 and pushes the matching colour and icon to
' every open form, the quarantine form and the tray icon.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '## Monitors
    '##-PassGuard
    Private Sub Label29_Click(sender As Object, e As EventArgs) Handles Label29.Click
        ' Process.Start throws when the file is missing or cannot be started, and the catch turns
        ' that into the shared error message box instead of an unhandled exception on the UI
        ' thread.
        Try
            ' The path is built by plain concatenation, so the leading backslash is needed because
            ' Application.StartupPath has no trailing separator.
            Process.Start(Application.StartupPath & "\The passguard.exe")


        Catch ex As Exception
            ' The exception detail is discarded, so the user sees only the generic erroroccurred
            ' text whatever the cause.
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The colour goes on Panel29, not on the label, so the whole tile darkens no matter which
    ''' child control is under the pointer.
    ''' </summary>
    Private Sub Label29_MouseEnter(sender As Object, e As EventArgs) Handles Label29.MouseEnter
        Panel29.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    ''' <summary>
    ''' Each of the tile's three controls has its own Enter and Leave pair, and every pair must use
    ''' the same two shades or the tile flickers between colours as the pointer crosses from child
    ''' to panel.
    ''' </summary>
    Private Sub Label29_MouseLeave(sender As Object, e As EventArgs) Handles Label29.MouseLeave
        Panel29.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    ''' <summary>
    ''' This repeats the label's launch code, so a change to the executable name must be made in all
    ''' three click handlers of this tile.
    ''' </summary>
    Private Sub PictureBox16_Click(sender As Object, e As EventArgs) Handles PictureBox16.Click
        Try
            Process.Start(Application.StartupPath & "\The passguard.exe")


        Catch ex As Exception
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub PictureBox16_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox16.MouseEnter
        Panel29.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox16_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox16.MouseLeave
        Panel29.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    ''' <summary>
    ''' The panel's handler is the third copy of the same launch, which covers clicks that land on
    ''' the tile's margin around the label and picture.
    ''' </summary>
    Private Sub Panel29_Click(sender As Object, e As EventArgs) Handles Panel29.Click
        Try
            Process.Start(Application.StartupPath & "\The passguard.exe")


        Catch ex As Exception
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Panel29_MouseEnter(sender As Object, e As EventArgs) Handles Panel29.MouseEnter
        Panel29.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel29_MouseLeave(sender As Object, e As EventArgs) Handles Panel29.MouseLeave
        Panel29.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    '-- The Padlock
    Private Sub PictureBox14_Click(sender As Object, e As EventArgs) Handles PictureBox14.Click
        ' This tile follows the same pattern as the one above, with Panel27 as the shared hover
        ' target and a different executable in the startup folder.
        Try
            Process.Start(Application.StartupPath & "\The padlock.exe")


        Catch ex As Exception
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub PictureBox14_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox14.MouseEnter
        Panel27.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox14_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox14.MouseLeave
        Panel27.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub Label27_Click(sender As Object, e As EventArgs) Handles Label27.Click
        Try
            Process.Start(Application.StartupPath & "\The padlock.exe")


        Catch ex As Exception
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Label27_MouseEnter(sender As Object, e As EventArgs) Handles Label27.MouseEnter
        Panel27.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Label27_MouseLeave(sender As Object, e As EventArgs) Handles Label27.MouseLeave
        Panel27.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub Panel27_Click(sender As Object, e As EventArgs) Handles Panel27.Click
        Try
            Process.Start(Application.StartupPath & "\The padlock.exe")


        Catch ex As Exception
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Panel27_MouseEnter(sender As Object, e As EventArgs) Handles Panel27.MouseEnter
        Panel27.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel27_MouseLeave(sender As Object, e As EventArgs) Handles Panel27.MouseLeave
        Panel27.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    '-- Task manager

    Private Sub Label26_Click(sender As Object, e As EventArgs) Handles Label26.Click
        ' No Try block here, because Show only displays a form instance and launches no file;
        ' calling it on a form that is already visible just keeps it shown.
        Tmanager.Show()
    End Sub

    Private Sub Label26_MouseEnter(sender As Object, e As EventArgs) Handles Label26.MouseEnter
        Panel26.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Label26_MouseLeave(sender As Object, e As EventArgs) Handles Label26.MouseLeave
        Panel26.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub PictureBox13_Click(sender As Object, e As EventArgs) Handles PictureBox13.Click
        Tmanager.Show()
    End Sub

    Private Sub PictureBox13_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox13.MouseEnter
        Panel26.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox13_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox13.MouseLeave
        Panel26.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub Panel26_Click(sender As Object, e As EventArgs) Handles Panel26.Click
        Tmanager.Show()
    End Sub

    Private Sub Panel26_MouseEnter(sender As Object, e As EventArgs) Handles Panel26.MouseEnter
        Panel26.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel26_MouseLeave(sender As Object, e As EventArgs) Handles Panel26.MouseLeave
        Panel26.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    '-- Startup manager

    Private Sub Label22_Click(sender As Object, e As EventArgs) Handles Label22.Click
        ' The startup manager tile breaks the numbering pattern: Label22 and PictureBox8 both
        ' highlight Panel3, so a renamed control must keep pointing at Panel3.
        Try
            Process.Start(Application.StartupPath & "\Startup.exe")


        Catch ex As Exception
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        Try
            Process.Start(Application.StartupPath & "\Startup.exe")


        Catch ex As Exception
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Label22_MouseEnter(sender As Object, e As EventArgs) Handles Label22.MouseEnter
        Panel3.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Label22_MouseLeave(sender As Object, e As EventArgs) Handles Label22.MouseLeave
        Panel3.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub PictureBox8_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox8.MouseEnter
        Panel3.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox8_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox8.MouseLeave
        Panel3.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub Panel3_Click(sender As Object, e As EventArgs) Handles Panel3.Click
        Try
            Process.Start(Application.StartupPath & "\Startup.exe")


        Catch ex As Exception
            MsgBox(erroroccurred, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Panel3_MouseEnter(sender As Object, e As EventArgs) Handles Panel3.MouseEnter
        Panel3.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel3_MouseLeave(sender As Object, e As EventArgs) Handles Panel3.MouseLeave
        Panel3.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    '-- Virus key

    Private Sub Label25_Click(sender As Object, e As EventArgs) Handles Label25.Click
        ' The same Show call is repeated in the label, picture and panel handlers of this tile.
        vkey.Show()
    End Sub

    Private Sub Label25_MouseEnter(sender As Object, e As EventArgs) Handles Label25.MouseEnter
        Panel25.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Label25_MouseLeave(sender As Object, e As EventArgs) Handles Label25.MouseLeave
        Panel25.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub PictureBox12_Click(sender As Object, e As EventArgs) Handles PictureBox12.Click
        vkey.Show()
    End Sub

    Private Sub PictureBox12_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox12.MouseEnter
        Panel25.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox12_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox12.MouseLeave
        Panel25.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub Panel25_Click(sender As Object, e As EventArgs) Handles Panel25.Click
        vkey.Show()
    End Sub

    Private Sub Panel25_MouseEnter(sender As Object, e As EventArgs) Handles Panel25.MouseEnter
        Panel25.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel25_MouseLeave(sender As Object, e As EventArgs) Handles Panel25.MouseLeave
        Panel25.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    '-- Quarantine

    Private Sub PictureBox17_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox17.MouseEnter
        ' The quarantine tile has no separate label or picture click handlers; all three clicks go
        ' to the one handler declared on Panel30 below.
        Panel30.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox17_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox17.MouseLeave
        Panel30.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    ''' <summary>
    ''' A single Handles clause covers the panel, label and picture, so this is the only place to
    ''' change what the quarantine tile opens.
    ''' </summary>
    Private Sub Panel30_Click(sender As Object, e As EventArgs) Handles Panel30.Click, Label30.Click, PictureBox17.Click
        quarantine.Show()
    End Sub

    Private Sub Label30_MouseEnter(sender As Object, e As EventArgs) Handles Label30.MouseEnter
        Panel30.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Label30_MouseLeave(sender As Object, e As EventArgs) Handles Label30.MouseLeave
        Panel30.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub Panel30_MouseEnter(sender As Object, e As EventArgs) Handles Panel30.MouseEnter
        Panel30.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel30_MouseLeave(sender As Object, e As EventArgs) Handles Panel30.MouseLeave
        Panel30.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    '-- RP manager

    Private Sub Label28_Click(sender As Object, e As EventArgs) Handles Label28.Click
        ' The restore point tile repeats the three-handler pattern, with Panel28 as the hover
        ' target.
        rpmanager.Show()
    End Sub

    Private Sub Label28_MouseEnter(sender As Object, e As EventArgs) Handles Label28.MouseEnter
        Panel28.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Label28_MouseLeave(sender As Object, e As EventArgs) Handles Label28.MouseLeave
        Panel28.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub PictureBox15_Click(sender As Object, e As EventArgs) Handles PictureBox15.Click
        rpmanager.Show()
    End Sub

    Private Sub PictureBox15_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox15.MouseEnter
        Panel28.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox15_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox15.MouseLeave
        Panel28.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub Panel28_Click(sender As Object, e As EventArgs) Handles Panel28.Click
        rpmanager.Show()
    End Sub

    Private Sub Panel28_MouseEnter(sender As Object, e As EventArgs) Handles Panel28.MouseEnter
        Panel28.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel28_MouseLeave(sender As Object, e As EventArgs) Handles Panel28.MouseLeave
        Panel28.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    '###############
    '## Protection tab
    '- Tab
    Private Sub Label7_MouseEnter(sender As Object, e As EventArgs) Handles Label7.MouseEnter
        ' The protection tab uses its own shades: 25,25,25 on hover and 45,45,45 at rest, unlike the
        ' tiles.
        Panel14.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    ''' <summary>
    ''' 45,45,45 is the tab's resting shade and must match the value set in Panel14_MouseLeave and
    ''' Panel15_MouseLeave.
    ''' </summary>
    Private Sub Label7_MouseLeave(sender As Object, e As EventArgs) Handles Label7.MouseLeave
        Panel14.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub PictureBox5_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox5.MouseEnter
        Panel14.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub PictureBox5_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox5.MouseLeave
        Panel14.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    ''' <summary>
    ''' Panel15 appears in the Handles list, so a click on the status strip also opens the tab. The
    ''' empty parameter list compiles because Visual Basic allows relaxed delegate signatures.
    ''' </summary>
    Private Sub Panel14_Click() Handles Panel14.Click, Label7.Click, PictureBox5.Click, Panel15.Click
        ' Clearing the other tab strips first leaves Panel15 as the only coloured strip, which
        ' marks this tab as selected.
        Panel9.BackColor = Color.Transparent
        Panel11.BackColor = Color.Transparent
        Panel13.BackColor = Color.Transparent
        ' Label10.Text is compared with the three status strings that Button3_Click writes. If it
        ' matches none of them, Panel15 keeps its previous colour. For example, after the USB
        ' guard alone is switched off, Label10 holds partial1 and the strip turns orange
        ' (230,130,0).
        If Label10.Text = partial1 Then
            Panel15.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel15.BackColor = Color.FromArgb(28, 147, 64)
        End If
        If Label10.Text = unsecure Then
            Panel15.BackColor = Color.FromArgb(226, 63, 63)
        End If
        Panel17.BackColor = Color.Transparent
        Panel7.BackColor = Color.Transparent
        ' BringToFront puts shieldstab on top of the z-order among its siblings, so it draws over
        ' the other tab pages that share the same area.
        shieldstab.BringToFront()
    End Sub

    Private Sub Panel14_MouseEnter() Handles Panel14.MouseEnter
        Panel14.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel14_MouseLeave() Handles Panel14.MouseLeave
        Panel14.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    ''' <summary>
    ''' Hovering the status strip darkens Panel14, not the strip itself, so the strip keeps its
    ''' status colour while the tab header shows the hover.
    ''' </summary>
    Private Sub Panel15_MouseEnter() Handles Panel15.MouseEnter
        Panel14.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel15_MouseLeave() Handles Panel15.MouseLeave
        Panel14.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    '-- USB guard switch
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The button's own text holds the state. Any text other than enable, including one set
        ' elsewhere, takes the Else branch and switches the guard on.
        If Button3.Text = enable Then
            Button3.Text = Disabled
            Button3.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
            Panel36.BackColor = Color.FromArgb(226, 63, 63)
            ' The setting and Timer2 change together, so the stored value always agrees with
            ' whether the timer is running after a click.
            My.Settings.usbguard = False
            Timer2.Stop()
        Else
            My.Settings.usbguard = True
            Timer2.Start()
            Button3.Text = enable
            Button3.FlatAppearance.BorderColor = Color.FromArgb(28, 147, 64)
            Panel36.BackColor = Color.FromArgb(28, 147, 64)
        End If
        ' Three texts give three cases. All enable shows PictureBox1, all Disabled shows
        ' PictureBox18, and any mix shows PictureBox19. Exactly one picture is visible afterwards.
        ' For example, Button8 enable, Button7 enable and Button3 Disabled is a mix, so
        ' PictureBox19 shows.
        If Button8.Text = (enable) And Button7.Text = enable And Button3.Text = enable Then
            Label32.Text = enable
            PictureBox1.Visible = True
            PictureBox18.Visible = False
            PictureBox19.Visible = False
        ElseIf Button8.Text = (Disabled) And Button7.Text = Disabled And Button3.Text = Disabled Then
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
        ' This block tests the same conditions as the one above, so both conditions must be
        ' changed together or the summary picture and the status colours will disagree.
        If Button8.Text = (enable) And Button7.Text = enable And Button3.Text = enable Then
            PictureBox9.Image = My.Resources.appbar_check
            PictureBox9.BackColor = Color.FromArgb(28, 147, 64)
            Label10.Text = secure
            Label10.ForeColor = Color.FromArgb(28, 147, 64)
            Panel15.BackColor = Color.FromArgb(28, 147, 64)
            Panel32.BackColor = Color.FromArgb(28, 147, 64)
            Panel39.BackColor = Color.FromArgb(28, 147, 64)
            Label35.ForeColor = Color.FromArgb(28, 147, 64)
            Label58.ForeColor = Color.FromArgb(28, 147, 64)
            ' Application.OpenForms lists only forms open at this moment, so a form shown later
            ' keeps its original icon until the next toggle.
            For Each frm As Form In Application.OpenForms
                frm.Icon = My.Resources.Xgreen
            Next
            Icon = My.Resources.Xgreen
            ' The empty Then branch leaves transparent panels alone and recolours only those
            ' already filled. This keeps the quarantine form's unselected panels clear while the
            ' selected one follows the status. Quarantine uses a lighter green (34,194,84) than
            ' this form does.
            If quarantine.Panel18.BackColor = Color.Transparent Then
            Else
                quarantine.Panel18.BackColor = Color.FromArgb(34, 194, 84)
            End If
            If quarantine.Panel3.BackColor = Color.Transparent Then
            Else

                quarantine.Panel3.BackColor = Color.FromArgb(34, 194, 84)
            End If
            If quarantine.Panel4.BackColor = Color.Transparent Then
            Else
                quarantine.Panel4.BackColor = Color.FromArgb(34, 194, 84)
            End If


            ' The tray icon is switched last, so it follows the same three-way status as the form
            ' icons.
            NotifyIcon1.Icon = My.Resources.Xgreen


        ElseIf Button8.Text = Disabled And Button7.Text = Disabled And Button3.Text = Disabled Then
            PictureBox9.Image = My.Resources.appbar_close
            PictureBox9.BackColor = Color.FromArgb(226, 63, 63)
            Label10.Text = unsecure
            Label10.ForeColor = Color.FromArgb(226, 63, 63)
            Panel15.BackColor = Color.FromArgb(226, 63, 63)
            Panel32.BackColor = Color.FromArgb(226, 63, 63)
            Panel39.BackColor = Color.FromArgb(226, 63, 63)
            Label35.ForeColor = Color.FromArgb(226, 63, 63)
            Label58.ForeColor = Color.FromArgb(226, 63, 63)
            For Each frm As Form In Application.OpenForms
                frm.Icon = My.Resources.Xred
            Next
            Icon = My.Resources.Xred
            If quarantine.Panel18.BackColor = Color.Transparent Then
            Else
                quarantine.Panel18.BackColor = Color.FromArgb(226, 63, 63)
            End If
            If quarantine.Panel3.BackColor = Color.Transparent Then
            Else

                quarantine.Panel3.BackColor = Color.FromArgb(226, 63, 63)
            End If
            If quarantine.Panel4.BackColor = Color.Transparent Then
            Else
                quarantine.Panel4.BackColor = Color.FromArgb(226, 63, 63)
            End If
            NotifyIcon1.Icon = My.Resources.Xred

        Else
            ' The partial state reuses the close image from the red case; only the colours tell
            ' the two apart. On the quarantine panels, orange becomes 255,174,0 instead of this
            ' form's 230,130,0.
            PictureBox9.Image = My.Resources.appbar_close
            PictureBox9.BackColor = Color.FromArgb(230, 130, 0)
            Label10.Text = partial1
            Label10.ForeColor = Color.FromArgb(230, 130, 0)
            Panel15.BackColor = Color.FromArgb(230, 130, 0)
            Panel32.BackColor = Color.FromArgb(230, 130, 0)
            Panel39.BackColor = Color.FromArgb(230, 130, 0)
            ' Label58 and Label35 are set in the reverse order of the other branches, which
            ' changes nothing because both get the same colour.
            Label58.ForeColor = Color.FromArgb(230, 130, 0)
            Label35.ForeColor = Color.FromArgb(230, 130, 0)
            For Each frm As Form In Application.OpenForms
                frm.Icon = My.Resources.Xorange
            Next
            Icon = My.Resources.Xorange
            If quarantine.Panel18.BackColor = Color.Transparent Then
            Else
                quarantine.Panel18.BackColor = Color.FromArgb(255, 174, 0)
            End If
            If quarantine.Panel3.BackColor = Color.Transparent Then
            Else

                quarantine.Panel3.BackColor = Color.FromArgb(255, 174, 0)
            End If
            If quarantine.Panel4.BackColor = Color.Transparent Then
            Else
                quarantine.Panel4.BackColor = Color.FromArgb(255, 174, 0)
            End If
            NotifyIcon1.Icon = My.Resources.Xorange

        End If
    End Sub

End Class
