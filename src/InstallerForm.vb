' A three-page setup wizard whose text, logo, link targets and program list are read through
' SetupHelper.Config from the update context's config file. Page one (Panel1) needs the agreement
' box ticked, page two (Panel2) lists one checkbox row per visible program, and page three
' (Panel3) copies the running executable into the install folder and launches it with the chosen
' program names. Pages switch by hiding all three panels and then showing one. The checkboxes
' built in DynamicProgram are found again by control name in Button2_Click and Button3_Click, so
' both sides must build that name the same way.
Imports System.IO
Imports Localization

Public Class InstallerForm
    Private Sub InstallerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupHelper.EnableDoubleBuffer(False)
        SetupHelper.AllDoubleBuffered(True)
        ' Sizes the form to Panel1 before the panels are hidden and Panel1 is shown again at the
        ' end of Load.
        SetupHelper.FitFormToPanel(Me, Panel1)
        SetupHelper.HidePanels({Panel1, Panel2, Panel3})

        CheckBox1.Checked = False
        ' Button1 starts disabled, and only CheckBox1_CheckedChanged enables it; Button1_Click
        ' still checks the box itself.
        Button1.Enabled = False
        ' The link targets are kept in Tag so the LinkLabel click handlers can pass them straight
        ' to Process.Start, which reports any failure in a message box.
        Me.LinkLabel1.Tag = SetupHelper.Config(StringTable.CachedString77(), StringTable.CachedString80(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
        Me.LinkLabel2.Tag = SetupHelper.Config(StringTable.CachedString77(), StringTable.CachedString170(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())

        ' With no selected program, the header comes from the CachedString77 section; otherwise it
        ' comes from the selected program's own section.
        If SetupHelper.SelectedProgram.Length = 0 Then
            Me.Label1.Text = StringTable.CachedString171()
            Me.Text = SetupHelper.Config(StringTable.CachedString77(), StringTable.CachedString78(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
            Me.PictureBox1.Image = Nothing
            ' ImageLocation is only set when the configured value is non-empty; the same Config
            ' lookup is made again to assign it.
            If SetupHelper.Config(StringTable.CachedString77(), StringTable.CachedString172(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10()).Length > 0 Then
                Try
                    Me.PictureBox1.ImageLocation = SetupHelper.Config(StringTable.CachedString77(), StringTable.CachedString172(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
                Catch ex As Exception
                    Me.PictureBox1.Image = Nothing
                End Try
            End If
        Else
            Me.Label1.Text = SetupHelper.Config(SetupHelper.SelectedProgram, StringTable.CachedString28(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
            Me.Text = SetupHelper.Config(SetupHelper.SelectedProgram, StringTable.CachedString28(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
            Try
                ' A local image file in the install folder is tried first, and any exception falls
                ' back to the configured image location.
                Me.PictureBox1.Image = Image.FromFile(SetupHelper.UpdateContext.InstallFolder & StringTable.CachedString47() & SetupHelper.SelectedProgram & StringTable.CachedString104())
            Catch ex As Exception
                Me.PictureBox1.ImageLocation = SetupHelper.Config(SetupHelper.SelectedProgram, StringTable.CachedString100(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
            End Try

        End If

        ' The comma split does no trimming, so spaces around commas stay part of each name; an
        ' empty setting gives a one-element array holding an empty string.
        SetupHelper.UpdateContext.Programs = SetupHelper.Config(StringTable.CachedString77(), StringTable.CachedString97(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10()).Split({","c})
        If SetupHelper.SelectedProgram.Length > 0 Then
            ' Moves the selected program to index 0 by swapping. For example, with {A,B,C} and C
            ' selected, temp=A, slot 0 becomes C, and the loop finds C at index 2 and puts A
            ' there, giving {C,B,A}; if C were not in the list, A would simply be overwritten.
            If SetupHelper.UpdateContext.Programs.Length > 1 And SetupHelper.UpdateContext.Programs(0) <> SetupHelper.SelectedProgram
                Dim temp As String = SetupHelper.UpdateContext.Programs(0)
                SetupHelper.UpdateContext.Programs(0) = SetupHelper.SelectedProgram
                For i As Integer = 1 To SetupHelper.UpdateContext.Programs.Length - 1
                    If SetupHelper.UpdateContext.Programs(i) = SetupHelper.SelectedProgram Then
                        SetupHelper.UpdateContext.Programs(i) = temp
                    End If
                Next      
            End If
        End If

        ' Runs after the reorder so the first row, which DynamicProgram pre-ticks, is the selected
        ' program.
        DynamicProgram()
        SetupHelper.ShowPanel(Me, Panel1)
    End Sub



    ''' <summary>
    ''' Builds a picture, a bold checkbox and a description label for each visible program, stacking
    ''' them downward inside PanelContent and growing its height as it goes. Each row adds 30 for
    ''' the checkbox line and 30 for the label, plus a 15 gap when the program is not last in the
    ''' list. For example, two visible programs give 30+30+15+30+30 = 135.
    ''' </summary>
    Private Sub DynamicProgram()
        Dim currentTop As Integer = 0

        PanelContent.Left = 0
        PanelContent.Top = 0
        PanelContent.Width = PanelHolder.Width - 30
        PanelContent.Height = 0

        Dim counterOfSystems As Integer = 0
        For scnt As Integer = 0 To SetupHelper.UpdateContext.Programs.Length - 1
            Dim systemName As String = SetupHelper.UpdateContext.Programs(scnt)
            Dim systemVisability As String = SetupHelper.Config(systemName, StringTable.CachedString173(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
            ' Only programs whose visibility setting equals CachedString174 get controls, so
            ' hidden programs are never found later by name and are skipped at install.
            If systemVisability = StringTable.CachedString174() Then
                counterOfSystems = counterOfSystems + 1

                Dim pbox As New PictureBox
                pbox.Name = StringTable.CachedString175() & systemName
                pbox.Visible = True
                pbox.Top = currentTop
                pbox.Left = 0
                pbox.Width = 40
                pbox.Height = 40
                Try
                    pbox.Image = Image.FromFile(SetupHelper.UpdateContext.InstallFolder & StringTable.CachedString47() & systemName & StringTable.CachedString103())
                Catch ex As Exception
                    pbox.ImageLocation = SetupHelper.Config(systemName, StringTable.CachedString99(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
                End Try
                Me.PanelContent.Controls.Add(pbox)

                Dim programCheckBox As New CheckBox
                ' This name, prefix plus program name, is the key that Button2_Click and
                ' Button3_Click use to look the checkbox up again.
                programCheckBox.Name = StringTable.CachedString176() & systemName
                programCheckBox.Visible = True
                programCheckBox.Top = currentTop
                programCheckBox.Left = pbox.Width + 14
                programCheckBox.Text = SetupHelper.Config(systemName, StringTable.CachedString28(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
                programCheckBox.AutoSize = True
                programCheckBox.Font = New Font(StringTable.CachedString0(), 9, FontStyle.Bold)

                programCheckBox.Checked = False
                If SetupHelper.SelectedProgram = systemName

                    programCheckBox.Checked = True
                End If
                ' scnt is the index in the full list, so the first program is pre-ticked only if
                ' it is visible.
                If scnt = 0
                    programCheckBox.Checked = True
                End If

                Me.PanelContent.Controls.Add(programCheckBox)
                AddHandler programCheckBox.CheckedChanged, AddressOf weHaveOtherProgrammsToInstall
                currentTop = currentTop + 30
                Me.PanelContent.Height = Me.PanelContent.Height + 30




                Dim Lab As New Label
                Lab.Name = StringTable.CachedString177() & systemName
                Lab.Visible = True
                ' The label sits 2 pixels below the checkbox's autosized height, while currentTop
                ' advances by a fixed 30 regardless.
                Lab.Top = programCheckBox.Top + programCheckBox.Height + 2
                Lab.Left = pbox.Width + 31
                Lab.Text = SetupHelper.Config(systemName, StringTable.CachedString178(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
                Lab.AutoSize = False
                Lab.Width = Me.PanelContent.Width - Lab.Left - 5

                Lab.Height = 35

                Lab.Font = New Font(StringTable.CachedString0(), 9, FontStyle.Regular)
                Me.PanelContent.Controls.Add(Lab)
                currentTop = currentTop + 30
                Me.PanelContent.Height = Me.PanelContent.Height + 30

                ' The gap depends on list position, not on visible count, so a hidden last program
                ' still leaves a gap after the previous row.
                If scnt < SetupHelper.UpdateContext.Programs.Length - 1 Then
                    currentTop = currentTop + 15
                    Me.PanelContent.Height = Me.PanelContent.Height + 15
                End If
            End If
        Next

        ' When no program is visible, the message is shown and End terminates the whole
        ' application.
        If counterOfSystems = 0 Then
            MsgBox(StringTable.CachedString179(), MsgBoxStyle.Exclamation)
            End
        End If


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If CheckBox1.Checked = False
            MsgBox(StringTable.CachedString180(), MsgBoxStyle.Information)

        Else
            SetupHelper.HidePanels({Panel1, Panel2, Panel3})
            SetupHelper.ShowPanel(Me, Panel2)
        End If
    End Sub


    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            Process.Start(Me.LinkLabel2.Tag)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Button1.Enabled = CheckBox1.Checked
    End Sub


    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Process.Start(Me.LinkLabel1.Tag)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        SetupHelper.HidePanels({Panel1, Panel2, Panel3})
        SetupHelper.ShowPanel(Me, Panel1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim counter As Integer = 0

        For Each sn As String In SetupHelper.UpdateContext.Programs
            ' Controls(key) yields Nothing when no control has that name, as with hidden programs,
            ' hence the IsNot Nothing test.
            Dim cb As CheckBox = CType(Me.PanelContent.Controls(StringTable.CachedString176() & sn), CheckBox)
            If cb IsNot Nothing AndAlso cb.Checked Then
                counter = counter + 1
                Dim title As String = SetupHelper.Config(sn, StringTable.CachedString28(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
                Dim message As String = SetupHelper.Config(sn, StringTable.CachedString182(), SetupHelper.UpdateContext.ConfigFile, StringTable.CachedString10())
                ' Programs with an empty confirmation message pass without a prompt.
                If message.Length > 0 Then
                    ' Answering No for any program cancels the whole step and stays on this page.
                    If MsgBox(message, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, title) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

            End If
        Next

        ' With nothing ticked the wizard stays on page two.
        If counter = 0 Then
            MsgBox(StringTable.CachedString183(), MsgBoxStyle.Information)
        Else
            SetupHelper.HidePanels({Panel1, Panel2, Panel3})
            SetupHelper.ShowPanel(Me, Panel3)
        End If
    End Sub

    Private Function weHaveOtherProgrammsToInstall(sender As Object, e As EventArgs)
        Return True
    End Function
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        SetupHelper.HidePanels({Panel1, Panel2, Panel3})
        SetupHelper.ShowPanel(Me, Panel2)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The buttons are disabled and DoEvents lets that repaint before the long work starts, so
        ' further clicks cannot start a second run.
        Button4.Enabled = False
        Button3.Enabled = False
        Application.DoEvents()

        Dim wantToRunAfter As Boolean = False
        ' An upper bound of -1 makes an empty array, which grows by one slot for each ticked
        ' program.
        Dim installChoosenPrograms(-1) As String
        Try
            For Each sn As String In SetupHelper.UpdateContext.Programs
                Dim cb As CheckBox = CType(Me.PanelContent.Controls(StringTable.CachedString176() & sn), CheckBox)
                If cb IsNot Nothing AndAlso cb.Checked Then
                    ' Overwritten on each ticked program, so only the last ticked program's
                    ' run-after setting reaches StartSetup.
                    wantToRunAfter = SetupHelper.RunAfterInstall(SetupHelper.UpdateContext.ConfigFile, sn)
                    Array.Resize(installChoosenPrograms, installChoosenPrograms.Length + 1)
                    installChoosenPrograms(installChoosenPrograms.Length - 1) = sn
                End If
            Next
        Catch ex As Exception
            MsgBox(StringTable.CachedString184() & ex.Message, MsgBoxStyle.Exclamation)
            End
        End Try

        ' From here on the application ends with End on every path, whether the copy fails, the
        ' setup launches, or the file is missing.
        SetupHelper.SetBusy(True, True)


        Try
            ' The running executable is copied under SetupFileName only when no such file exists
            ' yet; a copy failure shows the error and ends the application.
            If Not SetupHelper.FileExists(SetupHelper.UpdateContext.InstallFolder & StringTable.CachedString47() & SetupHelper.SetupFileName) Then
                File.Copy(Application.ExecutablePath, SetupHelper.UpdateContext.InstallFolder & StringTable.CachedString47() & SetupHelper.SetupFileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            End
        End Try


        If SetupHelper.FileExists(SetupHelper.UpdateContext.InstallFolder & StringTable.CachedString47() & SetupHelper.SetupFileName) Then
            ' The argument is CachedString185 followed by the chosen names joined with
            ' CachedString186, in list order, so the selected program comes first.
            Dim result As String = SetupHelper.StartSetup(SetupHelper.UpdateContext.InstallFolder & StringTable.CachedString47() & SetupHelper.SetupFileName, StringTable.CachedString185() & String.Join(StringTable.CachedString186(), installChoosenPrograms), wantToRunAfter, False)

            ' A non-empty result is treated as error text and shown after the CachedString187
            ' prefix.
            If result.Length > 0 Then
                MsgBox(StringTable.CachedString187() & result, MsgBoxStyle.Critical)
            End If
        Else
            MsgBox(StringTable.CachedString188(), MsgBoxStyle.Exclamation)
        End If
        End
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Shows the major version number together with the selected program name.
        MsgBox(StringTable.CachedString189() & My.Application.Info.Version.Major & StringTable.CachedString190() & SetupHelper.SelectedProgram, MsgBoxStyle.Information)
    End Sub

End Class
