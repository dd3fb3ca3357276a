''' <summary>
''' Tests the installer end to end. Most of them copy the built Installer.exe into a new folder
''' beside the given settings, start it under mono, then check the files it leaves behind. The
''' wizard test clicks through the real window with xdotool, scaling points by the window's measured
''' size, and reads a log written by a shell script saved under SetupFileName. Two tests set the
''' shared SetupHelper state to a new folder and call UpdateForm or CheckPrerequisites in this
''' process. Checks on files that a child process writes go through WaitFor, because those files can
''' appear after the process has exited.
''' </summary>
Public Class InstallChainTests
    Private Shared Function Xdotool(arguments As String) As String
        ' Standard output is read to the end before WaitForExit, so a full pipe cannot hold
        ' xdotool up.
        Dim info As New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using run As Process = Process.Start(info)
            Dim output As String = run.StandardOutput.ReadToEnd().Trim()
            run.WaitForExit()
            Return output
        End Using
    End Function

    ' Clicks a point of the wizard's page given in designer units; the form is scaled to its font.
    Private Shared Sub Click(window As String, size As Drawing.SizeF, x As Integer, y As Integer, Optional rawX As Integer = 0, Optional rawY As Integer = 0)
        ' The point is scaled and then the raw offsets are added. With a scale of 1.5, x = 98
        ' gives CInt(107 * 1.5) = CInt(160.5) = 160, because CInt rounds half to even.
        Xdotool(String.Format("mousemove --window {0} {1} {2} click 1", window, CInt((9 + x) * size.Width + rawX), CInt((12 + y) * size.Height + rawY)))
        ' This gives the form time to act on the click before the next one.
        Threading.Thread.Sleep(700)
    End Sub

    <Fact>
    Public Sub WizardInstallStartsOneSetupRunPerTickedProgramInListOrder()
        Dim folder As String = NewFolder()
        Dim log As String = Path.Combine(folder, "runs.log")
        Dim setup As String = Path.Combine(folder, SetupHelper.SetupFileName)
        ' Each run appends one log line: the argument count, a bar, then the arguments joined by
        ' spaces. The assertion therefore checks both how the text was split and its order.
        File.WriteAllText(setup, "#!/bin/sh" & vbLf & "echo ""$#|$*"" >> """ & log & """" & vbLf)
        Process.Start("chmod", "+x """ & setup & """").WaitForExit()
        ' The list names three ids, but "hidden" has no section of its own. The expected log holds
        ' only one and two.
        Dim settings As String = String.Join(vbLf, {"[" & StringTable.CachedString77 & "]", StringTable.CachedString78 & "=Install test", StringTable.CachedString97 & "=one,hidden,two",
            "[one]", StringTable.CachedString28 & "=One", StringTable.CachedString173 & "=" & StringTable.CachedString174,
            "[two]", StringTable.CachedString28 & "=Two", StringTable.CachedString173 & "=" & StringTable.CachedString174})
        ' No argument is passed, so Program takes its Case Else and leaves SelectedProgram at its
        ' default.
        Using wizard As Process = StartInstaller(folder, settings, "")
            Dim window As String = ""
            WaitFor(Function()
                        ' The name "Install test" is the CachedString78 value above. Only the
                        ' first window id printed by the search is kept.
                        window = Xdotool("search --onlyvisible --name ""^Install test$""").Split({vbLf}, StringSplitOptions.None)(0)
                        Return window.Length > 0
                    End Function)
            Threading.Thread.Sleep(1000)
            ' With --shell, each output line is KEY=value, so a split on "=" gives the pairs for
            ' the dictionary.
            Dim geometry As Dictionary(Of String, Integer) = Xdotool("getwindowgeometry --shell " & window).Split({vbLf}, StringSplitOptions.None).Select(Function(line) line.Split("="c)).ToDictionary(Function(pair) pair(0), Function(pair) CInt(pair(1)))
            ' The measured size is divided by 518 by 524. For example, a window 777 pixels wide
            ' gives a width scale of 1.5.
            Dim scale As New Drawing.SizeF(geometry("WIDTH") / 518.0F, geometry("HEIGHT") / 524.0F)
            Click(window, scale, 98, 375)
            Click(window, scale, 250, 447)
            ' Only this click adds unscaled pixel offsets (61, 83) to its scaled point.
            Click(window, scale, 43, 150, 61, 83)
            Click(window, scale, 390, 447)
            Click(window, scale, 390, 447)
            Assert.True(wizard.WaitForExit(60000))
        End Using
        ' StartSetup waits for every run before the last, but for the last only when wait is set.
        ' The second line can therefore arrive after the wizard has exited.
        WaitFor(Function() File.Exists(log) AndAlso File.ReadAllLines(log).Length = 2)
        Assert.Equal({"2|" & StringTable.CachedString185 & "one", "2|" & StringTable.CachedString185 & "two"}, File.ReadAllLines(log))
    End Sub

    <Fact>
    Public Sub SilentInstallCopiesTheUpdaterWhichDownloadsTheProgramFile()
        Dim served As String = NewFolder()
        File.WriteAllText(Path.Combine(served, "alpha.txt"), "program file")
        Dim folder As String = NewFolder()
        ' The shipped URLs are re-pointed at a file URI of the served folder, which ends in a
        ' separator, so WebClient copies alpha.txt from disk.
        Dim settings As String = File.ReadAllText(ShippedSettingsFile()).Replace("http://127.0.0.1:8000/", New Uri(served & Path.DirectorySeparatorChar).AbsoluteUri)
        ' CachedString258 is one of the two switches that turn Interactive off, and it opens
        ' InstallForm.
        Using install As Process = StartInstaller(folder, settings, StringTable.CachedString258 & "alpha")
            Assert.True(install.WaitForExit(60000))
        End Using
        Assert.True(File.Exists(Path.Combine(folder, SetupHelper.ExecutableName)))
        ' The file can exist while it is still being written, so the wait lasts until it has
        ' content.
        WaitFor(Function() File.Exists(Path.Combine(folder, "alpha.txt")) AndAlso File.ReadAllText(Path.Combine(folder, "alpha.txt")).Length > 0)
        Assert.Equal("program file", File.ReadAllText(Path.Combine(folder, "alpha.txt")))
        ' Once the program is installed, the silent install ends on its own, with no message box.
        Using again As Process = Process.Start("mono", """" & Path.Combine(folder, "Installer.exe") & """ " & StringTable.CachedString258 & "alpha")
            Assert.True(again.WaitForExit(60000))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateWindowShowsTheErrorWhenNoUrlIsSetOrTheServerIsNotThere()
        SetupHelper.UpdateContext.InstallFolder = NewFolder()
        ' The module state is shared, so each test sets it afresh before it makes any form.
        SetupHelper.UpdateContext.SettingsFile = Path.Combine(SetupHelper.UpdateContext.InstallFolder, StringTable.CachedString257)
        Dim settings As String = String.Join(vbLf, {"[nourl]", StringTable.CachedString28 & "=No URL",
            "[down]", StringTable.CachedString28 & "=Down", StringTable.CachedString260 & "=http://127.0.0.1:1/down.txt"})
        File.WriteAllText(SetupHelper.UpdateContext.SettingsFile, settings)
        SetupHelper.Interactive = True
        For Each appId As String In {"nourl", "down"}
            SetupHelper.UpdateContext.Arguments = {"Installer.exe", StringTable.CachedString238.Trim(), appId}
            Using form As New UpdateForm()
                form.Show()
                ' WaitFor pumps DoEvents, so the form's work and the loop inside RunUpdate run
                ' while the test waits.
                WaitFor(Function() form.headingLabel.Text = StringTable.CachedString256)
                Assert.Equal(StringTable.CachedString256, form.headingLabel.Text)
                Assert.False(form.logoPictureBox.Visible)
                If appId = "nourl" Then
                    Assert.Equal(StringTable.CachedString263, form.statusLabel.Text)
                Else
                    ' RunUpdate first writes the file name into the status label, so this proves
                    ' the text was replaced afterwards.
                    Assert.DoesNotContain(form.statusLabel.Text, {StringTable.CachedString263, StringTable.CachedString251, "down.txt"})
                End If
            End Using
        Next
        ' Without interaction, a failed update opens no finished page; the page here is a script that leaves a mark.
        Dim folder As String = NewFolder()
        Dim page As String = Path.Combine(folder, "page")
        Dim script As String = page & StringTable.CachedString232 & "nourl" & StringTable.CachedString213 & Globalization.CultureInfo.CurrentCulture.ToString
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch """ & page & """" & vbLf)
        Process.Start("chmod", "+x """ & script & """").WaitForExit()
        ' A CachedString77 section that sets CachedString252 to the page path is placed before the
        ' test sections.
        Using update As Process = StartInstaller(folder, "[" & StringTable.CachedString77 & "]" & vbLf & StringTable.CachedString252 & "=" & page & vbLf & settings, StringTable.CachedString237 & "nourl")
            Assert.True(update.WaitForExit(60000))
        End Using
        ' The pause gives any process the updater might start time to touch the page.
        Threading.Thread.Sleep(2000)
        Assert.False(File.Exists(page))
    End Sub

    <Fact>
    Public Sub PrerequisiteCheckNamesTheMissingProgramsUntilTheyAreInstalled()
        SetupHelper.UpdateContext.InstallFolder = NewFolder()
        SetupHelper.UpdateContext.SettingsFile = ShippedSettingsFile()
        ' The shipped settings make beta list alpha as a prerequisite. The missing one is named by
        ' its CachedString28 value, "Alpha".
        Assert.Equal(StringTable.CachedString264 & "Alpha", SetupHelper.CheckPrerequisites("beta"))
        ' IsInstalled checks only that a file with the URL's file name exists, so an empty file is
        ' enough.
        File.WriteAllText(Path.Combine(SetupHelper.UpdateContext.InstallFolder, "alpha.txt"), "")
        ' CachedString10 is what CheckPrerequisites returns when nothing is missing.
        Assert.Equal(StringTable.CachedString10, SetupHelper.CheckPrerequisites("beta"))
    End Sub
End Class
