<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAVC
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
        Me.comboBoxMode = New System.Windows.Forms.ComboBox
        Me.labelPicMode = New System.Windows.Forms.Label
        Me.labelPicScan = New System.Windows.Forms.Label
        Me.comboBoxFieldOrder = New System.Windows.Forms.ComboBox
        Me.LabelPicPulldown = New System.Windows.Forms.Label
        Me.comboBoxPulldown = New System.Windows.Forms.ComboBox
        Me.checkBoxARAuto = New System.Windows.Forms.CheckBox
        Me.labelARColon = New System.Windows.Forms.Label
        Me.textBoxAR2 = New System.Windows.Forms.TextBox
        Me.textBoxAR1 = New System.Windows.Forms.TextBox
        Me.optSAR = New System.Windows.Forms.RadioButton
        Me.optPAR = New System.Windows.Forms.RadioButton
        Me.labelBetaOffset = New System.Windows.Forms.Label
        Me.labelAlphaOffset = New System.Windows.Forms.Label
        Me.comboBoxDeblockMode = New System.Windows.Forms.ComboBox
        Me.labelDeblockMode = New System.Windows.Forms.Label
        Me.checkBoxFixSourceFPS = New System.Windows.Forms.CheckBox
        Me.checkBoxFixOutputFPS = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.labelLevel = New System.Windows.Forms.Label
        Me.labelProfile = New System.Windows.Forms.Label
        Me.labelBitrate = New System.Windows.Forms.Label
        Me.ComboBoxLevel = New System.Windows.Forms.ComboBox
        Me.ComboBoxProfile = New System.Windows.Forms.ComboBox
        Me.labelBitrateMode = New System.Windows.Forms.Label
        Me.ComboBoxRC = New System.Windows.Forms.ComboBox
        Me.GroupBoxAVC = New System.Windows.Forms.GroupBox
        Me.labelEntropy = New System.Windows.Forms.Label
        Me.numericSliceCount = New System.Windows.Forms.NumericUpDown
        Me.labelTransformSize = New System.Windows.Forms.Label
        Me.comboBoxTransform = New System.Windows.Forms.ComboBox
        Me.comboBoxEntropy = New System.Windows.Forms.ComboBox
        Me.labelSliceCount = New System.Windows.Forms.Label
        Me.GroupBoxRateControl = New System.Windows.Forms.GroupBox
        Me.labelInitDelay = New System.Windows.Forms.Label
        Me.numericInitDelay = New System.Windows.Forms.NumericUpDown
        Me.labelBufferSize = New System.Windows.Forms.Label
        Me.labelMaxBitrate = New System.Windows.Forms.Label
        Me.numericBufferSize = New System.Windows.Forms.NumericUpDown
        Me.numericMaxBitrate = New System.Windows.Forms.NumericUpDown
        Me.numericAvgBitrate = New System.Windows.Forms.NumericUpDown
        Me.GroupBoxGOP = New System.Windows.Forms.GroupBox
        Me.numericBFrames = New System.Windows.Forms.NumericUpDown
        Me.numericGOPMin = New System.Windows.Forms.NumericUpDown
        Me.numericGOPMax = New System.Windows.Forms.NumericUpDown
        Me.labelMinGOP = New System.Windows.Forms.Label
        Me.checkBoxAdaptive = New System.Windows.Forms.CheckBox
        Me.labelMaxBFrames = New System.Windows.Forms.Label
        Me.checkBoxSCD = New System.Windows.Forms.CheckBox
        Me.labelMaxGOP = New System.Windows.Forms.Label
        Me.GroupBoxPicture = New System.Windows.Forms.GroupBox
        Me.GroupBoxFrameRate = New System.Windows.Forms.GroupBox
        Me.numericOutputFPS = New System.Windows.Forms.NumericUpDown
        Me.numericSourceFPS = New System.Windows.Forms.NumericUpDown
        Me.GroupBoxAspect = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnDefault = New System.Windows.Forms.Button
        Me.GroupBoxMisc = New System.Windows.Forms.GroupBox
        Me.numericBetaOffset = New System.Windows.Forms.NumericUpDown
        Me.numericAlphaOffset = New System.Windows.Forms.NumericUpDown
        Me.numericMaxMV = New System.Windows.Forms.NumericUpDown
        Me.numericRefFrames = New System.Windows.Forms.NumericUpDown
        Me.comboBoxRDMetric = New System.Windows.Forms.ComboBox
        Me.labelRDMetric = New System.Windows.Forms.Label
        Me.labelMCMinBlockSize = New System.Windows.Forms.Label
        Me.ComboBoxMCMinBlockSize = New System.Windows.Forms.ComboBox
        Me.labelMaxMV = New System.Windows.Forms.Label
        Me.labelRefFrames = New System.Windows.Forms.Label
        Me.GroupBoxRC = New System.Windows.Forms.GroupBox
        Me.numericBQ = New System.Windows.Forms.NumericUpDown
        Me.numericPQ = New System.Windows.Forms.NumericUpDown
        Me.numericIQ = New System.Windows.Forms.NumericUpDown
        Me.numericMaxQ = New System.Windows.Forms.NumericUpDown
        Me.labelCbQ = New System.Windows.Forms.Label
        Me.numericMinQ = New System.Windows.Forms.NumericUpDown
        Me.labelMinQ = New System.Windows.Forms.Label
        Me.numericCrQO = New System.Windows.Forms.NumericUpDown
        Me.labelCrQ = New System.Windows.Forms.Label
        Me.numericCbQO = New System.Windows.Forms.NumericUpDown
        Me.labelMaxQ = New System.Windows.Forms.Label
        Me.labelIQ = New System.Windows.Forms.Label
        Me.labelBQ = New System.Windows.Forms.Label
        Me.labelPQ = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBoxAVC.SuspendLayout()
        CType(Me.numericSliceCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxRateControl.SuspendLayout()
        CType(Me.numericInitDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericBufferSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericMaxBitrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericAvgBitrate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxGOP.SuspendLayout()
        CType(Me.numericBFrames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericGOPMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericGOPMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPicture.SuspendLayout()
        Me.GroupBoxFrameRate.SuspendLayout()
        CType(Me.numericOutputFPS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericSourceFPS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxAspect.SuspendLayout()
        Me.GroupBoxMisc.SuspendLayout()
        CType(Me.numericBetaOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericAlphaOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericMaxMV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericRefFrames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxRC.SuspendLayout()
        CType(Me.numericBQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericPQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericIQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericMaxQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericMinQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericCrQO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numericCbQO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'comboBoxMode
        '
        Me.comboBoxMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxMode.FormattingEnabled = True
        Me.comboBoxMode.Location = New System.Drawing.Point(97, 19)
        Me.comboBoxMode.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxMode.Name = "comboBoxMode"
        Me.comboBoxMode.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxMode.TabIndex = 1
        Me.comboBoxMode.Tag = ""
        '
        'labelPicMode
        '
        Me.labelPicMode.Location = New System.Drawing.Point(9, 22)
        Me.labelPicMode.Name = "labelPicMode"
        Me.labelPicMode.Size = New System.Drawing.Size(81, 13)
        Me.labelPicMode.TabIndex = 0
        Me.labelPicMode.Text = "Picture mode:"
        Me.labelPicMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelPicScan
        '
        Me.labelPicScan.Location = New System.Drawing.Point(9, 45)
        Me.labelPicScan.Name = "labelPicScan"
        Me.labelPicScan.Size = New System.Drawing.Size(81, 13)
        Me.labelPicScan.TabIndex = 2
        Me.labelPicScan.Text = "Field order:"
        Me.labelPicScan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxFieldOrder
        '
        Me.comboBoxFieldOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxFieldOrder.FormattingEnabled = True
        Me.comboBoxFieldOrder.Items.AddRange(New Object() {"TFF", "BFF", "Auto"})
        Me.comboBoxFieldOrder.Location = New System.Drawing.Point(97, 42)
        Me.comboBoxFieldOrder.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxFieldOrder.Name = "comboBoxFieldOrder"
        Me.comboBoxFieldOrder.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxFieldOrder.TabIndex = 3
        Me.comboBoxFieldOrder.Tag = ""
        '
        'LabelPicPulldown
        '
        Me.LabelPicPulldown.Location = New System.Drawing.Point(9, 68)
        Me.LabelPicPulldown.Name = "LabelPicPulldown"
        Me.LabelPicPulldown.Size = New System.Drawing.Size(81, 13)
        Me.LabelPicPulldown.TabIndex = 4
        Me.LabelPicPulldown.Text = "Pulldown:"
        Me.LabelPicPulldown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxPulldown
        '
        Me.comboBoxPulldown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxPulldown.FormattingEnabled = True
        Me.comboBoxPulldown.Location = New System.Drawing.Point(97, 65)
        Me.comboBoxPulldown.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxPulldown.Name = "comboBoxPulldown"
        Me.comboBoxPulldown.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxPulldown.TabIndex = 5
        Me.comboBoxPulldown.Tag = ""
        '
        'checkBoxARAuto
        '
        Me.checkBoxARAuto.AutoSize = True
        Me.checkBoxARAuto.Location = New System.Drawing.Point(122, 92)
        Me.checkBoxARAuto.Name = "checkBoxARAuto"
        Me.checkBoxARAuto.Size = New System.Drawing.Size(78, 17)
        Me.checkBoxARAuto.TabIndex = 0
        Me.checkBoxARAuto.Text = "Auto mode"
        Me.checkBoxARAuto.UseVisualStyleBackColor = True
        '
        'labelARColon
        '
        Me.labelARColon.AutoSize = True
        Me.labelARColon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelARColon.Location = New System.Drawing.Point(54, 94)
        Me.labelARColon.Name = "labelARColon"
        Me.labelARColon.Size = New System.Drawing.Size(11, 13)
        Me.labelARColon.TabIndex = 8
        Me.labelARColon.Text = ":"
        Me.labelARColon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'textBoxAR2
        '
        Me.textBoxAR2.Location = New System.Drawing.Point(65, 90)
        Me.textBoxAR2.Name = "textBoxAR2"
        Me.textBoxAR2.Size = New System.Drawing.Size(39, 21)
        Me.textBoxAR2.TabIndex = 7
        Me.textBoxAR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'textBoxAR1
        '
        Me.textBoxAR1.Location = New System.Drawing.Point(15, 90)
        Me.textBoxAR1.Name = "textBoxAR1"
        Me.textBoxAR1.Size = New System.Drawing.Size(39, 21)
        Me.textBoxAR1.TabIndex = 6
        Me.textBoxAR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optSAR
        '
        Me.optSAR.AutoSize = True
        Me.optSAR.Location = New System.Drawing.Point(15, 48)
        Me.optSAR.Name = "optSAR"
        Me.optSAR.Size = New System.Drawing.Size(135, 17)
        Me.optSAR.TabIndex = 3
        Me.optSAR.Text = "Use sample aspect raio"
        Me.optSAR.UseVisualStyleBackColor = True
        '
        'optPAR
        '
        Me.optPAR.AutoSize = True
        Me.optPAR.Checked = True
        Me.optPAR.Location = New System.Drawing.Point(15, 25)
        Me.optPAR.Name = "optPAR"
        Me.optPAR.Size = New System.Drawing.Size(142, 17)
        Me.optPAR.TabIndex = 1
        Me.optPAR.TabStop = True
        Me.optPAR.Text = "Use picture aspect ratio "
        Me.optPAR.UseVisualStyleBackColor = True
        '
        'labelBetaOffset
        '
        Me.labelBetaOffset.Location = New System.Drawing.Point(15, 154)
        Me.labelBetaOffset.Name = "labelBetaOffset"
        Me.labelBetaOffset.Size = New System.Drawing.Size(100, 13)
        Me.labelBetaOffset.TabIndex = 12
        Me.labelBetaOffset.Text = "Beta offset"
        Me.labelBetaOffset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelAlphaOffset
        '
        Me.labelAlphaOffset.Location = New System.Drawing.Point(15, 132)
        Me.labelAlphaOffset.Name = "labelAlphaOffset"
        Me.labelAlphaOffset.Size = New System.Drawing.Size(100, 13)
        Me.labelAlphaOffset.TabIndex = 10
        Me.labelAlphaOffset.Text = "Alpha offset"
        Me.labelAlphaOffset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxDeblockMode
        '
        Me.comboBoxDeblockMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxDeblockMode.FormattingEnabled = True
        Me.comboBoxDeblockMode.Items.AddRange(New Object() {"None", "2:3i", "3:2i", "2:3p", "3:2p", "Auto"})
        Me.comboBoxDeblockMode.Location = New System.Drawing.Point(128, 109)
        Me.comboBoxDeblockMode.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxDeblockMode.Name = "comboBoxDeblockMode"
        Me.comboBoxDeblockMode.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxDeblockMode.TabIndex = 9
        Me.comboBoxDeblockMode.TabStop = False
        Me.comboBoxDeblockMode.Tag = ""
        '
        'labelDeblockMode
        '
        Me.labelDeblockMode.Location = New System.Drawing.Point(15, 112)
        Me.labelDeblockMode.Name = "labelDeblockMode"
        Me.labelDeblockMode.Size = New System.Drawing.Size(100, 13)
        Me.labelDeblockMode.TabIndex = 8
        Me.labelDeblockMode.Text = "Deblock mode"
        Me.labelDeblockMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkBoxFixSourceFPS
        '
        Me.checkBoxFixSourceFPS.AutoSize = True
        Me.checkBoxFixSourceFPS.Location = New System.Drawing.Point(18, 22)
        Me.checkBoxFixSourceFPS.Name = "checkBoxFixSourceFPS"
        Me.checkBoxFixSourceFPS.Size = New System.Drawing.Size(129, 17)
        Me.checkBoxFixSourceFPS.TabIndex = 0
        Me.checkBoxFixSourceFPS.Text = "Fix source frame rate"
        Me.checkBoxFixSourceFPS.UseVisualStyleBackColor = True
        '
        'checkBoxFixOutputFPS
        '
        Me.checkBoxFixOutputFPS.AutoSize = True
        Me.checkBoxFixOutputFPS.Location = New System.Drawing.Point(18, 44)
        Me.checkBoxFixOutputFPS.Name = "checkBoxFixOutputFPS"
        Me.checkBoxFixOutputFPS.Size = New System.Drawing.Size(129, 17)
        Me.checkBoxFixOutputFPS.TabIndex = 2
        Me.checkBoxFixOutputFPS.Text = "Fix output frame rate"
        Me.checkBoxFixOutputFPS.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(273, 435)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Tag = ""
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(352, 435)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'labelLevel
        '
        Me.labelLevel.BackColor = System.Drawing.Color.Transparent
        Me.labelLevel.Location = New System.Drawing.Point(30, 46)
        Me.labelLevel.Name = "labelLevel"
        Me.labelLevel.Size = New System.Drawing.Size(60, 13)
        Me.labelLevel.TabIndex = 2
        Me.labelLevel.Tag = "skin"
        Me.labelLevel.Text = "Level:"
        Me.labelLevel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelProfile
        '
        Me.labelProfile.BackColor = System.Drawing.Color.Transparent
        Me.labelProfile.Location = New System.Drawing.Point(30, 22)
        Me.labelProfile.Name = "labelProfile"
        Me.labelProfile.Size = New System.Drawing.Size(60, 13)
        Me.labelProfile.TabIndex = 0
        Me.labelProfile.Tag = "skin"
        Me.labelProfile.Text = "Profile:"
        Me.labelProfile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelBitrate
        '
        Me.labelBitrate.BackColor = System.Drawing.Color.Transparent
        Me.labelBitrate.Location = New System.Drawing.Point(4, 44)
        Me.labelBitrate.Name = "labelBitrate"
        Me.labelBitrate.Size = New System.Drawing.Size(96, 13)
        Me.labelBitrate.TabIndex = 2
        Me.labelBitrate.Tag = "skin"
        Me.labelBitrate.Text = "Avg bit rate (bps):"
        Me.labelBitrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxLevel
        '
        Me.ComboBoxLevel.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLevel.FormattingEnabled = True
        Me.ComboBoxLevel.Location = New System.Drawing.Point(97, 42)
        Me.ComboBoxLevel.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxLevel.Name = "ComboBoxLevel"
        Me.ComboBoxLevel.Size = New System.Drawing.Size(112, 21)
        Me.ComboBoxLevel.TabIndex = 3
        Me.ComboBoxLevel.Tag = ""
        '
        'ComboBoxProfile
        '
        Me.ComboBoxProfile.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxProfile.FormattingEnabled = True
        Me.ComboBoxProfile.Location = New System.Drawing.Point(97, 19)
        Me.ComboBoxProfile.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxProfile.Name = "ComboBoxProfile"
        Me.ComboBoxProfile.Size = New System.Drawing.Size(112, 21)
        Me.ComboBoxProfile.TabIndex = 1
        Me.ComboBoxProfile.Tag = ""
        '
        'labelBitrateMode
        '
        Me.labelBitrateMode.BackColor = System.Drawing.Color.Transparent
        Me.labelBitrateMode.Location = New System.Drawing.Point(7, 22)
        Me.labelBitrateMode.Name = "labelBitrateMode"
        Me.labelBitrateMode.Size = New System.Drawing.Size(93, 13)
        Me.labelBitrateMode.TabIndex = 0
        Me.labelBitrateMode.Tag = "skin"
        Me.labelBitrateMode.Text = "Bit rate mode:"
        Me.labelBitrateMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'GroupBoxAVC
        '
        Me.GroupBoxAVC.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAVC.Controls.Add(Me.labelEntropy)
        Me.GroupBoxAVC.Controls.Add(Me.numericSliceCount)
        Me.GroupBoxAVC.Controls.Add(Me.labelTransformSize)
        Me.GroupBoxAVC.Controls.Add(Me.comboBoxTransform)
        Me.GroupBoxAVC.Controls.Add(Me.comboBoxEntropy)
        Me.GroupBoxAVC.Controls.Add(Me.labelSliceCount)
        Me.GroupBoxAVC.Controls.Add(Me.ComboBoxLevel)
        Me.GroupBoxAVC.Controls.Add(Me.labelLevel)
        Me.GroupBoxAVC.Controls.Add(Me.ComboBoxProfile)
        Me.GroupBoxAVC.Controls.Add(Me.labelProfile)
        Me.GroupBoxAVC.Location = New System.Drawing.Point(9, 6)
        Me.GroupBoxAVC.Name = "GroupBoxAVC"
        Me.GroupBoxAVC.Size = New System.Drawing.Size(224, 142)
        Me.GroupBoxAVC.TabIndex = 0
        Me.GroupBoxAVC.TabStop = False
        Me.GroupBoxAVC.Tag = ""
        Me.GroupBoxAVC.Text = "AVC"
        '
        'labelEntropy
        '
        Me.labelEntropy.Location = New System.Drawing.Point(6, 68)
        Me.labelEntropy.Name = "labelEntropy"
        Me.labelEntropy.Size = New System.Drawing.Size(84, 13)
        Me.labelEntropy.TabIndex = 4
        Me.labelEntropy.Text = "Entropy mode:"
        Me.labelEntropy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericSliceCount
        '
        Me.numericSliceCount.BackColor = System.Drawing.SystemColors.Window
        Me.numericSliceCount.Location = New System.Drawing.Point(97, 111)
        Me.numericSliceCount.Margin = New System.Windows.Forms.Padding(1)
        Me.numericSliceCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numericSliceCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericSliceCount.Name = "numericSliceCount"
        Me.numericSliceCount.Size = New System.Drawing.Size(112, 21)
        Me.numericSliceCount.TabIndex = 9
        Me.numericSliceCount.Tag = ""
        Me.numericSliceCount.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'labelTransformSize
        '
        Me.labelTransformSize.Location = New System.Drawing.Point(6, 91)
        Me.labelTransformSize.Name = "labelTransformSize"
        Me.labelTransformSize.Size = New System.Drawing.Size(84, 13)
        Me.labelTransformSize.TabIndex = 6
        Me.labelTransformSize.Text = "Transform size:"
        Me.labelTransformSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'comboBoxTransform
        '
        Me.comboBoxTransform.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxTransform.FormattingEnabled = True
        Me.comboBoxTransform.Items.AddRange(New Object() {"4x4 only", "Adaptive", "8x8 only"})
        Me.comboBoxTransform.Location = New System.Drawing.Point(97, 88)
        Me.comboBoxTransform.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxTransform.Name = "comboBoxTransform"
        Me.comboBoxTransform.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxTransform.TabIndex = 7
        Me.comboBoxTransform.Tag = ""
        '
        'comboBoxEntropy
        '
        Me.comboBoxEntropy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxEntropy.FormattingEnabled = True
        Me.comboBoxEntropy.Items.AddRange(New Object() {"CAVLC", "CABAC"})
        Me.comboBoxEntropy.Location = New System.Drawing.Point(97, 65)
        Me.comboBoxEntropy.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxEntropy.Name = "comboBoxEntropy"
        Me.comboBoxEntropy.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxEntropy.TabIndex = 5
        Me.comboBoxEntropy.Tag = ""
        '
        'labelSliceCount
        '
        Me.labelSliceCount.Location = New System.Drawing.Point(13, 113)
        Me.labelSliceCount.Name = "labelSliceCount"
        Me.labelSliceCount.Size = New System.Drawing.Size(77, 13)
        Me.labelSliceCount.TabIndex = 8
        Me.labelSliceCount.Text = "Slice count:"
        Me.labelSliceCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxRateControl
        '
        Me.GroupBoxRateControl.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxRateControl.Controls.Add(Me.labelInitDelay)
        Me.GroupBoxRateControl.Controls.Add(Me.numericInitDelay)
        Me.GroupBoxRateControl.Controls.Add(Me.labelBufferSize)
        Me.GroupBoxRateControl.Controls.Add(Me.labelMaxBitrate)
        Me.GroupBoxRateControl.Controls.Add(Me.ComboBoxRC)
        Me.GroupBoxRateControl.Controls.Add(Me.numericBufferSize)
        Me.GroupBoxRateControl.Controls.Add(Me.labelBitrateMode)
        Me.GroupBoxRateControl.Controls.Add(Me.labelBitrate)
        Me.GroupBoxRateControl.Controls.Add(Me.numericMaxBitrate)
        Me.GroupBoxRateControl.Controls.Add(Me.numericAvgBitrate)
        Me.GroupBoxRateControl.Location = New System.Drawing.Point(245, 6)
        Me.GroupBoxRateControl.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.GroupBoxRateControl.Name = "GroupBoxRateControl"
        Me.GroupBoxRateControl.Size = New System.Drawing.Size(234, 142)
        Me.GroupBoxRateControl.TabIndex = 3
        Me.GroupBoxRateControl.TabStop = False
        Me.GroupBoxRateControl.Tag = ""
        Me.GroupBoxRateControl.Text = "Rate control"
        '
        'labelInitDelay
        '
        Me.labelInitDelay.BackColor = System.Drawing.Color.Transparent
        Me.labelInitDelay.Location = New System.Drawing.Point(1, 112)
        Me.labelInitDelay.Name = "labelInitDelay"
        Me.labelInitDelay.Size = New System.Drawing.Size(99, 13)
        Me.labelInitDelay.TabIndex = 8
        Me.labelInitDelay.Tag = "skin"
        Me.labelInitDelay.Text = "Init fullness (kHz):"
        Me.labelInitDelay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericInitDelay
        '
        Me.numericInitDelay.BackColor = System.Drawing.SystemColors.Window
        Me.numericInitDelay.Location = New System.Drawing.Point(108, 110)
        Me.numericInitDelay.Margin = New System.Windows.Forms.Padding(1)
        Me.numericInitDelay.Maximum = New Decimal(New Integer() {288000000, 0, 0, 0})
        Me.numericInitDelay.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.numericInitDelay.Name = "numericInitDelay"
        Me.numericInitDelay.Size = New System.Drawing.Size(112, 21)
        Me.numericInitDelay.TabIndex = 9
        Me.numericInitDelay.Tag = ""
        Me.numericInitDelay.Value = New Decimal(New Integer() {67500, 0, 0, 0})
        '
        'labelBufferSize
        '
        Me.labelBufferSize.BackColor = System.Drawing.Color.Transparent
        Me.labelBufferSize.Location = New System.Drawing.Point(10, 91)
        Me.labelBufferSize.Name = "labelBufferSize"
        Me.labelBufferSize.Size = New System.Drawing.Size(90, 13)
        Me.labelBufferSize.TabIndex = 6
        Me.labelBufferSize.Tag = "skin"
        Me.labelBufferSize.Text = "Buffer size (bits):"
        Me.labelBufferSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelMaxBitrate
        '
        Me.labelMaxBitrate.BackColor = System.Drawing.Color.Transparent
        Me.labelMaxBitrate.Location = New System.Drawing.Point(1, 68)
        Me.labelMaxBitrate.Name = "labelMaxBitrate"
        Me.labelMaxBitrate.Size = New System.Drawing.Size(99, 13)
        Me.labelMaxBitrate.TabIndex = 4
        Me.labelMaxBitrate.Tag = "skin"
        Me.labelMaxBitrate.Text = "Max bit rate (bps):"
        Me.labelMaxBitrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericBufferSize
        '
        Me.numericBufferSize.BackColor = System.Drawing.SystemColors.Window
        Me.numericBufferSize.Location = New System.Drawing.Point(108, 88)
        Me.numericBufferSize.Margin = New System.Windows.Forms.Padding(1)
        Me.numericBufferSize.Maximum = New Decimal(New Integer() {288000000, 0, 0, 0})
        Me.numericBufferSize.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.numericBufferSize.Name = "numericBufferSize"
        Me.numericBufferSize.Size = New System.Drawing.Size(112, 21)
        Me.numericBufferSize.TabIndex = 7
        Me.numericBufferSize.Tag = ""
        Me.numericBufferSize.Value = New Decimal(New Integer() {1200000, 0, 0, 0})
        '
        'numericMaxBitrate
        '
        Me.numericMaxBitrate.BackColor = System.Drawing.SystemColors.Window
        Me.numericMaxBitrate.Location = New System.Drawing.Point(108, 65)
        Me.numericMaxBitrate.Margin = New System.Windows.Forms.Padding(1)
        Me.numericMaxBitrate.Maximum = New Decimal(New Integer() {288000000, 0, 0, 0})
        Me.numericMaxBitrate.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.numericMaxBitrate.Name = "numericMaxBitrate"
        Me.numericMaxBitrate.Size = New System.Drawing.Size(112, 21)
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
        Me.numericAvgBitrate.Size = New System.Drawing.Size(112, 21)
        Me.numericAvgBitrate.TabIndex = 3
        Me.numericAvgBitrate.Tag = ""
        Me.numericAvgBitrate.Value = New Decimal(New Integer() {1500000, 0, 0, 0})
        '
        'GroupBoxGOP
        '
        Me.GroupBoxGOP.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxGOP.Controls.Add(Me.numericBFrames)
        Me.GroupBoxGOP.Controls.Add(Me.numericGOPMin)
        Me.GroupBoxGOP.Controls.Add(Me.numericGOPMax)
        Me.GroupBoxGOP.Controls.Add(Me.labelMinGOP)
        Me.GroupBoxGOP.Controls.Add(Me.checkBoxAdaptive)
        Me.GroupBoxGOP.Controls.Add(Me.labelMaxBFrames)
        Me.GroupBoxGOP.Controls.Add(Me.checkBoxSCD)
        Me.GroupBoxGOP.Controls.Add(Me.labelMaxGOP)
        Me.GroupBoxGOP.Location = New System.Drawing.Point(245, 154)
        Me.GroupBoxGOP.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.GroupBoxGOP.Name = "GroupBoxGOP"
        Me.GroupBoxGOP.Size = New System.Drawing.Size(234, 150)
        Me.GroupBoxGOP.TabIndex = 4
        Me.GroupBoxGOP.TabStop = False
        Me.GroupBoxGOP.Text = "GOP"
        '
        'numericBFrames
        '
        Me.numericBFrames.BackColor = System.Drawing.SystemColors.Window
        Me.numericBFrames.Location = New System.Drawing.Point(108, 96)
        Me.numericBFrames.Margin = New System.Windows.Forms.Padding(1)
        Me.numericBFrames.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numericBFrames.Name = "numericBFrames"
        Me.numericBFrames.Size = New System.Drawing.Size(112, 21)
        Me.numericBFrames.TabIndex = 6
        Me.numericBFrames.Tag = ""
        '
        'numericGOPMin
        '
        Me.numericGOPMin.BackColor = System.Drawing.SystemColors.Window
        Me.numericGOPMin.Location = New System.Drawing.Point(108, 42)
        Me.numericGOPMin.Margin = New System.Windows.Forms.Padding(1)
        Me.numericGOPMin.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numericGOPMin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericGOPMin.Name = "numericGOPMin"
        Me.numericGOPMin.Size = New System.Drawing.Size(112, 21)
        Me.numericGOPMin.TabIndex = 3
        Me.numericGOPMin.Tag = ""
        Me.numericGOPMin.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numericGOPMax
        '
        Me.numericGOPMax.BackColor = System.Drawing.SystemColors.Window
        Me.numericGOPMax.Location = New System.Drawing.Point(108, 20)
        Me.numericGOPMax.Margin = New System.Windows.Forms.Padding(1)
        Me.numericGOPMax.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numericGOPMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericGOPMax.Name = "numericGOPMax"
        Me.numericGOPMax.Size = New System.Drawing.Size(112, 21)
        Me.numericGOPMax.TabIndex = 1
        Me.numericGOPMax.Tag = ""
        Me.numericGOPMax.Value = New Decimal(New Integer() {250, 0, 0, 0})
        '
        'labelMinGOP
        '
        Me.labelMinGOP.BackColor = System.Drawing.Color.Transparent
        Me.labelMinGOP.Location = New System.Drawing.Point(6, 44)
        Me.labelMinGOP.Name = "labelMinGOP"
        Me.labelMinGOP.Size = New System.Drawing.Size(96, 13)
        Me.labelMinGOP.TabIndex = 2
        Me.labelMinGOP.Tag = "skin"
        Me.labelMinGOP.Text = "Minimum length:"
        Me.labelMinGOP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkBoxAdaptive
        '
        Me.checkBoxAdaptive.AutoSize = True
        Me.checkBoxAdaptive.Checked = True
        Me.checkBoxAdaptive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkBoxAdaptive.Location = New System.Drawing.Point(108, 125)
        Me.checkBoxAdaptive.Name = "checkBoxAdaptive"
        Me.checkBoxAdaptive.Size = New System.Drawing.Size(69, 17)
        Me.checkBoxAdaptive.TabIndex = 7
        Me.checkBoxAdaptive.Tag = ""
        Me.checkBoxAdaptive.Text = "Adaptive"
        Me.checkBoxAdaptive.UseVisualStyleBackColor = True
        '
        'labelMaxBFrames
        '
        Me.labelMaxBFrames.BackColor = System.Drawing.Color.Transparent
        Me.labelMaxBFrames.Location = New System.Drawing.Point(-2, 98)
        Me.labelMaxBFrames.Name = "labelMaxBFrames"
        Me.labelMaxBFrames.Size = New System.Drawing.Size(105, 13)
        Me.labelMaxBFrames.TabIndex = 5
        Me.labelMaxBFrames.Tag = "skin"
        Me.labelMaxBFrames.Text = "Max B-frames:"
        Me.labelMaxBFrames.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkBoxSCD
        '
        Me.checkBoxSCD.AutoSize = True
        Me.checkBoxSCD.Checked = True
        Me.checkBoxSCD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkBoxSCD.Location = New System.Drawing.Point(108, 71)
        Me.checkBoxSCD.Name = "checkBoxSCD"
        Me.checkBoxSCD.Size = New System.Drawing.Size(87, 17)
        Me.checkBoxSCD.TabIndex = 4
        Me.checkBoxSCD.Tag = ""
        Me.checkBoxSCD.Text = "SC detection"
        Me.checkBoxSCD.UseVisualStyleBackColor = True
        '
        'labelMaxGOP
        '
        Me.labelMaxGOP.BackColor = System.Drawing.Color.Transparent
        Me.labelMaxGOP.Location = New System.Drawing.Point(6, 22)
        Me.labelMaxGOP.Name = "labelMaxGOP"
        Me.labelMaxGOP.Size = New System.Drawing.Size(96, 13)
        Me.labelMaxGOP.TabIndex = 0
        Me.labelMaxGOP.Tag = "skin"
        Me.labelMaxGOP.Text = "Maximum length:"
        Me.labelMaxGOP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxPicture
        '
        Me.GroupBoxPicture.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxPicture.Controls.Add(Me.comboBoxMode)
        Me.GroupBoxPicture.Controls.Add(Me.comboBoxFieldOrder)
        Me.GroupBoxPicture.Controls.Add(Me.comboBoxPulldown)
        Me.GroupBoxPicture.Controls.Add(Me.labelPicMode)
        Me.GroupBoxPicture.Controls.Add(Me.labelPicScan)
        Me.GroupBoxPicture.Controls.Add(Me.LabelPicPulldown)
        Me.GroupBoxPicture.Location = New System.Drawing.Point(9, 154)
        Me.GroupBoxPicture.Name = "GroupBoxPicture"
        Me.GroupBoxPicture.Size = New System.Drawing.Size(224, 101)
        Me.GroupBoxPicture.TabIndex = 1
        Me.GroupBoxPicture.TabStop = False
        Me.GroupBoxPicture.Text = "Picture"
        '
        'GroupBoxFrameRate
        '
        Me.GroupBoxFrameRate.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxFrameRate.Controls.Add(Me.numericOutputFPS)
        Me.GroupBoxFrameRate.Controls.Add(Me.checkBoxFixSourceFPS)
        Me.GroupBoxFrameRate.Controls.Add(Me.numericSourceFPS)
        Me.GroupBoxFrameRate.Controls.Add(Me.checkBoxFixOutputFPS)
        Me.GroupBoxFrameRate.Location = New System.Drawing.Point(245, 310)
        Me.GroupBoxFrameRate.Name = "GroupBoxFrameRate"
        Me.GroupBoxFrameRate.Size = New System.Drawing.Size(234, 75)
        Me.GroupBoxFrameRate.TabIndex = 5
        Me.GroupBoxFrameRate.TabStop = False
        Me.GroupBoxFrameRate.Text = "Frame rate"
        '
        'numericOutputFPS
        '
        Me.numericOutputFPS.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.numericOutputFPS.BackColor = System.Drawing.SystemColors.Window
        Me.numericOutputFPS.DecimalPlaces = 3
        Me.numericOutputFPS.Enabled = False
        Me.numericOutputFPS.Location = New System.Drawing.Point(153, 44)
        Me.numericOutputFPS.Margin = New System.Windows.Forms.Padding(1)
        Me.numericOutputFPS.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericOutputFPS.Name = "numericOutputFPS"
        Me.numericOutputFPS.Size = New System.Drawing.Size(67, 21)
        Me.numericOutputFPS.TabIndex = 3
        Me.numericOutputFPS.Tag = ""
        Me.numericOutputFPS.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'numericSourceFPS
        '
        Me.numericSourceFPS.BackColor = System.Drawing.SystemColors.Window
        Me.numericSourceFPS.DecimalPlaces = 3
        Me.numericSourceFPS.Enabled = False
        Me.numericSourceFPS.Location = New System.Drawing.Point(153, 21)
        Me.numericSourceFPS.Margin = New System.Windows.Forms.Padding(1)
        Me.numericSourceFPS.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numericSourceFPS.Name = "numericSourceFPS"
        Me.numericSourceFPS.Size = New System.Drawing.Size(67, 21)
        Me.numericSourceFPS.TabIndex = 1
        Me.numericSourceFPS.Tag = ""
        Me.numericSourceFPS.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'GroupBoxAspect
        '
        Me.GroupBoxAspect.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAspect.Controls.Add(Me.Label2)
        Me.GroupBoxAspect.Controls.Add(Me.Label1)
        Me.GroupBoxAspect.Controls.Add(Me.optPAR)
        Me.GroupBoxAspect.Controls.Add(Me.optSAR)
        Me.GroupBoxAspect.Controls.Add(Me.textBoxAR2)
        Me.GroupBoxAspect.Controls.Add(Me.textBoxAR1)
        Me.GroupBoxAspect.Controls.Add(Me.labelARColon)
        Me.GroupBoxAspect.Controls.Add(Me.checkBoxARAuto)
        Me.GroupBoxAspect.Location = New System.Drawing.Point(10, 261)
        Me.GroupBoxAspect.Name = "GroupBoxAspect"
        Me.GroupBoxAspect.Size = New System.Drawing.Size(223, 124)
        Me.GroupBoxAspect.TabIndex = 2
        Me.GroupBoxAspect.TabStop = False
        Me.GroupBoxAspect.Text = "Aspect ratio"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(64, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Height"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Width"
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(9, 435)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnDefault.TabIndex = 8
        Me.btnDefault.Tag = ""
        Me.btnDefault.Text = "Defaults"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'GroupBoxMisc
        '
        Me.GroupBoxMisc.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxMisc.Controls.Add(Me.numericBetaOffset)
        Me.GroupBoxMisc.Controls.Add(Me.numericAlphaOffset)
        Me.GroupBoxMisc.Controls.Add(Me.numericMaxMV)
        Me.GroupBoxMisc.Controls.Add(Me.numericRefFrames)
        Me.GroupBoxMisc.Controls.Add(Me.comboBoxRDMetric)
        Me.GroupBoxMisc.Controls.Add(Me.labelRDMetric)
        Me.GroupBoxMisc.Controls.Add(Me.labelMCMinBlockSize)
        Me.GroupBoxMisc.Controls.Add(Me.ComboBoxMCMinBlockSize)
        Me.GroupBoxMisc.Controls.Add(Me.labelDeblockMode)
        Me.GroupBoxMisc.Controls.Add(Me.labelAlphaOffset)
        Me.GroupBoxMisc.Controls.Add(Me.labelBetaOffset)
        Me.GroupBoxMisc.Controls.Add(Me.labelMaxMV)
        Me.GroupBoxMisc.Controls.Add(Me.comboBoxDeblockMode)
        Me.GroupBoxMisc.Controls.Add(Me.labelRefFrames)
        Me.GroupBoxMisc.Location = New System.Drawing.Point(9, 195)
        Me.GroupBoxMisc.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.GroupBoxMisc.Name = "GroupBoxMisc"
        Me.GroupBoxMisc.Size = New System.Drawing.Size(258, 190)
        Me.GroupBoxMisc.TabIndex = 7
        Me.GroupBoxMisc.TabStop = False
        Me.GroupBoxMisc.Text = "Miscellaneous"
        '
        'numericBetaOffset
        '
        Me.numericBetaOffset.BackColor = System.Drawing.SystemColors.Window
        Me.numericBetaOffset.Location = New System.Drawing.Point(128, 154)
        Me.numericBetaOffset.Margin = New System.Windows.Forms.Padding(1)
        Me.numericBetaOffset.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.numericBetaOffset.Minimum = New Decimal(New Integer() {6, 0, 0, -2147483648})
        Me.numericBetaOffset.Name = "numericBetaOffset"
        Me.numericBetaOffset.Size = New System.Drawing.Size(112, 21)
        Me.numericBetaOffset.TabIndex = 13
        Me.numericBetaOffset.TabStop = False
        Me.numericBetaOffset.Tag = ""
        '
        'numericAlphaOffset
        '
        Me.numericAlphaOffset.BackColor = System.Drawing.SystemColors.Window
        Me.numericAlphaOffset.Location = New System.Drawing.Point(128, 132)
        Me.numericAlphaOffset.Margin = New System.Windows.Forms.Padding(1)
        Me.numericAlphaOffset.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.numericAlphaOffset.Minimum = New Decimal(New Integer() {6, 0, 0, -2147483648})
        Me.numericAlphaOffset.Name = "numericAlphaOffset"
        Me.numericAlphaOffset.Size = New System.Drawing.Size(112, 21)
        Me.numericAlphaOffset.TabIndex = 11
        Me.numericAlphaOffset.TabStop = False
        Me.numericAlphaOffset.Tag = ""
        '
        'numericMaxMV
        '
        Me.numericMaxMV.BackColor = System.Drawing.SystemColors.Window
        Me.numericMaxMV.Location = New System.Drawing.Point(128, 87)
        Me.numericMaxMV.Margin = New System.Windows.Forms.Padding(1)
        Me.numericMaxMV.Maximum = New Decimal(New Integer() {511, 0, 0, 0})
        Me.numericMaxMV.Name = "numericMaxMV"
        Me.numericMaxMV.Size = New System.Drawing.Size(112, 21)
        Me.numericMaxMV.TabIndex = 7
        Me.numericMaxMV.TabStop = False
        Me.numericMaxMV.Tag = ""
        Me.numericMaxMV.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'numericRefFrames
        '
        Me.numericRefFrames.BackColor = System.Drawing.SystemColors.Window
        Me.numericRefFrames.Location = New System.Drawing.Point(128, 65)
        Me.numericRefFrames.Margin = New System.Windows.Forms.Padding(1)
        Me.numericRefFrames.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.numericRefFrames.Name = "numericRefFrames"
        Me.numericRefFrames.Size = New System.Drawing.Size(112, 21)
        Me.numericRefFrames.TabIndex = 5
        Me.numericRefFrames.TabStop = False
        Me.numericRefFrames.Tag = ""
        Me.numericRefFrames.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'comboBoxRDMetric
        '
        Me.comboBoxRDMetric.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboBoxRDMetric.FormattingEnabled = True
        Me.comboBoxRDMetric.Items.AddRange(New Object() {"None", "2:3i", "3:2i", "2:3p", "3:2p", "Auto"})
        Me.comboBoxRDMetric.Location = New System.Drawing.Point(128, 19)
        Me.comboBoxRDMetric.Margin = New System.Windows.Forms.Padding(1)
        Me.comboBoxRDMetric.Name = "comboBoxRDMetric"
        Me.comboBoxRDMetric.Size = New System.Drawing.Size(112, 21)
        Me.comboBoxRDMetric.TabIndex = 1
        Me.comboBoxRDMetric.TabStop = False
        Me.comboBoxRDMetric.Tag = ""
        '
        'labelRDMetric
        '
        Me.labelRDMetric.Location = New System.Drawing.Point(15, 22)
        Me.labelRDMetric.Name = "labelRDMetric"
        Me.labelRDMetric.Size = New System.Drawing.Size(100, 13)
        Me.labelRDMetric.TabIndex = 0
        Me.labelRDMetric.Text = "RD metric:"
        Me.labelRDMetric.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelMCMinBlockSize
        '
        Me.labelMCMinBlockSize.Location = New System.Drawing.Point(15, 45)
        Me.labelMCMinBlockSize.Name = "labelMCMinBlockSize"
        Me.labelMCMinBlockSize.Size = New System.Drawing.Size(100, 13)
        Me.labelMCMinBlockSize.TabIndex = 2
        Me.labelMCMinBlockSize.Text = "MC min block size:"
        Me.labelMCMinBlockSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxMCMinBlockSize
        '
        Me.ComboBoxMCMinBlockSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMCMinBlockSize.FormattingEnabled = True
        Me.ComboBoxMCMinBlockSize.Items.AddRange(New Object() {"None", "2:3i", "3:2i", "2:3p", "3:2p", "Auto"})
        Me.ComboBoxMCMinBlockSize.Location = New System.Drawing.Point(128, 42)
        Me.ComboBoxMCMinBlockSize.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBoxMCMinBlockSize.Name = "ComboBoxMCMinBlockSize"
        Me.ComboBoxMCMinBlockSize.Size = New System.Drawing.Size(112, 21)
        Me.ComboBoxMCMinBlockSize.TabIndex = 3
        Me.ComboBoxMCMinBlockSize.TabStop = False
        Me.ComboBoxMCMinBlockSize.Tag = ""
        '
        'labelMaxMV
        '
        Me.labelMaxMV.Location = New System.Drawing.Point(6, 90)
        Me.labelMaxMV.Name = "labelMaxMV"
        Me.labelMaxMV.Size = New System.Drawing.Size(109, 13)
        Me.labelMaxMV.TabIndex = 6
        Me.labelMaxMV.Text = "Maximum MV length:"
        Me.labelMaxMV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelRefFrames
        '
        Me.labelRefFrames.Location = New System.Drawing.Point(15, 68)
        Me.labelRefFrames.Name = "labelRefFrames"
        Me.labelRefFrames.Size = New System.Drawing.Size(100, 13)
        Me.labelRefFrames.TabIndex = 4
        Me.labelRefFrames.Text = "Reference frames:"
        Me.labelRefFrames.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxRC
        '
        Me.GroupBoxRC.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxRC.Controls.Add(Me.numericBQ)
        Me.GroupBoxRC.Controls.Add(Me.numericPQ)
        Me.GroupBoxRC.Controls.Add(Me.numericIQ)
        Me.GroupBoxRC.Controls.Add(Me.numericMaxQ)
        Me.GroupBoxRC.Controls.Add(Me.labelCbQ)
        Me.GroupBoxRC.Controls.Add(Me.numericMinQ)
        Me.GroupBoxRC.Controls.Add(Me.labelMinQ)
        Me.GroupBoxRC.Controls.Add(Me.numericCrQO)
        Me.GroupBoxRC.Controls.Add(Me.labelCrQ)
        Me.GroupBoxRC.Controls.Add(Me.numericCbQO)
        Me.GroupBoxRC.Controls.Add(Me.labelMaxQ)
        Me.GroupBoxRC.Controls.Add(Me.labelIQ)
        Me.GroupBoxRC.Controls.Add(Me.labelBQ)
        Me.GroupBoxRC.Controls.Add(Me.labelPQ)
        Me.GroupBoxRC.Location = New System.Drawing.Point(9, 6)
        Me.GroupBoxRC.Margin = New System.Windows.Forms.Padding(9, 3, 3, 3)
        Me.GroupBoxRC.Name = "GroupBoxRC"
        Me.GroupBoxRC.Size = New System.Drawing.Size(258, 183)
        Me.GroupBoxRC.TabIndex = 6
        Me.GroupBoxRC.TabStop = False
        Me.GroupBoxRC.Text = "RC"
        '
        'numericBQ
        '
        Me.numericBQ.BackColor = System.Drawing.SystemColors.Window
        Me.numericBQ.Location = New System.Drawing.Point(128, 152)
        Me.numericBQ.Margin = New System.Windows.Forms.Padding(1)
        Me.numericBQ.Maximum = New Decimal(New Integer() {51, 0, 0, 0})
        Me.numericBQ.Name = "numericBQ"
        Me.numericBQ.Size = New System.Drawing.Size(112, 21)
        Me.numericBQ.TabIndex = 13
        Me.numericBQ.TabStop = False
        Me.numericBQ.Tag = ""
        Me.numericBQ.Value = New Decimal(New Integer() {28, 0, 0, 0})
        '
        'numericPQ
        '
        Me.numericPQ.BackColor = System.Drawing.SystemColors.Window
        Me.numericPQ.Location = New System.Drawing.Point(128, 130)
        Me.numericPQ.Margin = New System.Windows.Forms.Padding(1)
        Me.numericPQ.Maximum = New Decimal(New Integer() {51, 0, 0, 0})
        Me.numericPQ.Name = "numericPQ"
        Me.numericPQ.Size = New System.Drawing.Size(112, 21)
        Me.numericPQ.TabIndex = 11
        Me.numericPQ.TabStop = False
        Me.numericPQ.Tag = ""
        Me.numericPQ.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'numericIQ
        '
        Me.numericIQ.BackColor = System.Drawing.SystemColors.Window
        Me.numericIQ.Location = New System.Drawing.Point(128, 107)
        Me.numericIQ.Margin = New System.Windows.Forms.Padding(1)
        Me.numericIQ.Maximum = New Decimal(New Integer() {51, 0, 0, 0})
        Me.numericIQ.Name = "numericIQ"
        Me.numericIQ.Size = New System.Drawing.Size(112, 21)
        Me.numericIQ.TabIndex = 9
        Me.numericIQ.TabStop = False
        Me.numericIQ.Tag = ""
        Me.numericIQ.Value = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'numericMaxQ
        '
        Me.numericMaxQ.BackColor = System.Drawing.SystemColors.Window
        Me.numericMaxQ.Location = New System.Drawing.Point(128, 84)
        Me.numericMaxQ.Margin = New System.Windows.Forms.Padding(1)
        Me.numericMaxQ.Maximum = New Decimal(New Integer() {51, 0, 0, 0})
        Me.numericMaxQ.Name = "numericMaxQ"
        Me.numericMaxQ.Size = New System.Drawing.Size(112, 21)
        Me.numericMaxQ.TabIndex = 7
        Me.numericMaxQ.TabStop = False
        Me.numericMaxQ.Tag = ""
        Me.numericMaxQ.Value = New Decimal(New Integer() {51, 0, 0, 0})
        '
        'labelCbQ
        '
        Me.labelCbQ.Location = New System.Drawing.Point(24, 18)
        Me.labelCbQ.Name = "labelCbQ"
        Me.labelCbQ.Size = New System.Drawing.Size(91, 13)
        Me.labelCbQ.TabIndex = 0
        Me.labelCbQ.Text = "Cb Quant offset:"
        Me.labelCbQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericMinQ
        '
        Me.numericMinQ.BackColor = System.Drawing.SystemColors.Window
        Me.numericMinQ.Location = New System.Drawing.Point(128, 62)
        Me.numericMinQ.Margin = New System.Windows.Forms.Padding(1)
        Me.numericMinQ.Maximum = New Decimal(New Integer() {51, 0, 0, 0})
        Me.numericMinQ.Name = "numericMinQ"
        Me.numericMinQ.Size = New System.Drawing.Size(112, 21)
        Me.numericMinQ.TabIndex = 5
        Me.numericMinQ.TabStop = False
        Me.numericMinQ.Tag = ""
        '
        'labelMinQ
        '
        Me.labelMinQ.Location = New System.Drawing.Point(24, 62)
        Me.labelMinQ.Name = "labelMinQ"
        Me.labelMinQ.Size = New System.Drawing.Size(91, 13)
        Me.labelMinQ.TabIndex = 4
        Me.labelMinQ.Text = "Minimum Quant:"
        Me.labelMinQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericCrQO
        '
        Me.numericCrQO.BackColor = System.Drawing.SystemColors.Window
        Me.numericCrQO.Location = New System.Drawing.Point(128, 39)
        Me.numericCrQO.Margin = New System.Windows.Forms.Padding(1)
        Me.numericCrQO.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numericCrQO.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.numericCrQO.Name = "numericCrQO"
        Me.numericCrQO.Size = New System.Drawing.Size(112, 21)
        Me.numericCrQO.TabIndex = 3
        Me.numericCrQO.TabStop = False
        Me.numericCrQO.Tag = ""
        '
        'labelCrQ
        '
        Me.labelCrQ.Location = New System.Drawing.Point(24, 40)
        Me.labelCrQ.Name = "labelCrQ"
        Me.labelCrQ.Size = New System.Drawing.Size(91, 13)
        Me.labelCrQ.TabIndex = 2
        Me.labelCrQ.Text = "Cr Quant offset:"
        Me.labelCrQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'numericCbQO
        '
        Me.numericCbQO.BackColor = System.Drawing.SystemColors.Window
        Me.numericCbQO.Location = New System.Drawing.Point(128, 16)
        Me.numericCbQO.Margin = New System.Windows.Forms.Padding(1)
        Me.numericCbQO.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numericCbQO.Minimum = New Decimal(New Integer() {10, 0, 0, -2147483648})
        Me.numericCbQO.Name = "numericCbQO"
        Me.numericCbQO.Size = New System.Drawing.Size(112, 21)
        Me.numericCbQO.TabIndex = 1
        Me.numericCbQO.TabStop = False
        Me.numericCbQO.Tag = ""
        '
        'labelMaxQ
        '
        Me.labelMaxQ.Location = New System.Drawing.Point(24, 84)
        Me.labelMaxQ.Name = "labelMaxQ"
        Me.labelMaxQ.Size = New System.Drawing.Size(91, 13)
        Me.labelMaxQ.TabIndex = 6
        Me.labelMaxQ.Text = "Maximum Quant:"
        Me.labelMaxQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelIQ
        '
        Me.labelIQ.Location = New System.Drawing.Point(24, 106)
        Me.labelIQ.Name = "labelIQ"
        Me.labelIQ.Size = New System.Drawing.Size(91, 13)
        Me.labelIQ.TabIndex = 8
        Me.labelIQ.Text = "I-Quant:"
        Me.labelIQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelBQ
        '
        Me.labelBQ.Location = New System.Drawing.Point(24, 150)
        Me.labelBQ.Name = "labelBQ"
        Me.labelBQ.Size = New System.Drawing.Size(91, 13)
        Me.labelBQ.TabIndex = 12
        Me.labelBQ.Text = "B-Quant:"
        Me.labelBQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labelPQ
        '
        Me.labelPQ.Location = New System.Drawing.Point(24, 128)
        Me.labelPQ.Name = "labelPQ"
        Me.labelPQ.Size = New System.Drawing.Size(91, 13)
        Me.labelPQ.TabIndex = 10
        Me.labelPQ.Text = "P-Quant:"
        Me.labelPQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(431, 435)
        Me.btnApply.Margin = New System.Windows.Forms.Padding(2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 11
        Me.btnApply.Tag = ""
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(9, 9)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(497, 421)
        Me.TabControl1.TabIndex = 12
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBoxAVC)
        Me.TabPage1.Controls.Add(Me.GroupBoxAspect)
        Me.TabPage1.Controls.Add(Me.GroupBoxRateControl)
        Me.TabPage1.Controls.Add(Me.GroupBoxGOP)
        Me.TabPage1.Controls.Add(Me.GroupBoxPicture)
        Me.TabPage1.Controls.Add(Me.GroupBoxFrameRate)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(489, 395)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBoxRC)
        Me.TabPage2.Controls.Add(Me.GroupBoxMisc)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(489, 395)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Advanced"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'frmAVC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(515, 465)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAVC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "skin"
        Me.Text = "H.264/AVC Video Encoder Settings"
        Me.GroupBoxAVC.ResumeLayout(False)
        CType(Me.numericSliceCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxRateControl.ResumeLayout(False)
        CType(Me.numericInitDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericBufferSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericMaxBitrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericAvgBitrate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxGOP.ResumeLayout(False)
        Me.GroupBoxGOP.PerformLayout()
        CType(Me.numericBFrames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericGOPMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericGOPMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPicture.ResumeLayout(False)
        Me.GroupBoxFrameRate.ResumeLayout(False)
        Me.GroupBoxFrameRate.PerformLayout()
        CType(Me.numericOutputFPS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericSourceFPS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxAspect.ResumeLayout(False)
        Me.GroupBoxAspect.PerformLayout()
        Me.GroupBoxMisc.ResumeLayout(False)
        CType(Me.numericBetaOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericAlphaOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericMaxMV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericRefFrames, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxRC.ResumeLayout(False)
        CType(Me.numericBQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericPQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericIQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericMaxQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericMinQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericCrQO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numericCbQO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents comboBoxMode As System.Windows.Forms.ComboBox
    Friend WithEvents labelPicMode As System.Windows.Forms.Label
    Friend WithEvents labelPicScan As System.Windows.Forms.Label
    Friend WithEvents comboBoxFieldOrder As System.Windows.Forms.ComboBox
    Friend WithEvents LabelPicPulldown As System.Windows.Forms.Label
    Friend WithEvents comboBoxPulldown As System.Windows.Forms.ComboBox
    Friend WithEvents checkBoxARAuto As System.Windows.Forms.CheckBox
    Friend WithEvents labelARColon As System.Windows.Forms.Label
    Friend WithEvents textBoxAR2 As System.Windows.Forms.TextBox
    Friend WithEvents textBoxAR1 As System.Windows.Forms.TextBox
    Friend WithEvents optSAR As System.Windows.Forms.RadioButton
    Friend WithEvents optPAR As System.Windows.Forms.RadioButton
    Friend WithEvents labelBetaOffset As System.Windows.Forms.Label
    Friend WithEvents labelAlphaOffset As System.Windows.Forms.Label
    Friend WithEvents comboBoxDeblockMode As System.Windows.Forms.ComboBox
    Friend WithEvents labelDeblockMode As System.Windows.Forms.Label
    Friend WithEvents checkBoxFixOutputFPS As System.Windows.Forms.CheckBox
    Friend WithEvents checkBoxFixSourceFPS As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents labelLevel As System.Windows.Forms.Label
    Friend WithEvents labelProfile As System.Windows.Forms.Label
    Friend WithEvents labelBitrate As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLevel As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxProfile As System.Windows.Forms.ComboBox
    Friend WithEvents labelBitrateMode As System.Windows.Forms.Label
    Friend WithEvents ComboBoxRC As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxAVC As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxRateControl As System.Windows.Forms.GroupBox
    Friend WithEvents labelBufferSize As System.Windows.Forms.Label
    Friend WithEvents labelMaxBitrate As System.Windows.Forms.Label
    Friend WithEvents GroupBoxGOP As System.Windows.Forms.GroupBox
    Friend WithEvents numericBufferSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericMaxBitrate As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericAvgBitrate As System.Windows.Forms.NumericUpDown
    Friend WithEvents checkBoxAdaptive As System.Windows.Forms.CheckBox
    Friend WithEvents labelMaxBFrames As System.Windows.Forms.Label
    Friend WithEvents checkBoxSCD As System.Windows.Forms.CheckBox
    Friend WithEvents labelMaxGOP As System.Windows.Forms.Label
    Friend WithEvents GroupBoxPicture As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxAspect As System.Windows.Forms.GroupBox
    Friend WithEvents numericOutputFPS As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericSourceFPS As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelInitDelay As System.Windows.Forms.Label
    Friend WithEvents numericInitDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelEntropy As System.Windows.Forms.Label
    Friend WithEvents numericSliceCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents labelTransformSize As System.Windows.Forms.Label
    Friend WithEvents comboBoxTransform As System.Windows.Forms.ComboBox
    Friend WithEvents comboBoxEntropy As System.Windows.Forms.ComboBox
    Friend WithEvents labelSliceCount As System.Windows.Forms.Label
    Friend WithEvents GroupBoxFrameRate As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxMisc As System.Windows.Forms.GroupBox
    Friend WithEvents comboBoxRDMetric As System.Windows.Forms.ComboBox
    Friend WithEvents labelRDMetric As System.Windows.Forms.Label
    Friend WithEvents labelMCMinBlockSize As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMCMinBlockSize As System.Windows.Forms.ComboBox
    Friend WithEvents labelMaxMV As System.Windows.Forms.Label
    Friend WithEvents labelRefFrames As System.Windows.Forms.Label
    Friend WithEvents GroupBoxRC As System.Windows.Forms.GroupBox
    Friend WithEvents labelCbQ As System.Windows.Forms.Label
    Friend WithEvents labelMinQ As System.Windows.Forms.Label
    Friend WithEvents labelCrQ As System.Windows.Forms.Label
    Friend WithEvents labelMaxQ As System.Windows.Forms.Label
    Friend WithEvents labelIQ As System.Windows.Forms.Label
    Friend WithEvents labelBQ As System.Windows.Forms.Label
    Friend WithEvents labelPQ As System.Windows.Forms.Label
    Friend WithEvents labelMinGOP As System.Windows.Forms.Label
    Friend WithEvents numericBFrames As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericGOPMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericGOPMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents numericBQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericPQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericIQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericMaxQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericMinQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericCrQO As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericCbQO As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericMaxMV As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericRefFrames As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericBetaOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents numericAlphaOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
End Class
