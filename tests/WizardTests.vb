<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class WizardTests
    Private Shared Function OpenWizard(selected As String) As InstallerForm
        ' Each wizard gets an empty install folder and the shipped settings. Tests change this
        ' shared state one at a time, as the assembly attribute disables parallel runs.
        SetupHelper.UpdateContext.InstallFolder = NewFolder()
        SetupHelper.UpdateContext.ConfigFile = ShippedSettingsFile()
        SetupHelper.SelectedProgram = selected
        Dim form As New InstallerForm()
        form.Show()
        Return form
    End Function

    Private Shared Function Rows(form As InstallerForm) As String()
        ' Each checkbox becomes its text plus "+" when ticked or "-" when not, in control order,
        ' for example "Alpha+".
        Return form.PanelContent.Controls.OfType(Of CheckBox)().Select(Function(box) box.Text & If(box.Checked, "+", "-")).ToArray()
    End Function

    <Fact>
    Public Sub PagesListTheVisibleProgramsBehindTheTermsGate()
        Using form As InstallerForm = OpenWizard(StringTable.CachedString10)
            Assert.Equal("Sample bundle", form.Text)
            ' ShowPanel centres the page in the form, so the whole page must lie inside the client
            ' area.
            Assert.True(form.Panel1.Visible AndAlso form.ClientRectangle.Contains(form.Panel1.Bounds))
            ' Button1 stays disabled until CheckBox1 is ticked.
            Assert.False(form.Button1.Enabled)
            form.CheckBox1.Checked = True
            Assert.True(form.Button1.Enabled)
            form.Button1.PerformClick()
            Assert.True(form.Panel2.Visible AndAlso form.ClientRectangle.Contains(form.Panel2.Bounds))
            Assert.False(form.Panel1.Visible)
            ' With no program preselected, Alpha comes ticked and Beta does not.
            Assert.Equal({"Alpha+", "Beta-"}, Rows(form))
            form.Button2.PerformClick()
            Assert.True(form.Panel3.Visible AndAlso form.ClientRectangle.Contains(form.Panel3.Bounds))
            ' Button4 goes back to Panel2, and Button6 goes back to Panel1.
            form.Button4.PerformClick()
            Assert.True(form.Panel2.Visible)
            form.Button6.PerformClick()
            Assert.True(form.Panel1.Visible)
        End Using
        Using form As InstallerForm = OpenWizard("beta")
            Assert.Equal("Beta", form.Label1.Text)
            ' A preselected id moves its program to the top and ticks it.
            Assert.Equal({"Beta+", "Alpha-"}, Rows(form))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsMatchSectionAndKeyWithoutCaseAndTakeTheFirstMatch()
        Dim settings As String = Path.Combine(NewFolder(), StringTable.CachedString257)
        File.WriteAllText(settings, String.Join(vbLf, {"[Program]", "Name = first", "name=second", "[other]", "Size=1", "[PROGRAM]", "Size=2"}))
        ' "[Program]" matches "program", and "Name = first" is trimmed and wins over the later
        ' "name=second".
        Assert.Equal("first", SetupHelper.ReadSetting("program", "NAME", settings, "default"))
        ' Size=1 sits under [other] and is skipped. The later [PROGRAM] section still matches,
        ' which gives "2".
        Assert.Equal("2", SetupHelper.ReadSetting("program", "size", settings, "default"))
        Assert.Equal("default", SetupHelper.ReadSetting("missing", "name", settings, "default"))
        Assert.Equal("default", SetupHelper.ReadSetting("program", "missing", settings, "default"))
        ' A file that does not exist returns the default before any line is read.
        Assert.Equal("default", SetupHelper.ReadSetting("program", "name", settings & "x", "default"))
    End Sub
End Class
