Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnVideoTarget = New System.Windows.Forms.Button
        Me.btnVideoSource = New System.Windows.Forms.Button
        Me.ToolbarVideo = New System.Windows.Forms.ToolStrip
        Me.toolBarButtonPlay = New System.Windows.Forms.ToolStripButton
        Me.toolBarButtonPause = New System.Windows.Forms.ToolStripButton
        Me.toolBarButtonFastBackward = New System.Windows.Forms.ToolStripButton
        Me.toolBarButtonBackwardStep = New System.Windows.Forms.ToolStripButton
        Me.toolBarButtonSetStart = New System.Windows.Forms.ToolStripButton
        Me.toolBarButtonGotoStart = New System.Windows.Forms.ToolStripButton
        Me.toolBarTextBoxStart = New System.Windows.Forms.ToolStripLabel
        Me.toolBarButtonClear = New System.Windows.Forms.ToolStripButton
        Me.toolBarTextBoxEnd = New System.Windows.Forms.ToolStripLabel
        Me.toolBarButtonGotoEnd = New System.Windows.Forms.ToolStripButton
        Me.toolBarButtonSetEnd = New System.Windows.Forms.ToolStripButton
        Me.toolBarButtonForwardStep = New System.Windows.Forms.ToolStripButton
        Me.toolBarButtonFastForward = New System.Windows.Forms.ToolStripButton
        Me.btnEncode = New System.Windows.Forms.ToolStripButton
        Me.PanelVideoHolder = New System.Windows.Forms.Panel
        Me.PanelVideoHolder2 = New System.Windows.Forms.Panel
        Me.panelTrackbar = New System.Windows.Forms.Panel
        Me.panelTrackbarCentre = New System.Windows.Forms.Panel
        Me.TrackBar = New System.Windows.Forms.TrackBar
        Me.panelTrackbarTextRight = New System.Windows.Forms.Panel
        Me.TextBoxDuration = New System.Windows.Forms.Label
        Me.panelTrackbarTextLeft = New System.Windows.Forms.Panel
        Me.TextBoxCurrentPosition = New System.Windows.Forms.Label
        Me.txtVideoDestination = New System.Windows.Forms.TextBox
        Me.txtVideoSource = New System.Windows.Forms.TextBox
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenVideoSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectDestinationVideoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenSubtitleSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.EditSubtitlesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdvancedAudioEncoderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdvancedEncoderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EncodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.PlayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RewindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FrameBackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FrameForwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FastForwardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.SetStartTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GoToStartTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearStartAndStopTimesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GoToStopTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetStopTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlayerGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EncoderGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ComboBoxPreset = New System.Windows.Forms.ComboBox
        Me.GroupBoxSourceTargetVideo = New System.Windows.Forms.GroupBox
        Me.txtSubtitleSource = New System.Windows.Forms.TextBox
        Me.btnSubtitleSource = New System.Windows.Forms.Button
        Me.ComboBoxEncoder = New System.Windows.Forms.ComboBox
        Me.GroupBoxEncoder = New System.Windows.Forms.GroupBox
        Me.btnAdvancedAudio = New System.Windows.Forms.Button
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.PanelToolbarVideo = New System.Windows.Forms.Panel
        Me.ComboBoxStreamType = New System.Windows.Forms.ComboBox
        Me.PanelStatus = New System.Windows.Forms.Panel
        Me.labelStatus = New System.Windows.Forms.Label
        Me.ToolbarVideo.SuspendLayout()
        Me.PanelVideoHolder.SuspendLayout()
        Me.panelTrackbar.SuspendLayout()
        Me.panelTrackbarCentre.SuspendLayout()
        CType(Me.TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTrackbarTextRight.SuspendLayout()
        Me.panelTrackbarTextLeft.SuspendLayout()
        Me.MenuStripMain.SuspendLayout()
        Me.GroupBoxSourceTargetVideo.SuspendLayout()
        Me.GroupBoxEncoder.SuspendLayout()
        Me.PanelToolbarVideo.SuspendLayout()
        Me.PanelStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'btnVideoTarget
        '
        Me.btnVideoTarget.Enabled = False
        Me.btnVideoTarget.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnVideoTarget.Location = New System.Drawing.Point(12, 46)
        Me.btnVideoTarget.Name = "btnVideoTarget"
        Me.btnVideoTarget.Size = New System.Drawing.Size(110, 23)
        Me.btnVideoTarget.TabIndex = 2
        Me.btnVideoTarget.Tag = ""
        Me.btnVideoTarget.Text = "Target"
        Me.btnVideoTarget.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnVideoTarget.UseVisualStyleBackColor = True
        '
        'btnVideoSource
        '
        Me.btnVideoSource.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.btnVideoSource.Location = New System.Drawing.Point(12, 19)
        Me.btnVideoSource.Name = "btnVideoSource"
        Me.btnVideoSource.Size = New System.Drawing.Size(110, 23)
        Me.btnVideoSource.TabIndex = 0
        Me.btnVideoSource.Tag = ""
        Me.btnVideoSource.Text = "Source"
        Me.btnVideoSource.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnVideoSource.UseVisualStyleBackColor = True
        '
        'ToolbarVideo
        '
        Me.ToolbarVideo.AutoSize = False
        Me.ToolbarVideo.BackColor = System.Drawing.Color.Transparent
        Me.ToolbarVideo.BackgroundImage = CType(resources.GetObject("ToolbarVideo.BackgroundImage"), System.Drawing.Image)
        Me.ToolbarVideo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolbarVideo.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarVideo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolbarVideo.ImageScalingSize = New System.Drawing.Size(40, 40)
        Me.ToolbarVideo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolBarButtonPlay, Me.toolBarButtonPause, Me.toolBarButtonFastBackward, Me.toolBarButtonBackwardStep, Me.toolBarButtonSetStart, Me.toolBarButtonGotoStart, Me.toolBarTextBoxStart, Me.toolBarButtonClear, Me.toolBarTextBoxEnd, Me.toolBarButtonGotoEnd, Me.toolBarButtonSetEnd, Me.toolBarButtonForwardStep, Me.toolBarButtonFastForward, Me.btnEncode})
        Me.ToolbarVideo.Location = New System.Drawing.Point(0, 0)
        Me.ToolbarVideo.Name = "ToolbarVideo"
        Me.ToolbarVideo.Size = New System.Drawing.Size(580, 43)
        Me.ToolbarVideo.TabIndex = 6
        Me.ToolbarVideo.Tag = "skin"
        Me.ToolbarVideo.Text = "ToolStrip1"
        '
        'toolBarButtonPlay
        '
        Me.toolBarButtonPlay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonPlay.Image = My.Resources.Resources.Media_Play32
        Me.toolBarButtonPlay.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonPlay.ImageTransparentColor = System.Drawing.Color.Red
        Me.toolBarButtonPlay.Name = "toolBarButtonPlay"
        Me.toolBarButtonPlay.Size = New System.Drawing.Size(36, 40)
        Me.toolBarButtonPlay.Text = "Play"
        '
        'toolBarButtonPause
        '
        Me.toolBarButtonPause.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonPause.Image = CType(resources.GetObject("toolBarButtonPause.Image"), System.Drawing.Image)
        Me.toolBarButtonPause.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonPause.ImageTransparentColor = System.Drawing.Color.Red
        Me.toolBarButtonPause.Name = "toolBarButtonPause"
        Me.toolBarButtonPause.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonPause.Text = "Pause"
        '
        'toolBarButtonFastBackward
        '
        Me.toolBarButtonFastBackward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonFastBackward.Image = CType(resources.GetObject("toolBarButtonFastBackward.Image"), System.Drawing.Image)
        Me.toolBarButtonFastBackward.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonFastBackward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBarButtonFastBackward.Name = "toolBarButtonFastBackward"
        Me.toolBarButtonFastBackward.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonFastBackward.ToolTipText = "Rewind"
        '
        'toolBarButtonBackwardStep
        '
        Me.toolBarButtonBackwardStep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonBackwardStep.Image = CType(resources.GetObject("toolBarButtonBackwardStep.Image"), System.Drawing.Image)
        Me.toolBarButtonBackwardStep.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonBackwardStep.ImageTransparentColor = System.Drawing.Color.Red
        Me.toolBarButtonBackwardStep.Name = "toolBarButtonBackwardStep"
        Me.toolBarButtonBackwardStep.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonBackwardStep.Text = "Frame back"
        '
        'toolBarButtonSetStart
        '
        Me.toolBarButtonSetStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonSetStart.Image = CType(resources.GetObject("toolBarButtonSetStart.Image"), System.Drawing.Image)
        Me.toolBarButtonSetStart.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonSetStart.ImageTransparentColor = System.Drawing.Color.Silver
        Me.toolBarButtonSetStart.Name = "toolBarButtonSetStart"
        Me.toolBarButtonSetStart.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonSetStart.Text = "Set encoding start position"
        '
        'toolBarButtonGotoStart
        '
        Me.toolBarButtonGotoStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonGotoStart.Image = CType(resources.GetObject("toolBarButtonGotoStart.Image"), System.Drawing.Image)
        Me.toolBarButtonGotoStart.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonGotoStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBarButtonGotoStart.Name = "toolBarButtonGotoStart"
        Me.toolBarButtonGotoStart.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonGotoStart.Text = "Go to encoding start"
        '
        'toolBarTextBoxStart
        '
        Me.toolBarTextBoxStart.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.toolBarTextBoxStart.ForeColor = System.Drawing.Color.Black
        Me.toolBarTextBoxStart.Name = "toolBarTextBoxStart"
        Me.toolBarTextBoxStart.Size = New System.Drawing.Size(85, 40)
        Me.toolBarTextBoxStart.Text = "00:00:00.000"
        Me.toolBarTextBoxStart.ToolTipText = "Encoding start position"
        '
        'toolBarButtonClear
        '
        Me.toolBarButtonClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonClear.Image = CType(resources.GetObject("toolBarButtonClear.Image"), System.Drawing.Image)
        Me.toolBarButtonClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonClear.ImageTransparentColor = System.Drawing.Color.Silver
        Me.toolBarButtonClear.Name = "toolBarButtonClear"
        Me.toolBarButtonClear.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonClear.Text = "Clear encoding start and end positions"
        '
        'toolBarTextBoxEnd
        '
        Me.toolBarTextBoxEnd.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.toolBarTextBoxEnd.ForeColor = System.Drawing.Color.Black
        Me.toolBarTextBoxEnd.Name = "toolBarTextBoxEnd"
        Me.toolBarTextBoxEnd.Size = New System.Drawing.Size(85, 40)
        Me.toolBarTextBoxEnd.Text = "00:00:00.000"
        Me.toolBarTextBoxEnd.ToolTipText = "Encoding end position"
        '
        'toolBarButtonGotoEnd
        '
        Me.toolBarButtonGotoEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonGotoEnd.Image = CType(resources.GetObject("toolBarButtonGotoEnd.Image"), System.Drawing.Image)
        Me.toolBarButtonGotoEnd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonGotoEnd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBarButtonGotoEnd.Name = "toolBarButtonGotoEnd"
        Me.toolBarButtonGotoEnd.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonGotoEnd.Text = "Go to encoding end"
        '
        'toolBarButtonSetEnd
        '
        Me.toolBarButtonSetEnd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonSetEnd.Image = CType(resources.GetObject("toolBarButtonSetEnd.Image"), System.Drawing.Image)
        Me.toolBarButtonSetEnd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonSetEnd.ImageTransparentColor = System.Drawing.Color.Silver
        Me.toolBarButtonSetEnd.Name = "toolBarButtonSetEnd"
        Me.toolBarButtonSetEnd.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonSetEnd.Text = "Set encoding end position"
        '
        'toolBarButtonForwardStep
        '
        Me.toolBarButtonForwardStep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonForwardStep.Image = CType(resources.GetObject("toolBarButtonForwardStep.Image"), System.Drawing.Image)
        Me.toolBarButtonForwardStep.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonForwardStep.ImageTransparentColor = System.Drawing.Color.Red
        Me.toolBarButtonForwardStep.Name = "toolBarButtonForwardStep"
        Me.toolBarButtonForwardStep.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonForwardStep.Text = "Frame forward"
        '
        'toolBarButtonFastForward
        '
        Me.toolBarButtonFastForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBarButtonFastForward.Image = CType(resources.GetObject("toolBarButtonFastForward.Image"), System.Drawing.Image)
        Me.toolBarButtonFastForward.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.toolBarButtonFastForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBarButtonFastForward.Name = "toolBarButtonFastForward"
        Me.toolBarButtonFastForward.Size = New System.Drawing.Size(28, 40)
        Me.toolBarButtonFastForward.ToolTipText = "Fast forward"
        '
        'btnEncode
        '
        Me.btnEncode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnEncode.Enabled = False
        Me.btnEncode.Image = CType(resources.GetObject("btnEncode.Image"), System.Drawing.Image)
        Me.btnEncode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnEncode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEncode.Name = "btnEncode"
        Me.btnEncode.Size = New System.Drawing.Size(36, 40)
        Me.btnEncode.Text = "Encode"
        '
        'PanelVideoHolder
        '
        Me.PanelVideoHolder.BackColor = System.Drawing.Color.Gray
        Me.PanelVideoHolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelVideoHolder.Controls.Add(Me.PanelVideoHolder2)
        Me.PanelVideoHolder.Controls.Add(Me.panelTrackbar)
        Me.PanelVideoHolder.Location = New System.Drawing.Point(12, 52)
        Me.PanelVideoHolder.Name = "PanelVideoHolder"
        Me.PanelVideoHolder.Size = New System.Drawing.Size(619, 330)
        Me.PanelVideoHolder.TabIndex = 0
        '
        'PanelVideoHolder2
        '
        Me.PanelVideoHolder2.BackColor = System.Drawing.Color.Black
        Me.PanelVideoHolder2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelVideoHolder2.Location = New System.Drawing.Point(0, 0)
        Me.PanelVideoHolder2.Name = "PanelVideoHolder2"
        Me.PanelVideoHolder2.Size = New System.Drawing.Size(615, 294)
        Me.PanelVideoHolder2.TabIndex = 0
        '
        'panelTrackbar
        '
        Me.panelTrackbar.BackColor = System.Drawing.Color.DarkGray
        Me.panelTrackbar.Controls.Add(Me.panelTrackbarCentre)
        Me.panelTrackbar.Controls.Add(Me.panelTrackbarTextRight)
        Me.panelTrackbar.Controls.Add(Me.panelTrackbarTextLeft)
        Me.panelTrackbar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelTrackbar.Location = New System.Drawing.Point(0, 294)
        Me.panelTrackbar.Name = "panelTrackbar"
        Me.panelTrackbar.Size = New System.Drawing.Size(615, 32)
        Me.panelTrackbar.TabIndex = 0
        '
        'panelTrackbarCentre
        '
        Me.panelTrackbarCentre.BackColor = System.Drawing.Color.LightGray
        Me.panelTrackbarCentre.Controls.Add(Me.TrackBar)
        Me.panelTrackbarCentre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelTrackbarCentre.Location = New System.Drawing.Point(98, 0)
        Me.panelTrackbarCentre.Name = "panelTrackbarCentre"
        Me.panelTrackbarCentre.Size = New System.Drawing.Size(419, 32)
        Me.panelTrackbarCentre.TabIndex = 7
        '
        'TrackBar
        '
        Me.TrackBar.AutoSize = False
        Me.TrackBar.Location = New System.Drawing.Point(2, 5)
        Me.TrackBar.Name = "TrackBar"
        Me.TrackBar.Size = New System.Drawing.Size(414, 22)
        Me.TrackBar.TabIndex = 0
        Me.TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'panelTrackbarTextRight
        '
        Me.panelTrackbarTextRight.BackgroundImage = CType(resources.GetObject("panelTrackbarTextRight.BackgroundImage"), System.Drawing.Image)
        Me.panelTrackbarTextRight.Controls.Add(Me.TextBoxDuration)
        Me.panelTrackbarTextRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.panelTrackbarTextRight.Location = New System.Drawing.Point(517, 0)
        Me.panelTrackbarTextRight.Name = "panelTrackbarTextRight"
        Me.panelTrackbarTextRight.Size = New System.Drawing.Size(98, 32)
        Me.panelTrackbarTextRight.TabIndex = 8
        '
        'TextBoxDuration
        '
        Me.TextBoxDuration.BackColor = System.Drawing.Color.Transparent
        Me.TextBoxDuration.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxDuration.ForeColor = System.Drawing.Color.Black
        Me.TextBoxDuration.Location = New System.Drawing.Point(7, 7)
        Me.TextBoxDuration.Name = "TextBoxDuration"
        Me.TextBoxDuration.Size = New System.Drawing.Size(85, 18)
        Me.TextBoxDuration.TabIndex = 2
        Me.TextBoxDuration.Text = "00:00:00.000"
        Me.TextBoxDuration.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelTrackbarTextLeft
        '
        Me.panelTrackbarTextLeft.BackgroundImage = CType(resources.GetObject("panelTrackbarTextLeft.BackgroundImage"), System.Drawing.Image)
        Me.panelTrackbarTextLeft.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panelTrackbarTextLeft.Controls.Add(Me.TextBoxCurrentPosition)
        Me.panelTrackbarTextLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelTrackbarTextLeft.Location = New System.Drawing.Point(0, 0)
        Me.panelTrackbarTextLeft.Name = "panelTrackbarTextLeft"
        Me.panelTrackbarTextLeft.Size = New System.Drawing.Size(98, 32)
        Me.panelTrackbarTextLeft.TabIndex = 7
        '
        'TextBoxCurrentPosition
        '
        Me.TextBoxCurrentPosition.BackColor = System.Drawing.Color.Transparent
        Me.TextBoxCurrentPosition.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCurrentPosition.ForeColor = System.Drawing.Color.Black
        Me.TextBoxCurrentPosition.Location = New System.Drawing.Point(7, 7)
        Me.TextBoxCurrentPosition.Name = "TextBoxCurrentPosition"
        Me.TextBoxCurrentPosition.Size = New System.Drawing.Size(85, 18)
        Me.TextBoxCurrentPosition.TabIndex = 0
        Me.TextBoxCurrentPosition.Text = "00:00:00.000"
        Me.TextBoxCurrentPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVideoDestination
        '
        Me.txtVideoDestination.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVideoDestination.BackColor = System.Drawing.Color.White
        Me.txtVideoDestination.Location = New System.Drawing.Point(133, 47)
        Me.txtVideoDestination.Name = "txtVideoDestination"
        Me.txtVideoDestination.ReadOnly = True
        Me.txtVideoDestination.Size = New System.Drawing.Size(498, 21)
        Me.txtVideoDestination.TabIndex = 3
        Me.txtVideoDestination.Tag = ""
        '
        'txtVideoSource
        '
        Me.txtVideoSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVideoSource.BackColor = System.Drawing.Color.White
        Me.txtVideoSource.Location = New System.Drawing.Point(133, 20)
        Me.txtVideoSource.Name = "txtVideoSource"
        Me.txtVideoSource.ReadOnly = True
        Me.txtVideoSource.Size = New System.Drawing.Size(498, 21)
        Me.txtVideoSource.TabIndex = 1
        Me.txtVideoSource.Tag = ""
        '
        'MenuStripMain
        '
        Me.MenuStripMain.BackColor = System.Drawing.Color.Transparent
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.MediaToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStripMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.Size = New System.Drawing.Size(667, 24)
        Me.MenuStripMain.TabIndex = 0
        Me.MenuStripMain.Tag = ""
        Me.MenuStripMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenVideoSourceToolStripMenuItem, Me.SelectDestinationVideoToolStripMenuItem, Me.OpenSubtitleSourceToolStripMenuItem, Me.ToolStripSeparator1, Me.EditSubtitlesToolStripMenuItem, Me.AdvancedAudioEncoderToolStripMenuItem, Me.AdvancedEncoderToolStripMenuItem, Me.ToolStripSeparator2, Me.OptionsToolStripMenuItem, Me.ToolStripSeparator4, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'OpenVideoSourceToolStripMenuItem
        '
        Me.OpenVideoSourceToolStripMenuItem.Name = "OpenVideoSourceToolStripMenuItem"
        Me.OpenVideoSourceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenVideoSourceToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.OpenVideoSourceToolStripMenuItem.Text = "&Open Source Video..."
        '
        'SelectDestinationVideoToolStripMenuItem
        '
        Me.SelectDestinationVideoToolStripMenuItem.Enabled = False
        Me.SelectDestinationVideoToolStripMenuItem.Name = "SelectDestinationVideoToolStripMenuItem"
        Me.SelectDestinationVideoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SelectDestinationVideoToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.SelectDestinationVideoToolStripMenuItem.Text = "&Select Destination Video..."
        '
        'OpenSubtitleSourceToolStripMenuItem
        '
        Me.OpenSubtitleSourceToolStripMenuItem.Enabled = False
        Me.OpenSubtitleSourceToolStripMenuItem.Name = "OpenSubtitleSourceToolStripMenuItem"
        Me.OpenSubtitleSourceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.OpenSubtitleSourceToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.OpenSubtitleSourceToolStripMenuItem.Text = "Open S&ubtitle Source..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(249, 6)
        '
        'EditSubtitlesToolStripMenuItem
        '
        Me.EditSubtitlesToolStripMenuItem.Enabled = False
        Me.EditSubtitlesToolStripMenuItem.Name = "EditSubtitlesToolStripMenuItem"
        Me.EditSubtitlesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.EditSubtitlesToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.EditSubtitlesToolStripMenuItem.Text = "&Edit Subtitles..."
        '
        'AdvancedAudioEncoderToolStripMenuItem
        '
        Me.AdvancedAudioEncoderToolStripMenuItem.Name = "AdvancedAudioEncoderToolStripMenuItem"
        Me.AdvancedAudioEncoderToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.AdvancedAudioEncoderToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.AdvancedAudioEncoderToolStripMenuItem.Text = "&Audio Encoder Settings..."
        '
        'AdvancedEncoderToolStripMenuItem
        '
        Me.AdvancedEncoderToolStripMenuItem.Name = "AdvancedEncoderToolStripMenuItem"
        Me.AdvancedEncoderToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.AdvancedEncoderToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.AdvancedEncoderToolStripMenuItem.Text = "&Video Encoder Settings..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(249, 6)
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.OptionsToolStripMenuItem.Text = "&Op&tions..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(249, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'MediaToolStripMenuItem
        '
        Me.MediaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EncodeToolStripMenuItem, Me.ToolStripMenuItem1, Me.PlayToolStripMenuItem, Me.PauseToolStripMenuItem, Me.RewindToolStripMenuItem, Me.FrameBackToolStripMenuItem, Me.FrameForwardToolStripMenuItem, Me.FastForwardToolStripMenuItem, Me.ToolStripSeparator5, Me.SetStartTimeToolStripMenuItem, Me.GoToStartTimeToolStripMenuItem, Me.ClearStartAndStopTimesToolStripMenuItem, Me.GoToStopTimeToolStripMenuItem, Me.SetStopTimeToolStripMenuItem})
        Me.MediaToolStripMenuItem.Name = "MediaToolStripMenuItem"
        Me.MediaToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.MediaToolStripMenuItem.Text = "&Media"
        '
        'EncodeToolStripMenuItem
        '
        Me.EncodeToolStripMenuItem.Enabled = False
        Me.EncodeToolStripMenuItem.Image = CType(resources.GetObject("EncodeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EncodeToolStripMenuItem.Name = "EncodeToolStripMenuItem"
        Me.EncodeToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.EncodeToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.EncodeToolStripMenuItem.Text = "&Encode"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(284, 6)
        '
        'PlayToolStripMenuItem
        '
        Me.PlayToolStripMenuItem.Image = CType(resources.GetObject("PlayToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PlayToolStripMenuItem.Name = "PlayToolStripMenuItem"
        Me.PlayToolStripMenuItem.ShortcutKeyDisplayString = "Numpad 5"
        Me.PlayToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.NumPad5), System.Windows.Forms.Keys)
        Me.PlayToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.PlayToolStripMenuItem.Text = "&Play"
        '
        'PauseToolStripMenuItem
        '
        Me.PauseToolStripMenuItem.Image = CType(resources.GetObject("PauseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PauseToolStripMenuItem.Name = "PauseToolStripMenuItem"
        Me.PauseToolStripMenuItem.ShortcutKeyDisplayString = "Numpad 5"
        Me.PauseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.NumPad0), System.Windows.Forms.Keys)
        Me.PauseToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.PauseToolStripMenuItem.Text = "P&ause"
        '
        'RewindToolStripMenuItem
        '
        Me.RewindToolStripMenuItem.Image = CType(resources.GetObject("RewindToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RewindToolStripMenuItem.Name = "RewindToolStripMenuItem"
        Me.RewindToolStripMenuItem.ShortcutKeyDisplayString = "Numpad 7"
        Me.RewindToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.NumPad7), System.Windows.Forms.Keys)
        Me.RewindToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.RewindToolStripMenuItem.Text = "&Rewind"
        '
        'FrameBackToolStripMenuItem
        '
        Me.FrameBackToolStripMenuItem.Image = CType(resources.GetObject("FrameBackToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FrameBackToolStripMenuItem.Name = "FrameBackToolStripMenuItem"
        Me.FrameBackToolStripMenuItem.ShortcutKeyDisplayString = "Numpad 4"
        Me.FrameBackToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.NumPad4), System.Windows.Forms.Keys)
        Me.FrameBackToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.FrameBackToolStripMenuItem.Text = "Frame &Back"
        '
        'FrameForwardToolStripMenuItem
        '
        Me.FrameForwardToolStripMenuItem.Image = CType(resources.GetObject("FrameForwardToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FrameForwardToolStripMenuItem.Name = "FrameForwardToolStripMenuItem"
        Me.FrameForwardToolStripMenuItem.ShortcutKeyDisplayString = "Numpad 6"
        Me.FrameForwardToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.NumPad6), System.Windows.Forms.Keys)
        Me.FrameForwardToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.FrameForwardToolStripMenuItem.Text = "Frame &Forward"
        '
        'FastForwardToolStripMenuItem
        '
        Me.FastForwardToolStripMenuItem.Image = CType(resources.GetObject("FastForwardToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FastForwardToolStripMenuItem.Name = "FastForwardToolStripMenuItem"
        Me.FastForwardToolStripMenuItem.ShortcutKeyDisplayString = "Numpad 9"
        Me.FastForwardToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.NumPad9), System.Windows.Forms.Keys)
        Me.FastForwardToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.FastForwardToolStripMenuItem.Text = "Fast For&ward"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(284, 6)
        '
        'SetStartTimeToolStripMenuItem
        '
        Me.SetStartTimeToolStripMenuItem.Image = CType(resources.GetObject("SetStartTimeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SetStartTimeToolStripMenuItem.Name = "SetStartTimeToolStripMenuItem"
        Me.SetStartTimeToolStripMenuItem.ShortcutKeyDisplayString = "Numpad Subtract"
        Me.SetStartTimeToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.SetStartTimeToolStripMenuItem.Text = "Set &Start Time"
        '
        'GoToStartTimeToolStripMenuItem
        '
        Me.GoToStartTimeToolStripMenuItem.Image = CType(resources.GetObject("GoToStartTimeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GoToStartTimeToolStripMenuItem.Name = "GoToStartTimeToolStripMenuItem"
        Me.GoToStartTimeToolStripMenuItem.ShortcutKeyDisplayString = "Numpad Divide"
        Me.GoToStartTimeToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.GoToStartTimeToolStripMenuItem.Text = "&Go To Start Time"
        '
        'ClearStartAndStopTimesToolStripMenuItem
        '
        Me.ClearStartAndStopTimesToolStripMenuItem.Image = CType(resources.GetObject("ClearStartAndStopTimesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearStartAndStopTimesToolStripMenuItem.Name = "ClearStartAndStopTimesToolStripMenuItem"
        Me.ClearStartAndStopTimesToolStripMenuItem.ShortcutKeyDisplayString = "Numpad Del"
        Me.ClearStartAndStopTimesToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.ClearStartAndStopTimesToolStripMenuItem.Text = "&Clear Start and Stop Times"
        '
        'GoToStopTimeToolStripMenuItem
        '
        Me.GoToStopTimeToolStripMenuItem.Image = CType(resources.GetObject("GoToStopTimeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GoToStopTimeToolStripMenuItem.Name = "GoToStopTimeToolStripMenuItem"
        Me.GoToStopTimeToolStripMenuItem.ShortcutKeyDisplayString = "Numpad Multiply"
        Me.GoToStopTimeToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.GoToStopTimeToolStripMenuItem.Text = "Go &To Stop Time"
        '
        'SetStopTimeToolStripMenuItem
        '
        Me.SetStopTimeToolStripMenuItem.Image = CType(resources.GetObject("SetStopTimeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SetStopTimeToolStripMenuItem.Name = "SetStopTimeToolStripMenuItem"
        Me.SetStopTimeToolStripMenuItem.ShortcutKeyDisplayString = "Numpad Add"
        Me.SetStopTimeToolStripMenuItem.Size = New System.Drawing.Size(287, 22)
        Me.SetStopTimeToolStripMenuItem.Text = "Set Stop Ti&me"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.PlayerGraphToolStripMenuItem, Me.EncoderGraphToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'PlayerGraphToolStripMenuItem
        '
        Me.PlayerGraphToolStripMenuItem.Name = "PlayerGraphToolStripMenuItem"
        Me.PlayerGraphToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.PlayerGraphToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.PlayerGraphToolStripMenuItem.Text = "Player Graph"
        Me.PlayerGraphToolStripMenuItem.Visible = False
        '
        'EncoderGraphToolStripMenuItem
        '
        Me.EncoderGraphToolStripMenuItem.Name = "EncoderGraphToolStripMenuItem"
        Me.EncoderGraphToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.EncoderGraphToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.EncoderGraphToolStripMenuItem.Text = "Encoder Graph"
        Me.EncoderGraphToolStripMenuItem.Visible = False
        '
        'ComboBoxPreset
        '
        Me.ComboBoxPreset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxPreset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPreset.FormattingEnabled = True
        Me.ComboBoxPreset.Location = New System.Drawing.Point(309, 20)
        Me.ComboBoxPreset.Name = "ComboBoxPreset"
        Me.ComboBoxPreset.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxPreset.TabIndex = 2
        Me.ComboBoxPreset.Tag = ""
        '
        'GroupBoxSourceTargetVideo
        '
        Me.GroupBoxSourceTargetVideo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxSourceTargetVideo.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxSourceTargetVideo.Controls.Add(Me.txtSubtitleSource)
        Me.GroupBoxSourceTargetVideo.Controls.Add(Me.btnVideoTarget)
        Me.GroupBoxSourceTargetVideo.Controls.Add(Me.btnSubtitleSource)
        Me.GroupBoxSourceTargetVideo.Controls.Add(Me.txtVideoDestination)
        Me.GroupBoxSourceTargetVideo.Controls.Add(Me.btnVideoSource)
        Me.GroupBoxSourceTargetVideo.Controls.Add(Me.txtVideoSource)
        Me.GroupBoxSourceTargetVideo.Location = New System.Drawing.Point(11, 27)
        Me.GroupBoxSourceTargetVideo.Name = "GroupBoxSourceTargetVideo"
        Me.GroupBoxSourceTargetVideo.Size = New System.Drawing.Size(645, 105)
        Me.GroupBoxSourceTargetVideo.TabIndex = 0
        Me.GroupBoxSourceTargetVideo.TabStop = False
        Me.GroupBoxSourceTargetVideo.Text = "Source and target video"
        '
        'txtSubtitleSource
        '
        Me.txtSubtitleSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubtitleSource.BackColor = System.Drawing.Color.White
        Me.txtSubtitleSource.Location = New System.Drawing.Point(133, 74)
        Me.txtSubtitleSource.Name = "txtSubtitleSource"
        Me.txtSubtitleSource.ReadOnly = True
        Me.txtSubtitleSource.Size = New System.Drawing.Size(498, 21)
        Me.txtSubtitleSource.TabIndex = 5
        Me.txtSubtitleSource.Tag = ""
        '
        'btnSubtitleSource
        '
        Me.btnSubtitleSource.Enabled = False
        Me.btnSubtitleSource.Location = New System.Drawing.Point(12, 73)
        Me.btnSubtitleSource.Name = "btnSubtitleSource"
        Me.btnSubtitleSource.Size = New System.Drawing.Size(110, 23)
        Me.btnSubtitleSource.TabIndex = 4
        Me.btnSubtitleSource.Tag = ""
        Me.btnSubtitleSource.Text = "Subtitles"
        Me.btnSubtitleSource.UseVisualStyleBackColor = True
        '
        'ComboBoxEncoder
        '
        Me.ComboBoxEncoder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEncoder.FormattingEnabled = True
        Me.ComboBoxEncoder.Items.AddRange(New Object() {"H.264 (demo)", "MPEG-2"})
        Me.ComboBoxEncoder.Location = New System.Drawing.Point(12, 20)
        Me.ComboBoxEncoder.Name = "ComboBoxEncoder"
        Me.ComboBoxEncoder.Size = New System.Drawing.Size(110, 21)
        Me.ComboBoxEncoder.TabIndex = 0
        Me.ComboBoxEncoder.Tag = ""
        '
        'GroupBoxEncoder
        '
        Me.GroupBoxEncoder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxEncoder.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxEncoder.Controls.Add(Me.btnAdvancedAudio)
        Me.GroupBoxEncoder.Controls.Add(Me.btnAdvanced)
        Me.GroupBoxEncoder.Controls.Add(Me.PanelToolbarVideo)
        Me.GroupBoxEncoder.Controls.Add(Me.PanelVideoHolder)
        Me.GroupBoxEncoder.Controls.Add(Me.ComboBoxPreset)
        Me.GroupBoxEncoder.Controls.Add(Me.ComboBoxStreamType)
        Me.GroupBoxEncoder.Controls.Add(Me.ComboBoxEncoder)
        Me.GroupBoxEncoder.Location = New System.Drawing.Point(11, 136)
        Me.GroupBoxEncoder.Margin = New System.Windows.Forms.Padding(9, 1, 3, 3)
        Me.GroupBoxEncoder.Name = "GroupBoxEncoder"
        Me.GroupBoxEncoder.Size = New System.Drawing.Size(645, 432)
        Me.GroupBoxEncoder.TabIndex = 1
        Me.GroupBoxEncoder.TabStop = False
        Me.GroupBoxEncoder.Text = "Encoder"
        '
        'btnAdvancedAudio
        '
        Me.btnAdvancedAudio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdvancedAudio.FlatAppearance.BorderSize = 0
        Me.btnAdvancedAudio.Location = New System.Drawing.Point(561, 19)
        Me.btnAdvancedAudio.Name = "btnAdvancedAudio"
        Me.btnAdvancedAudio.Size = New System.Drawing.Size(70, 23)
        Me.btnAdvancedAudio.TabIndex = 4
        Me.btnAdvancedAudio.Tag = ""
        Me.btnAdvancedAudio.Text = "Audio"
        Me.btnAdvancedAudio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdvancedAudio.UseVisualStyleBackColor = True
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdvanced.FlatAppearance.BorderSize = 0
        Me.btnAdvanced.Location = New System.Drawing.Point(486, 19)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(70, 23)
        Me.btnAdvanced.TabIndex = 3
        Me.btnAdvanced.Tag = ""
        Me.btnAdvanced.Text = "Video"
        Me.btnAdvanced.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdvanced.UseVisualStyleBackColor = True
        '
        'PanelToolbarVideo
        '
        Me.PanelToolbarVideo.Controls.Add(Me.ToolbarVideo)
        Me.PanelToolbarVideo.Location = New System.Drawing.Point(58, 385)
        Me.PanelToolbarVideo.Name = "PanelToolbarVideo"
        Me.PanelToolbarVideo.Size = New System.Drawing.Size(529, 42)
        Me.PanelToolbarVideo.TabIndex = 23
        '
        'ComboBoxStreamType
        '
        Me.ComboBoxStreamType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxStreamType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxStreamType.FormattingEnabled = True
        Me.ComboBoxStreamType.Items.AddRange(New Object() {"Elementary (video only)", "Program stream", "Transport stream"})
        Me.ComboBoxStreamType.Location = New System.Drawing.Point(133, 20)
        Me.ComboBoxStreamType.Name = "ComboBoxStreamType"
        Me.ComboBoxStreamType.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxStreamType.TabIndex = 1
        Me.ComboBoxStreamType.Tag = ""
        '
        'PanelStatus
        '
        Me.PanelStatus.BackgroundImage = CType(resources.GetObject("PanelStatus.BackgroundImage"), System.Drawing.Image)
        Me.PanelStatus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelStatus.Controls.Add(Me.labelStatus)
        Me.PanelStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelStatus.Location = New System.Drawing.Point(0, 569)
        Me.PanelStatus.Name = "PanelStatus"
        Me.PanelStatus.Size = New System.Drawing.Size(667, 40)
        Me.PanelStatus.TabIndex = 22
        '
        'labelStatus
        '
        Me.labelStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labelStatus.ForeColor = System.Drawing.Color.Black
        Me.labelStatus.Location = New System.Drawing.Point(136, 11)
        Me.labelStatus.Name = "labelStatus"
        Me.labelStatus.Size = New System.Drawing.Size(357, 13)
        Me.labelStatus.TabIndex = 22
        Me.labelStatus.Text = "Status: Stopped"
        Me.labelStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(667, 609)
        Me.Controls.Add(Me.PanelStatus)
        Me.Controls.Add(Me.GroupBoxEncoder)
        Me.Controls.Add(Me.GroupBoxSourceTargetVideo)
        Me.Controls.Add(Me.MenuStripMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStripMain
        Me.MinimumSize = New System.Drawing.Size(616, 587)
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "skin"
        Me.Text = "Spotwelder Pro"
        Me.ToolbarVideo.ResumeLayout(False)
        Me.ToolbarVideo.PerformLayout()
        Me.PanelVideoHolder.ResumeLayout(False)
        Me.panelTrackbar.ResumeLayout(False)
        Me.panelTrackbarCentre.ResumeLayout(False)
        CType(Me.TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTrackbarTextRight.ResumeLayout(False)
        Me.panelTrackbarTextLeft.ResumeLayout(False)
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.GroupBoxSourceTargetVideo.ResumeLayout(False)
        Me.GroupBoxSourceTargetVideo.PerformLayout()
        Me.GroupBoxEncoder.ResumeLayout(False)
        Me.PanelToolbarVideo.ResumeLayout(False)
        Me.PanelStatus.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
