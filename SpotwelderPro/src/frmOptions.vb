''' <summary>
''' Edits the program's settings: the subtitle style LoadSaveSRTFile writes, the frame rate of
''' subtitle cues, the text encoding, and the muxer time shift. OK saves them.
''' </summary>
Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''''Frame rates of the video standards FillVideoStandardList lists, in its order
    Private ReadOnly frameRates() As Single = {23.976F, 24.0F, 25.0F, 29.97F, 29.97F, 59.94F, 60.0F}

    Friend WithEvents cboAlignment As New ComboBox
    Friend WithEvents cboVerticalAlignment As New ComboBox
    Friend WithEvents btnFont As New Button
    Friend WithEvents numBorder As New NumericUpDown
    Friend WithEvents numShadow As New NumericUpDown
    Friend WithEvents numBlur As New NumericUpDown
    Friend WithEvents cboFrameRate As New ComboBox
    Friend WithEvents cboTextEncoding As New ComboBox
    Friend WithEvents numMuxerTimeShift As New NumericUpDown
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button
    ''' <summary>
    ''' Holds the font picked in the font dialog until OK; it is written to the settings only in
    ''' btnOK_Click, so Cancel leaves the saved font unchanged.
    ''' </summary>
    Private renderFont As Font

    Public Sub New()
        Text = "Options"
        ClientSize = New Size(360, 330)
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        ' Two columns, so the controls added in sequence fill the table row by row: each label
        ' lands in column 0 and its control in column 1.
        Dim table As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2, .Padding = New Padding(8)}
        ' The array alternates a label's text with its control, and the loop walks it in steps of
        ' two, so each pair becomes one row; every label needs a control after it or rows(i + 1)
        ' runs past the end.
        Dim rows() As Object = {"Subtitle alignment:", cboAlignment, "Vertical alignment:", cboVerticalAlignment, _
                                "Subtitle font:", btnFont, "Border:", numBorder, "Shadow:", numShadow, "Blur:", numBlur, _
                                "Frame rate:", cboFrameRate, "Text encoding:", cboTextEncoding, "Muxer time shift:", numMuxerTimeShift}
        For i As Integer = 0 To rows.Length - 1 Step 2
            table.Controls.Add(New Label With {.Text = CStr(rows(i)), .AutoSize = True, .Anchor = AnchorStyles.Left})
            ' Every editing control gets the same width before it joins the table, so the second
            ' column lines up.
            CType(rows(i + 1), Control).Width = 190
            table.Controls.Add(CType(rows(i + 1), Control))
        Next
        ' DropDownList lets the user pick only listed items, so SelectedItem and SelectedIndex
        ' always name a real entry or nothing.
        For Each combo As ComboBox In New ComboBox() {cboAlignment, cboVerticalAlignment, cboFrameRate, cboTextEncoding}
            combo.DropDownStyle = ComboBoxStyle.DropDownList
        Next
        ' The items are built with the same AlignmentToString that Load uses to select one, so the
        ' saved value is found by plain string equality.
        cboAlignment.Items.AddRange(New Object() {AlignmentToString(0), AlignmentToString(1), AlignmentToString(2)})
        cboVerticalAlignment.Items.AddRange(New Object() {VAlignmentToString(0), VAlignmentToString(1), VAlignmentToString(2)})
        ' The index of the chosen item is what gets saved as TextEncoding, so reordering these
        ' entries changes what every saved value means.
        cboTextEncoding.Items.AddRange(New Object() {"System default", "Unicode", "Unicode (big-endian)", "UTF-7", "UTF-8"})
        ' Border and shadow are saved as Single and allow one decimal; blur keeps the default of
        ' none because it is saved as an Integer.
        numBorder.DecimalPlaces = 1
        numShadow.DecimalPlaces = 1
        ' Load assigns the saved value straight to Value, so a saved shift must lie between the
        ' default minimum of 0 and this maximum.
        numMuxerTimeShift.Maximum = 10000
        btnOK.Text = "OK"
        btnOK.SetBounds(180, 296, 80, 26)
        ' The button's DialogResult ends the modal loop only after its Click handler has run, so
        ' btnOK_Click still saves first.
        btnOK.DialogResult = Windows.Forms.DialogResult.OK
        btnCancel.Text = "Cancel"
        btnCancel.SetBounds(268, 296, 80, 26)
        btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel
        Controls.AddRange(New Control() {table, btnOK, btnCancel})
        ' Enter presses btnOK, so it saves the settings just as a click does.
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ''''Shows the saved settings
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboAlignment.SelectedItem = AlignmentToString(My.Settings.DefaultSubtitleAlignment)
        cboVerticalAlignment.SelectedItem = VAlignmentToString(My.Settings.DefaultSubtitleVerticalAlignment)
        renderFont = My.Settings.RenderFont
        btnFont.Text = renderFont.Name & ", " & renderFont.SizeInPoints & "pt"
        ' NumericUpDown works in Decimal while the settings hold Single, hence the CDec here and
        ' the CSng in btnOK_Click.
        numBorder.Value = CDec(My.Settings.Border)
        numShadow.Value = CDec(My.Settings.Shadow)
        numBlur.Value = My.Settings.Blur
        ' The list is emptied before it is refilled, so it cannot hold the entries twice.
        cboFrameRate.Items.Clear()
        ' IndexOf gives -1 for a rate that is not in frameRates, and Math.Max turns that into the
        ' first entry. For example, a saved 25.0 selects index 2 and a saved 30.0 selects index 0.
        ' 29.97 appears twice, and IndexOf always returns 3, its first position.
        FillVideoStandardList(cboFrameRate, Math.Max(0, Array.IndexOf(frameRates, My.Settings.DefaultFrameRate)))
        cboTextEncoding.SelectedIndex = My.Settings.TextEncoding
        numMuxerTimeShift.Value = My.Settings.MuxerTimeShift
    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        ' The dialog opens on the current choice rather than on a default font.
        Dim dialog As New FontDialog With {.Font = renderFont}
        If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            renderFont = dialog.Font
            btnFont.Text = renderFont.Name & ", " & renderFont.SizeInPoints & "pt"
        End If
    End Sub

    ''''Saves the settings
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The chosen strings are converted back to numbers by the inverse functions of those used
        ' to fill the lists.
        My.Settings.DefaultSubtitleAlignment = StringToAlignment(CStr(cboAlignment.SelectedItem))
        My.Settings.DefaultSubtitleVerticalAlignment = StringToVAlignment(CStr(cboVerticalAlignment.SelectedItem))
        My.Settings.RenderFont = renderFont
        My.Settings.Border = CSng(numBorder.Value)
        My.Settings.Shadow = CSng(numShadow.Value)
        My.Settings.Blur = CInt(numBlur.Value)
        ' The selected position indexes frameRates directly, so FillVideoStandardList must list
        ' the standards in that array's order. Both positions 3 and 4 save 29.97.
        My.Settings.DefaultFrameRate = frameRates(cboFrameRate.SelectedIndex)
        My.Settings.TextEncoding = cboTextEncoding.SelectedIndex
        My.Settings.MuxerTimeShift = CInt(numMuxerTimeShift.Value)
        ' Without Save the new values would last only until the program ends.
        My.Settings.Save()
    End Sub
End Class
