''' <summary>
''' Edits encoder settings by delegating all storage to Form1. Apply writes the dialog's values into
''' the encoder and then reads them back. Default resets the encoder and then reads it back. The
''' checkbox and combo handlers only toggle which inputs can be edited, and Load picks the
''' background colour from Form1's skin state.
''' </summary>
Public Class frmAVC

    ''' <summary>
    ''' Writing comes before reading, so the dialog ends up showing the values as the encoder now
    ''' holds them.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        'Store data in encoder
        Form1.SetAVCParams()

        'Get modified data
        Form1.GetAVCParams(False)

    End Sub
    ''' <summary>
    ''' Without the read-back, the dialog would keep showing the pre-reset values.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click

        'Restore default parameters
        Form1.SetEncoderDefaults()

        'Get default data
        Form1.GetAVCParams(False)
    End Sub
    Private Sub checkBoxARAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxARAuto.CheckedChanged
        ' Checking the box locks both text boxes, and unchecking it unlocks them.
        textBoxAR1.Enabled = Not checkBoxARAuto.Checked
        textBoxAR2.Enabled = Not checkBoxARAuto.Checked
    End Sub

    Private Sub checkBoxFixSourceFPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxFixSourceFPS.CheckedChanged
        numericSourceFPS.Enabled = checkBoxFixSourceFPS.Checked
    End Sub

    Private Sub checkBoxFixOutputFPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkBoxFixOutputFPS.CheckedChanged
        numericOutputFPS.Enabled = checkBoxFixOutputFPS.Checked
    End Sub

    Private Sub ComboBoxRC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxRC.SelectedIndexChanged

        'Select mode
        Select Case ComboBoxRC.SelectedIndex
            ' Index 0 disables all four rate inputs, index 2 enables all but the maximum bitrate,
            ' and any other index leaves the enabled states unchanged.
            Case 0
                numericAvgBitrate.Enabled = False
                numericMaxBitrate.Enabled = False
                numericBufferSize.Enabled = False
                numericInitDelay.Enabled = False
            Case 1
                numericAvgBitrate.Enabled = True
                numericMaxBitrate.Enabled = True
                numericBufferSize.Enabled = True
                numericInitDelay.Enabled = True
            Case 2
                numericAvgBitrate.Enabled = True
                numericMaxBitrate.Enabled = False
                numericBufferSize.Enabled = True
                numericInitDelay.Enabled = True
        End Select
    End Sub

    Private Sub frmAVC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Skinned?
        If Form1.IsSkinned Then
            ' The skinned look uses a fixed light grey rather than the system control colour.
            Me.BackColor = Color.FromArgb(240, 240, 240)
        Else
            Me.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    End Sub
End Class
