' Runs the install step for one application id taken from the command line, and closes the process
' when done instead of showing a window. It reads the product name and a required setting from the
' shared settings file, and stops unless that setting has the accepted value. It then prepares the
' install and copies the running executable into the install folder. Finally it starts that copy
' with arguments chosen by the install state and the Interactive flag, and reports any returned
' error text. Messages appear only when SetupHelper.Interactive is set.
Imports System.IO

Public Class InstallForm
	Private Sub InstallForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		Call SetupHelper.ResetState(False)

		' Exactly three arguments are required and the third is the app id. `End` ends the process
		' at once, so the form is never shown.
		If SetupHelper.UpdateContext.Arguments.Length <> 3 Then
			If SetupHelper.Interactive Then MsgBox(Localization.StringTable.CachedString221(), MsgBoxStyle.Exclamation)
			End
		End If

		Dim appId As String = SetupHelper.UpdateContext.Arguments(2)

		Call SetupHelper.Initialize(SetupHelper.Interactive)

		Dim productName As String = SetupHelper.ReadSetting(appId, Localization.StringTable.CachedString28(), SetupHelper.UpdateContext.SettingsFile, Localization.StringTable.CachedString10())

		Dim Message As String
		' Only the empty first Case passes. Any other value of this setting ends the program
		' before anything is copied or run.
		Select Case SetupHelper.ReadSetting(appId, Localization.StringTable.CachedString173(), SetupHelper.UpdateContext.SettingsFile, Localization.StringTable.CachedString10())
		Case Localization.StringTable.CachedString174()
		Case Else
			If SetupHelper.Interactive Then MsgBox(Localization.StringTable.CachedString234(), MsgBoxStyle.Exclamation)
			End
		End Select

		Call SetupHelper.PrepareInstall(SetupHelper.Interactive, False)

		Try
			' The copy happens only when the file is absent, so an existing copy is never
			' overwritten. A failed copy is fatal and shows the exception text.
			If Not SetupHelper.FileExists(SetupHelper.UpdateContext.InstallFolder & Localization.StringTable.CachedString47() & SetupHelper.ExecutableName) Then File.Copy(Application.ExecutablePath, SetupHelper.UpdateContext.InstallFolder & Localization.StringTable.CachedString47() & SetupHelper.ExecutableName)
		Catch ex As Exception
			If SetupHelper.Interactive Then MsgBox(Localization.StringTable.CachedString226() & ex.Message, MsgBoxStyle.Critical, productName)
			End
		End Try

		Dim installed As Boolean = SetupHelper.IsInstalled(SetupHelper.UpdateContext.SettingsFile, appId)
		Message = Localization.StringTable.CachedString10()
		' Install state picks the third RunProgram argument, True when installed. Interactive
		' picks which string-table prefix goes before the app id. Message keeps its default unless
		' RunProgram returns text.
		If installed Then
			If SetupHelper.Interactive Then MsgBox(Localization.StringTable.CachedString235() & productName & Localization.StringTable.CachedString236(), MsgBoxStyle.Information, productName)
			If SetupHelper.Interactive = False Then Message = SetupHelper.RunProgram(SetupHelper.UpdateContext.InstallFolder & Localization.StringTable.CachedString47() & SetupHelper.ExecutableName, Localization.StringTable.CachedString237() & appId, True, False)
			If SetupHelper.Interactive Then Message = SetupHelper.RunProgram(SetupHelper.UpdateContext.InstallFolder & Localization.StringTable.CachedString47() & SetupHelper.ExecutableName, Localization.StringTable.CachedString238() & appId, True, False)
		Else
			If SetupHelper.Interactive = False Then Message = SetupHelper.RunProgram(SetupHelper.UpdateContext.InstallFolder & Localization.StringTable.CachedString47() & SetupHelper.ExecutableName, Localization.StringTable.CachedString237() & appId, False, False)
			If SetupHelper.Interactive Then Message = SetupHelper.RunProgram(SetupHelper.UpdateContext.InstallFolder & Localization.StringTable.CachedString47() & SetupHelper.ExecutableName, Localization.StringTable.CachedString238() & appId, False, False)
		End If
		' Any non-empty text returned by RunProgram is shown as a critical error.
		If Message.Length > 0 And SetupHelper.Interactive Then MsgBox(Localization.StringTable.CachedString239() & Message, MsgBoxStyle.Critical, productName)
		End
	End Sub
End Class
