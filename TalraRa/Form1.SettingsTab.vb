' Keeps the form's settings page in step with the saved application settings and drives the tab
' navigation around it. Each checkbox and combo-box handler writes one value to My.Settings and
' saves at once, so nothing needs to be applied later. The label click handlers switch sub-tabs:
' they recolor the three related labels, tint the chosen indicator panel by the status text in
' Label10, clear the other indicators and bring one content panel to the front. A label whose
' ForeColor is DarkGray counts as selected, and the MouseLeave handlers read that to keep it bold.
' Panel6_Click opens the settings tab by calling Label18_Click and then Label12_Click, so it
' always lands on general settings with the first protection sub-tab preselected.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the chosen item's text as the language setting and saves it before load_lng("load")
    ''' runs, so the choice is already written to disk even if the reload step fails partway.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        My.Settings.lang = CStr(ComboBox1.SelectedItem)
        My.Settings.Save()
        load_lng("load")
    End Sub

    ''' <summary>
    ''' Each checkbox handler copies Checked into one boolean setting and calls Save on every
    ''' toggle, so each click writes the settings file once. CheckedChanged also fires when code
    ''' sets Checked, so filling these boxes from the settings also triggers a save.
    ''' </summary>
    Private Sub CheckBox8_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If CheckBox8.Checked = True Then
            My.Settings.scanheur = True
        Else
            My.Settings.scanheur = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            My.Settings.scanexe = True
        Else
            My.Settings.scanexe = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            My.Settings.scanlog = True
        Else
            My.Settings.scanlog = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            My.Settings.scansizet = True
        Else
            My.Settings.scansizet = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox9_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked = True Then
            My.Settings.scanpriort = True
        Else
            My.Settings.scanpriort = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox10_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked = True Then
            My.Settings.cleanauto = True
        Else
            My.Settings.cleanauto = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Saves the combo's displayed Text, not its index, so the stored size value is exactly the
    ''' string shown in the list.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        My.Settings.scansize = ComboBox2.Text
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' Matches the displayed text against the values held in HighestP, HighP, NormalP, LowestP and
    ''' LowP, and stores a fixed English value that does not depend on what the combo shows. The
    ''' checks are separate Ifs, not ElseIf, so if two of those values were equal the later match
    ''' would win. Text that matches none of them saves nothing, and the previous priority stays in
    ''' effect.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text = HighestP Then
            My.Settings.scanprior = "Highest Priority"
            My.Settings.Save()
        End If
        If ComboBox3.Text = HighP Then
            My.Settings.scanprior = "High Priority"
            My.Settings.Save()
        End If
        If ComboBox3.Text = NormalP Then
            My.Settings.scanprior = "Normal Priority"
            My.Settings.Save()
        End If
        If ComboBox3.Text = LowestP Then
            My.Settings.scanprior = "Lowest Priority"
            My.Settings.Save()
        End If
        If ComboBox3.Text = LowP Then
            My.Settings.scanprior = "Low Priority"
            My.Settings.Save()
        End If
    End Sub

    Private Sub CheckBox15_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox15.CheckedChanged
        If CheckBox15.Checked = True Then
            My.Settings.fgexe = True
        Else
            My.Settings.fgexe = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox14_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox14.CheckedChanged
        If CheckBox14.Checked = True Then
            My.Settings.fgheur = True
        Else
            My.Settings.fgheur = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox12_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox12.CheckedChanged
        If CheckBox12.Checked = True Then
            My.Settings.fgsound = True
        Else
            My.Settings.fgsound = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same mapping pattern as the priority combo. The text is checked against Askuser,
    ''' Quarantine1, Remove and Clean, and one of four fixed action values is stored. Unmatched text
    ''' leaves fgaction unchanged.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.Text = Askuser Then
            My.Settings.fgaction = "Ask the User"
            My.Settings.Save()
        End If
        If ComboBox4.Text = Quarantine1 Then
            My.Settings.fgaction = "Quarantine"
            My.Settings.Save()
        End If
        If ComboBox4.Text = Remove Then
            My.Settings.fgaction = "Remove"
            My.Settings.Save()
        End If
        If ComboBox4.Text = Clean Then
            My.Settings.fgaction = "Clean"
            My.Settings.Save()
        End If
    End Sub

    Private Sub CheckBox13_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox13.CheckedChanged
        If CheckBox13.Checked = True Then
            My.Settings.fgsizet = True
        Else
            My.Settings.fgsizet = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Stores the raw combo text as the size value, the same way ComboBox2 handles scansize.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        My.Settings.fgsize = ComboBox5.Text
        My.Settings.Save()
    End Sub

    Private Sub CheckBox17_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox17.CheckedChanged
        If CheckBox17.Checked = True Then
            My.Settings.usbautorun = True
        Else
            My.Settings.usbautorun = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox16_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox16.CheckedChanged
        If CheckBox16.Checked = True Then
            My.Settings.usbautoscan = True
        Else
            My.Settings.usbautoscan = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox11_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked = True Then
            My.Settings.usbsound = True
        Else
            My.Settings.usbsound = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Only two values can be stored here. Any text that equals neither quickscan1 nor fullscan1
    ''' leaves usbscan as it was.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        If ComboBox6.Text = quickscan1 Then
            My.Settings.usbscan = "Quick scan"
            My.Settings.Save()
        End If
        If ComboBox6.Text = fullscan1 Then
            My.Settings.usbscan = "Full scan"
            My.Settings.Save()
        End If
    End Sub

    Private Sub CheckBox21_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox21.CheckedChanged
        If CheckBox21.Checked = True Then
            My.Settings.bgstartup = True
        Else
            My.Settings.bgstartup = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Unlike the other checkboxes, this one also starts or stops FileSystemWatcher2 at once, so
    ''' the change takes effect without a restart.
    ''' </summary>
    Private Sub CheckBox20_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox20.CheckedChanged
        If CheckBox20.Checked = True Then
            My.Settings.bgdrivers = True
        Else
            My.Settings.bgdrivers = False
        End If
        ' Reads back the setting just written rather than the checkbox. Both hold the same value
        ' at this point, so the watcher state always matches the stored setting.
        If My.Settings.bgdrivers = True Then
            FileSystemWatcher2.EnableRaisingEvents = True
        Else
            FileSystemWatcher2.EnableRaisingEvents = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox19_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox19.CheckedChanged
        If CheckBox19.Checked = True Then
            My.Settings.bgiprocess = True
        Else
            My.Settings.bgiprocess = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox18_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox18.CheckedChanged
        If CheckBox18.Checked = True Then
            My.Settings.bgunkown = True
        Else
            My.Settings.bgunkown = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub CheckBox23_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox23.CheckedChanged
        If CheckBox23.Checked = True Then
            My.Settings.bgsound = True
        Else
            My.Settings.bgsound = False
        End If
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' Selects the first sub-tab of the protection settings (file guard). Label9_Click, Label2_Click
    ''' and Panel6_Click call it too. It never changes Label18's font, so callers make it bold
    ''' themselves.
    ''' </summary>
    Private Sub Label18_Click() Handles Label18.Click
        Label18.ForeColor = System.Drawing.Color.DarkGray
        Label17.ForeColor = System.Drawing.Color.WhiteSmoke
        Label16.ForeColor = System.Drawing.Color.WhiteSmoke

        ' Only the other two sub-tab labels are reset to regular weight. Label18's own weight is
        ' left to its MouseEnter handler or to the caller.
        Label16.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        Label17.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)


        ' Tints this sub-tab's indicator by the status text in Label10: RGB (230,130,0) for
        ' partial1, (34,194,84) for secure and (226,63,63) for unsecure. If the text matches none
        ' of the three, the panel keeps whatever color it had.
        If Label10.Text = partial1 Then
            Panel21.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel21.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Label10.Text = unsecure Then
            Panel21.BackColor = Color.FromArgb(226, 63, 63)
        End If

        ' Clears the two sibling indicators so only the selected sub-tab shows a colored bar.
        Panel20.BackColor = Color.Transparent
        Panel19.BackColor = Color.Transparent

        ' Showing a sub-tab works by raising its panel above its siblings. No panel is hidden, so
        ' the last panel brought to front is the one visible.
        fguardset.BringToFront()

    End Sub

    ''' <summary>
    ''' Selects the second protection sub-tab (bguardtab) using the same recolor, tint and raise
    ''' steps as Label18_Click. It does not set Label17 bold itself; the pointer is over the label
    ''' when it is clicked, so Label17_MouseEnter has already made it bold.
    ''' </summary>
    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        Label18.ForeColor = System.Drawing.Color.WhiteSmoke
        Label17.ForeColor = System.Drawing.Color.DarkGray
        Label16.ForeColor = System.Drawing.Color.WhiteSmoke

        Label18.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        Label16.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)

        If Label10.Text = partial1 Then
            Panel20.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel20.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Label10.Text = unsecure Then
            Panel20.BackColor = Color.FromArgb(226, 63, 63)
        End If

        Panel21.BackColor = Color.Transparent
        Panel19.BackColor = Color.Transparent

        bguardtab.BringToFront()
    End Sub

    Private Sub Label17_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.MouseEnter
        Label17.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    Private Sub Label17_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.MouseLeave
        ' DarkGray ForeColor marks the selected label. For example, after Label17 is clicked its
        ' color is DarkGray, so moving the pointer away keeps it bold, while an unselected
        ' WhiteSmoke label drops back to regular.
        If Label17.ForeColor <> System.Drawing.Color.DarkGray Then
            Label17.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Selects the third protection sub-tab (usbguardset), indicated by Panel19, following the same
    ''' pattern as Label17_Click.
    ''' </summary>
    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        Label18.ForeColor = System.Drawing.Color.WhiteSmoke
        Label17.ForeColor = System.Drawing.Color.WhiteSmoke
        Label16.ForeColor = System.Drawing.Color.DarkGray

        Label18.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        Label17.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)

        If Label10.Text = partial1 Then
            Panel19.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel19.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Label10.Text = unsecure Then
            Panel19.BackColor = Color.FromArgb(226, 63, 63)
        End If

        Panel20.BackColor = Color.Transparent
        Panel21.BackColor = Color.Transparent

        usbguardset.BringToFront()
    End Sub

    Private Sub Label16_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.MouseEnter
        Label16.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)

    End Sub

    Private Sub Label16_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.MouseLeave
        If Label16.ForeColor <> System.Drawing.Color.DarkGray Then
            Label16.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Selects the general settings tab. Panel6_Click calls it too and makes Label12 bold
    ''' afterwards.
    ''' </summary>
    Private Sub Label12_Click() Handles Label12.Click
        Label12.ForeColor = System.Drawing.Color.DarkGray
        Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Label9.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        Label2.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        ' Panel18 marks the general tab, Panel4 the scan tab and Panel1 the protection tab.
        ' Whichever handler runs colors its own panel and clears the other two.
        If Label10.Text = partial1 Then
            Panel18.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel18.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Label10.Text = unsecure Then
            Panel18.BackColor = Color.FromArgb(226, 63, 63)
        End If

        Panel4.BackColor = Color.Transparent
        Panel1.BackColor = Color.Transparent
        gensettab.BringToFront()
    End Sub

    Private Sub Label12_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.MouseEnter
        Label12.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    Private Sub Label12_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.MouseLeave
        If Label12.ForeColor <> System.Drawing.Color.DarkGray Then
            Label12.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Shows the scan settings panel and also resets the protection sub-tabs to their first entry
    ''' through Label18_Click. Label18 is made bold afterwards because Label18_Click never touches
    ''' its own font.
    ''' </summary>
    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        Label12.ForeColor = System.Drawing.Color.WhiteSmoke
        Label9.ForeColor = System.Drawing.Color.DarkGray
        Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Label12.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        Label2.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        If Label10.Text = partial1 Then
            Panel4.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel4.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Label10.Text = unsecure Then
            Panel4.BackColor = Color.FromArgb(226, 63, 63)
        End If

        Panel18.BackColor = Color.Transparent
        Panel1.BackColor = Color.Transparent
        ' scansettab is raised before Label18_Click runs. If fguardset shares a parent with
        ' scansettab, the later BringToFront puts fguardset on top.
        scansettab.BringToFront()
        Label18_Click()
        Label18.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    Private Sub Label9_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.MouseEnter
        Label9.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    Private Sub Label9_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.MouseLeave
        If Label9.ForeColor <> System.Drawing.Color.DarkGray Then
            Label9.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Selects the protection settings tab (procsettab) and resets its sub-tabs to the first one.
    ''' Label18 can be made bold before calling Label18_Click because that method never changes
    ''' Label18's font.
    ''' </summary>
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        Label12.ForeColor = System.Drawing.Color.WhiteSmoke
        Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Label2.ForeColor = System.Drawing.Color.DarkGray
        Label18.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
        Label18_Click()
        Label9.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        Label12.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        If Label10.Text = partial1 Then
            Panel1.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel1.BackColor = Color.FromArgb(34, 194, 84)
        End If
        If Label10.Text = unsecure Then
            Panel1.BackColor = Color.FromArgb(226, 63, 63)
        End If

        Panel18.BackColor = Color.Transparent
        Panel4.BackColor = Color.Transparent
        ' Raised last, after Label18_Click has already raised fguardset, so procsettab ends above
        ' any sibling that call brought forward.
        procsettab.BringToFront()
    End Sub

    Private Sub Label2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.MouseEnter
        Label2.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    Private Sub Label2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.MouseLeave
        If Label2.ForeColor <> System.Drawing.Color.DarkGray Then
            Label2.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Hover bolding for Label18, paired with the DarkGray check on leave. This keeps the bold set
    ''' by Label9_Click, Label2_Click and Panel6_Click while Label18 is selected.
    ''' </summary>
    Private Sub Label18_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label18.MouseEnter
        Label18.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    Private Sub Label18_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label18.MouseLeave
        If Label18.ForeColor <> System.Drawing.Color.DarkGray Then
            Label18.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Opens the settings tab from any of the four controls that make up its sidebar button. It
    ''' clears the indicators of the other sidebar entries (Panel9, Panel11, Panel13, Panel15,
    ''' Panel17). The secure green here, RGB (28,147,64), is darker than the (34,194,84) used for
    ''' the sub-tab indicators.
    ''' </summary>
    Private Sub Panel6_Click() Handles Panel6.Click, Label3.Click, PictureBox7.Click, Panel7.Click
        Panel9.BackColor = Color.Transparent
        Panel11.BackColor = Color.Transparent
        Panel13.BackColor = Color.Transparent
        Panel15.BackColor = Color.Transparent
        Panel17.BackColor = Color.Transparent

        If Label10.Text = partial1 Then
            Panel7.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel7.BackColor = Color.FromArgb(28, 147, 64)
        End If
        If Label10.Text = unsecure Then
            Panel7.BackColor = Color.FromArgb(226, 63, 63)
        End If
        settingstab.BringToFront()
        ' The order matters. Label18_Click resets the protection sub-tabs first, then
        ' Label12_Click selects general settings and raises gensettab last, so every visit to the
        ' settings tab opens on general settings. Both labels are made bold by hand because
        ' neither click method bolds its own label.
        Label18.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
        Label18_Click()
        Label12_Click()
        Label12.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' The button is built from Panel6, Label3, PictureBox7 and Panel7. Every one of them darkens
    ''' Panel6 to RGB (25,25,25) on enter and restores (45,45,45) on leave, so the whole button
    ''' highlights as one while the pointer moves across its parts.
    ''' </summary>
    Private Sub Panel6_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel6.MouseEnter
        Panel6.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel6.MouseLeave
        Panel6.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub Label3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.MouseEnter
        Panel6.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.MouseLeave
        Panel6.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub PictureBox7_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.MouseEnter
        Panel6.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub PictureBox7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.MouseLeave
        Panel6.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub Panel7_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel7.MouseEnter
        Panel6.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel7.MouseLeave
        Panel6.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    ''' <summary>
    ''' Opens the toolbox tab from any of its four controls. It tints Panel17 by the Label10 status
    ''' and clears the other sidebar indicators, including Panel7. It does not touch the settings
    ''' sub-tabs, so they keep their last selection.
    ''' </summary>
    Private Sub Panel16_Click() Handles Panel16.Click, Label8.Click, PictureBox6.Click, Panel17.Click
        If Label10.Text = partial1 Then
            Panel17.BackColor = Color.FromArgb(230, 130, 0)
        End If
        If Label10.Text = secure Then
            Panel17.BackColor = Color.FromArgb(28, 147, 64)
        End If
        If Label10.Text = unsecure Then
            Panel17.BackColor = Color.FromArgb(226, 63, 63)
        End If

        Panel9.BackColor = Color.Transparent
        Panel11.BackColor = Color.Transparent
        Panel13.BackColor = Color.Transparent
        Panel15.BackColor = Color.Transparent
        Panel7.BackColor = Color.Transparent
        toolboxtab.BringToFront()

    End Sub
    ''' <summary>
    ''' Handlers may omit the sender and e parameters because Visual Basic accepts relaxed delegate
    ''' signatures; they behave the same as the full-signature handlers.
    ''' </summary>
    Private Sub Panel16_MouseEnter() Handles Panel16.MouseEnter

        Panel16.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel16_MouseLeave() Handles Panel16.MouseLeave

        Panel16.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    Private Sub Label8_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.MouseEnter
        Panel16.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label8_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.MouseLeave
        Panel16.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    Private Sub PictureBox6_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.MouseEnter
        Panel16.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub PictureBox6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.MouseLeave
        Panel16.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    ''' <summary>
    ''' Panel17 is the toolbox button's indicator strip. Hovering it highlights Panel16, the button
    ''' behind it, just as Label8 and PictureBox6 do.
    ''' </summary>
    Private Sub Panel17_MouseEnter() Handles Panel17.MouseEnter
        Panel16.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel17_MouseLeave() Handles Panel17.MouseLeave
        Panel16.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    ''' <summary>
    ''' PictureBox11, Label24 and Panel24 each open the same Wfirewall form modelessly, so the main
    ''' form stays usable while it is open.
    ''' </summary>
    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        Wfirewall.Show()
    End Sub

    ''' <summary>
    ''' Hovering any of the three firewall controls darkens Panel24 to RGB (10,10,10), and leaving
    ''' restores (30,30,30). The button has a different hover palette from the sidebar buttons.
    ''' </summary>
    Private Sub PictureBox11_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.MouseEnter
        Panel24.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox11_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.MouseLeave
        Panel24.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    Private Sub Label24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label24.Click
        Wfirewall.Show()
    End Sub

    Private Sub Label24_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label24.MouseEnter
        Panel24.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Label24_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label24.MouseLeave
        Panel24.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    Private Sub Panel24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel24.Click
        Wfirewall.Show()
    End Sub

    Private Sub Panel24_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel24.MouseEnter
        Panel24.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel24_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel24.MouseLeave
        Panel24.BackColor = Color.FromArgb(30, 30, 30)
    End Sub
    ''' <summary>
    ''' Label23, PictureBox10 and Panel23 make up one button. Each opens Sysinfo modelessly, with
    ''' the same (10,10,10) and (30,30,30) hover colors applied to Panel23.
    ''' </summary>
    Private Sub Label23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.Click
        Sysinfo.Show()
    End Sub

    Private Sub Label23_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.MouseEnter
        Panel23.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Label23_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.MouseLeave
        Panel23.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        Sysinfo.Show()
    End Sub


    Private Sub PictureBox10_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.MouseEnter
        Panel23.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub PictureBox10_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.MouseLeave
        Panel23.BackColor = Color.FromArgb(30, 30, 30)
    End Sub


    Private Sub Panel23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel23.Click
        Sysinfo.Show()
    End Sub

    Private Sub Panel23_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel23.MouseEnter
        Panel23.BackColor = Color.FromArgb(10, 10, 10)
    End Sub

    Private Sub Panel23_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel23.MouseLeave
        Panel23.BackColor = Color.FromArgb(30, 30, 30)
    End Sub

End Class
