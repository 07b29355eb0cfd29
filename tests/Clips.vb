''' <summary>
''' Clips that the tests make with ffmpeg in a folder of their own, and what ffprobe reads back.
''' </summary>
Friend Module Clips

    Friend ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "avsync-tests-" & Process.GetCurrentProcess().Id)).FullName
    Private ReadOnly made As New Dictionary(Of String, String)

    ''' <summary>6 s of 320x240 video with a stereo 44100 Hz tone.</summary>
    Friend ReadOnly Property Short6s As String
        Get
            Return Make("short6s.mp4", "-f lavfi -i testsrc=duration=6:size=320x240:rate=25 -f lavfi -i sine=duration=6 -ac 2 -c:v mpeg4 -c:a aac")
        End Get
    End Property

    ''' <summary>30 s of 1280x720 video, long enough to be busy encoding when a test steps in.</summary>
    Friend ReadOnly Property Slow30s As String
        Get
            Return Make("slow30s.mp4", "-f lavfi -i testsrc=duration=30:size=1280x720:rate=25 -f lavfi -i sine=duration=30 -c:v mpeg4 -q:v 31 -c:a aac")
        End Get
    End Property

    Friend ReadOnly Property NotVideo As String
        Get
            Dim path As String = IO.Path.Combine(Folder, "notvideo.mp4")
            IO.File.WriteAllText(path, "This is no video.")
            Return path
        End Get
    End Property

    ''' <summary>A path in the folder that nothing has written yet.</summary>
    Friend Function NewPath(ByVal name As String) As String
        Return IO.Path.Combine(Folder, Guid.NewGuid().ToString("N").Substring(0, 8) & "_" & name)
    End Function

    Private Function Make(ByVal name As String, ByVal arguments As String) As String
        If Not made.ContainsKey(name) Then
            Dim path As String = IO.Path.Combine(Folder, name)
            Run("ffmpeg", "-v error -y " & arguments & " """ & path & """")
            made(name) = path
        End If
        Return made(name)
    End Function

    ''' <summary>One field of a file's first stream of a kind (v or a), as ffprobe reports it.</summary>
    Friend Function Probe(ByVal path As String, ByVal stream As String, ByVal field As String) As String
        Return Run("ffprobe", "-v error -select_streams " & stream & ":0 -show_entries stream=" & field & " -of csv=p=0 """ & path & """").Trim()
    End Function

    Private Function Run(ByVal fileName As String, ByVal arguments As String) As String
        Dim info As New ProcessStartInfo(fileName, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(info)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException(fileName & " " & arguments & " failed")
            Return output
        End Using
    End Function
End Module
