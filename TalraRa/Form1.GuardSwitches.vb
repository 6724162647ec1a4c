' Two click handlers flip protection switches, save each choice to My.Settings and then recompute
' one overall status that is shown on this form, on every open form's icon, in the tray icon and
' on the quarantine form's panels. Each switch keeps its state in its own Text, which is compared
' with the enable and Disabled strings, so Button8, Button7 and Button3 together decide the
' status. All three on gives green and secure, all three off gives red and unsecure, and any mix
' gives orange and partial. showhidalert fills in and shows an alert window on the thread that
' owns this form.
Imports System.Threading
Imports System.IO
Imports System.Security.Permissions
Imports System.Security.Cryptography
Imports System.Security.AccessControl
Imports System.Management
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A click reads Button7.Text to pick the direction, then rewrites Text, border, Panel35 and
    ''' the behaviorg setting together, red (226,63,63) for off and green (28,147,64) for on. The
    ''' next click depends on that Text.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If Button7.Text = enable Then
            Button7.Text = Disabled
            Button7.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
            Panel35.BackColor = Color.FromArgb(226, 63, 63)
            My.Settings.behaviorg = False
        Else
            My.Settings.behaviorg = True
            Button7.Text = enable
            Button7.FlatAppearance.BorderColor = Color.FromArgb(28, 147, 64)
            Panel35.BackColor = Color.FromArgb(28, 147, 64)
        End If

        ' FileSystemWatcher2 is set from the stored bgdrivers setting. This handler does not
        ' change that setting, so each click only brings the watcher back in line with it.
        If My.Settings.bgdrivers = True Then
            FileSystemWatcher2.EnableRaisingEvents = True
        Else
            FileSystemWatcher2.EnableRaisingEvents = False
        End If

        ' There are three cases. If all three switches read enable, only PictureBox1 is visible.
        ' If all three read Disabled, only PictureBox18 is visible. Any mix shows only
        ' PictureBox19. For example, Button8 enable, Button7 Disabled and Button3 enable fails
        ' both tests and lands in the Else. Label32 shows Disabled for both the all-off and the
        ' mixed case.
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
        ' The same three-way test is run again to theme the form: green and secure, red and
        ' unsecure, or orange (230,130,0) and partial1. VB's And evaluates all three comparisons,
        ' with no short-circuit.
        If Button8.Text = enable And Button7.Text = enable And Button3.Text = enable Then
            PictureBox9.Image = My.Resources.appbar_check
            PictureBox9.BackColor = Color.FromArgb(28, 147, 64)
            Label10.Text = secure
            Label10.ForeColor = Color.FromArgb(28, 147, 64)
            Panel15.BackColor = Color.FromArgb(28, 147, 64)
            Panel32.BackColor = Color.FromArgb(28, 147, 64)
            Panel39.BackColor = Color.FromArgb(28, 147, 64)
            Label35.ForeColor = Color.FromArgb(28, 147, 64)
            Label58.ForeColor = Color.FromArgb(28, 147, 64)
            ' Every form in Application.OpenForms gets the status icon. Me is then set again
            ' directly, so the main form matches even if it is not in that collection.
            For Each frm As Form In Application.OpenForms
                frm.Icon = My.Resources.Xgreen
            Next
            Me.Icon = My.Resources.Xgreen
            ' Only quarantine panels that already have a colour are recoloured, and a panel whose
            ' BackColor is Transparent stays transparent. Quarantine uses a brighter green
            ' (34,194,84) than this form (28,147,64) in this case.
            If quarantine.Panel18.BackColor <> Color.Transparent Then
                quarantine.Panel18.BackColor = Color.FromArgb(34, 194, 84)
            End If
            If quarantine.Panel3.BackColor <> Color.Transparent Then
                quarantine.Panel3.BackColor = Color.FromArgb(34, 194, 84)
            End If
            If quarantine.Panel4.BackColor <> Color.Transparent Then
                quarantine.Panel4.BackColor = Color.FromArgb(34, 194, 84)
            End If
            ' The tray icon follows the same status, so it stays consistent with the windows.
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
            Me.Icon = My.Resources.Xred
            ' The red shade for quarantine panels is the same (226,63,63) used on this form,
            ' unlike the green and orange cases.
            If quarantine.Panel18.BackColor <> Color.Transparent Then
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
            Panel15.BackColor = Color.FromArgb(230, 130, 0)
            Panel32.BackColor = Color.FromArgb(230, 130, 0)
            Panel39.BackColor = Color.FromArgb(230, 130, 0)
            Label58.ForeColor = Color.FromArgb(230, 130, 0)
            Label35.ForeColor = Color.FromArgb(230, 130, 0)
            For Each frm As Form In Application.OpenForms
                frm.Icon = My.Resources.Xorange
            Next
            Me.Icon = My.Resources.Xorange
            ' In the mixed case, quarantine panels take (255,174,0), not the (230,130,0) orange
            ' used on this form.
            If quarantine.Panel18.BackColor <> Color.Transparent Then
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
    End Sub
    ''' <summary>
    ''' Button8 works like Button7, but it also starts or stops FileSystemWatcher1 itself, next to
    ''' the fileguard setting.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        'File guard
        If Button8.Text = enable Then
            Button8.Text = Disabled
            Button8.FlatAppearance.BorderColor = Color.FromArgb(226, 63, 63)
            Panel34.BackColor = Color.FromArgb(226, 63, 63)
            My.Settings.fileguard = False
            ' With events off, FileSystemWatcher1 raises no change events and no file-change
            ' handlers run until the switch is turned back on.
            FileSystemWatcher1.EnableRaisingEvents = False
        Else
            My.Settings.fileguard = True
            ' On enable, the setting is saved before the watcher restarts, so any handler that
            ' reads fileguard already sees True.
            FileSystemWatcher1.EnableRaisingEvents = True
            Button8.Text = enable
            Button8.FlatAppearance.BorderColor = Color.FromArgb(28, 147, 64)
            Panel34.BackColor = Color.FromArgb(28, 147, 64)
        End If
        ' This is the same status calculation as in Button7_Click. A change to its cases, colours
        ' or texts must be made in both handlers, or the two switches will leave the form in
        ' different states.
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
        If Button8.Text = enable And Button7.Text = enable And Button3.Text = enable Then
            PictureBox9.Image = My.Resources.appbar_check
            PictureBox9.BackColor = Color.FromArgb(28, 147, 64)
            Label10.Text = secure
            Label10.ForeColor = Color.FromArgb(28, 147, 64)
            Panel15.BackColor = Color.FromArgb(28, 147, 64)
            Panel32.BackColor = Color.FromArgb(28, 147, 64)
            Panel39.BackColor = Color.FromArgb(28, 147, 64)
            Label35.ForeColor = Color.FromArgb(28, 147, 64)
            Label58.ForeColor = Color.FromArgb(28, 147, 64)
            For Each frm As Form In Application.OpenForms
                frm.Icon = My.Resources.Xgreen
            Next
            Me.Icon = My.Resources.Xgreen
            ' As in the Button7 handler, only non-transparent quarantine panels take the new
            ' colour.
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
            Panel15.BackColor = Color.FromArgb(226, 63, 63)
            Panel32.BackColor = Color.FromArgb(226, 63, 63)
            Panel39.BackColor = Color.FromArgb(226, 63, 63)
            Label35.ForeColor = Color.FromArgb(226, 63, 63)
            Label58.ForeColor = Color.FromArgb(226, 63, 63)
            For Each frm As Form In Application.OpenForms
                frm.Icon = My.Resources.Xred
            Next
            Me.Icon = My.Resources.Xred
            If quarantine.Panel18.BackColor <> Color.Transparent Then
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
            Panel15.BackColor = Color.FromArgb(230, 130, 0)
            Panel32.BackColor = Color.FromArgb(230, 130, 0)
            Panel39.BackColor = Color.FromArgb(230, 130, 0)
            Label58.ForeColor = Color.FromArgb(230, 130, 0)
            Label35.ForeColor = Color.FromArgb(230, 130, 0)
            For Each frm As Form In Application.OpenForms
                frm.Icon = My.Resources.Xorange
            Next
            Me.Icon = My.Resources.Xorange
            If quarantine.Panel18.BackColor <> Color.Transparent Then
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
    End Sub

    ''' <summary>
    ''' fname is shown as-is in alert.Label1. Nothing here checks it for Nothing or an empty value.
    ''' </summary>
    Public Sub showhidalert(ByVal fname As String)
        ' Set before the alert is shown, once its path is known (a program that has just ended has
        ' none, and would leave the guard held with no alert to free it). While it is True, the
        ' unknown-program check and the whole startup-entry scan are skipped, so only one alert is
        ' raised at a time.
        Me.startupalertb = True
        ' The hidalert instance is created on the calling thread. Filling its label and showing it
        ' are both sent through Me.Invoke, so they run on the thread that owns Form1, and the
        ' caller waits for each call to finish.
        Dim alert As New hidalert
        ' The label is filled in one Invoke call before Show runs in a second one, so the window
        ' appears with the name already set.
        Me.Invoke(Sub()
                      alert.Label1.Text = fname
                      alert.Label1.Enabled = True
                  End Sub)

        ' Show is non-modal, so this method returns once the alert is shown, without waiting for
        ' it to close.
        Me.Invoke(Sub() alert.Show())


    End Sub

 
End Class
