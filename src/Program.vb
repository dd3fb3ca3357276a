' The start: the command line chooses the part (README, Start).
Module Program
    Sub Main()
        SetupHelper.UpdateContext.Arguments = Environment.GetCommandLineArgs()
        ' Index 0 of GetCommandLineArgs is the program path, so the switch keeps its default
        ' CachedString10 unless an argument follows it.
        Dim switch As String = StringTable.CachedString10()
        If SetupHelper.UpdateContext.Arguments.Length > 1 Then switch = SetupHelper.UpdateContext.Arguments(1)
        ' Only the two trimmed switches CachedString258 and CachedString237 turn Interactive off,
        ' and then Initialize skips visual styles.
        SetupHelper.Interactive = switch <> StringTable.CachedString258().Trim() AndAlso switch <> StringTable.CachedString237().Trim()
        SetupHelper.Initialize(SetupHelper.Interactive)

        Dim form As Form
        Select Case switch
            Case StringTable.CachedString185().Trim(), StringTable.CachedString258().Trim()
                form = New InstallForm()
            Case StringTable.CachedString238().Trim(), StringTable.CachedString237().Trim()
                form = New UpdateForm()
            Case StringTable.CachedString259().Trim()
                form = New PrerequisiteForm()
            Case Else
                ' Any other switch preselects a program only when it is the sole argument.
                If SetupHelper.UpdateContext.Arguments.Length = 2 Then SetupHelper.SelectedProgram = switch
                form = New InstallerForm()
        End Select
        Application.Run(form)
    End Sub
End Module
