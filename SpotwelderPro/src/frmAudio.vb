''' <summary>
''' Lets the user pick the audio encoder. When a radio option becomes checked, its handler writes
''' that option's index to My.Settings.AudioEncoderType (AAC 0, AC3 1, LAME MP3 2, MPEG 3). Unless
''' doNotSetAudio is true, it then has Form1 apply the encoder. Unchecking events are ignored, so
''' each switch writes the setting once. The properties button opens Form1's audio encoder property
''' page.
''' </summary>
Public Class frmAudio

    Private Sub btnAudioEncoderProperties_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles btnAudioEncoderProperties.Click
        Form1.ShowAudioEncoderPropertyPage(Form1)
    End Sub

    Private Sub optAudioEncoderAAC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAudioEncoderAAC.CheckedChanged
        If optAudioEncoderAAC.Checked = True Then
            My.Settings.AudioEncoderType = 0
            If Not doNotSetAudio Then Form1.SetAudioEncoder()
        End If
    End Sub

    Private Sub optAudioEncoderAC3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAudioEncoderAC3.CheckedChanged
        If optAudioEncoderAC3.Checked = True Then
            My.Settings.AudioEncoderType = 1
            If Not doNotSetAudio Then Form1.SetAudioEncoder()
        End If
    End Sub

    Private Sub optAudioEncoderLameMP3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAudioEncoderLameMP3.CheckedChanged
        If optAudioEncoderLameMP3.Checked = True Then
            My.Settings.AudioEncoderType = 2
            If Not doNotSetAudio Then Form1.SetAudioEncoder()
        End If
    End Sub

    Private Sub optAudioEncoderMPEG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAudioEncoderMPEG.CheckedChanged
        If optAudioEncoderMPEG.Checked = True Then
            My.Settings.AudioEncoderType = 3
            If Not doNotSetAudio Then Form1.SetAudioEncoder()
        End If
    End Sub
End Class
