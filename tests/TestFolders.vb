' Helpers of the tests: a new folder for each test, the shipped settings, and the built program
' started as a child process in a folder of its own, beside the settings that the test gives it.
Module TestFolders
    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Function ShippedSettingsFile() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, StringTable.CachedString257)
    End Function

    Function StartInstaller(folder As String, settings As String, arguments As String) As Process
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Installer.exe"), Path.Combine(folder, "Installer.exe"))
        File.WriteAllText(Path.Combine(folder, StringTable.CachedString257), settings)
        Return Process.Start("mono", """" & Path.Combine(folder, "Installer.exe") & """ " & arguments)
    End Function

    Sub WaitFor(condition As Func(Of Boolean))
        Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
        While Not condition() AndAlso DateTime.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
    End Sub
End Module
