<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudio
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optAudioEncoderLameMP3 = New System.Windows.Forms.RadioButton
        Me.btnAudioEncoderProperties = New System.Windows.Forms.Button
        Me.optAudioEncoderMPEG = New System.Windows.Forms.RadioButton
        Me.optAudioEncoderAC3 = New System.Windows.Forms.RadioButton
        Me.optAudioEncoderAAC = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optAudioEncoderLameMP3)
        Me.GroupBox2.Controls.Add(Me.btnAudioEncoderProperties)
        Me.GroupBox2.Controls.Add(Me.optAudioEncoderMPEG)
        Me.GroupBox2.Controls.Add(Me.optAudioEncoderAC3)
        Me.GroupBox2.Controls.Add(Me.optAudioEncoderAAC)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(226, 163)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Audio encoder"
        '
        'optAudioEncoderLameMP3
        '
        Me.optAudioEncoderLameMP3.AutoSize = True
        Me.optAudioEncoderLameMP3.Location = New System.Drawing.Point(19, 96)
        Me.optAudioEncoderLameMP3.Name = "optAudioEncoderLameMP3"
        Me.optAudioEncoderLameMP3.Size = New System.Drawing.Size(138, 17)
        Me.optAudioEncoderLameMP3.TabIndex = 2
        Me.optAudioEncoderLameMP3.Text = "MPEG-1 Layer III (MP3)"
        Me.optAudioEncoderLameMP3.UseVisualStyleBackColor = True
        '
        'btnAudioEncoderProperties
        '
        Me.btnAudioEncoderProperties.Location = New System.Drawing.Point(19, 128)
        Me.btnAudioEncoderProperties.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAudioEncoderProperties.Name = "btnAudioEncoderProperties"
        Me.btnAudioEncoderProperties.Size = New System.Drawing.Size(75, 23)
        Me.btnAudioEncoderProperties.TabIndex = 6
        Me.btnAudioEncoderProperties.Tag = ""
        Me.btnAudioEncoderProperties.Text = "Properties..."
        Me.btnAudioEncoderProperties.UseVisualStyleBackColor = True
        '
        'optAudioEncoderMPEG
        '
        Me.optAudioEncoderMPEG.AutoSize = True
        Me.optAudioEncoderMPEG.Location = New System.Drawing.Point(19, 71)
        Me.optAudioEncoderMPEG.Name = "optAudioEncoderMPEG"
        Me.optAudioEncoderMPEG.Size = New System.Drawing.Size(134, 17)
        Me.optAudioEncoderMPEG.TabIndex = 3
        Me.optAudioEncoderMPEG.Text = "MPEG-1 Layer II (MP2)"
        Me.optAudioEncoderMPEG.UseVisualStyleBackColor = True
        '
        'optAudioEncoderAC3
        '
        Me.optAudioEncoderAC3.AutoSize = True
        Me.optAudioEncoderAC3.Location = New System.Drawing.Point(19, 46)
        Me.optAudioEncoderAC3.Name = "optAudioEncoderAC3"
        Me.optAudioEncoderAC3.Size = New System.Drawing.Size(45, 17)
        Me.optAudioEncoderAC3.TabIndex = 1
        Me.optAudioEncoderAC3.Text = "AC3"
        Me.optAudioEncoderAC3.UseVisualStyleBackColor = True
        '
        'optAudioEncoderAAC
        '
        Me.optAudioEncoderAAC.AutoSize = True
        Me.optAudioEncoderAAC.Checked = True
        Me.optAudioEncoderAAC.Location = New System.Drawing.Point(19, 21)
        Me.optAudioEncoderAAC.Name = "optAudioEncoderAAC"
        Me.optAudioEncoderAAC.Size = New System.Drawing.Size(46, 17)
        Me.optAudioEncoderAAC.TabIndex = 0
        Me.optAudioEncoderAAC.TabStop = True
        Me.optAudioEncoderAAC.Text = "AAC"
        Me.optAudioEncoderAAC.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(163, 182)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Tag = ""
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(84, 182)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Tag = ""
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmAudio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(247, 213)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Audio Settings"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAudioEncoderLameMP3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnAudioEncoderProperties As System.Windows.Forms.Button
    Friend WithEvents optAudioEncoderMPEG As System.Windows.Forms.RadioButton
    Friend WithEvents optAudioEncoderAC3 As System.Windows.Forms.RadioButton
    Friend WithEvents optAudioEncoderAAC As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
