''' <summary>
''' Runs an update for the app id in the third command-line argument. In non-interactive mode, Load
''' runs the update with no window, opens the finished page on success and ends the process. In
''' interactive mode, Load sets up the labels and panel layout. Shown then runs the update, passing
''' the status and watermark labels so progress can be written to them, and displays the outcome.
''' After a successful update, both paths open the configured finished page with the app id and
''' culture appended.
''' </summary>
Public Class UpdateForm
	Private appId As String
	''' <summary>
	''' Base URL for the info link. It is read once in Load and is empty when not configured, which
	''' keeps the link hidden.
	''' </summary>
	Private infoLink As String

	Private Sub UpdateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		If (SetupHelper.UpdateContext.Arguments.Length <> 3) Then
			If SetupHelper.Interactive Then MsgBox(Localization.StringTable.CachedString221(), MsgBoxStyle.Exclamation)
			End
		End If

		appId = SetupHelper.UpdateContext.Arguments(2)
		infoLink = SetupHelper.ReadSetting(Localization.StringTable.CachedString77(), Localization.StringTable.CachedString248(), SetupHelper.UpdateContext.SettingsFile, Localization.StringTable.CachedString10())

		Dim productName As String = SetupHelper.ReadSetting(appId, Localization.StringTable.CachedString28(), SetupHelper.UpdateContext.SettingsFile, Localization.StringTable.CachedString10())
		If (productName.Length = 0) Then
			If SetupHelper.Interactive Then MsgBox(Localization.StringTable.CachedString249(), MsgBoxStyle.Exclamation)
			End
		End If

		' Both controls stay hidden until Shown knows the update succeeded.
		infoLinkLabel.Visible = False
		logoPictureBox.Visible = False
		If SetupHelper.Interactive = False Then
			' An empty return from RunUpdate means success. The labels are passed as Nothing
			' because no window is shown.
			If SetupHelper.RunUpdate(appId, True, Nothing, Nothing, Nothing, Nothing).Length = 0 Then Call OpenFinishedPage()
			Call SetupHelper.ResetState(False)
			End
		End If

		headingLabel.Text = Localization.StringTable.CachedString250()
		statusLabel.Text = Localization.StringTable.CachedString251()
		watermarkLabel.Text = Localization.StringTable.CachedString10()
		Text = productName

		' Lets the label changes paint before the layout helpers measure and position the panel.
		Call Application.DoEvents

		Call SetupHelper.FitFormToPanel(Me, mainPanel)

		Call SetupHelper.StylePanels({mainPanel})

		Call SetupHelper.CenterPanel(Me, mainPanel)
	End Sub

	Private Sub OpenFinishedPage()

		Dim pageUrl As String = SetupHelper.ReadSetting(Localization.StringTable.CachedString77(), Localization.StringTable.CachedString252(), SetupHelper.UpdateContext.SettingsFile, Localization.StringTable.CachedString10())
		' The URL is built as base, separator, app id, separator, culture name, so the page
		' receives something like "en-US" from CultureInfo.CurrentCulture.
		If pageUrl.Length > 0 Then Call SetupHelper.OpenUrl(
			pageUrl & Localization.StringTable.CachedString232() &
			appId & Localization.StringTable.CachedString213() & Globalization.CultureInfo.CurrentCulture.ToString
		)
	End Sub

	Private Sub infoLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles infoLinkLabel.LinkClicked
		Select Case Len(
			infoLink
		)
			Case 0
				' No hay link.
			Case Else
				Call SetupHelper.OpenUrl(infoLink & Localization.StringTable.CachedString232() & appId & Localization.StringTable.CachedString213() & Globalization.CultureInfo.CurrentCulture.ToString)
		End Select
	End Sub

	Private Sub logoPictureBox_Click(sender As Object, e As EventArgs) Handles logoPictureBox.Click
		MsgBox(
			Localization.StringTable.CachedString189() &
			My.Application.Info.Version.Major & Localization.StringTable.CachedString190() &
			SetupHelper.VersionText, MsgBoxStyle.Information
		)
	End Sub

	Private Sub UpdateForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
		Dim productName As String
		Dim updateError As String

		' The close box is removed while RunUpdate runs on the UI thread, so the form cannot be
		' closed in the middle of an update.
		ControlBox = False
		Call Application.DoEvents
		updateError =
			SetupHelper.RunUpdate(
			appId, True, Nothing, statusLabel, Nothing, watermarkLabel
		)
		ControlBox = True
		Call Application.DoEvents

		' The product name is read again here because Load's copy was a local variable.
		productName = SetupHelper.ReadSetting(appId, Localization.StringTable.CachedString28(), SetupHelper.UpdateContext.SettingsFile, Localization.StringTable.CachedString10())

		If updateError.Length = 0 Then
			headingLabel.Text = productName & Localization.StringTable.CachedString253()
			statusLabel.Text = Localization.StringTable.CachedString254() & productName & Localization.StringTable.CachedString255()
			logoPictureBox.Visible = True
			' The info link is shown only when a base URL was configured.
			If infoLink.Length > 0 Then infoLinkLabel.Visible = True
		Else
			headingLabel.Text = Localization.StringTable.CachedString256()
			statusLabel.Text = updateError
			logoPictureBox.Visible = False
		End If

		watermarkLabel.Text = Localization.StringTable.CachedString10()
		progressBar.Visible = False

		' The finished page opens only on success, after the final status is already on screen.
		If updateError.Length = 0 Then
			Call OpenFinishedPage()
		End If

		' Unlike the non-interactive path, the process is not ended here, so the form stays open
		' to show the result.
		Call SetupHelper.ResetState(False)
	End Sub
End Class
