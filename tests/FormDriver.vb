''' <summary>
''' Drives the program's forms from a test on the thread that made them: pumps that thread's
''' messages and, from a timer on it, answers the message boxes and file dialogs that the forms
''' open, and runs the steps a test hands it while the form is busy in a reading loop.
''' </summary>
Friend NotInheritable Class FormDriver
    Implements IDisposable

    ''' <summary>Captions of the message boxes answered, in order.</summary>
    Public ReadOnly Captions As New List(Of String)
    ''' <summary>The file names that the file dialogs proposed, in order.</summary>
    Public ReadOnly ProposedNames As New List(Of String)
    ''' <summary>The paths typed into the next file dialogs.</summary>
    Public ReadOnly FileNames As New Queue(Of String)
    Public Answer As DialogResult = DialogResult.OK

    Private Shared ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private Shared ReadOnly uiThread As Threading.Thread = StartUiThread()

    Private ReadOnly steps As New List(Of Tuple(Of Func(Of Boolean), Action))
    Private ReadOnly answered As New HashSet(Of Form)
    ''' <summary>
    ''' Two timers: Mono does not fire a timer again while its Tick is running, and a step may open a
    ''' message box that the other one has to answer.
    ''' </summary>
    Private WithEvents stepper As New Timer With {.Interval = 50}
    Private WithEvents answerer As New Timer With {.Interval = 50}

    ''' <summary>
    ''' Starts from the default options, whatever an earlier test or run saved (Mono's Reset leaves
    ''' the saved values in place).
    ''' </summary>
    Public Sub New()
        Dim settings As Global.csSimpleAudioVideoSync.My.MySettings = Global.csSimpleAudioVideoSync.My.MySettings.Default
        For Each setting As Configuration.SettingsProperty In settings.Properties
            settings(setting.Name) = ComponentModel.TypeDescriptor.GetConverter(setting.PropertyType).ConvertFromInvariantString(CStr(setting.DefaultValue))
        Next
        settings.Save()
        ' Mono's file dialogs open in the folder they were last in or, when that is gone, in the
        ' Desktop folder, and refuse a typed path while the folder they show is missing. The clips'
        ' folder holds no picture: on a picture, the dialog's thumbnail thread deadlocks its close.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Clips.Folder)
        stepper.Start()
        answerer.Start()
    End Sub

    ''' <summary>Runs action once, from the timer, as soon as condition holds.</summary>
    Public Sub WhenReady(ByVal condition As Func(Of Boolean), ByVal action As Action)
        steps.Add(Tuple.Create(condition, action))
    End Sub

    ''' <summary>
    ''' Runs a test's body on the one thread that makes every form, as the program has one: My.Forms,
    ''' My.Application and the settings' save on exit are kept per thread.
    ''' </summary>
    Public Shared Sub OnUiThread(ByVal body As Action)
        Dim failure As Exception = Nothing
        Using done As New Threading.ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Shared Function StartUiThread() As Threading.Thread
        Dim thread As New Threading.Thread(Sub()
                                               For Each item As Action In work.GetConsumingEnumerable()
                                                   item()
                                               Next
                                           End Sub) With {.IsBackground = True}
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        Return thread
    End Function

    ''' <summary>Select Source through its Open dialog; the probe runs before this returns.</summary>
    Public Sub ChooseSource(ByVal form As frmAudioVideoTiming, ByVal path As String)
        FileNames.Enqueue(path)
        form.tsBtnSource.PerformClick()
    End Sub

    Public Sub ChooseDestination(ByVal form As frmAudioVideoTiming, ByVal path As String)
        FileNames.Enqueue(path)
        form.tsBtnDestination.PerformClick()
    End Sub

    ''' <summary>Start, then pump until bgStart has completed and the end handler has run.</summary>
    Public Shared Sub Encode(ByVal form As frmAudioVideoTiming)
        form.tsBtnStart.PerformClick()
        PumpUntil(Function() Not form.bgStart.IsBusy, 180)
    End Sub

    Public Shared Sub PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 60)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > deadline Then Throw New TimeoutException("The form did not get there in " & seconds & " s")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Sub stepper_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles stepper.Tick
        For Each s As Tuple(Of Func(Of Boolean), Action) In steps.ToArray()
            If steps.Contains(s) AndAlso s.Item1.Invoke() Then
                steps.Remove(s)
                s.Item2.Invoke()
            End If
        Next
    End Sub

    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If answered.Contains(f) Then Continue For
            Select Case f.GetType().Name
                Case "MessageBoxForm"
                    answered.Add(f)
                    Captions.Add(f.Text)
                    f.DialogResult = Answer
                Case "DialogForm"
                    answered.Add(f)
                    Dim box As ComboBox = AllControls(f).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                    ProposedNames.Add(box.Text)
                    box.Text = FileNames.Dequeue()
                    AllControls(f).OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
            End Select
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        stepper.Dispose()
        answerer.Dispose()
    End Sub
End Class
