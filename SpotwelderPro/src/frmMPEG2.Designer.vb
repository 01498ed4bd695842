<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMPEG2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.comboBoxFrameRate = New System.Windows.Forms.ComboBox
        Me.labelFrameRate = New System.Windows.Forms.Label
        Me.checkBoxRealTime = New System.Windows.Forms.CheckBox
        Me.groupBoxMPEG2 = New System.Windows.Forms.GroupBox
        Me.comboBoxWriteSh = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.labelFormat = New System.Windows.Forms.Label
        Me.comboBoxFormat = New System.Windows.Forms.ComboBox
        Me.ComboBoxLevel = New System.Windows.Forms.ComboBox
        Me.comboBoxProgressiveSequence = New System.Windows.Forms.ComboBox
        Me.labelLevel = New System.Windows.Forms.Label
        Me.comboBoxChromaFormat = New System.Windows.Forms.ComboBox
        Me.ComboBoxProfile = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.labelProfile = New System.Windows.Forms.Label
        Me.labelChromaFormat = New System.Windows.Forms.Label
        Me.comboBoxMode = New System.Windows.Forms.ComboBox
        Me.comboBoxTopFieldFirst = New System.Windows.Forms.ComboBox
        Me.LabelPicPulldown = New System.Windows.Forms.Label
        Me.labelTopFieldFirst = New System.Windows.Forms.Label
        Me.labelPicMode = New System.Windows.Forms.Label
        Me.comboBoxAspectRatio = New System.Windows.Forms.ComboBox
        Me.comboBoxPulldown = New System.Windows.Forms.ComboBox
        Me.labelAspectRatio = New System.Windows.Forms.Label
        Me.checkBoxClosedGOP = New System.Windows.Forms.CheckBox
        Me.numericBFrames = New System.Windows.Forms.NumericUpDown
        Me.numericGOPMax = New System.Windows.Forms.NumericUpDown
        Me.checkBoxAdaptive = New System.Windows.Forms.CheckBox
        Me.labelMaxBFrames = New System.Windows.Forms.Label
        Me.checkBoxSCD = New System.Windows.Forms.CheckBox
        Me.labelMaxGOP = New System.Windows.Forms.Label
        Me.groupBoxRateControl = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.numericMuxerTimeShift = New System.Windows.Forms.NumericUpDown
        Me.labelMinBitrate = New System.Windows.Forms.Label
        Me.numericMinBitrate = New System.Windows.Forms.NumericUpDown
        Me.labelMaxBitrate = New System.Windows.Forms.Label
        Me.ComboBoxRC = New System.Windows.Forms.ComboBox
        Me.labelBitrateMode = New System.Windows.Forms.Label
        Me.labelBitrate = New System.Windows.Forms.Label
        Me.numericMaxBitrate = New System.Windows.Forms.NumericUpDown
        Me.numericAvgBitrate = New System.Windows.Forms.NumericUpDown
        Me.numericBQ = New System.Windows.Forms.NumericUpDown
        Me.labelVBVBufferSize = New System.Windows.Forms.Label
        Me.numericPQ = New System.Windows.Forms.NumericUpDown
        Me.labelPQ = New System.Windows.Forms.Label
        Me.numericIQ = New System.Windows.Forms.NumericUpDown
        Me.labelBQ = New System.Windows.Forms.Label
        Me.labelIQ = New System.Windows.Forms.Label
        Me.numericRCSensitivity = New System.Windows.Forms.NumericUpDown
        Me.numericVBVBufferSize = New System.Windows.Forms.NumericUpDown
        Me.labelRCSensitivity = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnDefault = New System.Windows.Forms.Button
        Me.groupBoxMacroBlock = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.comboBoxQuantizeType = New System.Windows.Forms.ComboBox
        Me.comboBoxScanningType = New System.Windows.Forms.ComboBox
        Me.labelScanningType = New System.Windows.Forms.Label
        Me.ComboBoxMaxIntraDC = New System.Windows.Forms.ComboBox
        Me.comboBoxIntraVLCFormat = New System.Windows.Forms.ComboBox
        Me.labelMaxIntraDC = New System.Windows.Forms.Label
        Me.labelIntraVLCFormat = New System.Windows.Forms.Label
        Me.GroupBoxGOP = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.groupBoxMPEG2.SuspendLayout()
        CType(Me.numericBFrames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericGOPMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBoxRateControl.SuspendLayout()
        CType(Me.numericMuxerTimeShift, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericMinBitrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericMaxBitrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericAvgBitrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericBQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericPQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericIQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericRCSensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericVBVBufferSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBoxMacroBlock.SuspendLayout()
        Me.GroupBoxGOP.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'comboBoxFrameRate
        '
        Me.comboBoxFrameRate.BackColor = System.Drawing.SystemColors.Window
        Me.comboBoxFrameRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxFrameRate.FormattingEnabled = True
        Me.comboBoxFrameRate.Items.AddRange(New Object() {"Auto", "23.97", "24", "25", "29.97", "30", "50", "59.94", "60"})
        Me.comboBoxFrameRate.Location = New System.Drawing.Point(97, 226)
        Me.comboBoxFrameRate.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxFrameRate.Name = "comboBoxFrameRate"
        Me.comboBoxFrameRate.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxFrameRate.TabIndex = 19
        Me.comboBoxFrameRate.Tag = ""
        '
        'labelFrameRate
        '
        Me.labelFrameRate.BackColor = System.Drawing.Color.Transparent
        Me.labelFrameRate.Location = New System.Drawing.Point(-1, 229)
        Me.labelFrameRate.Name = "labelFrameRate"
        Me.labelFrameRate.Size = New System.Drawing.Size(91, 13)
        Me.labelFrameRate.TabIndex = 18
        Me.labelFrameRate.Tag = "skin"
        Me.labelFrameRate.Text = "Frame rate:"
        Me.labelFrameRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkBoxRealTime
        '
        Me.checkBoxRealTime.AutoSize = True
        Me.checkBoxRealTime.Location = New System.Drawing.Point(97, 277)
        Me.checkBoxRealTime.Name = "checkBoxRealTime"
        Me.checkBoxRealTime.Size = New System.Drawing.Size(117, 17)
        Me.checkBoxRealTime.TabIndex = 20
        Me.checkBoxRealTime.Text = "Real time encoding"
        Me.checkBoxRealTime.UseVisualStyleBackColor = True
        '
        'groupBoxMPEG2
        '
        Me.groupBoxMPEG2.BackColor = System.Drawing.Color.Transparent
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxWriteSh)
        Me.groupBoxMPEG2.Controls.Add(Me.Label3)
        Me.groupBoxMPEG2.Controls.Add(Me.checkBoxRealTime)
        Me.groupBoxMPEG2.Controls.Add(Me.labelFormat)
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxFrameRate)
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxFormat)
        Me.groupBoxMPEG2.Controls.Add(Me.labelFrameRate)
        Me.groupBoxMPEG2.Controls.Add(Me.ComboBoxLevel)
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxProgressiveSequence)
        Me.groupBoxMPEG2.Controls.Add(Me.labelLevel)
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxChromaFormat)
        Me.groupBoxMPEG2.Controls.Add(Me.ComboBoxProfile)
        Me.groupBoxMPEG2.Controls.Add(Me.Label4)
        Me.groupBoxMPEG2.Controls.Add(Me.labelProfile)
        Me.groupBoxMPEG2.Controls.Add(Me.labelChromaFormat)
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxMode)
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxTopFieldFirst)
        Me.groupBoxMPEG2.Controls.Add(Me.LabelPicPulldown)
        Me.groupBoxMPEG2.Controls.Add(Me.labelTopFieldFirst)
        Me.groupBoxMPEG2.Controls.Add(Me.labelPicMode)
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxAspectRatio)
        Me.groupBoxMPEG2.Controls.Add(Me.comboBoxPulldown)
        Me.groupBoxMPEG2.Controls.Add(Me.labelAspectRatio)
        Me.groupBoxMPEG2.Location = New System.Drawing.Point(9, 6)
        Me.groupBoxMPEG2.Name = "groupBoxMPEG2"
        Me.groupBoxMPEG2.Size = New System.Drawing.Size(226, 300)
        Me.groupBoxMPEG2.TabIndex = 0
        Me.groupBoxMPEG2.TabStop = False
        Me.groupBoxMPEG2.Tag = ""
        Me.groupBoxMPEG2.Text = "MPEG-2"
        '
        'comboBoxWriteSh
        '
        Me.comboBoxWriteSh.BackColor = System.Drawing.SystemColors.Window
        Me.comboBoxWriteSh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxWriteSh.FormattingEnabled = True
        Me.comboBoxWriteSh.Items.AddRange(New Object() {"Auto", "23.97", "24", "25", "29.97", "30", "50", "59.94", "60"})
        Me.comboBoxWriteSh.Location = New System.Drawing.Point(97, 249)
        Me.comboBoxWriteSh.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxWriteSh.Name = "comboBoxWriteSh"
        Me.comboBoxWriteSh.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxWriteSh.TabIndex = 22
        Me.comboBoxWriteSh.Tag = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(-1, 252)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Tag = "skin"
        Me.Label3.Text = "Write SH:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelFormat
        '
        Me.labelFormat.Location = New System.Drawing.Point(6, 22)
        Me.labelFormat.Name = "labelFormat"
        Me.labelFormat.Size = New System.Drawing.Size(84, 13)
        Me.labelFormat.TabIndex = 0
        Me.labelFormat.Text = "Format:"
        Me.labelFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxFormat
        '
        Me.comboBoxFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxFormat.FormattingEnabled = True
        Me.comboBoxFormat.Items.AddRange(New Object() {"4x4 only", "Adaptive", "8x8 only"})
        Me.comboBoxFormat.Location = New System.Drawing.Point(97, 19)
        Me.comboBoxFormat.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxFormat.Name = "comboBoxFormat"
        Me.comboBoxFormat.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxFormat.TabIndex = 1
        Me.comboBoxFormat.Tag = ""
        '
        'ComboBoxLevel
        '
        Me.ComboBoxLevel.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLevel.FormattingEnabled = True
        Me.ComboBoxLevel.Location = New System.Drawing.Point(97, 65)
        Me.ComboBoxLevel.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxLevel.Name = "ComboBoxLevel"
        Me.ComboBoxLevel.Size = New System.Drawing.Size(112, 21)
        Me.ComboBoxLevel.TabIndex = 5
        Me.ComboBoxLevel.Tag = ""
        '
        'comboBoxProgressiveSequence
        '
        Me.comboBoxProgressiveSequence.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxProgressiveSequence.FormattingEnabled = True
        Me.comboBoxProgressiveSequence.Location = New System.Drawing.Point(97, 203)
        Me.comboBoxProgressiveSequence.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxProgressiveSequence.Name = "comboBoxProgressiveSequence"
        Me.comboBoxProgressiveSequence.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxProgressiveSequence.TabIndex = 17
        Me.comboBoxProgressiveSequence.Tag = ""
        '
        'labelLevel
        '
        Me.labelLevel.BackColor = System.Drawing.Color.Transparent
        Me.labelLevel.Location = New System.Drawing.Point(30, 69)
        Me.labelLevel.Name = "labelLevel"
        Me.labelLevel.Size = New System.Drawing.Size(60, 13)
        Me.labelLevel.TabIndex = 4
        Me.labelLevel.Tag = "skin"
        Me.labelLevel.Text = "Level:"
        Me.labelLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxChromaFormat
        '
        Me.comboBoxChromaFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxChromaFormat.FormattingEnabled = True
        Me.comboBoxChromaFormat.Location = New System.Drawing.Point(97, 157)
        Me.comboBoxChromaFormat.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxChromaFormat.Name = "comboBoxChromaFormat"
        Me.comboBoxChromaFormat.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxChromaFormat.TabIndex = 13
        Me.comboBoxChromaFormat.Tag = ""
        '
        'ComboBoxProfile
        '
        Me.ComboBoxProfile.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxProfile.FormattingEnabled = True
        Me.ComboBoxProfile.Location = New System.Drawing.Point(97, 42)
        Me.ComboBoxProfile.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxProfile.Name = "ComboBoxProfile"
        Me.ComboBoxProfile.Size = New System.Drawing.Size(112, 21)
        Me.ComboBoxProfile.TabIndex = 3
        Me.ComboBoxProfile.Tag = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 206)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Prog sequence:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelProfile
        '
        Me.labelProfile.BackColor = System.Drawing.Color.Transparent
        Me.labelProfile.Location = New System.Drawing.Point(30, 45)
        Me.labelProfile.Name = "labelProfile"
        Me.labelProfile.Size = New System.Drawing.Size(60, 13)
        Me.labelProfile.TabIndex = 2
        Me.labelProfile.Tag = "skin"
        Me.labelProfile.Text = "Profile:"
        Me.labelProfile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelChromaFormat
        '
        Me.labelChromaFormat.Location = New System.Drawing.Point(9, 160)
        Me.labelChromaFormat.Name = "labelChromaFormat"
        Me.labelChromaFormat.Size = New System.Drawing.Size(81, 13)
        Me.labelChromaFormat.TabIndex = 12
        Me.labelChromaFormat.Text = "Chroma format:"
        Me.labelChromaFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxMode
        '
        Me.comboBoxMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxMode.FormattingEnabled = True
        Me.comboBoxMode.Location = New System.Drawing.Point(97, 88)
        Me.comboBoxMode.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxMode.Name = "comboBoxMode"
        Me.comboBoxMode.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxMode.TabIndex = 7
        Me.comboBoxMode.Tag = ""
        '
        'comboBoxTopFieldFirst
        '
        Me.comboBoxTopFieldFirst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxTopFieldFirst.FormattingEnabled = True
        Me.comboBoxTopFieldFirst.Location = New System.Drawing.Point(97, 180)
        Me.comboBoxTopFieldFirst.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxTopFieldFirst.Name = "comboBoxTopFieldFirst"
        Me.comboBoxTopFieldFirst.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxTopFieldFirst.TabIndex = 15
        Me.comboBoxTopFieldFirst.Tag = ""
        '
        'LabelPicPulldown
        '
        Me.LabelPicPulldown.Location = New System.Drawing.Point(9, 114)
        Me.LabelPicPulldown.Name = "LabelPicPulldown"
        Me.LabelPicPulldown.Size = New System.Drawing.Size(81, 13)
        Me.LabelPicPulldown.TabIndex = 8
        Me.LabelPicPulldown.Text = "Pulldown:"
        Me.LabelPicPulldown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelTopFieldFirst
        '
        Me.labelTopFieldFirst.Location = New System.Drawing.Point(9, 183)
        Me.labelTopFieldFirst.Name = "labelTopFieldFirst"
        Me.labelTopFieldFirst.Size = New System.Drawing.Size(81, 13)
        Me.labelTopFieldFirst.TabIndex = 14
        Me.labelTopFieldFirst.Text = "Top field first:"
        Me.labelTopFieldFirst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelPicMode
        '
        Me.labelPicMode.Location = New System.Drawing.Point(9, 91)
        Me.labelPicMode.Name = "labelPicMode"
        Me.labelPicMode.Size = New System.Drawing.Size(81, 13)
        Me.labelPicMode.TabIndex = 6
        Me.labelPicMode.Text = "Picture mode:"
        Me.labelPicMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxAspectRatio
        '
        Me.comboBoxAspectRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxAspectRatio.FormattingEnabled = True
        Me.comboBoxAspectRatio.Location = New System.Drawing.Point(97, 134)
        Me.comboBoxAspectRatio.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxAspectRatio.Name = "comboBoxAspectRatio"
        Me.comboBoxAspectRatio.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxAspectRatio.TabIndex = 11
        Me.comboBoxAspectRatio.Tag = ""
        '
        'comboBoxPulldown
        '
        Me.comboBoxPulldown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxPulldown.FormattingEnabled = True
        Me.comboBoxPulldown.Location = New System.Drawing.Point(97, 111)
        Me.comboBoxPulldown.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxPulldown.Name = "comboBoxPulldown"
        Me.comboBoxPulldown.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxPulldown.TabIndex = 9
        Me.comboBoxPulldown.Tag = ""
        '
        'labelAspectRatio
        '
        Me.labelAspectRatio.Location = New System.Drawing.Point(9, 137)
        Me.labelAspectRatio.Name = "labelAspectRatio"
        Me.labelAspectRatio.Size = New System.Drawing.Size(81, 13)
        Me.labelAspectRatio.TabIndex = 10
        Me.labelAspectRatio.Text = "Aspect ratio:"
        Me.labelAspectRatio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkBoxClosedGOP
        '
        Me.checkBoxClosedGOP.AutoSize = True
        Me.checkBoxClosedGOP.BackColor = System.Drawing.Color.Transparent
        Me.checkBoxClosedGOP.Location = New System.Drawing.Point(108, 68)
        Me.checkBoxClosedGOP.Name = "checkBoxClosedGOP"
        Me.checkBoxClosedGOP.Size = New System.Drawing.Size(84, 17)
        Me.checkBoxClosedGOP.TabIndex = 4
        Me.checkBoxClosedGOP.Tag = ""
        Me.checkBoxClosedGOP.Text = "Closed GOP"
        Me.checkBoxClosedGOP.UseVisualStyleBackColor = False
        '
        'numericBFrames
        '
        Me.numericBFrames.BackColor = System.Drawing.SystemColors.Window
        Me.numericBFrames.Location = New System.Drawing.Point(108, 39)
        Me.numericBFrames.Margin = New System.Windows.Forms.Padding(1)
        Me.numericBFrames.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numericBFrames.Name = "numericBFrames"
        Me.numericBFrames.Size = New System.Drawing.Size(112, 20)
        Me.numericBFrames.TabIndex = 3
        Me.numericBFrames.Tag = ""
        '
        'numericGOPMax
        '
        Me.numericGOPMax.BackColor = System.Drawing.SystemColors.Window
        Me.numericGOPMax.Location = New System.Drawing.Point(108, 17)
        Me.numericGOPMax.Margin = New System.Windows.Forms.Padding(1)
        Me.numericGOPMax.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numericGOPMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericGOPMax.Name = "numericGOPMax"
        Me.numericGOPMax.Size = New System.Drawing.Size(112, 20)
        Me.numericGOPMax.TabIndex = 1
        Me.numericGOPMax.Tag = ""
        Me.numericGOPMax.Value = New Decimal(New Integer() {250, 0, 0, 0})
        '
        'checkBoxAdaptive
        '
        Me.checkBoxAdaptive.AutoSize = True
        Me.checkBoxAdaptive.BackColor = System.Drawing.Color.Transparent
        Me.checkBoxAdaptive.Checked = True
        Me.checkBoxAdaptive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkBoxAdaptive.Location = New System.Drawing.Point(108, 91)
        Me.checkBoxAdaptive.Name = "checkBoxAdaptive"
        Me.checkBoxAdaptive.Size = New System.Drawing.Size(68, 17)
        Me.checkBoxAdaptive.TabIndex = 5
        Me.checkBoxAdaptive.Tag = ""
        Me.checkBoxAdaptive.Text = "Adaptive"
        Me.checkBoxAdaptive.UseVisualStyleBackColor = False
        '
        'labelMaxBFrames
        '
        Me.labelMaxBFrames.BackColor = System.Drawing.Color.Transparent
        Me.labelMaxBFrames.Location = New System.Drawing.Point(17, 42)
        Me.labelMaxBFrames.Name = "labelMaxBFrames"
        Me.labelMaxBFrames.Size = New System.Drawing.Size(86, 13)
        Me.labelMaxBFrames.TabIndex = 2
        Me.labelMaxBFrames.Tag = "skin"
        Me.labelMaxBFrames.Text = "Max B-frames:"
        Me.labelMaxBFrames.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkBoxSCD
        '
        Me.checkBoxSCD.AutoSize = True
        Me.checkBoxSCD.BackColor = System.Drawing.Color.Transparent
        Me.checkBoxSCD.Checked = True
        Me.checkBoxSCD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkBoxSCD.Location = New System.Drawing.Point(108, 114)
        Me.checkBoxSCD.Name = "checkBoxSCD"
        Me.checkBoxSCD.Size = New System.Drawing.Size(87, 17)
        Me.checkBoxSCD.TabIndex = 6
        Me.checkBoxSCD.Tag = ""
        Me.checkBoxSCD.Text = "SC detection"
        Me.checkBoxSCD.UseVisualStyleBackColor = False
        '
        'labelMaxGOP
        '
        Me.labelMaxGOP.BackColor = System.Drawing.Color.Transparent
        Me.labelMaxGOP.Location = New System.Drawing.Point(11, 20)
        Me.labelMaxGOP.Name = "labelMaxGOP"
        Me.labelMaxGOP.Size = New System.Drawing.Size(91, 13)
        Me.labelMaxGOP.TabIndex = 0
        Me.labelMaxGOP.Tag = "skin"
        Me.labelMaxGOP.Text = "Max length:"
        Me.labelMaxGOP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'groupBoxRateControl
        '
        Me.groupBoxRateControl.BackColor = System.Drawing.Color.Transparent
        Me.groupBoxRateControl.Controls.Add(Me.Label2)
        Me.groupBoxRateControl.Controls.Add(Me.numericMuxerTimeShift)
        Me.groupBoxRateControl.Controls.Add(Me.labelMinBitrate)
        Me.groupBoxRateControl.Controls.Add(Me.numericMinBitrate)
        Me.groupBoxRateControl.Controls.Add(Me.labelMaxBitrate)
        Me.groupBoxRateControl.Controls.Add(Me.ComboBoxRC)
        Me.groupBoxRateControl.Controls.Add(Me.labelBitrateMode)
        Me.groupBoxRateControl.Controls.Add(Me.labelBitrate)
        Me.groupBoxRateControl.Controls.Add(Me.numericMaxBitrate)
        Me.groupBoxRateControl.Controls.Add(Me.numericAvgBitrate)
        Me.groupBoxRateControl.Location = New System.Drawing.Point(247, 6)
        Me.groupBoxRateControl.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.groupBoxRateControl.Name = "groupBoxRateControl"
        Me.groupBoxRateControl.Size = New System.Drawing.Size(234, 138)
        Me.groupBoxRateControl.TabIndex = 2
        Me.groupBoxRateControl.TabStop = False
        Me.groupBoxRateControl.Tag = ""
        Me.groupBoxRateControl.Text = "Rate control"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(6, 111)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Tag = "skin"
        Me.Label2.Text = "Time shift (ms):"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericMuxerTimeShift
        '
        Me.numericMuxerTimeShift.BackColor = System.Drawing.SystemColors.Window
        Me.numericMuxerTimeShift.Location = New System.Drawing.Point(108, 109)
        Me.numericMuxerTimeShift.Margin = New System.Windows.Forms.Padding(1)
        Me.numericMuxerTimeShift.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numericMuxerTimeShift.Name = "numericMuxerTimeShift"
        Me.numericMuxerTimeShift.Size = New System.Drawing.Size(112, 20)
        Me.numericMuxerTimeShift.TabIndex = 9
        Me.numericMuxerTimeShift.Tag = ""
        '
        'labelMinBitrate
        '
        Me.labelMinBitrate.BackColor = System.Drawing.Color.Transparent
        Me.labelMinBitrate.Location = New System.Drawing.Point(6, 89)
        Me.labelMinBitrate.Name = "labelMinBitrate"
        Me.labelMinBitrate.Size = New System.Drawing.Size(94, 13)
        Me.labelMinBitrate.TabIndex = 6
        Me.labelMinBitrate.Tag = "skin"
        Me.labelMinBitrate.Text = "Min bit rate (bps):"
        Me.labelMinBitrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericMinBitrate
        '
        Me.numericMinBitrate.BackColor = System.Drawing.SystemColors.Window
        Me.numericMinBitrate.Location = New System.Drawing.Point(108, 87)
        Me.numericMinBitrate.Margin = New System.Windows.Forms.Padding(1)
        Me.numericMinBitrate.Maximum = New Decimal(New Integer() {288000000, 0, 0, 0})
        Me.numericMinBitrate.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.numericMinBitrate.Name = "numericMinBitrate"
        Me.numericMinBitrate.Size = New System.Drawing.Size(112, 20)
        Me.numericMinBitrate.TabIndex = 7
        Me.numericMinBitrate.Tag = ""
        Me.numericMinBitrate.Value = New Decimal(New Integer() {3000000, 0, 0, 0})
        '
        'labelMaxBitrate
        '
        Me.labelMaxBitrate.BackColor = System.Drawing.Color.Transparent
        Me.labelMaxBitrate.Location = New System.Drawing.Point(6, 67)
        Me.labelMaxBitrate.Name = "labelMaxBitrate"
        Me.labelMaxBitrate.Size = New System.Drawing.Size(94, 13)
        Me.labelMaxBitrate.TabIndex = 4
        Me.labelMaxBitrate.Tag = "skin"
        Me.labelMaxBitrate.Text = "Max bit rate (bps):"
        Me.labelMaxBitrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxRC
        '
        Me.ComboBoxRC.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxRC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRC.FormattingEnabled = True
        Me.ComboBoxRC.Location = New System.Drawing.Point(108, 19)
        Me.ComboBoxRC.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxRC.Name = "ComboBoxRC"
        Me.ComboBoxRC.Size = New System.Drawing.Size(112, 21)
        Me.ComboBoxRC.TabIndex = 1
        Me.ComboBoxRC.Tag = ""
        '
        'labelBitrateMode
        '
        Me.labelBitrateMode.BackColor = System.Drawing.Color.Transparent
        Me.labelBitrateMode.Location = New System.Drawing.Point(-5, 22)
        Me.labelBitrateMode.Name = "labelBitrateMode"
        Me.labelBitrateMode.Size = New System.Drawing.Size(105, 13)
        Me.labelBitrateMode.TabIndex = 0
        Me.labelBitrateMode.Tag = "skin"
        Me.labelBitrateMode.Text = "Bit rate mode:"
        Me.labelBitrateMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelBitrate
        '
        Me.labelBitrate.BackColor = System.Drawing.Color.Transparent
        Me.labelBitrate.Location = New System.Drawing.Point(6, 44)
        Me.labelBitrate.Name = "labelBitrate"
        Me.labelBitrate.Size = New System.Drawing.Size(94, 13)
        Me.labelBitrate.TabIndex = 2
        Me.labelBitrate.Tag = "skin"
        Me.labelBitrate.Text = "Avg bit rate (bps):"
        Me.labelBitrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericMaxBitrate
        '
        Me.numericMaxBitrate.BackColor = System.Drawing.SystemColors.Window
        Me.numericMaxBitrate.Location = New System.Drawing.Point(108, 65)
        Me.numericMaxBitrate.Margin = New System.Windows.Forms.Padding(1)
        Me.numericMaxBitrate.Maximum = New Decimal(New Integer() {288000000, 0, 0, 0})
        Me.numericMaxBitrate.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.numericMaxBitrate.Name = "numericMaxBitrate"
        Me.numericMaxBitrate.Size = New System.Drawing.Size(112, 20)
        Me.numericMaxBitrate.TabIndex = 5
        Me.numericMaxBitrate.Tag = ""
        Me.numericMaxBitrate.Value = New Decimal(New Integer() {3000000, 0, 0, 0})
        '
        'numericAvgBitrate
        '
        Me.numericAvgBitrate.BackColor = System.Drawing.SystemColors.Window
        Me.numericAvgBitrate.Location = New System.Drawing.Point(108, 42)
        Me.numericAvgBitrate.Margin = New System.Windows.Forms.Padding(1)
        Me.numericAvgBitrate.Maximum = New Decimal(New Integer() {288000000, 0, 0, 0})
        Me.numericAvgBitrate.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.numericAvgBitrate.Name = "numericAvgBitrate"
        Me.numericAvgBitrate.Size = New System.Drawing.Size(112, 20)
        Me.numericAvgBitrate.TabIndex = 3
        Me.numericAvgBitrate.Tag = ""
        Me.numericAvgBitrate.Value = New Decimal(New Integer() {1500000, 0, 0, 0})
        '
        'numericBQ
        '
        Me.numericBQ.BackColor = System.Drawing.SystemColors.Window
        Me.numericBQ.Location = New System.Drawing.Point(108, 108)
        Me.numericBQ.Margin = New System.Windows.Forms.Padding(1)
        Me.numericBQ.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.numericBQ.Name = "numericBQ"
        Me.numericBQ.Size = New System.Drawing.Size(112, 20)
        Me.numericBQ.TabIndex = 17
        Me.numericBQ.Tag = ""
        Me.numericBQ.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'labelVBVBufferSize
        '
        Me.labelVBVBufferSize.Location = New System.Drawing.Point(4, 21)
        Me.labelVBVBufferSize.Name = "labelVBVBufferSize"
        Me.labelVBVBufferSize.Size = New System.Drawing.Size(91, 13)
        Me.labelVBVBufferSize.TabIndex = 8
        Me.labelVBVBufferSize.Text = "VBV buffer size:"
        Me.labelVBVBufferSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericPQ
        '
        Me.numericPQ.BackColor = System.Drawing.SystemColors.Window
        Me.numericPQ.Location = New System.Drawing.Point(108, 86)
        Me.numericPQ.Margin = New System.Windows.Forms.Padding(1)
        Me.numericPQ.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.numericPQ.Name = "numericPQ"
        Me.numericPQ.Size = New System.Drawing.Size(112, 20)
        Me.numericPQ.TabIndex = 15
        Me.numericPQ.Tag = ""
        Me.numericPQ.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'labelPQ
        '
        Me.labelPQ.Location = New System.Drawing.Point(4, 84)
        Me.labelPQ.Name = "labelPQ"
        Me.labelPQ.Size = New System.Drawing.Size(91, 13)
        Me.labelPQ.TabIndex = 14
        Me.labelPQ.Text = "P Quantize:"
        Me.labelPQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericIQ
        '
        Me.numericIQ.BackColor = System.Drawing.SystemColors.Window
        Me.numericIQ.Location = New System.Drawing.Point(108, 63)
        Me.numericIQ.Margin = New System.Windows.Forms.Padding(1)
        Me.numericIQ.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.numericIQ.Name = "numericIQ"
        Me.numericIQ.Size = New System.Drawing.Size(112, 20)
        Me.numericIQ.TabIndex = 13
        Me.numericIQ.Tag = ""
        Me.numericIQ.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'labelBQ
        '
        Me.labelBQ.BackColor = System.Drawing.Color.Transparent
        Me.labelBQ.Location = New System.Drawing.Point(4, 106)
        Me.labelBQ.Name = "labelBQ"
        Me.labelBQ.Size = New System.Drawing.Size(91, 13)
        Me.labelBQ.TabIndex = 16
        Me.labelBQ.Text = "B Quantize"
        Me.labelBQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelIQ
        '
        Me.labelIQ.Location = New System.Drawing.Point(4, 62)
        Me.labelIQ.Name = "labelIQ"
        Me.labelIQ.Size = New System.Drawing.Size(91, 13)
        Me.labelIQ.TabIndex = 12
        Me.labelIQ.Text = "I Quantize:"
        Me.labelIQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericRCSensitivity
        '
        Me.numericRCSensitivity.BackColor = System.Drawing.SystemColors.Window
        Me.numericRCSensitivity.Location = New System.Drawing.Point(108, 41)
        Me.numericRCSensitivity.Margin = New System.Windows.Forms.Padding(1)
        Me.numericRCSensitivity.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.numericRCSensitivity.Name = "numericRCSensitivity"
        Me.numericRCSensitivity.Size = New System.Drawing.Size(112, 20)
        Me.numericRCSensitivity.TabIndex = 11
        Me.numericRCSensitivity.Tag = ""
        Me.numericRCSensitivity.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'numericVBVBufferSize
        '
        Me.numericVBVBufferSize.BackColor = System.Drawing.SystemColors.Window
        Me.numericVBVBufferSize.Location = New System.Drawing.Point(108, 19)
        Me.numericVBVBufferSize.Margin = New System.Windows.Forms.Padding(1)
        Me.numericVBVBufferSize.Maximum = New Decimal(New Integer() {1022, 0, 0, 0})
        Me.numericVBVBufferSize.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.numericVBVBufferSize.Name = "numericVBVBufferSize"
        Me.numericVBVBufferSize.Size = New System.Drawing.Size(112, 20)
        Me.numericVBVBufferSize.TabIndex = 9
        Me.numericVBVBufferSize.Tag = ""
        '
        'labelRCSensitivity
        '
        Me.labelRCSensitivity.Location = New System.Drawing.Point(6, 41)
        Me.labelRCSensitivity.Name = "labelRCSensitivity"
        Me.labelRCSensitivity.Size = New System.Drawing.Size(89, 13)
        Me.labelRCSensitivity.TabIndex = 10
        Me.labelRCSensitivity.Text = "RC sensitivity:"
        Me.labelRCSensitivity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(434, 362)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 7
        Me.btnApply.Tag = ""
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(355, 362)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(276, 362)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Tag = ""
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(9, 362)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnDefault.TabIndex = 4
        Me.btnDefault.Tag = ""
        Me.btnDefault.Text = "Defaults"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'groupBoxMacroBlock
        '
        Me.groupBoxMacroBlock.BackColor = System.Drawing.Color.Transparent
        Me.groupBoxMacroBlock.Controls.Add(Me.Label1)
        Me.groupBoxMacroBlock.Controls.Add(Me.comboBoxQuantizeType)
        Me.groupBoxMacroBlock.Controls.Add(Me.comboBoxScanningType)
        Me.groupBoxMacroBlock.Controls.Add(Me.labelScanningType)
        Me.groupBoxMacroBlock.Controls.Add(Me.ComboBoxMaxIntraDC)
        Me.groupBoxMacroBlock.Controls.Add(Me.comboBoxIntraVLCFormat)
        Me.groupBoxMacroBlock.Controls.Add(Me.labelMaxIntraDC)
        Me.groupBoxMacroBlock.Controls.Add(Me.labelIntraVLCFormat)
        Me.groupBoxMacroBlock.Location = New System.Drawing.Point(9, 159)
        Me.groupBoxMacroBlock.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.groupBoxMacroBlock.Name = "groupBoxMacroBlock"
        Me.groupBoxMacroBlock.Size = New System.Drawing.Size(233, 119)
        Me.groupBoxMacroBlock.TabIndex = 1
        Me.groupBoxMacroBlock.TabStop = False
        Me.groupBoxMacroBlock.Text = "Macro block"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(18, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Quantize type:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxQuantizeType
        '
        Me.comboBoxQuantizeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxQuantizeType.FormattingEnabled = True
        Me.comboBoxQuantizeType.Items.AddRange(New Object() {"4x4 only", "Adaptive", "8x8 only"})
        Me.comboBoxQuantizeType.Location = New System.Drawing.Point(108, 17)
        Me.comboBoxQuantizeType.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxQuantizeType.Name = "comboBoxQuantizeType"
        Me.comboBoxQuantizeType.Size = New System.Drawing.Size(110, 21)
        Me.comboBoxQuantizeType.TabIndex = 1
        Me.comboBoxQuantizeType.Tag = ""
        '
        'comboBoxScanningType
        '
        Me.comboBoxScanningType.BackColor = System.Drawing.SystemColors.Window
        Me.comboBoxScanningType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxScanningType.FormattingEnabled = True
        Me.comboBoxScanningType.Location = New System.Drawing.Point(108, 63)
        Me.comboBoxScanningType.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxScanningType.Name = "comboBoxScanningType"
        Me.comboBoxScanningType.Size = New System.Drawing.Size(110, 21)
        Me.comboBoxScanningType.TabIndex = 5
        Me.comboBoxScanningType.Tag = ""
        '
        'labelScanningType
        '
        Me.labelScanningType.BackColor = System.Drawing.Color.Transparent
        Me.labelScanningType.Location = New System.Drawing.Point(18, 67)
        Me.labelScanningType.Name = "labelScanningType"
        Me.labelScanningType.Size = New System.Drawing.Size(78, 13)
        Me.labelScanningType.TabIndex = 4
        Me.labelScanningType.Tag = "skin"
        Me.labelScanningType.Text = "Scanning type:"
        Me.labelScanningType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxMaxIntraDC
        '
        Me.ComboBoxMaxIntraDC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMaxIntraDC.FormattingEnabled = True
        Me.ComboBoxMaxIntraDC.Location = New System.Drawing.Point(108, 86)
        Me.ComboBoxMaxIntraDC.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxMaxIntraDC.Name = "ComboBoxMaxIntraDC"
        Me.ComboBoxMaxIntraDC.Size = New System.Drawing.Size(110, 21)
        Me.ComboBoxMaxIntraDC.TabIndex = 7
        Me.ComboBoxMaxIntraDC.Tag = ""
        '
        'comboBoxIntraVLCFormat
        '
        Me.comboBoxIntraVLCFormat.BackColor = System.Drawing.SystemColors.Window
        Me.comboBoxIntraVLCFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxIntraVLCFormat.FormattingEnabled = True
        Me.comboBoxIntraVLCFormat.Location = New System.Drawing.Point(108, 40)
        Me.comboBoxIntraVLCFormat.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxIntraVLCFormat.Name = "comboBoxIntraVLCFormat"
        Me.comboBoxIntraVLCFormat.Size = New System.Drawing.Size(110, 21)
        Me.comboBoxIntraVLCFormat.TabIndex = 3
        Me.comboBoxIntraVLCFormat.Tag = ""
        '
        'labelMaxIntraDC
        '
        Me.labelMaxIntraDC.Location = New System.Drawing.Point(15, 89)
        Me.labelMaxIntraDC.Name = "labelMaxIntraDC"
        Me.labelMaxIntraDC.Size = New System.Drawing.Size(81, 13)
        Me.labelMaxIntraDC.TabIndex = 6
        Me.labelMaxIntraDC.Text = "Max intra DC:"
        Me.labelMaxIntraDC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelIntraVLCFormat
        '
        Me.labelIntraVLCFormat.BackColor = System.Drawing.Color.Transparent
        Me.labelIntraVLCFormat.Location = New System.Drawing.Point(6, 43)
        Me.labelIntraVLCFormat.Name = "labelIntraVLCFormat"
        Me.labelIntraVLCFormat.Size = New System.Drawing.Size(90, 13)
        Me.labelIntraVLCFormat.TabIndex = 2
        Me.labelIntraVLCFormat.Tag = "skin"
        Me.labelIntraVLCFormat.Text = "Intra VLC format:"
        Me.labelIntraVLCFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxGOP
        '
        Me.GroupBoxGOP.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxGOP.Controls.Add(Me.numericGOPMax)
        Me.GroupBoxGOP.Controls.Add(Me.checkBoxClosedGOP)
        Me.GroupBoxGOP.Controls.Add(Me.checkBoxSCD)
        Me.GroupBoxGOP.Controls.Add(Me.labelMaxGOP)
        Me.GroupBoxGOP.Controls.Add(Me.labelMaxBFrames)
        Me.GroupBoxGOP.Controls.Add(Me.numericBFrames)
        Me.GroupBoxGOP.Controls.Add(Me.checkBoxAdaptive)
        Me.GroupBoxGOP.Location = New System.Drawing.Point(247, 147)
        Me.GroupBoxGOP.Name = "GroupBoxGOP"
        Me.GroupBoxGOP.Size = New System.Drawing.Size(234, 159)
        Me.GroupBoxGOP.TabIndex = 3
        Me.GroupBoxGOP.TabStop = False
        Me.GroupBoxGOP.Text = "GOP"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(9, 9)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(500, 345)
        Me.TabControl1.TabIndex = 8
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.groupBoxMPEG2)
        Me.TabPage1.Controls.Add(Me.GroupBoxGOP)
        Me.TabPage1.Controls.Add(Me.groupBoxRateControl)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(492, 319)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.groupBoxMacroBlock)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(492, 319)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Advanced"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.numericBQ)
        Me.GroupBox1.Controls.Add(Me.labelVBVBufferSize)
        Me.GroupBox1.Controls.Add(Me.labelRCSensitivity)
        Me.GroupBox1.Controls.Add(Me.numericVBVBufferSize)
        Me.GroupBox1.Controls.Add(Me.numericRCSensitivity)
        Me.GroupBox1.Controls.Add(Me.numericPQ)
        Me.GroupBox1.Controls.Add(Me.labelIQ)
        Me.GroupBox1.Controls.Add(Me.labelBQ)
        Me.GroupBox1.Controls.Add(Me.labelPQ)
        Me.GroupBox1.Controls.Add(Me.numericIQ)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(233, 147)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "RC"
        '
        'frmMPEG2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(518, 390)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMPEG2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "skin"
        Me.Text = "MPEG-2 Encoder Settings"
        Me.groupBoxMPEG2.ResumeLayout(False)
        Me.groupBoxMPEG2.PerformLayout()
        CType(Me.numericBFrames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericGOPMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBoxRateControl.ResumeLayout(False)
        CType(Me.numericMuxerTimeShift, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericMinBitrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericMaxBitrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericAvgBitrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericBQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericPQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericIQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericRCSensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericVBVBufferSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBoxMacroBlock.ResumeLayout(False)
        Me.GroupBoxGOP.ResumeLayout(False)
        Me.GroupBoxGOP.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents checkBoxRealTime As System.Windows.Forms.CheckBox
    Friend WithEvents groupBoxMPEG2 As System.Windows.Forms.GroupBox
    Friend WithEvents labelFormat As System.Windows.Forms.Label
    Friend WithEvents comboBoxFormat As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxLevel As System.Windows.Forms.ComboBox
    Friend WithEvents labelLevel As System.Windows.Forms.Label
    Friend WithEvents ComboBoxProfile As System.Windows.Forms.ComboBox
    Friend WithEvents labelProfile As System.Windows.Forms.Label
    Friend WithEvents numericBFrames As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericGOPMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents checkBoxAdaptive As System.Windows.Forms.CheckBox
    Friend WithEvents labelMaxBFrames As System.Windows.Forms.Label
    Friend WithEvents checkBoxSCD As System.Windows.Forms.CheckBox
    Friend WithEvents labelMaxGOP As System.Windows.Forms.Label
    Friend WithEvents comboBoxMode As System.Windows.Forms.ComboBox
    Friend WithEvents comboBoxPulldown As System.Windows.Forms.ComboBox
    Friend WithEvents labelPicMode As System.Windows.Forms.Label
    Friend WithEvents LabelPicPulldown As System.Windows.Forms.Label
    Friend WithEvents groupBoxRateControl As System.Windows.Forms.GroupBox
    Friend WithEvents labelMaxBitrate As System.Windows.Forms.Label
    Friend WithEvents ComboBoxRC As System.Windows.Forms.ComboBox
    Friend WithEvents labelBitrateMode As System.Windows.Forms.Label
    Friend WithEvents labelBitrate As System.Windows.Forms.Label
    Friend WithEvents numericMaxBitrate As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericAvgBitrate As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents comboBoxFrameRate As System.Windows.Forms.ComboBox
    Friend WithEvents labelFrameRate As System.Windows.Forms.Label
    Friend WithEvents checkBoxClosedGOP As System.Windows.Forms.CheckBox
    Friend WithEvents labelMinBitrate As System.Windows.Forms.Label
    Friend WithEvents numericMinBitrate As System.Windows.Forms.NumericUpDown
    Friend WithEvents comboBoxChromaFormat As System.Windows.Forms.ComboBox
    Friend WithEvents labelChromaFormat As System.Windows.Forms.Label
    Friend WithEvents comboBoxAspectRatio As System.Windows.Forms.ComboBox
    Friend WithEvents labelAspectRatio As System.Windows.Forms.Label
    Friend WithEvents numericBQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericPQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericIQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelVBVBufferSize As System.Windows.Forms.Label
    Friend WithEvents numericRCSensitivity As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelRCSensitivity As System.Windows.Forms.Label
    Friend WithEvents numericVBVBufferSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelIQ As System.Windows.Forms.Label
    Friend WithEvents labelBQ As System.Windows.Forms.Label
    Friend WithEvents labelPQ As System.Windows.Forms.Label
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents groupBoxMacroBlock As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents comboBoxQuantizeType As System.Windows.Forms.ComboBox
    Friend WithEvents comboBoxScanningType As System.Windows.Forms.ComboBox
    Friend WithEvents labelScanningType As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMaxIntraDC As System.Windows.Forms.ComboBox
    Friend WithEvents comboBoxIntraVLCFormat As System.Windows.Forms.ComboBox
    Friend WithEvents labelMaxIntraDC As System.Windows.Forms.Label
    Friend WithEvents labelIntraVLCFormat As System.Windows.Forms.Label
    Friend WithEvents comboBoxProgressiveSequence As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents comboBoxTopFieldFirst As System.Windows.Forms.ComboBox
    Friend WithEvents labelTopFieldFirst As System.Windows.Forms.Label
    Friend WithEvents GroupBoxGOP As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numericMuxerTimeShift As System.Windows.Forms.NumericUpDown
    Friend WithEvents comboBoxWriteSh As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
