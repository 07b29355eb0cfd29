''' <summary>
''' Checks the main form's jobs around the encode: the names the Save dialog proposes, the offset
''' spinners and their warning, audio options reaching the output, the open-file and open-folder
''' items, option check marks kept in the settings, window sizing, the tray icon, and closing during
''' an encode. Each test runs on the shared UI thread through FormDriver.OnUiThread. Each creates a
''' FormDriver, whose constructor resets the saved settings to their defaults, before showing any
''' form. Most assertions read what the driver recorded: captions of answered message boxes and
''' names proposed by file dialogs. Encodes go through FormDriver.Encode, which returns once bgStart
''' has finished.
''' </summary>
Public Class FormJobsTests

    <Fact>
    Public Sub SaveToProposesTheSourceNameThenTheLastDestinationsName()
        FormDriver.OnUiThread(
            Sub()
                Dim first As String = Clips.NewPath("first.mp4")
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    driver.ChooseSource(form, Clips.Short6s)
                    driver.ChooseDestination(form, first)
                    Assert.Equal("You selected: " & first, form.tssLblStatus.Text)
                    Assert.Equal("Current Destination path is" & vbCrLf & first, form.tsBtnDestination.ToolTipText)
                    driver.ChooseDestination(form, Clips.NewPath("second.mp4"))
                    ' Skip(1) drops the name that the Open dialog proposed in ChooseSource. The
                    ' first Save proposes the source's base name plus "_Fixed", so short6s gives
                    ' short6s_Fixed. The second Save proposes the previous destination's name
                    ' without its extension.
                    Assert.Equal({"short6s_Fixed", IO.Path.GetFileNameWithoutExtension(first)}, driver.ProposedNames.Skip(1))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OffsetSpinnersSetTheLabelAndWarnPastTheDuration()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    driver.ChooseSource(form, Clips.Short6s)
                    form.numAudioOffsetSeconds.Value = 1
                    form.numAudioOffsetMS.Value = 500
                    ' One second plus 500 ms shows as 1.5, and a positive offset reads "Go Ahead".
                    Assert.Equal("Go Ahead: 1.5 seconds", form.lblOffsetSeconds.Text)
                    Assert.Equal("Your current offset is: 1.5 seconds", form.tssLblStatus.Text)
                    ' Milliseconds are cleared first, so the -2 s that follows stands alone as "Go
                    ' Back: -2".
                    form.numAudioOffsetMS.Value = 0
                    form.numAudioOffsetSeconds.Value = -2
                    Assert.Equal("Go Back: -2 seconds", form.lblOffsetSeconds.Text)
                    form.numAudioOffsetSeconds.Value = 3
                    Assert.Equal("Your current offset is: 3 seconds", form.tssLblStatus.Text)
                    ' While prompts are off, no box has opened, even with 3 s set against the 6 s
                    ' clip.
                    Assert.Empty(driver.Captions)

                    ' Once prompts are on, a 10 s offset against the 6 s clip sets the warning
                    ' status and opens one box.
                    form.tsMnuDisplayAllPrompts.Checked = True
                    form.numAudioOffsetSeconds.Value = 10
                    Assert.Equal("Looks like your offset is higher than the videos duration", form.tssLblStatus.Text)
                    Assert.Equal({"  Offset Message"}, driver.Captions)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub AudioOptionsReachTheEncodeAndAutoLeavesThemOut()
        FormDriver.OnUiThread(
            Sub()
                ' Both destinations are .avi, and choosing 16 bits is expected to yield the
                ' pcm_s16le codec.
                Dim chosen As String = Clips.NewPath("chosen.avi")
                Dim auto As String = Clips.NewPath("auto.avi")
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    driver.ChooseSource(form, Clips.Short6s)
                    driver.ChooseDestination(form, chosen)
                    form.tsCmbAudioBitDepth.SelectedItem = "16"
                    form.tsCmbAudioChannels.SelectedItem = "1"
                    form.tsCmbAudioSampleRate.SelectedItem = "22050"
                    FormDriver.Encode(form)
                    ' The second encode reuses the same form and source with a new destination.
                    driver.ChooseDestination(form, auto)
                    ' Index 0 is the automatic entry for each combo. The output then keeps the
                    ' clip's 2 channels at 44100 Hz and does not get the PCM codec.
                    form.tsCmbAudioBitDepth.SelectedIndex = 0
                    form.tsCmbAudioChannels.SelectedIndex = 0
                    form.tsCmbAudioSampleRate.SelectedIndex = 0
                    FormDriver.Encode(form)
                End Using
                Assert.Equal({"pcm_s16le", "1", "22050"}, {Clips.Probe(chosen, "a", "codec_name"), Clips.Probe(chosen, "a", "channels"), Clips.Probe(chosen, "a", "sample_rate")})
                Assert.NotEqual("pcm_s16le", Clips.Probe(auto, "a", "codec_name"))
                Assert.Equal({"2", "44100"}, {Clips.Probe(auto, "a", "channels"), Clips.Probe(auto, "a", "sample_rate")})
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenVideoAndOpenFileReportAMissingDestination()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    ' This destination is chosen but never written. Both open actions should
                    ' therefore report it missing.
                    driver.ChooseDestination(form, Clips.NewPath("missing.mp4"))
                    form.tsSBtnOpenVideo.PerformButtonClick()
                    form.tsMnuOpenFile.PerformClick()
                    ' This pumps messages until the answerer timer has recorded both boxes,
                    ' waiting up to the default 60 s.
                    FormDriver.PumpUntil(Function() driver.Captions.Count = 2)
                    Assert.Equal({"  File Doesn't Exist", "  File Doesn't Exist"}, driver.Captions)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenFolderRunsExplorerOnTheDestinationOrReportsItMissing()
        FormDriver.OnUiThread(
            Sub()
                Dim destination As String = Clips.NewPath("shown.mp4")
                ' A shell script named explorer writes its arguments into a file. It is put first
                ' on PATH, so the test can see how the form starts explorer. PATH is restored in
                ' Finally.
                Dim recorder As String = IO.Directory.CreateDirectory(Clips.NewPath("explorer")).FullName
                Dim recorded As String = IO.Path.Combine(recorder, "arguments")
                IO.File.WriteAllText(IO.Path.Combine(recorder, "explorer"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & recorded & """" & vbLf)
                Process.Start("chmod", "+x """ & IO.Path.Combine(recorder, "explorer") & """").WaitForExit()
                Dim path As String = Environment.GetEnvironmentVariable("PATH")
                Environment.SetEnvironmentVariable("PATH", recorder & ":" & path)
                Try
                    Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                        form.Show()
                        driver.ChooseDestination(form, destination)
                        ' The destination is created empty, so the first click finds the file.
                        IO.File.WriteAllText(destination, "")
                        form.tsMnuOpenFolder.PerformClick()
                        ' The script runs as a separate process, so this waits up to 10 s. The
                        ' length check avoids reading the file before echo has filled it.
                        FormDriver.PumpUntil(Function() IO.File.Exists(recorded) AndAlso IO.File.ReadAllText(recorded).Length > 0, 10)
                        Assert.Equal("/select," & destination, IO.File.ReadAllText(recorded).Trim())

                        ' Once the file is deleted, the same item reports it missing with a box.
                        IO.File.Delete(destination)
                        form.tsMnuOpenFolder.PerformClick()
                        Assert.Equal({"  File Doesn't Exist..."}, driver.Captions)
                    End Using
                Finally
                    Environment.SetEnvironmentVariable("PATH", path)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub OptionCheckMarksAreKeptAndEscapeClosesOnlyWhenOn()
        FormDriver.OnUiThread(
            Sub()
                ' The driver comes first, so both forms start from the reset defaults.
                Using driver As New FormDriver()
                    Dim settings As Global.csSimpleAudioVideoSync.My.MySettings = Global.csSimpleAudioVideoSync.My.MySettings.Default
                    Using first As New frmAudioVideoTiming()
                        first.Show()
                        ' Each item is clicked once, and the settings are read straight
                        ' afterwards, so the clicks themselves must write them.
                        For Each item As ToolStripMenuItem In {first.tsMnuDisplayAllPrompts, first.tsMnuShowMessageWhenFinished, first.tsMnuPlaySoundWhenFinished, first.tsMnuCloseProgramEscapeKey}
                            item.PerformClick()
                        Next
                        Assert.Equal({True, True, False, False}, {settings.showAllMessagePrompts, settings.showMessageWhenFinished, settings.playSoundWhenFinished, settings.escapeKeyToExitProgram})
                        ' With escapeKeyToExitProgram off, Escape leaves the window open.
                        PressEscape(first)
                        Assert.True(first.Visible)
                    End Using
                    ' A fresh form reads the same four marks back from the settings. Turning the
                    ' Escape option on then lets Escape close it.
                    Using second As New frmAudioVideoTiming()
                        second.Show()
                        Assert.Equal({True, True, False, False}, {second.tsMnuDisplayAllPrompts.Checked, second.tsMnuShowMessageWhenFinished.Checked, second.tsMnuPlaySoundWhenFinished.Checked, second.tsMnuCloseProgramEscapeKey.Checked})
                        second.tsMnuCloseProgramEscapeKey.PerformClick()
                        PressEscape(second)
                        Assert.False(second.Visible)
                    End Using
                End Using
            End Sub)
    End Sub

    ''' <summary>Escape pressed in the log box, through the key preprocessing of the message loop.</summary>
    Private Shared Sub PressEscape(ByVal form As frmAudioVideoTiming)
        ' The message is aimed at txtOutput's handle and passed through PreProcessMessage, the
        ' path a real key press takes through the message loop. DoEvents then lets any close that
        ' results take effect.
        Dim keyDown As Message = Message.Create(form.txtOutput.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)
        form.txtOutput.PreProcessMessage(keyDown)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AdvancedStatusGrowsAndShrinksTheWindowAndClearEmptiesTheLog()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    ' Toggling the item twice grows the window to MaximumSize and then shrinks it
                    ' back to MinimumSize.
                    form.tsMnuShowAdvancedStatus.PerformClick()
                    Assert.Equal(form.MaximumSize, form.Size)
                    form.tsMnuShowAdvancedStatus.PerformClick()
                    Assert.Equal(form.MinimumSize, form.Size)
                    form.txtOutput.Text = "a line of the log"
                    form.tsMnuClearLogBox.PerformClick()
                    Assert.Equal("", form.txtOutput.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub TrayHidesAndShowsTheWindowAndClosesIt()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    form.tsMnuSendTray.PerformClick()
                    Assert.False(form.Visible)
                    Assert.Equal("Show Me", form.cMnuShowProgram.Text)
                    ' NotifyIcon offers no public way to raise a double click. The protected
                    ' OnMouseDoubleClick is therefore invoked on nIcon through reflection.
                    GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.nIcon, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
                    Assert.True(form.Visible)
                    form.cMnuShowProgram.PerformClick()
                    Assert.False(form.Visible)
                    form.cMnuShowProgram.PerformClick()
                    Assert.True(form.Visible)
                    Assert.Equal("Hide Me", form.cMnuShowProgram.Text)
                    form.cMnuCloseProgram.PerformClick()
                    ' The check accepts either a disposed form or a hidden one after Close from
                    ' the tray menu.
                    Assert.True(form.IsDisposed OrElse Not form.Visible)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingWhileEncodingAsksAndNoKeepsTheWindowOpen()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    driver.ChooseSource(form, Clips.Slow30s)
                    driver.ChooseDestination(form, Clips.NewPath("kept.mp4"))
                    ' From here on every box is answered with No, including the exit question.
                    driver.Answer = DialogResult.No
                    ' The first step closes the form once the encode is running, which asks "Exit
                    ' Anyways?". The second step waits for that caption and then cancels, so
                    ' Encode's pump returns without waiting out the 30 s clip.
                    driver.WhenReady(Function() form.tssLblInternalPosition.Text <> "Position: n/a", Sub() form.Close())
                    driver.WhenReady(Function() driver.Captions.Contains("  Exit Anyways?"), Sub() form.tsBtnCancel.PerformClick())
                    FormDriver.Encode(form)
                    Assert.True(form.Visible)
                    Assert.Equal("  Exit Anyways?", driver.Captions.First())
                End Using
            End Sub)
    End Sub
End Class
