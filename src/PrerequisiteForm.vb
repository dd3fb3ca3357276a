''' <summary>
''' Checks prerequisites for the app id given as the third command-line argument and reports the
''' result in a message box, whatever the Interactive flag. When a page URL is configured, it opens
''' that page with the app id and the current culture appended. It then resets state with True and
''' ends the process without showing the form.
''' </summary>
Public Class PrerequisiteForm
    Private Sub PrerequisiteForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If (SetupHelper.UpdateContext.Arguments.Length <> 3) Then
            MsgBox(Localization.StringTable.CachedString221(), MsgBoxStyle.Exclamation)
            End
        End If

		Dim appId As String = SetupHelper.UpdateContext.Arguments(2)
		Dim productName As String = SetupHelper.ReadSetting(appId, Localization.StringTable.CachedString28(), SetupHelper.UpdateContext.SettingsFile, Localization.StringTable.CachedString10())
        ' An empty product name means the app id has no entry in the settings file.
        If (productName.Length = 0) Then
            MsgBox(Localization.StringTable.CachedString223(), MsgBoxStyle.Critical)
            End
        End If

		' CheckPrerequisites returns error text, and an empty string means everything is present.
		Dim prerequisiteError As String = SetupHelper.CheckPrerequisites(appId)
        If (prerequisiteError.Length > 0) Then
            MsgBox(prerequisiteError, MsgBoxStyle.Exclamation, productName)
        Else
			MsgBox(productName & Localization.StringTable.CachedString230(), MsgBoxStyle.Information, productName)
        End If

		Dim pageUrl As String = SetupHelper.ReadSetting(Localization.StringTable.CachedString77(), Localization.StringTable.CachedString231(), SetupHelper.UpdateContext.SettingsFile, Localization.StringTable.CachedString10())
		If (pageUrl.Length > 0) Then Call SetupHelper.OpenUrl(pageUrl & Localization.StringTable.CachedString232() & appId & Localization.StringTable.CachedString213() & System.Globalization.CultureInfo.CurrentCulture.ToString)

		Call SetupHelper.ResetState(True)
		End
    End Sub
End Class
