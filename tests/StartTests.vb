''' <summary>
''' Checks the program's startup and its About box. The first test stores options, then runs the
''' real application through My.MyProject.Application.Run on the shared UI thread. Run returns only
''' after the main form closes. So a FormDriver step reads the form once it is visible, copies what
''' it needs into locals, toggles one option and closes the form, and the locals are asserted after
''' Run returns. The second test opens About from the menu and closes it with OK from a step.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartRestoresTheStoredOptionsAndClosingSavesThem()
        FormDriver.OnUiThread(
            Sub()
                Dim escapeChecked As Boolean = True
                Dim cancelButton As IButtonControl = Nothing
                Dim sourceShown As String = Nothing
                Using driver As New FormDriver()
                    Dim settings As Global.csSimpleAudioVideoSync.My.MySettings = Global.csSimpleAudioVideoSync.My.MySettings.Default
                    ' Save followed by Reload makes the form start from the stored values rather
                    ' than only those in memory.
                    settings.escapeKeyToExitProgram = False
                    settings.lastUsedSourceFile = Clips.Short6s
                    settings.Save()
                    settings.Reload()
                    ' The step runs from the driver's timer while Run's message loop is pumping.
                    driver.WhenReady(Function() Application.OpenForms.OfType(Of frmAudioVideoTiming).Any(Function(f) f.Visible),
                        Sub()
                            Dim main As frmAudioVideoTiming = Application.OpenForms.OfType(Of frmAudioVideoTiming).First()
                            escapeChecked = main.tsMnuCloseProgramEscapeKey.Checked
                            cancelButton = main.CancelButton
                            sourceShown = main.tsTxtSelectedFile.Text
                            ' This option is toggled just before Close. The Reload after Run then
                            ' shows that closing saved it.
                            main.tsMnuDisplayAllPrompts.PerformClick()
                            main.Close()
                        End Sub)
                    Global.csSimpleAudioVideoSync.My.MyProject.Application.Run(New String() {})
                    Assert.False(escapeChecked)
                    ' With the Escape option stored as off, the form sets no CancelButton.
                    Assert.Null(cancelButton)
                    Assert.Equal(Clips.Short6s, sourceShown)
                    settings.Reload()
                    Assert.True(settings.showAllMessagePrompts)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutOpensFromOptionsAndOkClosesIt()
        FormDriver.OnUiThread(
            Sub()
                Using form As New frmAudioVideoTiming(), driver As New FormDriver()
                    form.Show()
                    Dim about As frmAbout = Nothing
                    ' The step is queued before the menu click. It presses OK once About is
                    ' visible, after which About must be hidden.
                    driver.WhenReady(Function() Application.OpenForms.OfType(Of frmAbout).Any(Function(f) f.Visible),
                        Sub()
                            about = Application.OpenForms.OfType(Of frmAbout).First()
                            about.btnOK.PerformClick()
                        End Sub)
                    form.tsMnuAbout.PerformClick()
                    Assert.NotNull(about)
                    Assert.False(about.Visible)
                End Using
            End Sub)
    End Sub
End Class
