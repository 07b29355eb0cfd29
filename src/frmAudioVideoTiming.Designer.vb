<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioVideoTiming
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
                ' Mono's NotifyIcon does not join the container it is given, so it is disposed here;
                ' left to its finalizer, it fails at exit on the closed X connection.
                nIcon.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAudioVideoTiming))
        Me.tsTop = New System.Windows.Forms.ToolStrip
        Me.tsBtnStart = New System.Windows.Forms.ToolStripButton
        Me.tsBtnCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsBtnSource = New System.Windows.Forms.ToolStripButton
        Me.tsBtnDestination = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsSBtnOpenVideo = New System.Windows.Forms.ToolStripSplitButton
        Me.tsMnuOpenFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMnuOpenFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.tsDDBtnOptions = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsMnuDisplayAllPrompts = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMnuShowMessageWhenFinished = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMnuPlaySoundWhenFinished = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMnuCloseProgramEscapeKey = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsMnuShowAdvancedStatus = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMnuClearLogBox = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMnuSendTray = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsMnuAudioBitDepth = New System.Windows.Forms.ToolStripMenuItem
        Me.tsCmbAudioBitDepth = New System.Windows.Forms.ToolStripComboBox
        Me.tsMnuAudioChannels = New System.Windows.Forms.ToolStripMenuItem
        Me.tsCmbAudioChannels = New System.Windows.Forms.ToolStripComboBox
        Me.tsMnuAudioSampleRate = New System.Windows.Forms.ToolStripMenuItem
        Me.tsCmbAudioSampleRate = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsMnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAudioOffset = New System.Windows.Forms.Label
        Me.numAudioOffsetMS = New System.Windows.Forms.NumericUpDown
        Me.numAudioOffsetSeconds = New System.Windows.Forms.NumericUpDown
        Me.lblElaspedTime = New System.Windows.Forms.Label
        Me.lblOffsetSeconds = New System.Windows.Forms.Label
        Me.lblOffsetMS = New System.Windows.Forms.Label
        Me.lblTimeLeft = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.lblInputDuration = New System.Windows.Forms.Label
        Me.tssBottom = New System.Windows.Forms.StatusStrip
        Me.tssLblInternalPosition = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsProgressCtl = New System.Windows.Forms.ToolStripProgressBar
        Me.tssLblLength = New System.Windows.Forms.ToolStripStatusLabel
        Me.tssLblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.txtOutput = New System.Windows.Forms.TextBox
        Me.bgStart = New System.ComponentModel.BackgroundWorker
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblSelectedSource = New System.Windows.Forms.Label
        Me.lblOffsetBy = New System.Windows.Forms.Label
        Me.tsStatus = New System.Windows.Forms.ToolStrip
        Me.tsLblElaspedTime = New System.Windows.Forms.ToolStripLabel
        Me.tsLblTimeLeft = New System.Windows.Forms.ToolStripLabel
        Me.tsLblProgress = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsTxtSelectedFile = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.nIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cMnuTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cMnuShowProgram = New System.Windows.Forms.ToolStripMenuItem
        Me.cMnuCloseProgram = New System.Windows.Forms.ToolStripMenuItem
        Me.tsTop.SuspendLayout()
        CType(Me.numAudioOffsetMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAudioOffsetSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tssBottom.SuspendLayout()
        Me.tsStatus.SuspendLayout()
        Me.cMnuTray.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsTop
        '
        Me.tsTop.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tsTop.Font = New System.Drawing.Font("Arial", 9.267326!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnStart, Me.tsBtnCancel, Me.ToolStripSeparator1, Me.tsBtnSource, Me.tsBtnDestination, Me.ToolStripSeparator2, Me.tsSBtnOpenVideo, Me.tsDDBtnOptions})
        Me.tsTop.Location = New System.Drawing.Point(0, 0)
        Me.tsTop.Name = "tsTop"
        Me.tsTop.Size = New System.Drawing.Size(564, 25)
        Me.tsTop.TabIndex = 0
        Me.tsTop.Text = "ToolStrip1"
        '
        'tsBtnStart
        '
        Me.tsBtnStart.Image = CType(resources.GetObject("tsBtnStart.Image"), System.Drawing.Image)
        Me.tsBtnStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnStart.Name = "tsBtnStart"
        Me.tsBtnStart.Size = New System.Drawing.Size(56, 22)
        Me.tsBtnStart.Text = "Start"
        '
        'tsBtnCancel
        '
        Me.tsBtnCancel.Enabled = False
        Me.tsBtnCancel.Image = CType(resources.GetObject("tsBtnCancel.Image"), System.Drawing.Image)
        Me.tsBtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnCancel.Name = "tsBtnCancel"
        Me.tsBtnCancel.Size = New System.Drawing.Size(68, 22)
        Me.tsBtnCancel.Text = "Cancel"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsBtnSource
        '
        Me.tsBtnSource.Image = CType(resources.GetObject("tsBtnSource.Image"), System.Drawing.Image)
        Me.tsBtnSource.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnSource.Name = "tsBtnSource"
        Me.tsBtnSource.Size = New System.Drawing.Size(110, 22)
        Me.tsBtnSource.Text = "Select Source"
        '
        'tsBtnDestination
        '
        Me.tsBtnDestination.Image = CType(resources.GetObject("tsBtnDestination.Image"), System.Drawing.Image)
        Me.tsBtnDestination.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnDestination.Name = "tsBtnDestination"
        Me.tsBtnDestination.Size = New System.Drawing.Size(85, 22)
        Me.tsBtnDestination.Text = "Save To..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsSBtnOpenVideo
        '
        Me.tsSBtnOpenVideo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMnuOpenFile, Me.tsMnuOpenFolder})
        Me.tsSBtnOpenVideo.Image = CType(resources.GetObject("tsSBtnOpenVideo.Image"), System.Drawing.Image)
        Me.tsSBtnOpenVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSBtnOpenVideo.Name = "tsSBtnOpenVideo"
        Me.tsSBtnOpenVideo.Size = New System.Drawing.Size(108, 22)
        Me.tsSBtnOpenVideo.Text = "Open Video"
        '
        'tsMnuOpenFile
        '
        Me.tsMnuOpenFile.Name = "tsMnuOpenFile"
        Me.tsMnuOpenFile.Size = New System.Drawing.Size(147, 22)
        Me.tsMnuOpenFile.Text = "Open File"
        Me.tsMnuOpenFile.ToolTipText = "Click here," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " to open your finished video"
        '
        'tsMnuOpenFolder
        '
        Me.tsMnuOpenFolder.Name = "tsMnuOpenFolder"
        Me.tsMnuOpenFolder.Size = New System.Drawing.Size(147, 22)
        Me.tsMnuOpenFolder.Text = "Open Folder"
        Me.tsMnuOpenFolder.ToolTipText = "Click here to open the folder," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " that contains your finished video file"
        '
        'tsDDBtnOptions
        '
        Me.tsDDBtnOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMnuDisplayAllPrompts, Me.tsMnuShowMessageWhenFinished, Me.tsMnuPlaySoundWhenFinished, Me.tsMnuCloseProgramEscapeKey, Me.ToolStripMenuItem1, Me.tsMnuShowAdvancedStatus, Me.tsMnuClearLogBox, Me.tsMnuSendTray, Me.ToolStripMenuItem2, Me.tsMnuAudioBitDepth, Me.tsMnuAudioChannels, Me.tsMnuAudioSampleRate, Me.ToolStripMenuItem3, Me.tsMnuAbout})
        Me.tsDDBtnOptions.Image = CType(resources.GetObject("tsDDBtnOptions.Image"), System.Drawing.Image)
        Me.tsDDBtnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDDBtnOptions.Name = "tsDDBtnOptions"
        Me.tsDDBtnOptions.Size = New System.Drawing.Size(82, 22)
        Me.tsDDBtnOptions.Text = "Options"
        '
        'tsMnuDisplayAllPrompts
        '
        Me.tsMnuDisplayAllPrompts.CheckOnClick = True
        Me.tsMnuDisplayAllPrompts.Name = "tsMnuDisplayAllPrompts"
        Me.tsMnuDisplayAllPrompts.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuDisplayAllPrompts.Text = "Display All Messages"
        Me.tsMnuDisplayAllPrompts.ToolTipText = "If this is checked," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " then all error and information," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  messages will be shown"
        '
        'tsMnuShowMessageWhenFinished
        '
        Me.tsMnuShowMessageWhenFinished.CheckOnClick = True
        Me.tsMnuShowMessageWhenFinished.Name = "tsMnuShowMessageWhenFinished"
        Me.tsMnuShowMessageWhenFinished.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuShowMessageWhenFinished.Text = "Display Message when Finished"
        Me.tsMnuShowMessageWhenFinished.ToolTipText = "If checked," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " a message will be shown," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  when the encoding has finished"
        '
        'tsMnuPlaySoundWhenFinished
        '
        Me.tsMnuPlaySoundWhenFinished.Checked = True
        Me.tsMnuPlaySoundWhenFinished.CheckOnClick = True
        Me.tsMnuPlaySoundWhenFinished.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsMnuPlaySoundWhenFinished.Name = "tsMnuPlaySoundWhenFinished"
        Me.tsMnuPlaySoundWhenFinished.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuPlaySoundWhenFinished.Text = "Play Sound when Finished"
        Me.tsMnuPlaySoundWhenFinished.ToolTipText = "If checked," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " a beep will sound," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  when the encoding has finished," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   Also if canceled, stopped, or errored"
        '
        'tsMnuCloseProgramEscapeKey
        '
        Me.tsMnuCloseProgramEscapeKey.Checked = True
        Me.tsMnuCloseProgramEscapeKey.CheckOnClick = True
        Me.tsMnuCloseProgramEscapeKey.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsMnuCloseProgramEscapeKey.Name = "tsMnuCloseProgramEscapeKey"
        Me.tsMnuCloseProgramEscapeKey.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuCloseProgramEscapeKey.Text = "Close Program with Escape Key"
        Me.tsMnuCloseProgramEscapeKey.ToolTipText = "If this item is checked," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " and you press the escape key on the keyboard," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " then the program will shutdown"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(261, 6)
        '
        'tsMnuShowAdvancedStatus
        '
        Me.tsMnuShowAdvancedStatus.CheckOnClick = True
        Me.tsMnuShowAdvancedStatus.Name = "tsMnuShowAdvancedStatus"
        Me.tsMnuShowAdvancedStatus.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuShowAdvancedStatus.Text = "Show Advanced Status"
        '
        'tsMnuClearLogBox
        '
        Me.tsMnuClearLogBox.Name = "tsMnuClearLogBox"
        Me.tsMnuClearLogBox.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuClearLogBox.Text = "Clear Advance Log"
        '
        'tsMnuSendTray
        '
        Me.tsMnuSendTray.Name = "tsMnuSendTray"
        Me.tsMnuSendTray.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuSendTray.Text = "Hide Me in System Tray"
        Me.tsMnuSendTray.ToolTipText = "Click here to send me," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " to my system tray icon." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "System tray ico" & _
            "ns," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " are usually in the general area," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  of the time/date."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(261, 6)
        '
        'tsMnuAudioBitDepth
        '
        Me.tsMnuAudioBitDepth.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsCmbAudioBitDepth})
        Me.tsMnuAudioBitDepth.Name = "tsMnuAudioBitDepth"
        Me.tsMnuAudioBitDepth.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuAudioBitDepth.Text = "Audio Bit Depth"
        Me.tsMnuAudioBitDepth.ToolTipText = "Set the audio depth bitrate value," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " for your new video file"
        '
        'tsCmbAudioBitDepth
        '
        Me.tsCmbAudioBitDepth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsCmbAudioBitDepth.Items.AddRange(New Object() {"Auto (Default)", "24", "16"})
        Me.tsCmbAudioBitDepth.Name = "tsCmbAudioBitDepth"
        Me.tsCmbAudioBitDepth.Size = New System.Drawing.Size(121, 25)
        Me.tsCmbAudioBitDepth.ToolTipText = "Some video file formats," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " like .flv doesn't like audio sample rates," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  higher th" & _
            "an 44100. So you can set this value," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   overcome that limitation"
        '
        'tsMnuAudioChannels
        '
        Me.tsMnuAudioChannels.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsCmbAudioChannels})
        Me.tsMnuAudioChannels.Name = "tsMnuAudioChannels"
        Me.tsMnuAudioChannels.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuAudioChannels.Text = "Audio Channels"
        Me.tsMnuAudioChannels.ToolTipText = "Set the number of Audio channels," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " for your new video file"
        '
        'tsCmbAudioChannels
        '
        Me.tsCmbAudioChannels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsCmbAudioChannels.Items.AddRange(New Object() {"Auto (Default)", "2", "1"})
        Me.tsCmbAudioChannels.Name = "tsCmbAudioChannels"
        Me.tsCmbAudioChannels.Size = New System.Drawing.Size(121, 25)
        Me.tsCmbAudioChannels.ToolTipText = "Some video file formats," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " like .flv doesn't like audio sample rates," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  higher th" & _
            "an 44100. So you can set this value," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   overcome that limitation"
        '
        'tsMnuAudioSampleRate
        '
        Me.tsMnuAudioSampleRate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsCmbAudioSampleRate})
        Me.tsMnuAudioSampleRate.Name = "tsMnuAudioSampleRate"
        Me.tsMnuAudioSampleRate.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuAudioSampleRate.Text = "Audio Sample Rate"
        Me.tsMnuAudioSampleRate.ToolTipText = "Set the Audio Sample Rate," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " for your new video file"
        '
        'tsCmbAudioSampleRate
        '
        Me.tsCmbAudioSampleRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsCmbAudioSampleRate.Items.AddRange(New Object() {"Auto (Default)", "48000", "44100", "32000", "22050", "11025", "8000"})
        Me.tsCmbAudioSampleRate.Name = "tsCmbAudioSampleRate"
        Me.tsCmbAudioSampleRate.Size = New System.Drawing.Size(121, 25)
        Me.tsCmbAudioSampleRate.ToolTipText = "Some video file formats," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " like .flv doesn't like audio sample rates," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  higher th" & _
            "an 44100. So you can set this value," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   overcome that limitation"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(261, 6)
        '
        'tsMnuAbout
        '
        Me.tsMnuAbout.Name = "tsMnuAbout"
        Me.tsMnuAbout.Size = New System.Drawing.Size(264, 22)
        Me.tsMnuAbout.Text = "About"
        Me.tsMnuAbout.ToolTipText = "Click here to learn," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " about the program your using"
        '
        'lblAudioOffset
        '
        Me.lblAudioOffset.AutoSize = True
        Me.lblAudioOffset.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAudioOffset.Location = New System.Drawing.Point(1, 61)
        Me.lblAudioOffset.Name = "lblAudioOffset"
        Me.lblAudioOffset.Size = New System.Drawing.Size(100, 16)
        Me.lblAudioOffset.TabIndex = 8
        Me.lblAudioOffset.Text = "Offset Audio by:"
        Me.tTip.SetToolTip(Me.lblAudioOffset, "Slide this bar to adjust")
        '
        'numAudioOffsetMS
        '
        Me.numAudioOffsetMS.Location = New System.Drawing.Point(271, 59)
        Me.numAudioOffsetMS.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.numAudioOffsetMS.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.numAudioOffsetMS.Name = "numAudioOffsetMS"
        Me.numAudioOffsetMS.Size = New System.Drawing.Size(81, 22)
        Me.numAudioOffsetMS.TabIndex = 29
        Me.numAudioOffsetMS.ThousandsSeparator = True
        Me.tTip.SetToolTip(Me.numAudioOffsetMS, "Finetune the audio offset," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " in a milli-seconds value. Ths value," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  is added to the seconds value" & _
                " you set" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Rem" & _
                "ember, 1000 ms = 1 Second")
        '
        'numAudioOffsetSeconds
        '
        Me.numAudioOffsetSeconds.Location = New System.Drawing.Point(96, 59)
        Me.numAudioOffsetSeconds.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.numAudioOffsetSeconds.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.numAudioOffsetSeconds.Name = "numAudioOffsetSeconds"
        Me.numAudioOffsetSeconds.Size = New System.Drawing.Size(81, 22)
        Me.numAudioOffsetSeconds.TabIndex = 111
        Me.tTip.SetToolTip(Me.numAudioOffsetSeconds, "Speciy the audio offset," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " as a seconds value" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Remember" & _
                ": 60 Seconds = 1 Minute")
        '
        'lblElaspedTime
        '
        Me.lblElaspedTime.Location = New System.Drawing.Point(12, 110)
        Me.lblElaspedTime.Name = "lblElaspedTime"
        Me.lblElaspedTime.Size = New System.Drawing.Size(102, 17)
        Me.lblElaspedTime.TabIndex = 23
        Me.lblElaspedTime.Text = "Time: n/a"
        Me.tTip.SetToolTip(Me.lblElaspedTime, "How long since the," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " current operation has started")
        Me.lblElaspedTime.Visible = False
        '
        'lblOffsetSeconds
        '
        Me.lblOffsetSeconds.AutoSize = True
        Me.lblOffsetSeconds.Location = New System.Drawing.Point(390, 61)
        Me.lblOffsetSeconds.Name = "lblOffsetSeconds"
        Me.lblOffsetSeconds.Size = New System.Drawing.Size(96, 16)
        Me.lblOffsetSeconds.TabIndex = 114
        Me.lblOffsetSeconds.Text = "Set: 0 seconds"
        Me.tTip.SetToolTip(Me.lblOffsetSeconds, "This is the calculated value," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " in seconds for your Audio offset.")
        '
        'lblOffsetMS
        '
        Me.lblOffsetMS.AutoSize = True
        Me.lblOffsetMS.Location = New System.Drawing.Point(353, 61)
        Me.lblOffsetMS.Name = "lblOffsetMS"
        Me.lblOffsetMS.Size = New System.Drawing.Size(26, 16)
        Me.lblOffsetMS.TabIndex = 27
        Me.lblOffsetMS.Text = "ms"
        '
        'lblTimeLeft
        '
        Me.lblTimeLeft.Location = New System.Drawing.Point(389, 110)
        Me.lblTimeLeft.Name = "lblTimeLeft"
        Me.lblTimeLeft.Size = New System.Drawing.Size(122, 17)
        Me.lblTimeLeft.TabIndex = 25
        Me.lblTimeLeft.Text = "Time Left: n/a"
        Me.lblTimeLeft.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Location = New System.Drawing.Point(268, 110)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(111, 17)
        Me.lblProgress.TabIndex = 24
        Me.lblProgress.Text = "Progress: n/a"
        Me.lblProgress.Visible = False
        '
        'lblInputDuration
        '
        Me.lblInputDuration.Location = New System.Drawing.Point(123, 110)
        Me.lblInputDuration.Name = "lblInputDuration"
        Me.lblInputDuration.Size = New System.Drawing.Size(139, 17)
        Me.lblInputDuration.TabIndex = 6
        Me.lblInputDuration.Text = "Duration: 00:00:00"
        Me.lblInputDuration.Visible = False
        '
        'tssBottom
        '
        Me.tssBottom.BackColor = System.Drawing.SystemColors.ControlLight
        Me.tssBottom.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.tssBottom.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tssBottom.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.tssBottom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLblInternalPosition, Me.ToolStripSeparator3, Me.tsProgressCtl, Me.tssLblLength, Me.tssLblStatus})
        Me.tssBottom.Location = New System.Drawing.Point(0, 90)
        Me.tssBottom.Name = "tssBottom"
        Me.tssBottom.Padding = New System.Windows.Forms.Padding(2, 0, 15, 0)
        Me.tssBottom.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tssBottom.ShowItemToolTips = True
        Me.tssBottom.Size = New System.Drawing.Size(564, 28)
        Me.tssBottom.SizingGrip = False
        Me.tssBottom.TabIndex = 107
        '
        'tssLblInternalPosition
        '
        Me.tssLblInternalPosition.AutoSize = False
        Me.tssLblInternalPosition.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssLblInternalPosition.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tssLblInternalPosition.Name = "tssLblInternalPosition"
        Me.tssLblInternalPosition.Size = New System.Drawing.Size(125, 23)
        Me.tssLblInternalPosition.Text = "Position: n/a"
        Me.tssLblInternalPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tssLblInternalPosition.ToolTipText = "The encoding progress in playback positioning"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'tsProgressCtl
        '
        Me.tsProgressCtl.Name = "tsProgressCtl"
        Me.tsProgressCtl.Size = New System.Drawing.Size(85, 22)
        '
        'tssLblLength
        '
        Me.tssLblLength.AutoSize = False
        Me.tssLblLength.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssLblLength.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tssLblLength.Name = "tssLblLength"
        Me.tssLblLength.Size = New System.Drawing.Size(125, 23)
        Me.tssLblLength.Text = "Length: n/a"
        Me.tssLblLength.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tssLblLength.ToolTipText = "The playback length of the file"
        '
        'tssLblStatus
        '
        Me.tssLblStatus.AutoSize = False
        Me.tssLblStatus.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tssLblStatus.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.tssLblStatus.Name = "tssLblStatus"
        Me.tssLblStatus.Size = New System.Drawing.Size(225, 23)
        Me.tssLblStatus.Text = "Status: idle"
        Me.tssLblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOutput
        '
        Me.txtOutput.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutput.Location = New System.Drawing.Point(0, 110)
        Me.txtOutput.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOutput.Size = New System.Drawing.Size(564, 146)
        Me.txtOutput.TabIndex = 108
        Me.txtOutput.WordWrap = False
        '
        'bgStart
        '
        Me.bgStart.WorkerReportsProgress = True
        Me.bgStart.WorkerSupportsCancellation = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(608, 34)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(10, 10)
        Me.btnClose.TabIndex = 109
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblSelectedSource
        '
        Me.lblSelectedSource.AutoSize = True
        Me.lblSelectedSource.Location = New System.Drawing.Point(12, 121)
        Me.lblSelectedSource.Name = "lblSelectedSource"
        Me.lblSelectedSource.Size = New System.Drawing.Size(78, 16)
        Me.lblSelectedSource.TabIndex = 110
        Me.lblSelectedSource.Text = "Source File:"
        '
        'lblOffsetBy
        '
        Me.lblOffsetBy.AutoSize = True
        Me.lblOffsetBy.Location = New System.Drawing.Point(177, 61)
        Me.lblOffsetBy.Name = "lblOffsetBy"
        Me.lblOffsetBy.Size = New System.Drawing.Size(94, 16)
        Me.lblOffsetBy.TabIndex = 112
        Me.lblOffsetBy.Text = "second(s)  and"
        '
        'tsStatus
        '
        Me.tsStatus.BackColor = System.Drawing.Color.Gainsboro
        Me.tsStatus.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsLblElaspedTime, Me.tsLblTimeLeft, Me.tsLblProgress, Me.ToolStripSeparator4, Me.tsTxtSelectedFile, Me.ToolStripSeparator5})
        Me.tsStatus.Location = New System.Drawing.Point(0, 25)
        Me.tsStatus.Name = "tsStatus"
        Me.tsStatus.Size = New System.Drawing.Size(564, 25)
        Me.tsStatus.TabIndex = 113
        Me.tsStatus.Text = "ToolStrip1"
        '
        'tsLblElaspedTime
        '
        Me.tsLblElaspedTime.AutoSize = False
        Me.tsLblElaspedTime.Name = "tsLblElaspedTime"
        Me.tsLblElaspedTime.Size = New System.Drawing.Size(100, 22)
        Me.tsLblElaspedTime.Text = "Time: n/a"
        Me.tsLblElaspedTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsLblElaspedTime.ToolTipText = "How long since you started"
        '
        'tsLblTimeLeft
        '
        Me.tsLblTimeLeft.AutoSize = False
        Me.tsLblTimeLeft.Name = "tsLblTimeLeft"
        Me.tsLblTimeLeft.Size = New System.Drawing.Size(125, 22)
        Me.tsLblTimeLeft.Text = "Finish In: 00:00:00"
        Me.tsLblTimeLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsLblTimeLeft.ToolTipText = "How much time is left," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " before the operation will finish"
        '
        'tsLblProgress
        '
        Me.tsLblProgress.AutoSize = False
        Me.tsLblProgress.Name = "tsLblProgress"
        Me.tsLblProgress.Size = New System.Drawing.Size(100, 22)
        Me.tsLblProgress.Text = "Progress: n/a"
        Me.tsLblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsLblProgress.ToolTipText = "The current progress for the operation"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsTxtSelectedFile
        '
        Me.tsTxtSelectedFile.AutoSize = False
        Me.tsTxtSelectedFile.BackColor = System.Drawing.SystemColors.Control
        Me.tsTxtSelectedFile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tsTxtSelectedFile.HideSelection = False
        Me.tsTxtSelectedFile.Name = "tsTxtSelectedFile"
        Me.tsTxtSelectedFile.ReadOnly = True
        Me.tsTxtSelectedFile.Size = New System.Drawing.Size(220, 18)
        Me.tsTxtSelectedFile.ToolTipText = "The file you selected for adjustment"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'nIcon
        '
        Me.nIcon.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.nIcon.ContextMenuStrip = Me.cMnuTray
        Me.nIcon.Icon = CType(resources.GetObject("nIcon.Icon"), System.Drawing.Icon)
        Me.nIcon.Text = "csSimple Audio-Video Timing"
        Me.nIcon.Visible = True
        '
        'cMnuTray
        '
        Me.cMnuTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cMnuShowProgram, Me.cMnuCloseProgram})
        Me.cMnuTray.Name = "cMnuTray"
        Me.cMnuTray.Size = New System.Drawing.Size(132, 48)
        '
        'cMnuShowProgram
        '
        Me.cMnuShowProgram.Name = "cMnuShowProgram"
        Me.cMnuShowProgram.Size = New System.Drawing.Size(131, 22)
        Me.cMnuShowProgram.Text = "Hide Me"
        '
        'cMnuCloseProgram
        '
        Me.cMnuCloseProgram.Name = "cMnuCloseProgram"
        Me.cMnuCloseProgram.Size = New System.Drawing.Size(131, 22)
        Me.cMnuCloseProgram.Text = "Close Me"
        '
        'frmAudioVideoTiming
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(564, 118)
        Me.Controls.Add(Me.lblOffsetSeconds)
        Me.Controls.Add(Me.tssBottom)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.numAudioOffsetMS)
        Me.Controls.Add(Me.numAudioOffsetSeconds)
        Me.Controls.Add(Me.lblOffsetMS)
        Me.Controls.Add(Me.lblAudioOffset)
        Me.Controls.Add(Me.lblOffsetBy)
        Me.Controls.Add(Me.tsStatus)
        Me.Controls.Add(Me.lblSelectedSource)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tsTop)
        Me.Controls.Add(Me.lblTimeLeft)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblElaspedTime)
        Me.Controls.Add(Me.lblInputDuration)
        Me.Font = New System.Drawing.Font("Arial", 9.267326!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(570, 311)
        Me.MinimumSize = New System.Drawing.Size(570, 145)
        Me.Name = "frmAudioVideoTiming"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  csSimple Audio/Video Timing Tool - Original"
        Me.tsTop.ResumeLayout(False)
        Me.tsTop.PerformLayout()
        CType(Me.numAudioOffsetMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAudioOffsetSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tssBottom.ResumeLayout(False)
        Me.tssBottom.PerformLayout()
        Me.tsStatus.ResumeLayout(False)
        Me.tsStatus.PerformLayout()
        Me.cMnuTray.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsTop As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBtnStart As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsDDBtnOptions As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tTip As System.Windows.Forms.ToolTip
    Friend WithEvents tsBtnSource As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBtnDestination As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMnuDisplayAllPrompts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblInputDuration As System.Windows.Forms.Label
    Friend WithEvents lblElaspedTime As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAudioOffset As System.Windows.Forms.Label
    Friend WithEvents tssBottom As System.Windows.Forms.StatusStrip
    Friend WithEvents tssLblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tssLblInternalPosition As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssLblLength As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents bgStart As System.ComponentModel.BackgroundWorker
    Friend WithEvents tsProgressCtl As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblTimeLeft As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents lblOffsetMS As System.Windows.Forms.Label
    Friend WithEvents numAudioOffsetMS As System.Windows.Forms.NumericUpDown
    Friend WithEvents tsMnuPlaySoundWhenFinished As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMnuShowMessageWhenFinished As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tsMnuCloseProgramEscapeKey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSBtnOpenVideo As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsMnuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMnuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSelectedSource As System.Windows.Forms.Label
    Friend WithEvents numAudioOffsetSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblOffsetBy As System.Windows.Forms.Label
    Friend WithEvents tsMnuShowAdvancedStatus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsStatus As System.Windows.Forms.ToolStrip
    Friend WithEvents tsLblElaspedTime As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsLblProgress As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsLblTimeLeft As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsTxtSelectedFile As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblOffsetSeconds As System.Windows.Forms.Label
    Friend WithEvents tsMnuAudioSampleRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsCmbAudioSampleRate As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsMnuAudioChannels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsCmbAudioChannels As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsMnuAudioBitDepth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsCmbAudioBitDepth As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsMnuSendTray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents cMnuTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cMnuShowProgram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cMnuCloseProgram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMnuClearLogBox As System.Windows.Forms.ToolStripMenuItem

End Class
