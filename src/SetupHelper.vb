Public Module SetupHelper
    Public Class UpdateContext
        Public Shared Arguments As String() = {}
        Public Shared InstallFolder, ConfigFile, SettingsFile As String
        Public Shared Programs As String()
    End Class

    Public Interactive As Boolean = True
    Public SelectedProgram As String = StringTable.CachedString10()
    Public ReadOnly SetupFileName As String = StringTable.CachedString265()
    Public ReadOnly ExecutableName As String = StringTable.CachedString266()

    Private formDoubleBuffered As Boolean
    Private panelsDoubleBuffered As Boolean
    Private ReadOnly DoubleBufferedProperty As Reflection.PropertyInfo = GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Public ReadOnly Property VersionText As String
        Get
            Return My.Application.Info.Version.ToString()
        End Get
    End Property

    ' The settings file holds [section] lines and key=value lines. Section and key match without
    ' regard to case, the first match wins, and a missing file, section or key gives the default.
    Public Function ReadSetting(section As String, key As String, file As String, defaultValue As String) As String
        If Not FileExists(file) Then Return defaultValue
        Dim current As String = Nothing
        For Each line As String In IO.File.ReadAllLines(file)
            line = line.Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                current = line.Substring(1, line.Length - 2).Trim()
            ElseIf String.Equals(current, section, StringComparison.OrdinalIgnoreCase) AndAlso line.Contains("=") Then
                Dim pair As String() = line.Split({"="c}, 2)
                If String.Equals(pair(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return pair(1).Trim()
            End If
        Next
        Return defaultValue
    End Function

    Public Function Config(section As String, key As String, file As String, defaultValue As String) As String
        Return ReadSetting(section, key, file, defaultValue)
    End Function

    Public Sub Initialize(interactive As Boolean)
        If interactive Then Application.EnableVisualStyles()
        UpdateContext.InstallFolder = Application.StartupPath
        UpdateContext.ConfigFile = UpdateContext.InstallFolder & StringTable.CachedString47() & StringTable.CachedString257()
        UpdateContext.SettingsFile = UpdateContext.ConfigFile
    End Sub

    Public Sub SetBusy(busy As Boolean, refresh As Boolean)
        If refresh Then Application.DoEvents()
        Cursor.Current = If(busy, Cursors.WaitCursor, Cursors.Default)
    End Sub

    Public Sub PrepareInstall(interactive As Boolean, refresh As Boolean)
        SetBusy(interactive, refresh)
    End Sub

    Public Sub ResetState(refresh As Boolean)
        SetBusy(False, refresh)
    End Sub

    Public Sub EnableDoubleBuffer(enable As Boolean)
        formDoubleBuffered = enable
    End Sub

    Public Sub AllDoubleBuffered(enable As Boolean)
        panelsDoubleBuffered = enable
    End Sub

    Public Sub FitFormToPanel(form As Form, panel As Panel)
        form.ClientSize = New Size(panel.Width + 2 * panel.Left, panel.Height + 2 * panel.Top)
    End Sub

    Public Sub HidePanels(panels As Panel())
        For Each panel As Panel In panels
            panel.Visible = False
        Next
    End Sub

    Public Sub CenterPanel(form As Form, panel As Panel)
        panel.Location = New Point((form.ClientSize.Width - panel.Width) \ 2, (form.ClientSize.Height - panel.Height) \ 2)
    End Sub

    ' The pages lie side by side in the designer: the shown one is brought into the fitted form.
    Public Sub ShowPanel(form As Form, panel As Panel)
        DoubleBufferedProperty.SetValue(form, formDoubleBuffered, Nothing)
        DoubleBufferedProperty.SetValue(panel, panelsDoubleBuffered, Nothing)
        CenterPanel(form, panel)
        panel.Visible = True
    End Sub

    Public Sub StylePanels(panels As Panel())
        For Each panel As Panel In panels
            panel.BackColor = Color.White
        Next
    End Sub

    Public Function RunAfterInstall(configFile As String, appId As String) As Boolean
        Return ReadSetting(appId, StringTable.CachedString262(), configFile, StringTable.CachedString10()) = StringTable.CachedString174()
    End Function

    Public Function FileExists(file As String) As Boolean
        Return IO.File.Exists(file)
    End Function

    ' A program is installed when the file that its URL names is in the install folder.
    Public Function IsInstalled(settingsFile As String, appId As String) As Boolean
        Dim url As String = ReadSetting(appId, StringTable.CachedString260(), settingsFile, StringTable.CachedString10())
        Return url.Length > 0 AndAlso FileExists(UpdateContext.InstallFolder & StringTable.CachedString47() & IO.Path.GetFileName(New Uri(url).LocalPath))
    End Function

    Public Function RunProgram(file As String, arguments As String, wait As Boolean, hidden As Boolean) As String
        Try
            Dim info As New ProcessStartInfo(file, arguments)
            info.UseShellExecute = False
            info.CreateNoWindow = hidden
            Dim started As Process = Process.Start(info)
            If wait Then started.WaitForExit()
            Return StringTable.CachedString10()
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ' The arguments are the install switch and the ids joined by CachedString186. Each id gets a run
    ' of its own, in list order, each waiting for the one before; the last is waited for when wait.
    Public Function StartSetup(file As String, arguments As String, wait As Boolean, hidden As Boolean) As String
        Dim ids As String() = arguments.Substring(StringTable.CachedString185().Length).Split({StringTable.CachedString186()}, StringSplitOptions.None)
        For i As Integer = 0 To ids.Length - 1
            Dim result As String = RunProgram(file, StringTable.CachedString185() & ids(i), wait OrElse i < ids.Length - 1, hidden)
            If result.Length > 0 Then Return result
        Next
        Return StringTable.CachedString10()
    End Function

    ' Downloads the program file from its URL into the install folder, under the URL's file name.
    ' The file shows in the status label and the percentage in the watermark label, either of which
    ' may be Nothing. Both callers pass True, and Nothing for the progress bar and the heading, so
    ' those three are not read. Returns the empty string or the error text.
    Public Function RunUpdate(appId As String, overwrite As Boolean, progress As ProgressBar, status As Label, heading As Label, watermark As Label) As String
        Dim url As String = ReadSetting(appId, StringTable.CachedString260(), UpdateContext.SettingsFile, StringTable.CachedString10())
        If url.Length = 0 Then Return StringTable.CachedString263()
        Try
            Dim source As New Uri(url)
            Dim fileName As String = IO.Path.GetFileName(source.LocalPath)
            If status IsNot Nothing Then status.Text = fileName
            Dim failure As Exception = Nothing
            Dim done As Boolean = False
            Using client As New Net.WebClient()
                AddHandler client.DownloadProgressChanged,
                    Sub(sender, e)
                        If watermark IsNot Nothing Then watermark.Text = (e.ProgressPercentage / 100).ToString("P0")
                    End Sub
                AddHandler client.DownloadFileCompleted,
                    Sub(sender, e)
                        failure = e.Error
                        done = True
                    End Sub
                client.DownloadFileAsync(source, UpdateContext.InstallFolder & StringTable.CachedString47() & fileName)
                While Not done
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                End While
            End Using
            If failure IsNot Nothing Then Return failure.Message
            Return StringTable.CachedString10()
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ' Empty when every listed prerequisite is installed, else the text and the missing names.
    Public Function CheckPrerequisites(appId As String) As String
        Dim missing As New List(Of String)
        For Each prerequisite As String In ReadSetting(appId, StringTable.CachedString261(), UpdateContext.SettingsFile, StringTable.CachedString10()).Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            If Not IsInstalled(UpdateContext.SettingsFile, prerequisite.Trim()) Then missing.Add(ReadSetting(prerequisite.Trim(), StringTable.CachedString28(), UpdateContext.SettingsFile, prerequisite.Trim()))
        Next
        If missing.Count = 0 Then Return StringTable.CachedString10()
        Return StringTable.CachedString264() & String.Join(",", missing)
    End Function

    Public Sub OpenUrl(url As String)
        Try
            Process.Start(url)
        Catch ex As Exception
            If Interactive Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Module
