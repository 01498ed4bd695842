''' <summary>
''' Edits the text of the attached subtitle file. Go To jumps to a cue by its number (frmGoto);
''' OK hands the edit back to Form1, which applies it as an import does.
''' </summary>
Public Class frmEditSubtitles
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtSubtitles As New TextBox
    Friend WithEvents btnGoto As New Button
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Text = "Edit Subtitles"
        ClientSize = New Size(520, 400)
        txtSubtitles.Multiline = True
        txtSubtitles.ScrollBars = ScrollBars.Both
        txtSubtitles.WordWrap = False
        txtSubtitles.SetBounds(8, 8, 504, 350)
        txtSubtitles.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnGoto.Text = "Go To..."
        btnGoto.SetBounds(8, 366, 86, 26)
        btnOK.Text = "OK"
        btnOK.SetBounds(334, 366, 86, 26)
        btnCancel.Text = "Cancel"
        btnCancel.SetBounds(426, 366, 86, 26)
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        btnGoto.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Controls.AddRange(New Control() {txtSubtitles, btnGoto, btnOK, btnCancel})
        CancelButton = btnCancel
    End Sub

    ''''Selects the number line of the cue chosen in frmGoto
    Private Sub btnGoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoto.Click
        ''''A cue starts with its number, on the first line or after a blank one
        Dim cueLines As New List(Of Integer)
        Dim lines() As String = txtSubtitles.Lines
        For i As Integer = 0 To lines.Length - 1
            If IsNumeric(lines(i).Trim()) And (i = 0 OrElse lines(i - 1).Trim() = "") Then cueLines.Add(i)
        Next
        If cueLines.Count = 0 Then Exit Sub

        frmGoto.txtSubtitle.Minimum = 1
        frmGoto.txtSubtitle.Maximum = cueLines.Count
        frmGoto.lbSubtitle.Text = "Subtitle (1-" & cueLines.Count & "):"
        If frmGoto.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim line As Integer = cueLines(CInt(frmGoto.txtSubtitle.Value) - 1)
            txtSubtitles.Select(txtSubtitles.GetFirstCharIndexFromLine(line), lines(line).Length)
            txtSubtitles.ScrollToCaret()
            txtSubtitles.Focus()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
