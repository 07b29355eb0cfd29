''' <summary>
''' Main form. ffprobe.exe and ffmpeg.exe are run from the application folder. Probing and
''' encoding (which bgStart hands back to the form's thread) both run on the UI thread, and both
''' report back only by parsing the tools' stderr text line by line.
''' </summary>
Public Class frmAudioVideoTiming

    'Variables and Declarations 
    Private videoSource_PathAndFilename As String
    ''' <summary>
    ''' The source path wrapped in double quotes (Chr(34)), so a path with spaces reaches ffmpeg or
    ''' ffprobe as one argument. tsBtnSource_Click and frmMain_Load set it. tsBtnStart_Click puts it
    ''' in the command line twice, once for each input.
    ''' </summary>
    Private videoSource_PathFormatted As String
    ''' <summary>
    ''' The raw destination path from the save dialog. It stays Nothing until a destination is
    ''' chosen. It is used to open the result or its folder, to seed the next save dialog's name,
    ''' and to name the extension in the sample-rate message.
    ''' </summary>
    Private videoDestination_PathAndFilename As String
    ''' <summary>
    ''' The quoted destination, which is the last argument of the encode command after -y. While it
    ''' is Nothing the concatenation adds nothing, so the command ends at "-y " with no output path.
    ''' The "output file must be specified" branch handles ffmpeg's reply to that.
    ''' </summary>
    Private videoDestination_PathFormatted As String
    ''' <summary>
    ''' Built in tsBtnStart_Click. The lambda in bgStart_DoWork reads it when that lambda runs on
    ''' the form's thread, so it must be assigned before RunWorkerAsync is called.
    ''' </summary>
    Private encoding_CommandLine As String
    ''' <summary>
    ''' Shared by probing and encoding, and it always holds whichever process was started last. Each
    ''' start disposes the previous object, and tsBtnCancel_Click kills the one held here.
    ''' </summary>
    Private ffmpegProcess As System.Diagnostics.Process
    ''' <summary>
    ''' Both tool paths are fixed to the application folder. If a file is missing, Process.Start
    ''' throws, and the calling method's Catch reports it.
    ''' </summary>
    Private ffmpegPath As String = Application.StartupPath & "\ffmpeg.exe"
    Private ffmpegProbePath As String = Application.StartupPath & "\ffprobe.exe"
    'Used to create events for encoding and probing reporting
    Private Event extraction_ErrorEvent(ByVal errorMessage As String)
    Private Event extraction_FinishedExtraction(ByVal errorMessage As String)
    ''' <summary>
    ''' Set True by tsBtnCancel_Click, by every recognised ffmpeg error line and by an exception in
    ''' the encode loop. It is cleared at the start of each run and by the closing summary line.
    ''' encoding_FinishedEvent reads it to choose the final status.
    ''' </summary>
    Private encoding_WasCanceled As Boolean = False
    ''' <summary>
    ''' Set True by tsBtnStart_Click once the worker is queued. It is set back to False by cancel
    ''' and by encoding_FinishedEvent. frmMain_FormClosing asks for confirmation only while it is
    ''' True.
    ''' </summary>
    Private encoding_StillRunning As Boolean = False 'Similar to encoding_FinishedCorrectly
    ''' <summary>
    ''' Becomes True only when ffmpeg's closing summary line is read. Each error branch forces it
    ''' False.
    ''' </summary>
    Private encoding_FinishedCorrectly As Boolean 'Similar to encoding_StillRunning
    ''' <summary>
    ''' Whole seconds of the input's length, taken from the Duration line. Int truncates, so
    ''' 00:01:30.75 gives 90. It is the progress bar's Maximum and the divisor for the percentage
    ''' and the time-left estimate. It keeps the previous run's value until a new Duration line is
    ''' parsed.
    ''' </summary>
    Private video_EncodingDurationInSeconds As Double
    ''' <summary>
    ''' Whole seconds reached so far, taken from the last "time=" value that parsed. It keeps its
    ''' last value when a later value fails to parse, and it carries over between runs until new
    ''' progress arrives.
    ''' </summary>
    Private video_EncodingPositionInSeconds As Double
    ''' <summary>
    ''' Estimated remaining wall-clock time. It is recomputed on every stderr line once both
    ''' duration and position are at least one second.
    ''' </summary>
    Private extraction_TimeLeft As TimeSpan
    ''' <summary>
    ''' Wall-clock seconds spent per second of media encoded so far. This is the rate used to
    ''' project the time left.
    ''' </summary>
    Private extraction_TimeLeftAverage As Double
    ''' <summary>
    ''' Input length from the last probe. tsBtnSource_Click resets it to zero before each probe. The
    ''' offset spinners compare against it, so while it is zero every offset is reported as too
    ''' long.
    ''' </summary>
    Private global_InputDuration As TimeSpan
    ''' <summary>
    ''' Written only by the probe loop and its Catch. It is not cleared when a probe starts, so it
    ''' keeps the prior result unless a matching line or an exception changes it.
    ''' </summary>
    Private global_ProbingSuccess As Boolean = False
    ''' <summary>
    ''' It is the sum of the two spinners in seconds, so 2 seconds and 250 ms give 2.25, and -1
    ''' seconds and 500 ms give -0.5.
    ''' </summary>
    Private audioOffSet_Seconds As Double = 0.0 'This is the default value . Used to adjust video offset.
    ''' <summary>
    ''' Each of these four fragments is either Nothing, meaning leave ffmpeg's default, or a
    ''' ready-made option text from the matching combo box. They are concatenated into the command
    ''' in the order bit depth, sample rate, channels. Nothing adds no text.
    ''' </summary>
    Private audioSampleRate As String = Nothing
    Private audioChannels As String = Nothing
    Private audioBitDepth As String = Nothing
    Private audioBitrate As String = Nothing


    'Functions and Sub Routines
    Private Sub source_ProbingExitEvent(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Called directly at the end of source_ProbingInputFile, not through an event. Both
        ' outcomes re-enable Start and disable Cancel.
        Try
            ' global_ProbingSuccess is written by the reading loop in source_ProbingInputFile,
            ' which calls this once the loop is done.
            If global_ProbingSuccess = True Then
                ' The success prompt appears only when "display all prompts" is checked.
                tsBtnStart.Enabled = True
                tsBtnCancel.Enabled = False
                tssLblStatus.Text = "Your file should be ready for extraction"
                If tsMnuDisplayAllPrompts.Checked Then
                    MessageBox.Show("Your file has now been loaded and ready to perform the extraction process!", "  Ready to Go", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' The failure prompt is always shown, whatever the prompt setting.
                tsBtnStart.Enabled = True
                tsBtnCancel.Enabled = False
                tssLblStatus.Text = "Doesn't look like your file was properly loaded!"
                MessageBox.Show("Well, I don't think I was able load the file you selected.", "  Trying to load file", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        Catch ex As Exception
            tssLblStatus.Text = "Something didn't go as expcted..."
            MessageBox.Show(ex.Message, " Open File Exit Event!", MessageBoxButtons.OK)
        End Try


    End Sub
    ''' <summary>
    ''' Runs ffprobe on the calling UI thread and blocks until ffprobe closes stderr, with DoEvents
    ''' between lines to keep the form painting. ffprobe writes its report to stderr, the only
    ''' output stream redirected. This sets global_InputDuration, global_ProbingSuccess and the
    ''' duration labels, then reports through source_ProbingExitEvent.
    ''' </summary>
    Public Sub source_ProbingInputFile(ByVal inputCommand As String, ByVal outputTextbox As TextBox, ByVal inputDuration As Object)
        ' Declared outside the Try so that the Catch can close the reader when a later step
        ' throws.
        Dim errorReader As System.IO.StreamReader = Nothing
        Try
            ' Dispose releases the previous process's handle; it neither stops that process nor
            ' closes its reader.
            If Not ffmpegProcess Is Nothing Then ffmpegProcess.Dispose()
            ffmpegProcess = New System.Diagnostics.Process()
            ffmpegProcess.StartInfo.FileName = ffmpegProbePath
            ffmpegProcess.StartInfo.Arguments = inputCommand
            ffmpegProcess.EnableRaisingEvents = True
            ffmpegProcess.StartInfo.CreateNoWindow = True
            ffmpegProcess.StartInfo.RedirectStandardError = True
            ffmpegProcess.StartInfo.RedirectStandardInput = True
            ffmpegProcess.StartInfo.UseShellExecute = False
            ' Lets pending paint and input messages run before the blocking start and read loop
            ' begin.
            Application.DoEvents()
            ' Throws if ffprobe.exe is absent or cannot start. The Catch then marks the probe
            ' failed, and the exit handler still runs after the Try.
            ffmpegProcess.Start()
            errorReader = ffmpegProcess.StandardError
            Do

                ' Pumping messages between lines keeps the form responsive. It also lets a Cancel
                ' click run in the middle of the loop, which kills the process and ends the
                ' stream.
                Application.DoEvents()
                ' ReadLine blocks until ffprobe writes a full line or closes stderr. At the end of
                ' the stream only a blank line is appended to the log.
                Dim msgLine As String = errorReader.ReadLine()
                outputTextbox.AppendText(msgLine & vbCrLf)

                ' The case-insensitive test catches ffprobe's "  Duration: 00:01:30.75, start:
                ' ..., bitrate: ..." line.
                If LCase(msgLine).Contains("duration:") Then
                    ' The first comma marks the end of the time text.
                    Dim commaIndex As Integer = msgLine.IndexOf(",")
                    ' The fixed start of 12 assumes two spaces of indent before "Duration: ", so
                    ' the line above gives a comma index of 23 and the text "00:01:30.75". A line
                    ' with no comma gives a negative length, and Substring throws into the Catch.
                    Dim durationText As String = msgLine.Substring(12, commaIndex - 12)
                    Dim input_Hours As String
                    Dim input_Minutes As String
                    Dim input_MilliSeconds As String


                    ' A parsed 00:01:30.75 prints as "00:01:30.7500000". Splitting that on "0000"
                    ' keeps "00:01:30.75" for both labels. A whole-second length prints with no
                    ' fraction and is kept as it is.
                    If TimeSpan.TryParse(durationText, global_InputDuration) = True Then 'Try to parse the value
                        Dim durationParts() As String = Split(global_InputDuration.ToString, "0000")
                        lblInputDuration.Text = "Duration: " & durationParts(0)
                        tssLblLength.Text = "Length: " & durationParts(0)

                    ElseIf global_InputDuration.TotalMilliseconds <= 0 Then 'if parsing fails resort to manual extraction

                        ' A failed TryParse leaves global_InputDuration at zero, so this fallback
                        ' runs whenever the parse fails. It reads characters 0-1, 3-4 and 6-10 by
                        ' position, so "00:01:30.75" shows as "0:1:30.75". It does not set
                        ' global_InputDuration, so the offset checks still see zero.
                        input_Hours = Val(durationText.Substring(0, 2))
                        input_Minutes = Val(durationText.Substring(3, 2))
                        input_MilliSeconds = Val(durationText.Substring(6, 5)).ToString
                        lblInputDuration.Text = "Duration: " & input_Hours & ":" & input_Minutes & ":" & input_MilliSeconds
                    Else
                        MessageBox.Show("I am not able to detect the duration of the video. Not much else I can do! :)", "  Duration Detection, a No Go", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                End If

                ' The test is case-sensitive and needs all three keys on one line. Whichever
                ' matching line comes last decides global_InputDuration's success flag.
                If msgLine.Contains("Duration:") AndAlso msgLine.Contains("start:") AndAlso msgLine.Contains("bitrate:") Then
                    global_ProbingSuccess = True
                    tssLblStatus.Text = "Looks like I loaded your video successfully"
                ElseIf msgLine.Contains("Invalid data found") Then
                    tssLblStatus.Text = "I don't think I loaded your video successfully"
                    global_ProbingSuccess = False
                    MessageBox.Show("Please make sure your selecting a proper, and uncorrupted file!", "  Invalid Data Found...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("Operation not permitted") Then
                    global_ProbingSuccess = False
                    tssLblStatus.Text = "I couldn't load your video successfully"
                    MessageBox.Show("You need to make sure your selecting a valid, and an uncorrupted file!", "  Operation not Permitted...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Loop Until errorReader.EndOfStream
            ' Only the reader is closed here. The process object stays in ffmpegProcess until the
            ' next start disposes it.
            errorReader.Close()


        Catch ex As Exception
            ' Any exception, such as a missing ffprobe.exe or an odd Duration line that breaks
            ' Substring, counts as a failed probe.
            global_ProbingSuccess = False
            If Not errorReader Is Nothing Then errorReader.Close()
            MessageBox.Show("Please make sure your selecting a valid, and playable video file!" & vbCrLf & vbCrLf & ex.Message, "  Probing Video File", MessageBoxButtons.OK)
        End Try
        ' Reached after the loop ends or after the Catch, so the buttons and status are reset on
        ' both paths.
        source_ProbingExitEvent(ffmpegProcess, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Runs on the UI thread, invoked from bgStart's thread. Reads ffmpeg's stderr for the Duration
    ''' line and "time=" progress lines, updates progress and labels, and sets the canceled and
    ''' finished flags from known error texts.
    ''' </summary>
    Private Sub encoding_StartEncoding(ByVal extractionCommand As String, ByVal outputTextbox As TextBox, ByVal progressCtl As Object, ByVal elaspedTimeLabel As Label, ByVal timeLeftLabel As Label, ByVal positionLabel As Object, ByVal inputDuration As Object)
        ' Outside the Try so that the Catch can close it.
        Dim errorReader As System.IO.StreamReader = Nothing
        Try

            ' Both flags are reset per run, so a run canceled before does not mark this one
            ' canceled. The summary and error lines below set them, and encoding_FinishedEvent
            ' reads both.
            encoding_FinishedCorrectly = False
            encoding_WasCanceled = False


            If Not ffmpegProcess Is Nothing Then ffmpegProcess.Dispose()
            ffmpegProcess = New System.Diagnostics.Process()
            ffmpegProcess.StartInfo.FileName = ffmpegPath
            ffmpegProcess.StartInfo.Arguments = extractionCommand
            ffmpegProcess.EnableRaisingEvents = True
            ffmpegProcess.StartInfo.CreateNoWindow = True
            ffmpegProcess.StartInfo.RedirectStandardError = True
            ffmpegProcess.StartInfo.RedirectStandardInput = True
            ffmpegProcess.StartInfo.UseShellExecute = False
            Application.DoEvents()
            ' If ffmpeg.exe cannot start, the exception goes to the Catch. The Catch marks the run
            ' canceled and clicks Cancel.
            ffmpegProcess.Start()
            errorReader = ffmpegProcess.StandardError
            ' A millisecond tick count taken at start. Each line subtracts it to get the elapsed
            ' wall time.
            Dim stamp As Integer = Environment.TickCount

            Dim input_Hours As String
            Dim input_Minutes As String
            Dim input_Seconds As String
            Dim probe_DurationInTimeSpanFormat As String
            ' Declared before the loop, so it starts at zero. It keeps the last parsed length
            ' across lines.
            Dim input_DurationPFF As TimeSpan


            Do

                ' The message pump lets a Cancel click run. Killing ffmpeg closes stderr, so
                ' ReadLine returns and EndOfStream ends the loop.
                Application.DoEvents()
                Dim msgLine As String = errorReader.ReadLine()
                outputTextbox.AppendText(msgLine & vbCrLf)

                ' The command has two inputs (the same file twice), so ffmpeg prints a Duration
                ' line for each. Each one sets the same length and Maximum again.
                If LCase(msgLine).Contains("duration:") Then
                    ' The line is lowercased and left-trimmed, then split on ", ". "  Duration:
                    ' 00:01:30.75, start: 0.000000, bitrate: 1205 kb/s" gives "duration:
                    ' 00:01:30.75" as the first part. Unlike the probe, this works with any
                    ' indent.
                    Dim lineParts() As String = Split(LCase(LTrim(msgLine)), ", ")
                    ' The text after "duration:" is trimmed to "00:01:30.75".
                    lineParts = Split(lineParts(0), "duration:")
                    probe_DurationInTimeSpanFormat = Trim(lineParts(1))

                    If TimeSpan.TryParse(probe_DurationInTimeSpanFormat, input_DurationPFF) = True Then 'Try to parse the value
                        ' Cancel becomes available only once a Duration line has been seen. Before
                        ' that, only the Finally touches the button.
                        tsBtnCancel.Enabled = True


                        ' This is the same "0000" split used in probing, so "00:01:30.7500000" is
                        ' shown as "00:01:30.75".
                        Dim durationParts() As String = Split(input_DurationPFF.ToString, "0000")

                        tssLblLength.Text = "Length: " & durationParts(0)
                    ElseIf input_DurationPFF.TotalMilliseconds <= 0 Then 'if parsing fails resort to manual extraction

                        ' A failed TryParse zeroes input_DurationPFF, so this fallback takes over
                        ' whenever the parse fails.
                        tsBtnCancel.Enabled = True

                        ' Positional parsing assumes "hh:mm:ss.xx". Text shorter than 11
                        ' characters, such as "n/a", makes Substring throw into the Catch.
                        input_Hours = Trim(probe_DurationInTimeSpanFormat.Substring(0, 2))
                        input_Minutes = probe_DurationInTimeSpanFormat.Substring(3, 2)
                        input_Seconds = probe_DurationInTimeSpanFormat.Substring(6, 5)
                        ' CInt rounds the seconds part, so "00:01:30.75" becomes 0 h, 1 min and 31
                        ' s, which is 91 seconds.
                        input_DurationPFF = New TimeSpan(CInt(input_Hours), CInt(input_Minutes), CInt(input_Seconds))

                        tssLblLength.Text = "Length: " & input_DurationPFF.ToString
                    Else
                        MessageBox.Show("I am not able to detect the duration of the video. Sorry, but our on your own! :)", "  Duration, No Go", MessageBoxButtons.OK)
                    End If

                    ' Int drops the fraction, so 90.75 s gives a Maximum of 90.
                    video_EncodingDurationInSeconds = Int(input_DurationPFF.TotalSeconds)
                    tsProgressCtl.Maximum = video_EncodingDurationInSeconds

                ElseIf msgLine.Contains("time=") Then

                    Dim time_Indexlocation As Integer 'Value to hold the index location of the word "time", in a string

                    time_Indexlocation = msgLine.IndexOf("time=")
                    ' Cutting at "time=" and splitting on spaces leaves "time=00:00:41.20" first.
                    ' Splitting that on "=" yields "00:00:41.20".
                    Dim positionDescrip() As String = Split(msgLine.Substring(time_Indexlocation), " ")
                    Dim position As String

                    Dim positionParts() As String = Split(positionDescrip(0), "=")
                    position = positionParts(1)
                    Dim getPosition As TimeSpan 'Used for the Parse

                    ' A value that does not parse, such as "N/A", leaves the previous position in
                    ' place.
                    If TimeSpan.TryParse(position, getPosition) = True Then
                        video_EncodingPositionInSeconds = Int(getPosition.TotalSeconds)
                    End If

                    If Me.WindowState = FormWindowState.Minimized Then
                        'Do nothing, the form is in the tray
                    Else
                        ' With position 41 and duration 90 this shows Int(45.5...) = 45%. A zero
                        ' duration makes the Double division give Infinity or NaN rather than
                        ' throw.
                        tsLblProgress.Text = "Progress: " & Int(Val(video_EncodingPositionInSeconds / video_EncodingDurationInSeconds) * 100) & "%"
                        ' The raw ffmpeg time text is shown, not the rounded seconds.
                        tssLblInternalPosition.Text = "Position: " & positionParts(1)
                    End If
                End If

                ' This runs for every stderr line, not just progress lines. A position above
                ' Maximum is pulled back to the duration and Value is left alone for that line,
                ' because ProgressBar.Value outside its range throws. For example, 91 against a
                ' Maximum of 90 becomes 90 and is shown on the next line.
                If video_EncodingPositionInSeconds > tsProgressCtl.Maximum Then
                    video_EncodingPositionInSeconds = Math.Round(video_EncodingDurationInSeconds)
                Else
                    tsProgressCtl.Value = Math.Round(video_EncodingPositionInSeconds)
                End If

                ' Wall time since start, from the tick difference.
                Dim elapsed As TimeSpan = TimeSpan.FromMilliseconds(Environment.TickCount - stamp)

                ' Requiring at least one second of both avoids dividing by zero. For example, 20 s
                ' elapsed at position 40 of 90 gives 0.5 s per media second. 0.5 × 50 remaining is
                ' 25 s, shown as "00:00:25".
                If video_EncodingDurationInSeconds >= 1 AndAlso video_EncodingPositionInSeconds >= 1 Then
                    extraction_TimeLeftAverage = (elapsed.TotalSeconds / video_EncodingPositionInSeconds)
                    extraction_TimeLeft = TimeSpan.FromSeconds(extraction_TimeLeftAverage * (video_EncodingDurationInSeconds - video_EncodingPositionInSeconds))
                    If Me.WindowState = FormWindowState.Minimized Then
                        'Do nothing
                    Else
                        ' Hours come from Truncate(TotalHours), so a run over a day shows 25
                        ' rather than wrapping to 1.
                        tsLblElaspedTime.Text = "Time: " & String.Format("{0:00}:{1:00}:{2:00}", Math.Truncate(elapsed.TotalHours), elapsed.Minutes, elapsed.Seconds)
                        tsLblTimeLeft.Text = "Finish In: " & String.Format("{0:00}:{1:00}:{2:00}", Math.Truncate(extraction_TimeLeft.TotalHours), extraction_TimeLeft.Minutes, extraction_TimeLeft.Seconds)


                    End If
                End If

                ' ffmpeg's closing summary ("video:...kB audio:...kB ... global headers:...kB") is
                ' the only line that marks success. It is also the only line that clears
                ' encoding_WasCanceled after the start of the run.
                If msgLine.Contains("video:") AndAlso msgLine.Contains("global headers:") Then
                    encoding_FinishedCorrectly = True
                    encoding_WasCanceled = False
                    encoding_FinishedCorrectly = True
                ElseIf msgLine.Contains("Invalid data found when processing input") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("Be sure your selecting a valid source file!", "  Invalid Data Found...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("Output file is empty") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("You may have specified an improper offset value or file extension...", "  Output file is Empty!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("Lsize") Then
                    'Do nothing. This is a normal encoding step and can be ignored

                ElseIf msgLine.Contains("does not support that sample rate") Then
                    encoding_WasCanceled = True
                    ' The extension named in the text comes from the chosen destination path.
                    MessageBox.Show("The media format: " & System.IO.Path.GetExtension(videoDestination_PathAndFilename) & "; that your saving your destination video as, doesn't appear to support the audio sample rate that your source video uses. You could simply try saving using another format or use a different Sample Rate." & vbCrLf & vbCrLf & "For instance: if your destination filename and extension is:" & vbCrLf & "c:\fixedVideos\myFixedVideo.flv; simply try saving it as: " & vbCrLf & "c:\fixedVideos\myFixedVideo.avi or " & vbCrLf & "c:\fixedVideos\myFixedVideo.mp4 and so on." & vbCrLf & vbCrLf & "But if you want to keep the format you originally specified then you can just simply specify a different sampling rate to use that the codec and format supports. You can go to 'Audio Sample Rate' under the 'Options' menu. And change the sample rate to a different value. For instance, select the 44100 sampling rate option." & vbCrLf & vbCrLf & "Also want to let you know that the Flash video format only supports sampling rates of: 44100, 22050, and 11025. There could be other codecs/formats with similar limitations", "  Incorrect codec parameters/Does not support that sample rate", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("Invalid duration specification") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("Looks like you set an improper start time and/or length to extract value. Make sure they do not go outside the duration of the entire video.", "  Invalid Duration Specification...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("not within the main area") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("The watermark/logo image looks like its bigger than the size of the video frame! Try using a smaller watermark\logo image...", "  Overlay is not within the main area...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("output file must be specified") Then
                    ' It is ffmpeg's reply when the command has no output path, as when no
                    ' destination was chosen.
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("Make sure you set a 'Save To...' location with the path, filename, and extension for your new video file first! Also the extension you specify for your new file will be the type of video that is encoded! It will actually convert your new video to the format you specify as the file extension!" & vbCrLf & vbCrLf & "For Example: If the video you selected is an .MP4 video, and you specify the 'Save To...' path and filename with the .AVI extension (For instance c:\videos\myNewFile.avi), then it will encode your new video as an AVI video file format!", "  Output file must be specified", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    encoding_FinishedCorrectly = False
                ElseIf msgLine.Contains("could not find codec parameters") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("You need to make sure your selecting a valid video file!", "  Could not find Codec Parameters...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    encoding_FinishedCorrectly = False
                ElseIf msgLine.Contains("No such file or directory") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("You need to select a video file and make sure its not corrupted!", "  No such file or directory", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("does not contain any stream") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("Make sure your selecting a valid video file!", "  Does Not contain any stream...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    encoding_FinishedCorrectly = False
                ElseIf msgLine.Contains("matches no streams") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("Please be sure your selecting a valid video file that contains audio and video!", "  Matches no streams...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    encoding_FinishedCorrectly = False
                End If

            Loop Until errorReader.EndOfStream
            ' Closing the reader after the loop. The process object is disposed at the next start.
            errorReader.Close()


        Catch ex As Exception
            ' Any exception counts as a canceled run. This includes a parse Substring failure or a
            ' start failure.
            encoding_WasCanceled = True
            encoding_FinishedCorrectly = False
            If Not errorReader Is Nothing Then errorReader.Close()
            ' Clicking Cancel kills ffmpeg if it is still running. It also resets
            ' encoding_StillRunning and the buttons.
            tsBtnCancel.PerformClick() 'This should probably call the ending\cancel procedure
            MessageBox.Show(ex.Message, "  Encoding_Main", MessageBoxButtons.OK)

        Finally
            ' encoding_FinishedEvent runs after this Finally, when bgStart completes. Both leave
            ' Start enabled and Cancel disabled. The bar is filled even when the run failed.
            tsBtnStart.Enabled = True
            tsBtnCancel.Enabled = False
            ' The bar is forced to full whatever the outcome.
            tsProgressCtl.Value = tsProgressCtl.Maximum
        End Try

    End Sub
    ''' <summary>
    ''' Runs on the UI thread when bgStart completes, after the reading loop has ended, whether
    ''' ffmpeg finished, failed or was killed by tsBtnCancel, and turns the two flags into the final
    ''' status text and prompts.
    ''' </summary>
    Private Sub encoding_FinishedEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' Beep is the plain system sound, played for every outcome, failure included.
            If tsMnuPlaySoundWhenFinished.Checked Then
                Beep()
            End If

            ' Cleared first, so the close prompt stops asking even if a message box below is still
            ' open.
            encoding_StillRunning = False

            ' With prompts off there is no Exit Sub here. The checks below then run with
            ' encoding_WasCanceled True, so only the first can still fire, and only if
            ' encoding_FinishedCorrectly is True.
            If encoding_WasCanceled = True Then
                ' With prompts on, the Exit Sub below ends here. The Finally still runs on that
                ' exit and resets the buttons.
                tssLblStatus.Text = "Your request has been canceled!"
                If tsMnuDisplayAllPrompts.Checked Then
                    MessageBox.Show("The operation was canceled or it failed!", "  Operation Failed or Canceled", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            ' Example: a run canceled by the user has canceled True and finished False, so with
            ' prompts off neither status below is written. The canceled text stays in place.
            If encoding_FinishedCorrectly = True Then
                tssLblStatus.Text = "The request has now ended..."
                If tsMnuShowMessageWhenFinished.Checked Then
                    MessageBox.Show("The operation has now finished!", "  Finished the Encode", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            ElseIf (encoding_WasCanceled = False) AndAlso (encoding_FinishedCorrectly = False) Then
                tssLblStatus.Text = "Your operation may Not have finished properly"
                If tsMnuDisplayAllPrompts.Checked Then
                    MessageBox.Show("Hmmm, the process looks to have failed...", "  Operation Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, " from Encode Exit Event!", MessageBoxButtons.OK)
        Finally
            ' Finally repeats the reset on every path, including the early Exit Sub and exceptions
            ' from the message boxes.
            encoding_StillRunning = False
            tsBtnCancel.Enabled = False

            tsBtnStart.Enabled = True

        End Try
    End Sub

    'OLD
    Private Sub encoding_StartEncodingOLD(ByVal extractionCommand As String, ByVal outputTextbox As TextBox, ByVal progressCtl As Object, ByVal elaspedTimeLabel As Label, ByVal timeLeftLabel As Label, ByVal positionLabel As Object, ByVal inputDuration As Object)
        ' Unlike encoding_StartEncoding, this does not reset encoding_WasCanceled and does not
        ' dispose the previous process before creating a new one.
        Try
            encoding_FinishedCorrectly = False


            Dim errorReader As System.IO.StreamReader
            ffmpegProcess = New System.Diagnostics.Process()
            ' With EnableRaisingEvents True, Exited is raised on a thread-pool thread when ffmpeg
            ' exits. encoding_FinishedEvent then runs off the form's thread, possibly before this
            ' loop has read the last lines.
            AddHandler ffmpegProcess.Exited, AddressOf encoding_FinishedEvent
            ffmpegProcess.StartInfo.FileName = ffmpegPath
            ffmpegProcess.StartInfo.Arguments = extractionCommand
            ffmpegProcess.EnableRaisingEvents = True
            ffmpegProcess.StartInfo.CreateNoWindow = True
            ffmpegProcess.StartInfo.RedirectStandardError = True
            ffmpegProcess.StartInfo.RedirectStandardInput = True
            ffmpegProcess.StartInfo.UseShellExecute = False
            Application.DoEvents()
            ffmpegProcess.Start()
            errorReader = ffmpegProcess.StandardError
            Dim stamp As Integer = Environment.TickCount

            Dim input_Hours As String
            Dim input_Minutes As String
            Dim input_Seconds As String
            Dim probe_DurationInTimeSpanFormat As String
            Dim input_DurationPFF As TimeSpan


            Do

                Application.DoEvents()
                Dim msgLine As String = errorReader.ReadLine()
                outputTextbox.AppendText(msgLine & vbCrLf)

                If LCase(msgLine).Contains("duration:") Then
                    Dim lineParts() As String = Split(LCase(LTrim(msgLine)), ", ")
                    lineParts = Split(lineParts(0), "duration:")
                    probe_DurationInTimeSpanFormat = Trim(lineParts(1))

                    If TimeSpan.TryParse(probe_DurationInTimeSpanFormat, input_DurationPFF) = True Then 'Try to parse the value
                        tsBtnCancel.Enabled = True


                        Dim durationParts() As String = Split(input_DurationPFF.ToString, "0000")

                        tssLblLength.Text = "Length: " & durationParts(0)
                    ElseIf input_DurationPFF.TotalMilliseconds <= 0 Then 'if parsing fails resort to manual extraction

                        tsBtnCancel.Enabled = True

                        input_Hours = Trim(probe_DurationInTimeSpanFormat.Substring(0, 2))
                        input_Minutes = probe_DurationInTimeSpanFormat.Substring(3, 2)
                        input_Seconds = probe_DurationInTimeSpanFormat.Substring(6, 5)
                        input_DurationPFF = New TimeSpan(CInt(input_Hours), CInt(input_Minutes), CInt(input_Seconds))

                        tssLblLength.Text = "Length: " & input_DurationPFF.ToString
                    Else
                        MessageBox.Show("I am not able to detect the duration of the video. Sorry, but our on your own! :)", "  Duration, No Go", MessageBoxButtons.OK)
                    End If

                    video_EncodingDurationInSeconds = Int(input_DurationPFF.TotalSeconds)
                    tsProgressCtl.Maximum = video_EncodingDurationInSeconds

                ElseIf msgLine.Contains("time=") Then

                    Dim time_Indexlocation As Integer 'Value to hold the index location of the word "time", in a string

                    time_Indexlocation = msgLine.IndexOf("time=")
                    Dim positionDescrip() As String = Split(msgLine.Substring(time_Indexlocation), " ")
                    Dim position As String

                    Dim positionParts() As String = Split(positionDescrip(0), "=")
                    position = positionParts(1)
                    Dim getPosition As TimeSpan 'Used for the Parse

                    If TimeSpan.TryParse(position, getPosition) = True Then
                        video_EncodingPositionInSeconds = Int(getPosition.TotalSeconds)
                    End If

                    If Me.WindowState = FormWindowState.Minimized Then
                        'Do nothing, the form is in the tray
                    Else
                        ' Writes to lblProgress as well as the strip label.
                        lblProgress.Text = "Progress: " & Int(Val(video_EncodingPositionInSeconds / video_EncodingDurationInSeconds) * 100) & "%"
                        tsLblProgress.Text = "Progress: " & Int(Val(video_EncodingPositionInSeconds / video_EncodingDurationInSeconds) * 100) & "%"
                        tssLblInternalPosition.Text = "Position: " & positionParts(1)
                    End If
                End If



                If video_EncodingPositionInSeconds > tsProgressCtl.Maximum Then
                    video_EncodingPositionInSeconds = Math.Round(video_EncodingDurationInSeconds)
                Else
                    tsProgressCtl.Value = Math.Round(video_EncodingPositionInSeconds)
                End If

                Dim elapsed As TimeSpan = TimeSpan.FromMilliseconds(Environment.TickCount - stamp)

                If video_EncodingDurationInSeconds >= 1 AndAlso video_EncodingPositionInSeconds >= 1 Then
                    extraction_TimeLeftAverage = (elapsed.TotalSeconds / video_EncodingPositionInSeconds)
                    extraction_TimeLeft = TimeSpan.FromSeconds(extraction_TimeLeftAverage * (video_EncodingDurationInSeconds - video_EncodingPositionInSeconds))

                    ' Also writes to the labels passed in as parameters, besides the strip labels.
                    elaspedTimeLabel.Text = "Time: " & String.Format("{0:00}:{1:00}:{2:00}", Math.Truncate(elapsed.TotalHours), elapsed.Minutes, elapsed.Seconds)
                    tsLblElaspedTime.Text = "Time: " & String.Format("{0:00}:{1:00}:{2:00}", Math.Truncate(elapsed.TotalHours), elapsed.Minutes, elapsed.Seconds)
                    timeLeftLabel.Text = "Time Left: " & String.Format("{0:00}:{1:00}:{2:00}", Math.Truncate(extraction_TimeLeft.TotalHours), extraction_TimeLeft.Minutes, extraction_TimeLeft.Seconds)
                    tsLblTimeLeft.Text = "Finish In: " & String.Format("{0:00}:{1:00}:{2:00}", Math.Truncate(extraction_TimeLeft.TotalHours), extraction_TimeLeft.Minutes, extraction_TimeLeft.Seconds)


                End If

                If msgLine.Contains("video:") AndAlso msgLine.Contains("global headers:") Then
                    encoding_FinishedCorrectly = True
                    encoding_WasCanceled = False
                    encoding_FinishedCorrectly = True
                ElseIf msgLine.Contains("Invalid data found when processing input") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("Be sure your selecting a valid source file!", "  Invalid Data Found...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("Output file is empty") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("You may have specified an improper offset value or file extension...", "  Output file is Empty!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("Lsize") Then
                    'This is a normal encoding step
                    encoding_WasCanceled = False
                ElseIf msgLine.Contains("does not support that sample rate") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("The video format you are using to encode your destination video may not support the audio sample rate that your source video uses." & vbCrLf & vbCrLf & "You can try using another format like .MP4 or AVI. Or you can also specify a different sampling rate to use. Go to 'Audio Sample Rate' under the Options menu. And change the sample rate to another value. For instance, select the 44100 sampling rate option." & vbCrLf & vbCrLf & "Also wanted to let you know that the Flash video format only supports sampling rates of: 44100, 22050, and 11025. There could be other codecs/formats with similar limitations", "  Incorrect codec parameters/Does not support that sample rate", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("Invalid duration specification") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("Looks like you set an improper start time and/or length to extract value. Make sure they do not go outside the duration of the entire video.", "  Invalid Duration Specification...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("not within the main area") Then
                    encoding_WasCanceled = True
                    MessageBox.Show("The watermark/logo image looks like its bigger than the size of the video frame! Try using a smaller watermark\logo image...", "  Overlay is not within the main area...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("output file must be specified") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("Make sure you set a 'Save To...' location with the path, filename, and extension for your new video file first! Also the extension you specify for your new file will be the type of video that is encoded! It will actually convert your new video to the format you specify as the file extension!" & vbCrLf & vbCrLf & "For Example: If the video you selected is an .MP4 video, and you specify the 'Save To...' path and filename with the .AVI extension (For instance c:\videos\myNewFile.avi), then it will encode your new video as an AVI video file format!", "  Output file must be specified", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    encoding_FinishedCorrectly = False
                ElseIf msgLine.Contains("could not find codec parameters") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("You need to make sure your selecting a valid video file!", "  Could not find Codec Parameters...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    encoding_FinishedCorrectly = False
                ElseIf msgLine.Contains("No such file or directory") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("You need to select a video file and make sure its not corrupted!", "  No such file or directory", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf msgLine.Contains("does not contain any stream") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("Make sure your selecting a valid video file!", "  Does Not contain any stream...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    encoding_FinishedCorrectly = False
                ElseIf msgLine.Contains("matches no streams") Then
                    encoding_WasCanceled = True
                    encoding_FinishedCorrectly = False
                    MessageBox.Show("Please be sure your selecting a valid video file that contains audio!", "  Matches no streams...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    encoding_FinishedCorrectly = False
                End If

            Loop Until errorReader.EndOfStream
            errorReader.Close()


        Catch ex As Exception
            encoding_FinishedCorrectly = False
            MessageBox.Show(ex.Message, "  Encoding_Main", MessageBoxButtons.OK)

        Finally
            tsBtnStart.Enabled = True
            tsBtnCancel.Enabled = False
            ' Sets lblProgress to 100% along with filling the bar, whatever the outcome.
            lblProgress.Text = "Progress: 100%"
            tsProgressCtl.Value = tsProgressCtl.Maximum
        End Try
    End Sub

    ''' <summary>
    ''' Goes through FormClosing, so a running encode still asks for confirmation.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    ''' <summary>
    ''' Asks only while encoding_StillRunning is True, and No is the default button. Answering No
    ''' cancels the close.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If encoding_StillRunning = True Then
            If MessageBox.Show("You may still be performing an encoding operation, do you still want to exit?", "  Exit Anyways?", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the four menu options from My.Settings and the last source file, then wires the
    ''' Escape key.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The reading loops and their end handlers all run on the form's thread. With this flag
        ' off Windows Forms does not throw on cross-thread accesses.
        Control.CheckForIllegalCrossThreadCalls = False

        '====== Menu Check Marks Section - Start ==================
        tsMnuCloseProgramEscapeKey.Checked = My.Settings.escapeKeyToExitProgram
        tsMnuDisplayAllPrompts.Checked = My.Settings.showAllMessagePrompts
        tsMnuPlaySoundWhenFinished.Checked = My.Settings.playSoundWhenFinished
        tsMnuShowMessageWhenFinished.Checked = My.Settings.showMessageWhenFinished

        '====== Menu Check Marks Section - End ================
        tsCmbAudioSampleRate.SelectedIndex = 0

        ' The last source is restored only if it still exists. It is not probed here, so
        ' global_InputDuration stays zero until a file is picked with the source button.
        If IO.File.Exists(My.Settings.lastUsedSourceFile) = True Then
            videoSource_PathAndFilename = My.Settings.lastUsedSourceFile
            ' Quoted the same way as in tsBtnSource_Click.
            videoSource_PathFormatted = Chr(34) & videoSource_PathAndFilename & Chr(34) 'Standard quotes for paths and filenames
            tsTxtSelectedFile.Text = My.Settings.lastUsedSourceFile
        End If

        ' Setting CancelButton makes Escape click btnClose, which closes the form.
        If tsMnuCloseProgramEscapeKey.Checked = True Then
            Me.CancelButton = btnClose
        Else
            Me.CancelButton = Nothing
        End If

    End Sub

    Private Sub tsBtnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnStart.Click
        Try
            ' Decimal spinner values become a Double in seconds. A negative seconds value with
            ' positive milliseconds moves toward zero, so -1 and 500 give -0.5.
            audioOffSet_Seconds = numAudioOffsetSeconds.Value + numAudioOffsetMS.Value / 1000

            ' The same file is opened twice. -itsoffset shifts the timestamps of the input that
            ' follows it, and -map 1:0 takes stream 0 of that shifted input while -map 0:1 takes
            ' stream 1 of the unshifted one. The offset uses the invariant culture so the decimal
            ' point is always ".". With 2.25 s, 16-bit, 44100 Hz and 2 channels, the middle reads
            ' "-itsoffset 2.25 ... -map 1:0 -map 0:1  -acodec pcm_s16le -ar 44100 -ac 2 -y".
            encoding_CommandLine = "-sameq -i " & videoSource_PathFormatted & " -itsoffset " & audioOffSet_Seconds.ToString(Globalization.CultureInfo.InvariantCulture) & " -i " & videoSource_PathFormatted & " -map 1:0 -map 0:1 " & audioBitDepth & audioSampleRate & audioChannels & " -y " & videoDestination_PathFormatted
            If encoding_CommandLine = Nothing Then
                Exit Sub
            End If
            ' RunWorkerAsync throws if the worker is still busy. The Catch then reports it, and
            ' the flags below are not set.
            bgStart.RunWorkerAsync()
            ' DoWork's Invoke cannot run the encode until this handler returns to the message
            ' loop. So this flag and the button state are in place before the reading loop starts.
            encoding_StillRunning = True


            tssLblStatus.Text = "The engine should now be working on your request!"
            tsBtnStart.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "  From Starting...", MessageBoxButtons.OK)
        End Try

    End Sub
    Private Sub tsBtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnCancel.Click
        Try
            ' ffmpegProcess may be the probe or the encode, whichever started last.
            If Not ffmpegProcess Is Nothing AndAlso Not ffmpegProcess.HasExited Then
                ' Flags are set before Kill so that encoding_FinishedEvent, run when bgStart ends,
                ' finds the run marked canceled. ffmpegProcess is whichever process was started
                ' last, probe or encode.
                encoding_WasCanceled = True
                encoding_FinishedCorrectly = False
                ffmpegProcess.Kill()
                ' Raised with a fixed message after the kill.
                RaiseEvent extraction_ErrorEvent("Use canceled the extraction process")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "  From Canceling...", MessageBoxButtons.OK)
        Finally
            ' The reset runs even when nothing was running.
            encoding_StillRunning = False
            tsBtnStart.Enabled = True
            tsBtnCancel.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Picks the source, remembers it in My.Settings, and probes it at once on the UI thread.
    ''' </summary>
    Private Sub tsBtnSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSource.Click
        Dim opf As New OpenFileDialog

        opf.Title = "Select the Source Video to Extract your Thumbnails from."
        ' The filter also lists image extensions next to the video ones.
        opf.Filter = "Supported Video Files (*.avi,*.dv,*.flv,*.jpg,*.mov,*.m4a,*.m4v,*.mp4,*.mpeg*.mpg,*.png,*.vob,*.wmv)|*.avi;*.dv;*.flv;*.jpg;*.mov;*.m4a;*.m4v;*.mp4;*.mpeg;*.mpg;*.png;*.vob;*.wmv|All Files (*.*)|*.*"

        If opf.ShowDialog = Windows.Forms.DialogResult.OK Then
            videoSource_PathAndFilename = opf.FileName
            videoSource_PathFormatted = Chr(34) & videoSource_PathAndFilename & Chr(34) 'Standard quotes for paths and filenames
            lblSelectedSource.Text = "Source File: " & opf.FileName
            tsTxtSelectedFile.Text = opf.FileName
            My.Settings.lastUsedSourceFile = opf.FileName

            ' Reset to zero so a failed duration parse does not leave the previous file's length
            ' for the offset checks.
            global_InputDuration = Nothing
            Dim probeInputFile As String = ("-i " & videoSource_PathFormatted)
            ' Blocks in the probe loop until ffprobe closes stderr. The form stays responsive only
            ' through the loop's DoEvents.
            source_ProbingInputFile(probeInputFile, txtOutput, lblInputDuration)

        End If

    End Sub
    ''' <summary>
    ''' Chooses the output path. Its extension sets the container ffmpeg writes.
    ''' </summary>
    Private Sub tsBtnDestination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnDestination.Click
        Try
            Dim sfd As New SaveFileDialog
            With sfd
                ' The default extension is copied from the source, and AddExtension appends it
                ' when the user types none.
                .DefaultExt = System.IO.Path.GetExtension(videoSource_PathAndFilename)
                .AddExtension = True
                .Title = "Select the Folder, Filename, and File Extension to save your adjusted/fixed video to."
                .Filter = "Supported Video Files (*.avi,*.dv,*.flv,*.mov,*.m4a,*.m4v,*.mp4,*.mpeg*.mpg,*.vob,*.wmv)|*.avi;*.dv;*.flv;*.mov;*.m4a;*.m4v;*.mp4;*.mpeg;*.mpg;*.vob;*.wmv|All Files (*.*)|*.*"

                ' The name is chosen in this order: the last destination's name if its folder
                ' still exists, then the source name plus "_Fixed", then "_FixedVideo". A source
                ' of C:\v\clip.mp4 with no earlier destination offers "clip_Fixed", saved as
                ' clip_Fixed.mp4.
                If My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetDirectoryName(videoDestination_PathAndFilename)) Then
                    .FileName = System.IO.Path.GetFileNameWithoutExtension(videoDestination_PathAndFilename)
                ElseIf My.Computer.FileSystem.FileExists(videoSource_PathAndFilename) Then
                    .FileName = System.IO.Path.GetFileNameWithoutExtension(videoSource_PathAndFilename) & "_Fixed"
                Else
                    .FileName = "_FixedVideo"
                End If

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    videoDestination_PathAndFilename = .FileName
                    ' Quoted so that spaces survive as one ffmpeg argument.
                    videoDestination_PathFormatted = Chr(34) & videoDestination_PathAndFilename & Chr(34)
                    tssLblStatus.Text = "You selected: " & videoDestination_PathAndFilename
                    tsBtnDestination.ToolTipText = "Current Destination path is" & vbCrLf & videoDestination_PathAndFilename

                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "  Destination Selection Problem", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread and hands the encoding back to the form's thread, which keeps
    ''' painting through the loop's DoEvents; Mono's X11 driver hangs when another thread scrolls
    ''' the log box or shows a message box.
    ''' </summary>
    Private Sub bgStart_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgStart.DoWork
        ' Invoke blocks this worker thread until encoding_StartEncoding returns. So
        ' RunWorkerCompleted fires only after the loop and its Finally have run.
        Me.Invoke(New MethodInvoker(Sub() encoding_StartEncoding(encoding_CommandLine, txtOutput, tsProgressCtl, lblElaspedTime, lblTimeLeft, lblProgress, lblInputDuration)))
    End Sub
    Private Sub bgStart_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgStart.ProgressChanged

    End Sub
    ''' <summary>
    ''' The final status is decided after every stderr line has been read and the encode method's
    ''' Finally has reset the buttons.
    ''' </summary>
    Private Sub bgStart_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgStart.RunWorkerCompleted
        encoding_FinishedEvent(sender, e)
    End Sub

    Private Sub tssLblStatus_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tssLblStatus.MouseHover
        ' The tooltip shows the whole status text, which can be longer than the strip displays.
        tTip.Show(tssLblStatus.Text, tssBottom)
    End Sub
    Private Sub tsMnuCloseProgramEscapeKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuCloseProgramEscapeKey.Click
        ' Stores the Checked state as it stands when Click runs, then applies the Escape-key
        ' wiring as at load.
        My.Settings.escapeKeyToExitProgram = tsMnuCloseProgramEscapeKey.Checked

        '=== Subroutine - Start ============
        If tsMnuCloseProgramEscapeKey.Checked = True Then
            Me.CancelButton = btnClose
        Else
            Me.CancelButton = Nothing
        End If
        '=== Subroutine - End =============
    End Sub

    Private Sub tsMnuDisplayAllPrompts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuDisplayAllPrompts.Click
        ' Only stores the setting. The prompt code reads the menu's Checked state directly.
        My.Settings.showAllMessagePrompts = tsMnuDisplayAllPrompts.Checked
    End Sub


    'Form Controls And Such
    Private Sub tsSBtnOpenVideo_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSBtnOpenVideo.ButtonClick
        Try
            ' Opens the finished file with whatever program the shell associates with its
            ' extension.
            If My.Computer.FileSystem.FileExists(videoDestination_PathAndFilename) = True Then
                System.Diagnostics.Process.Start(videoDestination_PathAndFilename)
            ElseIf My.Computer.FileSystem.FileExists(videoDestination_PathAndFilename) = False Then
                MessageBox.Show("The path to your File does not seem to exist. Do make sure you created the video file and it is valid!", "  File Doesn't Exist", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "  Open File, Default Media Player might not be set...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub tsMnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuOpenFile.Click
        Try
            If My.Computer.FileSystem.FileExists(videoDestination_PathAndFilename) = True Then
                System.Diagnostics.Process.Start(videoDestination_PathAndFilename)
            ElseIf My.Computer.FileSystem.FileExists(videoDestination_PathAndFilename) = False Then
                MessageBox.Show("The path to your File does not seem to exist. Do make sure you created the video file and it is valid!", "  File Doesn't Exist", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "  Open File, Default Program might not be set...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Same existence check as the open-file handlers.
    ''' </summary>
    Private Sub tsMnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuOpenFolder.Click
        Try
            If My.Computer.FileSystem.FileExists(videoDestination_PathAndFilename) = True Then
                ' The "/select," switch opens Explorer on the folder with the file highlighted.
                System.Diagnostics.Process.Start("explorer", "/select," & videoDestination_PathAndFilename)
            ElseIf My.Computer.FileSystem.FileExists(videoDestination_PathAndFilename) = False Then
                MessageBox.Show("The path to the encoded file does not seem to exist. Make sure the video file is valid!", "  File Doesn't Exist...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "  Opening Folder...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The seconds and milliseconds handlers compute the same sum and differ only in status text.
    ''' The check flags offset ≥ duration or |offset| &gt; duration: with 90 s, 90 and -95 are
    ''' flagged, while -90 and 45 pass. With duration zero, every value is flagged.
    ''' </summary>
    Private Sub numAudioOffsetSeconds_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAudioOffsetSeconds.ValueChanged
        Try
            Dim tempOffsetValue As Double
            tempOffsetValue = numAudioOffsetSeconds.Value + numAudioOffsetMS.Value / 1000

            If tempOffsetValue >= 0.0 Then
                lblOffsetSeconds.Text = "Go Ahead: " & tempOffsetValue.ToString & " seconds"
            Else
                lblOffsetSeconds.Text = "Go Back: " & tempOffsetValue.ToString & " seconds"
            End If

            If (tempOffsetValue >= global_InputDuration.TotalSeconds) OrElse (Math.Abs(tempOffsetValue) > global_InputDuration.TotalSeconds) Then
                tssLblStatus.Text = "Looks like your offset is higher than the videos duration"
                If tsMnuDisplayAllPrompts.Checked = True Then
                    MessageBox.Show("The length of the entire video appears to be: " & global_InputDuration.TotalSeconds.ToString & " seconds" & vbCrLf & vbCrLf & "Your curent seting is: " & tempOffsetValue.ToString & " seconds", "  Offset Message", MessageBoxButtons.OK, MessageBoxIcon.None)
                End If
            Else
                tssLblStatus.Text = "Your current offset is: " & tempOffsetValue.ToString & " seconds"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "  Setting Seconds Offset Value", MessageBoxButtons.OK)
        End Try

    End Sub
    ''' <summary>
    ''' The same test as the seconds spinner, fired when the milliseconds part changes.
    ''' </summary>
    Private Sub numAudioOffsetMS_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAudioOffsetMS.ValueChanged
        Try

            Dim tempOffsetValue As Double
            tempOffsetValue = numAudioOffsetSeconds.Value + numAudioOffsetMS.Value / 1000

            If tempOffsetValue >= 0.0 Then
                lblOffsetSeconds.Text = "Go Ahead: " & tempOffsetValue.ToString & " seconds"
            Else
                lblOffsetSeconds.Text = "Go Back: " & tempOffsetValue.ToString & " seconds"
            End If

            If (tempOffsetValue >= global_InputDuration.TotalSeconds) OrElse (Math.Abs(tempOffsetValue) > global_InputDuration.TotalSeconds) Then
                tssLblStatus.Text = "Offset is outside the video duration?"
                If tsMnuDisplayAllPrompts.Checked = True Then
                    MessageBox.Show("The length of the entire video appears to be: " & global_InputDuration.TotalSeconds.ToString & " seconds" & vbCrLf & vbCrLf & "Your curent seting is: " & tempOffsetValue.ToString & " seconds", "  Offset Message", MessageBoxButtons.OK, MessageBoxIcon.None)
                End If
            Else
                tssLblStatus.Text = "Your current offset is: " & tempOffsetValue.ToString & " seconds"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "  Setting MS Offset Value", MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' The advanced view switches the window between its maximum and minimum sizes.
    ''' </summary>
    Private Sub tsMnuShowAdvancedStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuShowAdvancedStatus.Click
        If tsMnuShowAdvancedStatus.Checked = True Then
            Me.Size = Me.MaximumSize
        Else
            Me.Size = Me.MinimumSize
        End If
    End Sub

    Private Sub lblOffsetSeconds_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOffsetSeconds.MouseEnter
        ' The tooltip is refreshed on hover so it shows the current offset text.
        tTip.SetToolTip(lblOffsetSeconds, lblOffsetSeconds.Text)
    End Sub

    Private Sub tsMnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuAbout.Click
        ' Shown modally, owned by this form.
        frmAbout.ShowDialog(Me)

    End Sub

    Private Sub tsMnuPlaySoundWhenFinished_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuPlaySoundWhenFinished.Click
        My.Settings.playSoundWhenFinished = tsMnuPlaySoundWhenFinished.Checked
    End Sub
    Private Sub tsMnuShowMessageWhenFinished_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuShowMessageWhenFinished.Click
        My.Settings.showMessageWhenFinished = tsMnuShowMessageWhenFinished.Checked
    End Sub

    Private Sub tsCmbAudioSampleRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCmbAudioSampleRate.Click

    End Sub

    ''' <summary>
    ''' Index 0 means keep the source rate. Val reads the leading number of the item text, so
    ''' "44100" gives "-ar 44100" with no leading space. The fragment before it in the command
    ''' supplies that space.
    ''' </summary>
    Private Sub tsCmbAudioSampleRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCmbAudioSampleRate.SelectedIndexChanged
        If tsCmbAudioSampleRate.SelectedIndex = 0 Then
            audioSampleRate = Nothing
        Else
            audioSampleRate = "-ar " & Val(tsCmbAudioSampleRate.SelectedItem.ToString).ToString
        End If
    End Sub

    Private Sub tsCmbAudioChannels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCmbAudioChannels.Click

    End Sub
    ''' <summary>
    ''' Val takes the leading number, so "2" gives " -ac 2", with a leading space to separate it
    ''' from the sample rate.
    ''' </summary>
    Private Sub tsCmbAudioChannels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCmbAudioChannels.SelectedIndexChanged
        If tsCmbAudioChannels.SelectedIndex = 0 Then
            audioChannels = Nothing
        Else
            audioChannels = " -ac " & Val(tsCmbAudioChannels.SelectedItem.ToString).ToString
        End If
    End Sub

    Private Sub tsCmbAudioBitDepth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCmbAudioBitDepth.Click

    End Sub
    ''' <summary>
    ''' A depth of 16 gives " -acodec pcm_s16le ", which selects signed little-endian PCM audio of
    ''' that width. The spaces on both sides keep it apart from its neighbours.
    ''' </summary>
    Private Sub tsCmbAudioBitDepth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCmbAudioBitDepth.SelectedIndexChanged
        If tsCmbAudioBitDepth.SelectedIndex = 0 Then
            audioBitDepth = Nothing
        Else
            audioBitDepth = " -acodec pcm_s" & Val(tsCmbAudioBitDepth.SelectedItem.ToString).ToString & "le "

        End If
    End Sub

    ''' <summary>
    ''' Hides the form and shows the tray balloon for 2000 ms. The long explanation appears only
    ''' when all prompts are on.
    ''' </summary>
    Private Sub tsMnuSendTray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuSendTray.Click
        If tsMnuDisplayAllPrompts.Checked = True Then
            Me.Hide()
            ' The tray menu item reads "Show Me" because the form is now hidden.
            cMnuShowProgram.Text = "Show Me"
            MessageBox.Show("You have sent me to the system tray area. The system tray is usually in the same general area that your time and date is displayed. Usually in the lower right-hand corner. You can access me again by double-clicking or right-clicking on the 'Bomb' looking icon and click on 'Show Me'.", "  Information Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.Hide()
            cMnuShowProgram.Text = "Show Me"
        End If
        nIcon.ShowBalloonTip(2000, "Hi, I am Gartatia; Here I Am!", "I'm down here! :)", ToolTipIcon.Info)


    End Sub
    Private Sub nIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nIcon.MouseDoubleClick
        Me.Show()
    End Sub

    ''' <summary>
    ''' Toggles visibility and keeps the menu text naming the opposite action.
    ''' </summary>
    Private Sub cMnuShowProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMnuShowProgram.Click
        If Me.Visible = True Then
            Me.Hide()
            cMnuShowProgram.Text = "Show Me"
        Else
            Me.Show()
            cMnuShowProgram.Text = "Hide Me"
        End If
    End Sub

    Private Sub cMnuCloseProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cMnuCloseProgram.Click
        ' Routed through btnClose so the running-encode prompt in FormClosing still applies.
        btnClose.PerformClick()
    End Sub

    Private Sub tsMnuClearLogBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMnuClearLogBox.Click
        ' Clears only the log text. The encode and probe state are untouched.
        txtOutput.Clear()
    End Sub

    Private Sub tsBtnDestination_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnDestination.MouseHover

    End Sub
End Class
