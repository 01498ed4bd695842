''' <summary>
''' Dialog whose Apply and Default buttons each call one Form1 routine, then
''' Form1.GetMPEGParams(False) in that order.
''' </summary>
Public Class frmMPEG2

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Form1.SetMPEGParams()
        Form1.GetMPEGParams(False)
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        Form1.SetEncoderDefaults()
        Form1.GetMPEGParams(False)
    End Sub

    ''' <summary>
    ''' Empty, so closing the form runs no extra step.
    ''' </summary>
    Private Sub frmMPEG2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

End Class
