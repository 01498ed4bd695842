Imports Garleza.Utilities

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Start-up "

    ''''Creates the encoder graph and joins the start-up parts
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''''Parameter ids of the video encoders
        clsidProfile = New Guid("A0821DE9-9E9D-4CDE-9283-F5CF930A8B58")
        clsidPreset = New Guid("9771BBE0-2CB6-45E2-A890-98FB7D3132D5")
        clsidLevel = New Guid("8E519F58-F8D9-4E35-94F3-FA5DC99A740E")
        clsidBitrateMode = New Guid("18A0155A-821B-4F48-8743-17785A95CAB4")
        clsidPictureMode = New Guid("75D6CDA0-32EA-4bbc-A7CD-26FF36801BE1")
        clsidAVGBitrate = New Guid("26527CED-6DDF-45C0-9D97-F0D8DC391569")
        clsidRDMetric = New Guid("97e47e0f-19d4-44b6-9d06-e4c0f3f77b49")
        clsidMCMinBlockSize = New Guid("c6d8546d-d858-4104-b933-7b42849f6c62")
        clsidDeblockMode = New Guid("d85dfb8e-6fcb-42f6-88f3-613518e6ae54")
        clsidPulldown = New Guid("1DC5ABB7-E065-4161-8B55-920E48B2FA87")
        clsidFieldOrder = New Guid("088CACD9-BC8B-4d7d-B125-ED3659E6847D")
        clsidEncodedFrames = New Guid("1C914EB0-018E-4DE5-B2DF-285618A16750")
        clsidSourceFrameRate = New Guid("EC5B6D4C-D260-4D7A-9B51-E5CC98AC6E7D")
        clsidFormat = New Guid("54DB056C-1A04-4EA2-A59A-19A8DA4B3070")
        clsidMAXBitrate = New Guid("42C8D919-C9B2-4C4D-A0A3-264148BBE8CD")
        clsidMaxGOP = New Guid("F8B22129-B170-4BFD-A96F-623261625019")
        clsidBCount = New Guid("3AD07780-1B33-434D-A34B-2123B318C32A")
        clsidRealTimeEncoding = New Guid("E554F7D4-D4D6-4FCA-98BE-FDAFAE1F3A49")
        clsidAspectRatio = New Guid("F50AAAE8-1AA8-4E79-9500-4E336D8DC76B")
        clsidChromaFormat = New Guid("1F520A4D-A453-4620-9CFE-D74D69787560")
        clsidFrameRate = New Guid("79B85286-AD96-4C6C-B711-99F38A3F3F8C")
        clsidQuantizeType = New Guid("8154F760-70A0-4D26-884F-53E5FB6BFDA6")
        clsidIntraVLC = New Guid("6F2ADC1E-A357-48D4-B3F5-6A86B44B16B2")
        clsidProgressiveSequence = New Guid("AE9B4FE3-DB70-47C0-88AD-61C697577698")
        clsidMaxIntraDC = New Guid("9AE57D28-ED40-4FC3-A271-981FCF4AB735")
        clsidScanningType = New Guid("556CCE6C-523E-4674-9C7C-AA7DEDC84680")
        clsidWriteSh = New Guid("8CF6985C-13B6-433D-A457-CCAFD6BC62E6")

        CheckLogFileSize()
        ' The encoder graph is created before the toolbar, skin and settings steps.
        ' Form1_FormClosing calls ExitButtonClick only once this field is set, so if loading fails
        ' before this line the window closes without that call.
        encoderGraph = New MyEncoder
        InitToolbar()
        InitSkin()
        SetSkinStyle(0)
        SetControlAnchors()
        GetSettings()
    End Sub

    ''''Closing the window ends the program as File > Exit does
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' This reads as IsNot Nothing. The FormClosingEventArgs is passed on as the EventArgs of
        ' ExitButtonClick, so closing the window and File > Exit go through the same shutdown
        ' code.
        If encoderGraph Is Nothing = False Then ExitButtonClick(sender, e)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' About is the form's default instance and is shown modally over the main window.
        About.ShowDialog()
    End Sub

#End Region

#Region " Sources and encoding "

    ''''Whether two paths name the same file
    Private Function SourcesAreEqual(ByVal file1 As String, ByVal file2 As String) As Boolean
        ' Backslashes become the platform separator, GetFullPath resolves relative parts, and the
        ' compare ignores case. For example, "C:\v\..\A.MPG" and "c:\a.mpg" both resolve to
        ' C:\a.mpg and compare equal. GetFullPath throws on an empty path or on invalid path
        ' characters.
        Return String.Compare(IO.Path.GetFullPath(file1.Replace("\", IO.Path.DirectorySeparatorChar)), _
                              IO.Path.GetFullPath(file2.Replace("\", IO.Path.DirectorySeparatorChar)), True) = 0
    End Function

    ''''Builds the encoder graph for the source; on failure its error text is shown
    Private Function EnableVideoEncoderControls(ByVal fileName As String, ByVal subtitleAttached As Boolean) As Boolean
        ' errorText starts empty, so the message box shows only its fixed prefix if
        ' BuildEncoderGraph leaves the text unchanged.
        Dim errorText As String = ""
        ' The graph is built with the current EncoderFilterType and StreamType. On a False result
        ' the method returns before any field or control changes, so txtVideoSource keeps the
        ' previous source.
        If encoderGraph.BuildEncoderGraph(fileName, EncoderFilterType, errorText, StreamType, subtitleAttached) = False Then
            MsgBox("Cannot open source video. " & errorText, MsgBoxStyle.Critical)
            Return False
        End If
        ' This runs only after a successful build. It caches encoderGraph.Duration in
        ' streamDuration, which ClearClick uses as the default end time.
        GetVideoDuration()
        ' SwitchToPlayerVideo, SetEmptyStatus and the subtitle editor all read the source path
        ' back from this box, so it is set only once the graph exists.
        txtVideoSource.Text = fileName
        ''''Encoding needs a destination too
        btnEncode.Enabled = (txtVideoDestination.Text <> "")
        ' The Media menu item mirrors the Encode button. SetPlayerControlsEnabled skips both of
        ' them, so this is where their state is decided.
        EncodeToolStripMenuItem.Enabled = btnEncode.Enabled
        Return True
    End Function

    ''''Opens the source in a new preview player shown in the video panel
    Private Sub SwitchToPlayerVideo(ByVal frameRate As Single, ByVal subtitleAttached As Boolean, ByVal autorun As Boolean)
        ' A new player replaces the field without releasing the old one. SetEmptyStatus therefore
        ' calls SwitchOffVideo first, which stops and disposes any previous player and panel.
        player = New MyPlayer
        ' Autoload and sourceFrameRate are set before RenderFile, so they are already in place
        ' when the file is rendered.
        player.Autoload = subtitleAttached
        player.sourceFrameRate = frameRate
        ' The player renders whatever path is in txtVideoSource, not a parameter. The box must
        ' hold the source file when this runs.
        player.RenderFile(txtVideoSource.Text)

        ' PlayerView wraps this player. panelPlayer is the container that KillPlayerView later
        ' removes from PanelVideoHolder2 and disposes.
        PlayerView = New Garleza.Player.PlayerView(player)
        PlayerView.Dock = DockStyle.Fill
        panelPlayer = New Panel
        panelPlayer.Dock = DockStyle.Fill
        panelPlayer.Controls.Add(PlayerView)
        ' PanelVideoHolder2 also holds panelEncoder while an encode runs. Because both panels fill
        ' the holder, each path removes the other panel first.
        PanelVideoHolder2.Controls.Add(panelPlayer)

        ''''Timer1 shows the position in thousandths of the duration
        TrackBar.Maximum = 1000
        ' All transport buttons, their menu items and the track bar are enabled. Encode keeps the
        ' state that EnableVideoEncoderControls gave it.
        SetPlayerControlsEnabled(True)
        ' SetEmptyStatus passes False here, so after an encode the preview is loaded but not
        ' played.
        If autorun Then
            player.Play()
        End If
    End Sub

    ''''Releases the player, its view and the encoder's preview
    Private Sub SwitchOffVideo()
        ' The view is taken off the panel and disposed before the player it shows is stopped,
        ' reset and disposed.
        KillPlayerView()
        KillPlayerClass()
        ' panelEncoder exists only between SwitchToEncoderVideo and this call. Disposing the panel
        ' also disposes the encoder view it holds, because a WinForms control disposes its child
        ' controls.
        If panelEncoder Is Nothing = False Then
            PanelVideoHolder2.Controls.Remove(panelEncoder)
            panelEncoder.Dispose()
            ' The field is cleared so that a second SwitchOffVideo skips this block.
            panelEncoder = Nothing
        End If
    End Sub

    ''''Shows the encoder's preview branch in the video panel while encoding
    Private Sub SwitchToEncoderVideo()
        ' Only the panel is kept in a field. The encoder view is local and is released when
        ' SwitchOffVideo disposes this panel.
        panelEncoder = New Panel
        panelEncoder.Dock = DockStyle.Fill
        ' The view is built on encoderGraph rather than on player, so the panel shows the encoder
        ' graph's own video while encoding.
        Dim encoderView As New Garleza.Player.PlayerView(encoderGraph)
        encoderView.Dock = DockStyle.Fill
        panelEncoder.Controls.Add(encoderView)
        PanelVideoHolder2.Controls.Add(panelEncoder)
        ' SetEmptyStatus puts back the "Encode" text and the "Stopped" status when the encode
        ' ends.
        btnEncode.Text = "Stop"
        labelStatus.Text = "Status: Encoding"
    End Sub

    Private Sub KillPlayerClass()
        If player Is Nothing = False Then
            ' The player is stopped before its graph is reset and disposed. The field is then set
            ' to Nothing, so every transport handler's Nothing check makes it do nothing until a
            ' new player exists.
            player.Stop()
            player.ResetGraph()
            player.Dispose()
            player = Nothing
        End If
    End Sub

    Private Sub KillPlayerView()
        ' SwitchToPlayerVideo sets panelPlayer and PlayerView together, so checking the panel
        ' alone is enough to decide whether both need releasing.
        If panelPlayer Is Nothing = False Then
            PanelVideoHolder2.Controls.Remove(panelPlayer)
            PlayerView.Dispose()
            panelPlayer.Dispose()
            PlayerView = Nothing
            panelPlayer = Nothing
        End If
    End Sub

    ''''Frame rate the video encoder reads from the source, else the default one
    Private Function GetSourceFrameRate() As Single
        ' The value starts at 0. A missing VideoEncoderMC, a Nothing value (CSng(Nothing) is 0) or
        ' a non-positive rate all fall back to My.Settings.DefaultFrameRate. For example, if the
        ' encoder reports 0 and the default is 25, the result is 25.
        Dim frameRate As Single = 0
        If encoderGraph.VideoEncoderMC Is Nothing = False Then
            frameRate = CSng(encoderGraph.VideoEncoderMC.GetParamValue(clsidSourceFrameRate, Nothing))
        End If
        ' EncoderNotifyEvent divides by this value, so the fallback keeps that divisor nonzero as
        ' long as the setting is positive.
        If frameRate <= 0 Then frameRate = My.Settings.DefaultFrameRate
        Return frameRate
    End Function

    ''''"00:00:00.000" to a media position in 100-nanosecond units
    Friend Function TimeToMediaPosition(ByVal time As String) As Long
        ' Splitting on ':' and '.' gives hours, minutes, seconds and milliseconds. For
        ' "01:02:03.004": (3600 + 120 + 3) × 1000 + 4 = 3723004 ms, times 10000 = 37230040000.
        ' Fewer than four parts throws IndexOutOfRangeException, and a non-numeric part makes CLng
        ' throw InvalidCastException.
        Dim parts() As String = time.Split(":"c, "."c)
        Return ((CLng(parts(0)) * 3600 + CLng(parts(1)) * 60 + CLng(parts(2))) * 1000 + CLng(parts(3))) * 10000
    End Function

    ''''A media position in 100-nanosecond units to "00:00:00.000"
    Friend Function MediaPositionToTime(ByVal position As Long) As String
        ' Integer division drops anything below a millisecond. 37230040000 becomes 3723004 ms,
        ' which formats as "01:02:03.004", so this round-trips with TimeToMediaPosition. Hours are
        ' not wrapped, so 100 hours or more print with extra digits.
        Dim ms As Long = position \ 10000
        Return String.Format("{0:00}:{1:00}:{2:00}.{3:000}", ms \ 3600000, (ms \ 60000) Mod 60, (ms \ 1000) Mod 60, ms Mod 1000)
    End Function

    ''''The range the encoder graph encodes
    Private Sub SetStartStopTimes(ByVal startPosition As Long, ByVal stopPosition As Long)
        ' Both positions are in the same 100-nanosecond units that TimeToMediaPosition produces.
        encoderGraph.SetPositions(startPosition, stopPosition)
    End Sub

    Private Sub GetVideoDuration()
        streamDuration = encoderGraph.Duration
    End Sub

    Private Sub DisableAllPlayerControls()
        SetPlayerControlsEnabled(False)
    End Sub

    ''''Enables or disables the transport buttons, their menu items and the track bar
    Private Sub SetPlayerControlsEnabled(ByVal enabled As Boolean)
        ' btnEncode and EncodeToolStripMenuItem are skipped because their state depends on having
        ' a destination, which EnableVideoEncoderControls decides.
        For Each item As ToolStripItem In ToolbarVideo.Items
            If item Is btnEncode = False Then item.Enabled = enabled
        Next
        For Each item As ToolStripItem In MediaToolStripMenuItem.DropDownItems
            If item Is EncodeToolStripMenuItem = False Then item.Enabled = enabled
        Next
        ' Timer1_Tick still writes TrackBar.Value while the bar is disabled; only user input is
        ' blocked.
        TrackBar.Enabled = enabled
    End Sub

    ''''The encode ended: the controls that btnEncodeClick disabled come back with the player
    Private Sub SetEmptyStatus()
        btnSubtitleSource.Enabled = True
        btnVideoSource.Enabled = True
        btnVideoTarget.Enabled = True
        ComboBoxEncoder.Enabled = True
        ComboBoxPreset.Enabled = True
        ComboBoxStreamType.Enabled = True
        OpenSubtitleSourceToolStripMenuItem.Enabled = True
        OpenVideoSourceToolStripMenuItem.Enabled = True
        SelectDestinationVideoToolStripMenuItem.Enabled = True
        AdvancedEncoderToolStripMenuItem.Enabled = True
        AdvancedAudioEncoderToolStripMenuItem.Enabled = True
        btnAdvanced.Enabled = True
        btnAdvancedAudio.Enabled = True
        OptionsToolStripMenuItem.Enabled = True
        EditSubtitlesToolStripMenuItem.Enabled = True
        ' This restores the text that SwitchToEncoderVideo changed to "Stop".
        btnEncode.Text = "Encode"
        labelStatus.Text = "Status: Stopped"

        ' The encoder's preview panel and any old player are released before a fresh preview
        ' player is created on the same source.
        SwitchOffVideo()
        ' Subtitles count as attached when the subtitle box is not empty or a matching file sits
        ' beside the video. VB's Or does not short-circuit, so SubtitleFileExistsInVideoFolder is
        ' called in both cases. The frame rate is read from the encoder before the new player is
        ' built.
        SwitchToPlayerVideo(GetSourceFrameRate(), Len(txtSubtitleSource.Text) > 0 Or SubtitleFileExistsInVideoFolder(txtVideoSource.Text), False)
    End Sub

    ''''The encode reached its stop position
    Private Sub EncoderGraphComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles encoderGraph.EncodeComplete
        ' Handles requires encoderGraph to be declared WithEvents. The graph is stopped before
        ' SetEmptyStatus tears down its preview and opens the player.
        encoderGraph.Stop()
        SetEmptyStatus()
    End Sub

    ''''Shows the encode's progress from the encoder's frame count
    Private Sub EncoderNotifyEvent(ByVal paramId As Guid)
        ' Only frame-count notifications update the status. Any other parameter id returns at
        ' once.
        If paramId.Equals(clsidEncodedFrames) = False Then Exit Sub
        Dim frames As Long = CLng(encoderGraph.VideoEncoderMC.GetParamValue(clsidEncodedFrames, Nothing))
        ' The frame count divided by the frame rate gives seconds, scaled to 100-nanosecond units.
        ' For example, 250 frames at 25 fps is 10 s, which is 100000000.
        Dim encoded As Long = CLng(frames * 10000000 / GetSourceFrameRate())
        ' The guard avoids dividing by zero. The shown time adds startTime, so it is a position in
        ' the source. For example, startTime 00:01:00, duration 2 minutes and 10 s encoded gives
        ' "00:01:10.000 (8%)": 1000000000 × 100 \ 1200000000 is 8 after truncation. Math.Min keeps
        ' the figure at 100 or below.
        If duration > 0 Then
            labelStatus.Text = "Status: Encoding " & MediaPositionToTime(startTime + encoded) & " (" & Math.Min(100, encoded * 100 \ duration) & "%)"
            ' Refresh repaints the label at once instead of waiting for the next paint message.
            labelStatus.Refresh()
        End If
    End Sub

    ''''Edits the attached subtitle file; OK applies the edit as an import does
    Private Sub EditSubtitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSubtitlesToolStripMenuItem.Click
        Dim subtitleFile As String = txtSubtitleSource.Text
        ' With no subtitle file chosen, the editor uses the .srt with the video's name in the
        ' video's folder. For example, D:\clips\a.mpg gives D:\clips\a.srt.
        If Len(subtitleFile) = 0 Then
            subtitleFile = IO.Path.GetDirectoryName(txtVideoSource.Text) & "\" & IO.Path.GetFileNameWithoutExtension(txtVideoSource.Text) & ".srt"
        End If
        Dim editor As New frmEditSubtitles
        ' If that file does not exist, the editor opens empty.
        If My.Computer.FileSystem.FileExists(subtitleFile) Then
            ' Encoding.Default is the system ANSI code page. The edited text is written back with
            ' the same encoding.
            editor.txtSubtitles.Text = IO.File.ReadAllText(subtitleFile, System.Text.Encoding.Default)
        End If
        If editor.ShowDialog(Me) = DialogResult.OK Then
            ' GetTempFileName creates an empty file with a unique name. The edited text is written
            ' into it so that OpenSubtitleSource can import it like any chosen file.
            Dim edited As String = IO.Path.GetTempFileName()
            ''''LoadSaveSRTFile reads cues separated by CRLF lines
            IO.File.WriteAllText(edited, editor.txtSubtitles.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf), System.Text.Encoding.Default)
            OpenSubtitleSource(edited)
            ' The temporary file is deleted right after the import returns, so the import must
            ' have finished reading it by then.
            IO.File.Delete(edited)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its text has been used.
        editor.Dispose()
    End Sub

#End Region

#Region " Transport and encoding points "

    Private Sub PlayClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonPlay.Click, PlayToolStripMenuItem.Click
        If player Is Nothing Then Exit Sub
        ' Clearing extendedState stops Timer1_Tick from stepping a fast move once normal play
        ' starts. Pause does the same.
        extendedState = tExtendedGraphState.None
        player.Play()
    End Sub

    Private Sub PauseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonPause.Click, PauseToolStripMenuItem.Click
        If player Is Nothing Then Exit Sub
        extendedState = tExtendedGraphState.None
        player.Pause()
    End Sub

    Private Sub FrameBackClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonBackwardStep.Click, FrameBackToolStripMenuItem.Click
        ' Passing -1 steps one frame back and 1 steps one frame forward, both through StepFrames.
        StepFrames(-1)
    End Sub

    Private Sub FrameForwardClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonForwardStep.Click, FrameForwardToolStripMenuItem.Click
        StepFrames(1)
    End Sub

    ''''Pauses the player and moves it by a number of frames
    Private Sub StepFrames(ByVal frames As Integer)
        If player Is Nothing Then Exit Sub
        extendedState = tExtendedGraphState.None
        ' The player is paused before stepping. The position that StepFunction returns for the
        ' given frame count is then assigned to the player.
        player.Pause()
        player.Position = player.StepFunction(frames, False)
    End Sub

    Private Sub RewindClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonFastBackward.Click, RewindToolStripMenuItem.Click
        SwitchExtendedState(tExtendedGraphState.FastBackward)
    End Sub

    Private Sub FastForwardClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonFastForward.Click, FastForwardToolStripMenuItem.Click
        SwitchExtendedState(tExtendedGraphState.FastForward)
    End Sub

    ''''A fast move starts with the player paused (Timer1 moves it); a second press ends it
    Private Sub SwitchExtendedState(ByVal state As tExtendedGraphState)
        If player Is Nothing Then Exit Sub
        ' Pressing the same fast button again sets the state back to None and leaves the player
        ' paused. Pressing the other button switches direction directly, without passing through
        ' None.
        If extendedState = state Then
            extendedState = tExtendedGraphState.None
        Else
            player.Pause()
            extendedState = state
        End If
    End Sub

    Private Sub SetStartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonSetStart.Click, SetStartTimeToolStripMenuItem.Click
        ' The current position is written in the "00:00:00.000" form that GotoStartClick parses
        ' back.
        If player Is Nothing = False Then toolBarTextBoxStart.Text = MediaPositionToTime(player.Position)
    End Sub

    Private Sub SetEndClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonSetEnd.Click, SetStopTimeToolStripMenuItem.Click
        If player Is Nothing = False Then toolBarTextBoxEnd.Text = MediaPositionToTime(player.Position)
    End Sub

    Private Sub GotoStartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonGotoStart.Click, GoToStartTimeToolStripMenuItem.Click
        ' The box text is parsed as typed. Malformed text makes TimeToMediaPosition throw.
        If player Is Nothing = False Then player.Position = TimeToMediaPosition(toolBarTextBoxStart.Text)
    End Sub

    Private Sub GotoEndClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonGotoEnd.Click, GoToStopTimeToolStripMenuItem.Click
        If player Is Nothing = False Then player.Position = TimeToMediaPosition(toolBarTextBoxEnd.Text)
    End Sub

    Private Sub ClearClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonClear.Click, ClearStartAndStopTimesToolStripMenuItem.Click
        ' The range resets to the whole stream: 0 to the streamDuration cached at the last
        ' successful graph build.
        toolBarTextBoxStart.Text = MediaPositionToTime(0)
        toolBarTextBoxEnd.Text = MediaPositionToTime(streamDuration)
    End Sub

    ''''Moves the player in a fast move, and makes the position label and the track bar follow it
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If player Is Nothing Then Exit Sub
        If extendedState <> tExtendedGraphState.None Then
            ' Each tick moves REWIND_SPEED frames forward or back, through the player's
            ' StepFunction.
            Dim direction As Integer = If(extendedState = tExtendedGraphState.FastForward, 1, -1)
            Dim position As Long = player.StepFunction(direction * REWIND_SPEED, False)
            player.Position = position
            ''''The move ends at the start or the end
            If position = 0 Or position = player.Duration Then extendedState = tExtendedGraphState.None
        End If
        ' The position label updates on every tick, not only during a fast move.
        TextBoxCurrentPosition.Text = MediaPositionToTime(player.Position)
        ' While the mouse holds the track bar, the timer leaves its value alone so it does not
        ' fight the drag. The Duration check avoids division by zero. For example, 30 s of a 120 s
        ' video gives 30 × 1000 \ 120 = 250.
        If trackBarMousePressed = False And player.Duration > 0 Then
            ' Math.Min keeps the value within the bar's range if the position ever exceeds
            ' Duration.
            TrackBar.Value = CInt(Math.Min(TrackBar.Maximum, player.Position * TrackBar.Maximum \ player.Duration))
        End If
    End Sub

    Private Sub TrackBar_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TrackBar.MouseDown
        ' Timer1_Tick reads this flag and stops moving the bar until MouseUp clears it.
        trackBarMousePressed = True
    End Sub

    ''''Letting the track bar go seeks the player to it
    Private Sub TrackBar_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TrackBar.MouseUp
        trackBarMousePressed = False
        ' The bar's 0 to 1000 value is scaled back to the duration, multiplying before the integer
        ' division to keep precision. For example, 250 on a 120 s video gives position 30 s.
        If player Is Nothing = False Then player.Position = TrackBar.Value * player.Duration \ TrackBar.Maximum
    End Sub

#End Region

#Region " Encoder settings "

    ''''Fills the combo box with the meanings of a list parameter of the video encoder and selects its value
    Private Sub CreateComboBoxItemsList(ByVal paramId As Guid, ByVal combo As ComboBox)
        ' The config object is used for the value list, the meanings and the current value, and is
        ' disposed at the end.
        Dim config As ParamConfig = encoderGraph.VideoEncoderMC.GetParamConfig(paramId)
        Dim values As ArrayList = config.GetValueList()
        ' filterSettingsBeingApplied is True only while the list is rebuilt and selected. Code
        ' that reads the flag can therefore tell these changes apart from a user's choice.
        filterSettingsBeingApplied = True
        combo.Items.Clear()
        For Each value As Object In values
            ' Meanings are added in value-list order. GetMPEGParams and SetMPEGParams then treat a
            ' combo's index as the parameter value.
            combo.Items.Add(config.ValueToMeaning(value))
        Next
        ' IndexOf returns -1 when the current value is not in the list, and SelectedIndex -1
        ' leaves the box with no selection.
        combo.SelectedIndex = values.IndexOf(config.Value)
        filterSettingsBeingApplied = False
        config.Dispose()
    End Sub

    ''''A parameter of the video encoder
    Private Function EncoderParam(ByVal paramId As Guid) As Object
        ' The result is an Object. GetMPEGParams converts it with CInt, CDec or CBool according to
        ' the control it fills.
        Return encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
    End Function

    ''''Sets a parameter of the video encoder; CommitChanges applies it
    Private Sub SetEncoderParam(ByVal paramId As Guid, ByVal value As Object)
        ' VideoEncoderMC must exist when this runs. Both Set methods call this for each parameter
        ' and then commit once.
        encoderGraph.VideoEncoderMC.SetParamValue(paramId, value)
    End Sub

    ''''Writes frmAVC's controls to the encoder, with the parameter ids GetAVCParams reads
    Public Sub SetAVCParams()
        ' Combo boxes pass their SelectedIndex as the value, and numeric boxes pass their Decimal
        ' Value.
        SetEncoderParam(clsidProfile, frmAVC.ComboBoxProfile.SelectedIndex)
        SetEncoderParam(clsidLevel, frmAVC.ComboBoxLevel.SelectedIndex)
        SetEncoderParam(New Guid("dcc1a5d2-e985-4e41-9ddd-b9562e1ea1e7"), frmAVC.comboBoxEntropy.SelectedIndex)
        SetEncoderParam(New Guid("e330bf14-b943-42d7-9422-1f0031b71db3"), frmAVC.comboBoxTransform.SelectedIndex)
        SetEncoderParam(New Guid("8c50ac28-942c-4454-a746-83dbe7a9395c"), frmAVC.numericSliceCount.Value)
        SetEncoderParam(clsidPictureMode, frmAVC.comboBoxMode.SelectedIndex)
        SetEncoderParam(clsidFieldOrder, frmAVC.comboBoxFieldOrder.SelectedIndex)
        SetEncoderParam(clsidPulldown, frmAVC.comboBoxPulldown.SelectedIndex)
        ' The optSAR flag is written first. Its state then picks which pair of ids receives the
        ' two aspect-ratio text boxes, passed as strings.
        SetEncoderParam(New Guid("D0A6450B-BE88-414a-ACA0-28C843589334"), frmAVC.optSAR.Checked)
        If frmAVC.optSAR.Checked Then
            SetEncoderParam(New Guid("A5764BB0-5ED7-40d9-AD7C-70166B21CF1F"), frmAVC.textBoxAR1.Text)
            SetEncoderParam(New Guid("1F1124D0-1516-474c-9C87-3B0FC954A6FA"), frmAVC.textBoxAR2.Text)
        Else
            SetEncoderParam(New Guid("ED88E800-1062-4632-8487-6D0E412801AB"), frmAVC.textBoxAR1.Text)
            SetEncoderParam(New Guid("900426AB-B427-47bf-A023-FC676FCC329F"), frmAVC.textBoxAR2.Text)
        End If
        SetEncoderParam(New Guid("537D1A22-84F8-4687-83B7-C34227A69771"), frmAVC.checkBoxARAuto.Checked)
        SetEncoderParam(clsidBitrateMode, frmAVC.ComboBoxRC.SelectedIndex)
        SetEncoderParam(clsidAVGBitrate, frmAVC.numericAvgBitrate.Value)
        SetEncoderParam(New Guid("94F0A9FB-A29B-453d-851D-9618465A5768"), frmAVC.numericMaxBitrate.Value)
        SetEncoderParam(New Guid("1A8FA378-BE28-4350-A128-E094D0435CA2"), frmAVC.numericBufferSize.Value)
        SetEncoderParam(New Guid("4839d249-2b74-40e8-ab8e-c97ff0cabc47"), frmAVC.numericInitDelay.Value)
        SetEncoderParam(New Guid("F254808C-7182-464d-BEC7-59907E71D6FE"), frmAVC.numericGOPMax.Value)
        SetEncoderParam(New Guid("3BF71658-5ED5-4bbc-99F8-DF051A66D04B"), frmAVC.numericGOPMin.Value)
        SetEncoderParam(New Guid("B186705E-61CD-4066-B84D-7A8B8D25EF4F"), frmAVC.checkBoxSCD.Checked)
        SetEncoderParam(New Guid("27FF14E8-3016-447b-8228-14C76CC5F849"), frmAVC.numericBFrames.Value)
        SetEncoderParam(New Guid("92C266D0-0A45-4827-BC02-579534F95E6E"), frmAVC.checkBoxAdaptive.Checked)
        SetEncoderParam(New Guid("1071DCA3-F32A-4633-8A94-1F731083CFBD"), frmAVC.checkBoxFixSourceFPS.Checked)
        SetEncoderParam(New Guid("E9883735-8439-425c-B953-D7493791687D"), frmAVC.checkBoxFixOutputFPS.Checked)
        SetEncoderParam(New Guid("3AF09663-0BD2-4103-90F1-191808B1BF1B"), frmAVC.numericSourceFPS.Value)
        SetEncoderParam(New Guid("A9EF6357-2CE6-40c7-BCD7-109879F41B2A"), frmAVC.numericOutputFPS.Value)
        SetEncoderParam(New Guid("cb61f635-5122-4a73-a434-1cdc7e6dcd58"), frmAVC.numericCbQO.Value)
        SetEncoderParam(New Guid("6807a6d7-df25-44ab-aa7a-40d6bd507ffd"), frmAVC.numericCrQO.Value)
        SetEncoderParam(New Guid("443B9A89-5155-45bd-88E2-578AF90CB839"), frmAVC.numericMinQ.Value)
        SetEncoderParam(New Guid("FC7043A0-C70D-42e2-A335-2919CB410FAE"), frmAVC.numericMaxQ.Value)
        SetEncoderParam(New Guid("4CBA7208-D548-4126-BE14-CFB32ED9C8D6"), frmAVC.numericIQ.Value)
        SetEncoderParam(New Guid("F9B8CAA0-1746-433d-AF98-0F5F89F8ADE5"), frmAVC.numericPQ.Value)
        SetEncoderParam(New Guid("F7E05479-7D3F-43b3-8417-34E3DE3A5C49"), frmAVC.numericBQ.Value)
        SetEncoderParam(clsidRDMetric, frmAVC.comboBoxRDMetric.SelectedIndex)
        SetEncoderParam(clsidMCMinBlockSize, frmAVC.ComboBoxMCMinBlockSize.SelectedIndex)
        SetEncoderParam(New Guid("1f6d5e98-bdda-4a99-8061-5d9ee0f67909"), frmAVC.numericRefFrames.Value)
        SetEncoderParam(New Guid("c261fb19-efab-4a0a-8df0-8e6c3399504b"), frmAVC.numericMaxMV.Value)
        SetEncoderParam(clsidDeblockMode, frmAVC.comboBoxDeblockMode.SelectedIndex)
        SetEncoderParam(New Guid("7820edce-0bd4-40cb-a159-4b9cadf64e93"), frmAVC.numericAlphaOffset.Value)
        SetEncoderParam(New Guid("ebca1945-1570-4a54-a0d3-af778f66ea49"), frmAVC.numericBetaOffset.Value)
        ' One commit applies every parameter set above. Until then the SetParamValue calls are
        ' only queued.
        encoderGraph.VideoEncoderMC.CommitChanges()
    End Sub

    ''''Copies the MPEG-2 encoder's parameters into frmMPEG2; the muxer time shift is the program's setting
    Public Sub GetMPEGParams(ByVal fillCombos As Boolean)
        ' With fillCombos False the lists are not rebuilt. They must already hold enough items,
        ' because setting SelectedIndex beyond the item count throws ArgumentOutOfRangeException.
        If fillCombos = True Then
            CreateComboBoxItemsList(clsidFormat, frmMPEG2.comboBoxFormat)
            CreateComboBoxItemsList(clsidProfile, frmMPEG2.ComboBoxProfile)
            CreateComboBoxItemsList(clsidLevel, frmMPEG2.ComboBoxLevel)
            CreateComboBoxItemsList(clsidBitrateMode, frmMPEG2.ComboBoxRC)
            CreateComboBoxItemsList(clsidPictureMode, frmMPEG2.comboBoxMode)
            CreateComboBoxItemsList(clsidPulldown, frmMPEG2.comboBoxPulldown)
            CreateComboBoxItemsList(clsidFrameRate, frmMPEG2.comboBoxFrameRate)
            CreateComboBoxItemsList(clsidChromaFormat, frmMPEG2.comboBoxChromaFormat)
            CreateComboBoxItemsList(clsidAspectRatio, frmMPEG2.comboBoxAspectRatio)
            CreateComboBoxItemsList(clsidQuantizeType, frmMPEG2.comboBoxQuantizeType)
            CreateComboBoxItemsList(clsidScanningType, frmMPEG2.comboBoxScanningType)
            CreateComboBoxItemsList(clsidMaxIntraDC, frmMPEG2.ComboBoxMaxIntraDC)
            CreateComboBoxItemsList(clsidIntraVLC, frmMPEG2.comboBoxIntraVLCFormat)
            CreateComboBoxItemsList(clsidProgressiveSequence, frmMPEG2.comboBoxProgressiveSequence)
            CreateComboBoxItemsList(clsidFieldOrder, frmMPEG2.comboBoxTopFieldFirst)
            CreateComboBoxItemsList(clsidWriteSh, frmMPEG2.comboBoxWriteSh)
        End If

        ' Each value becomes a list index directly, matching the order that
        ' CreateComboBoxItemsList filled.
        frmMPEG2.comboBoxFormat.SelectedIndex = CInt(EncoderParam(clsidFormat))
        frmMPEG2.ComboBoxProfile.SelectedIndex = CInt(EncoderParam(clsidProfile))
        frmMPEG2.ComboBoxLevel.SelectedIndex = CInt(EncoderParam(clsidLevel))
        frmMPEG2.ComboBoxRC.SelectedIndex = CInt(EncoderParam(clsidBitrateMode))
        ' NumericUpDown.Value throws ArgumentOutOfRangeException if the encoder's value lies
        ' outside the control's Minimum to Maximum range.
        frmMPEG2.numericAvgBitrate.Value = CDec(EncoderParam(clsidAVGBitrate))
        frmMPEG2.numericMaxBitrate.Value = CDec(EncoderParam(clsidMAXBitrate))
        frmMPEG2.numericMinBitrate.Value = CDec(EncoderParam(New Guid("D9BC716F-8B2D-4825-BF8A-D4FD14800696")))
        frmMPEG2.numericVBVBufferSize.Value = CDec(EncoderParam(New Guid("1A8FA378-BE28-4350-A128-E094D0435CA2")))
        frmMPEG2.numericGOPMax.Value = CDec(EncoderParam(clsidMaxGOP))
        frmMPEG2.numericBFrames.Value = CDec(EncoderParam(clsidBCount))
        frmMPEG2.checkBoxClosedGOP.Checked = CBool(EncoderParam(New Guid("B045FB9F-0570-4D5A-A42B-0FF4429AFC7B")))
        frmMPEG2.checkBoxSCD.Checked = CBool(EncoderParam(New Guid("B186705E-61CD-4066-B84D-7A8B8D25EF4F")))
        frmMPEG2.checkBoxAdaptive.Checked = CBool(EncoderParam(New Guid("92C266D0-0A45-4827-BC02-579534F95E6E")))
        frmMPEG2.comboBoxFrameRate.SelectedIndex = CInt(EncoderParam(clsidFrameRate))
        frmMPEG2.comboBoxChromaFormat.SelectedIndex = CInt(EncoderParam(clsidChromaFormat))
        frmMPEG2.comboBoxAspectRatio.SelectedIndex = CInt(EncoderParam(clsidAspectRatio))
        frmMPEG2.numericIQ.Value = CDec(EncoderParam(New Guid("4CBA7208-D548-4126-BE14-CFB32ED9C8D6")))
        frmMPEG2.numericPQ.Value = CDec(EncoderParam(New Guid("F9B8CAA0-1746-433d-AF98-0F5F89F8ADE5")))
        frmMPEG2.numericBQ.Value = CDec(EncoderParam(New Guid("F7E05479-7D3F-43b3-8417-34E3DE3A5C49")))
        frmMPEG2.comboBoxQuantizeType.SelectedIndex = CInt(EncoderParam(clsidQuantizeType))
        frmMPEG2.comboBoxScanningType.SelectedIndex = CInt(EncoderParam(clsidScanningType))
        frmMPEG2.ComboBoxMaxIntraDC.SelectedIndex = CInt(EncoderParam(clsidMaxIntraDC))
        frmMPEG2.comboBoxIntraVLCFormat.SelectedIndex = CInt(EncoderParam(clsidIntraVLC))
        frmMPEG2.comboBoxProgressiveSequence.SelectedIndex = CInt(EncoderParam(clsidProgressiveSequence))
        frmMPEG2.comboBoxTopFieldFirst.SelectedIndex = CInt(EncoderParam(clsidFieldOrder))
        frmMPEG2.comboBoxMode.SelectedIndex = CInt(EncoderParam(clsidPictureMode))
        frmMPEG2.comboBoxPulldown.SelectedIndex = CInt(EncoderParam(clsidPulldown))
        frmMPEG2.comboBoxWriteSh.SelectedIndex = CInt(EncoderParam(clsidWriteSh))
        frmMPEG2.checkBoxRealTime.Checked = CBool(EncoderParam(clsidRealTimeEncoding))
        frmMPEG2.numericRCSensitivity.Value = CDec(EncoderParam(New Guid("F25B5F44-A188-480F-8A7C-80809A9353E2")))
        ' This value comes from My.Settings, not from the encoder. SetMPEGParams saves it back to
        ' the same place.
        frmMPEG2.numericMuxerTimeShift.Value = My.Settings.MuxerTimeShift
    End Sub

    ''''Writes frmMPEG2's controls to the encoder, with the parameter ids GetMPEGParams reads
    Public Sub SetMPEGParams()
        ' This writes the same ids, in the same order, that GetMPEGParams reads, so opening and
        ' then applying the dialog leaves the values unchanged.
        SetEncoderParam(clsidFormat, frmMPEG2.comboBoxFormat.SelectedIndex)
        SetEncoderParam(clsidProfile, frmMPEG2.ComboBoxProfile.SelectedIndex)
        SetEncoderParam(clsidLevel, frmMPEG2.ComboBoxLevel.SelectedIndex)
        SetEncoderParam(clsidBitrateMode, frmMPEG2.ComboBoxRC.SelectedIndex)
        SetEncoderParam(clsidAVGBitrate, frmMPEG2.numericAvgBitrate.Value)
        SetEncoderParam(clsidMAXBitrate, frmMPEG2.numericMaxBitrate.Value)
        SetEncoderParam(New Guid("D9BC716F-8B2D-4825-BF8A-D4FD14800696"), frmMPEG2.numericMinBitrate.Value)
        SetEncoderParam(New Guid("1A8FA378-BE28-4350-A128-E094D0435CA2"), frmMPEG2.numericVBVBufferSize.Value)
        SetEncoderParam(clsidMaxGOP, frmMPEG2.numericGOPMax.Value)
        SetEncoderParam(clsidBCount, frmMPEG2.numericBFrames.Value)
        SetEncoderParam(New Guid("B045FB9F-0570-4D5A-A42B-0FF4429AFC7B"), frmMPEG2.checkBoxClosedGOP.Checked)
        SetEncoderParam(New Guid("B186705E-61CD-4066-B84D-7A8B8D25EF4F"), frmMPEG2.checkBoxSCD.Checked)
        SetEncoderParam(New Guid("92C266D0-0A45-4827-BC02-579534F95E6E"), frmMPEG2.checkBoxAdaptive.Checked)
        SetEncoderParam(clsidFrameRate, frmMPEG2.comboBoxFrameRate.SelectedIndex)
        SetEncoderParam(clsidChromaFormat, frmMPEG2.comboBoxChromaFormat.SelectedIndex)
        SetEncoderParam(clsidAspectRatio, frmMPEG2.comboBoxAspectRatio.SelectedIndex)
        SetEncoderParam(New Guid("4CBA7208-D548-4126-BE14-CFB32ED9C8D6"), frmMPEG2.numericIQ.Value)
        SetEncoderParam(New Guid("F9B8CAA0-1746-433d-AF98-0F5F89F8ADE5"), frmMPEG2.numericPQ.Value)
        SetEncoderParam(New Guid("F7E05479-7D3F-43b3-8417-34E3DE3A5C49"), frmMPEG2.numericBQ.Value)
        SetEncoderParam(clsidQuantizeType, frmMPEG2.comboBoxQuantizeType.SelectedIndex)
        SetEncoderParam(clsidScanningType, frmMPEG2.comboBoxScanningType.SelectedIndex)
        SetEncoderParam(clsidMaxIntraDC, frmMPEG2.ComboBoxMaxIntraDC.SelectedIndex)
        SetEncoderParam(clsidIntraVLC, frmMPEG2.comboBoxIntraVLCFormat.SelectedIndex)
        SetEncoderParam(clsidProgressiveSequence, frmMPEG2.comboBoxProgressiveSequence.SelectedIndex)
        SetEncoderParam(clsidFieldOrder, frmMPEG2.comboBoxTopFieldFirst.SelectedIndex)
        SetEncoderParam(clsidPictureMode, frmMPEG2.comboBoxMode.SelectedIndex)
        SetEncoderParam(clsidPulldown, frmMPEG2.comboBoxPulldown.SelectedIndex)
        SetEncoderParam(clsidWriteSh, frmMPEG2.comboBoxWriteSh.SelectedIndex)
        SetEncoderParam(clsidRealTimeEncoding, frmMPEG2.checkBoxRealTime.Checked)
        SetEncoderParam(New Guid("F25B5F44-A188-480F-8A7C-80809A9353E2"), frmMPEG2.numericRCSensitivity.Value)
        ' The commit comes before the setting is stored. The muxer time shift never goes to the
        ' encoder.
        encoderGraph.VideoEncoderMC.CommitChanges()
        ' CInt rounds the Decimal from the numeric box to the nearest whole number.
        My.Settings.MuxerTimeShift = CInt(frmMPEG2.numericMuxerTimeShift.Value)
    End Sub

    ''''Restores the video encoder's default parameters
    Public Sub SetEncoderDefaults()
        ' Only the encoder's state is reset here. GetMPEGParams reads the restored values back
        ' into frmMPEG2.
        encoderGraph.VideoEncoderMC.SetDefState()
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        ' frmOptions is the default instance, shown modally.
        frmOptions.ShowDialog()
    End Sub

#End Region
End Class
