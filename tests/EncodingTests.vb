''' <summary>
''' Drives frmAudioVideoTiming through FormDriver to check probing a source and encoding it with an
''' audio offset. Every test body runs through FormDriver.OnUiThread, so the form, its timers and
''' the dialogs that FormDriver answers all share one message-pumping thread. Each test first picks
''' a source with ChooseSource, whose probe fills the length label and the log. The encoding tests
''' then pick a destination and call FormDriver.Encode. Encode returns only once bgStart is no
''' longer busy, so the status text, captions and buttons asserted after it are final.
''' </summary>
Public Class EncodingTests

    <Fact>
    Public Sub ProbeOfAClipSetsItsLengthAndOfANonVideoReportsItNotLoaded()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    ' Start is switched off first, so the later assertion shows that a good probe
                    ' turns it back on.
                    form.tsBtnStart.Enabled = False
                    driver.ChooseSource(form, Clips.Short6s)
                    Assert.Equal("Length: 00:00:06", form.tssLblLength.Text)
                    Assert.Equal("Your file should be ready for extraction", form.tssLblStatus.Text)
                    Assert.True(form.tsBtnStart.Enabled)
                    Assert.Contains("Duration: 00:00:06", form.txtOutput.Text)
                    ' A good probe opens no message box, so the answerer timer has recorded no
                    ' caption.
                    Assert.Empty(driver.Captions)

                    ' The same form and driver probe a text file named .mp4, and the two captions
                    ' come back in the order the boxes were answered.
                    driver.ChooseSource(form, Clips.NotVideo)
                    Assert.Equal("Doesn't look like your file was properly loaded!", form.tssLblStatus.Text)
                    Assert.Equal({"  Invalid Data Found...", "  Trying to load file"}, driver.Captions)
                End Using
            End Sub)
    End Sub

    ''' <summary>
    ''' The cases cover a forward offset, a backward offset, and the forward offset again under
    ''' de-DE, whose decimal separator is a comma. Each expects the same outcome.
    ''' </summary>
    <Theory>
    <InlineData(1, 500, "")>
    <InlineData(-1, -500, "")>
    <InlineData(1, 500, "de-DE")>
    Public Sub EncodeMovesTheVideoAgainstTheAudioByTheOffset(ByVal seconds As Integer, ByVal milliseconds As Integer, ByVal culture As String)
        FormDriver.OnUiThread(
            Sub()
                Dim destination As String = Clips.NewPath("moved.mp4")
                Dim before As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
                ' Only this thread's culture changes. It is restored in Finally because every
                ' later test runs on the same shared thread.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
                Try
                    Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                        form.Show()
                        ' With this checked, the end of the encode opens the "Finished the Encode"
                        ' box that is asserted below.
                        form.tsMnuShowMessageWhenFinished.Checked = True
                        driver.ChooseSource(form, Clips.Short6s)
                        driver.ChooseDestination(form, destination)
                        ' Seconds and milliseconds carry the same sign in every case, so 1 and 500
                        ' make +1.5 s and -1 and -500 make -1.5 s.
                        form.numAudioOffsetSeconds.Value = seconds
                        form.numAudioOffsetMS.Value = milliseconds
                        FormDriver.Encode(form)
                        Assert.Equal("The request has now ended...", form.tssLblStatus.Text)
                        Assert.Equal({"  Finished the Encode"}, driver.Captions)
                        Assert.True(form.tsBtnStart.Enabled)
                        Assert.False(form.tsBtnCancel.Enabled)
                        Assert.Equal(form.tsProgressCtl.Maximum, form.tsProgressCtl.Value)
                    End Using
                Finally
                    Threading.Thread.CurrentThread.CurrentCulture = before
                End Try
                ' Val reads only '.' as the decimal point, and this runs after the culture is
                ' restored. For a source that probes at 6.0 s, the cases expect 7.5 s and 4.5 s,
                ' each within ±0.25 s.
                Dim expected As Double = Val(Clips.Probe(Clips.Short6s, "v", "duration")) + seconds + milliseconds / 1000
                Assert.InRange(Val(Clips.Probe(destination, "v", "duration")), expected - 0.25, expected + 0.25)
            End Sub)
    End Sub

    <Fact>
    Public Sub EncodeWithNoDestinationEndsAsCanceled()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    driver.ChooseSource(form, Clips.Short6s)
                    FormDriver.Encode(form)
                    ' Encoding with no destination opens exactly one box and then ends through the
                    ' canceled path.
                    Assert.Equal({"  Output file must be specified"}, driver.Captions)
                    Assert.Equal("Your request has been canceled!", form.tssLblStatus.Text)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelKillsTheRunningEncode()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    driver.ChooseSource(form, Clips.Slow30s)
                    driver.ChooseDestination(form, Clips.NewPath("canceled.mp4"))
                    ' The step fires only once the position label has left "Position: n/a", so
                    ' Cancel lands on an encode that is already running. The 30 s clip keeps the
                    ' encode busy long enough for that.
                    driver.WhenReady(Function() form.tssLblInternalPosition.Text <> "Position: n/a", Sub() form.tsBtnCancel.PerformClick())
                    FormDriver.Encode(form)
                    Assert.Equal("Your request has been canceled!", form.tssLblStatus.Text)
                    ' This counts every process named ffmpeg on the machine, not just ones this
                    ' form started.
                    Assert.Empty(Process.GetProcessesByName("ffmpeg"))
                    Assert.True(form.tsBtnStart.Enabled)
                    Assert.False(form.tsBtnCancel.Enabled)
                End Using
            End Sub)
    End Sub
End Class
