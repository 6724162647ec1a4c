
<Collection("TalraRa")>
Public Class MainWindowTests

    ''' <summary>The key=value lines of one section of the shipped English.lng.</summary>
    Friend Shared Function Section(name As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        Dim inside = False
        For Each line In File.ReadAllText(Path.Combine(App.SP, "language", "English.lng")).Split({vbCrLf}, StringSplitOptions.None)
            If line.StartsWith("[") Then
                inside = (line = "[" & name & "]")
            ElseIf inside AndAlso line.Contains("=") Then
                result(line.Substring(0, line.IndexOf("="))) = line.Substring(line.IndexOf("=") + 1)
            End If
        Next
        Return result
    End Function

    <Fact>
    Public Sub WindowStartsWithItsLanguageTextsAndEveryPageOpens()
        Dim f = App.Main()
        App.OnUi(Sub()
                     Assert.True(f.NotifyIcon1.Visible)
                     ' The navigation and page titles carry the texts the [Form1] section gives them.
                     Dim texts = Section("Form1")
                     For Each c As Control In {f.Label4, f.Label5, f.Label6, f.Label7, f.Label8, f.Label3, f.Label42, f.Label51, f.Label21, f.Label13, f.Button19, f.Button18, f.Button17}
                         Assert.Equal(texts(c.Name), c.Text)
                     Next
                     ' The lists that only the language file fills.
                     Assert.Contains("Normal Priority", f.ComboBox3.Items.Cast(Of String)())
                     Assert.Contains(Section("Form1")("Askuser"), f.ComboBox4.Items.Cast(Of String)())
                     ' Each navigation entry, and each settings sub-page, brings its page to the front.
                     Dim pages As Control() = {f.Label5, f.scantab, f.Label6, f.updatetab, f.Label7, f.shieldstab,
                         f.Label8, f.toolboxtab, f.Label3, f.settingstab, f.Label9, f.scansettab, f.Label2, f.procsettab,
                         f.Label17, f.bguardtab, f.Label16, f.usbguardset, f.Label18, f.fguardset, f.Label12, f.gensettab,
                         f.Label4, f.hometab}
                     For i = 0 To pages.Length - 1 Step 2
                         Dim entry = {pages(i), pages(i + 1)}
                         ToolboxTests.Click(entry(0))
                         Assert.Equal(0, entry(1).Parent.Controls.GetChildIndex(entry(1)))
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowHidesItToTheTray()
        Dim f = App.Main()
        App.OnUi(Sub() f.Button1.PerformClick())
        Assert.True(App.Until(Function() Not App.OnUi(Function() f.Visible), 10))
        ' The tray icon's first item opens it again.
        App.OnUi(Sub() f.ToolStripMenuItem1.PerformClick())
        Assert.True(App.Until(Function() App.OnUi(Function() f.Visible), 10))
    End Sub
    <Fact>
    Public Sub BootArgumentStartsTheProgramHiddenInTheTray()
        ' A second TalraRa, as the Run value starts it with Windows, on an X display and in a home (with
        ' the Windows host stand-ins) of its own; the TalraRa windows it has made, and those of them that
        ' show, are counted. Then a folder scan is requested as the Explorer menu does, which brings the
        ' window back: of the pages' titles, at one place in each page, the first that the window's tree
        ' lists is the one on top.
        Dim home = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "boot-" & Guid.NewGuid.ToString("N"))).FullName
        Dim count = "$(xdotool search {0} --name '^TalraRa$' | wc -l)"
        Dim script = ". ../../../../stubs/windows-host.sh; until xdotool getdisplaygeometry > /dev/null 2>&1; do sleep 0.2; done; mono TalraRa.exe -boot & " &
            "for i in $(seq 60); do [ " & String.Format(count, "") & " -gt 0 ] && break; sleep 1; done; sleep 3; " &
            "echo " & String.Format(count, "") & " " & String.Format(count, "--onlyvisible") & "; " &
            "mkdir -p ~/.config/telvevik/antivirus ~/request; printf %s ~/request > ~/.config/telvevik/antivirus/rightclickscanfol.txt; " &
            "for i in $(seq 30); do [ " & String.Format(count, "--onlyvisible") & " -gt 0 ] && break; sleep 1; done; sleep 2; " &
            "xwininfo -tree -id $(xdotool search --onlyvisible --name '^TalraRa$' | head -1); kill $!"
        Dim psi As New ProcessStartInfo("xvfb-run", "-a bash -c """ & script & """")
        psi.WorkingDirectory = App.SP
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.EnvironmentVariables("HOME") = home
        Try
            Using p = Process.Start(psi)
                Dim lines = p.StandardOutput.ReadToEnd().Trim().Split(vbLf(0))
                p.WaitForExit()
                Dim windows = lines(0).Split(" "c)
                Assert.True(CInt(windows(0)) > 0, "TalraRa made no window")
                Assert.Equal("0", windows(1))
                Dim titles = {"Label53", "Label42", "Label51", "Label48", "Label45", "Label41", "Label21", "Label13"}.Select(Function(t) """" & Section("Form1")(t) & """: ()").ToArray()
                Dim place = Text.RegularExpressions.Regex.Match(lines.First(Function(l) l.Contains(titles(0))), "\+\d+\+\d+ ").Value
                Assert.Contains(titles(0), lines.First(Function(l) l.Contains(place) AndAlso titles.Any(Function(t) l.Contains(t))))
            End Using
        Finally
            Directory.Delete(home, True)
        End Try
    End Sub
End Class
