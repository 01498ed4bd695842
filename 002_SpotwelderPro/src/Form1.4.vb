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

        CheckLogFileSize()
        encoderGraph = New MyEncoder
        InitToolbar()
        InitSkin()
        SetSkinStyle(0)
        SetControlAnchors()
        GetSettings()
    End Sub

    ''''Closing the window ends the program as File > Exit does
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If encoderGraph Is Nothing = False Then ExitButtonClick(sender, e)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        About.ShowDialog()
    End Sub

#End Region

#Region " Sources and encoding "

    ''''Whether two paths name the same file
    Private Function SourcesAreEqual(ByVal file1 As String, ByVal file2 As String) As Boolean
        Return String.Compare(IO.Path.GetFullPath(file1.Replace("\", IO.Path.DirectorySeparatorChar)), _
                              IO.Path.GetFullPath(file2.Replace("\", IO.Path.DirectorySeparatorChar)), True) = 0
    End Function

    ''''Builds the encoder graph for the source; on failure its error text is shown
    Private Function EnableVideoEncoderControls(ByVal fileName As String, ByVal subtitleAttached As Boolean) As Boolean
        Dim errorText As String = ""
        If encoderGraph.BuildEncoderGraph(fileName, EncoderFilterType, errorText, StreamType, subtitleAttached) = False Then
            MsgBox("Cannot open source video. " & errorText, MsgBoxStyle.Critical)
            Return False
        End If
        GetVideoDuration()
        txtVideoSource.Text = fileName
        ''''Encoding needs a destination too
        btnEncode.Enabled = (txtVideoDestination.Text <> "")
        EncodeToolStripMenuItem.Enabled = btnEncode.Enabled
        Return True
    End Function

    ''''Opens the source in a new preview player shown in the video panel
    Private Sub SwitchToPlayerVideo(ByVal frameRate As Single, ByVal subtitleAttached As Boolean, ByVal autorun As Boolean)
        player = New MyPlayer
        player.Autoload = subtitleAttached
        player.sourceFrameRate = frameRate
        player.RenderFile(txtVideoSource.Text)

        PlayerView = New Garleza.Player.PlayerView(player)
        PlayerView.Dock = DockStyle.Fill
        panelPlayer = New Panel
        panelPlayer.Dock = DockStyle.Fill
        panelPlayer.Controls.Add(PlayerView)
        PanelVideoHolder2.Controls.Add(panelPlayer)

        SetPlayerControlsEnabled(True)
        If autorun Then
            player.Play()
        End If
    End Sub

    ''''Releases the player, its view and the encoder's preview
    Private Sub SwitchOffVideo()
        KillPlayerView()
        KillPlayerClass()
        If panelEncoder Is Nothing = False Then
            PanelVideoHolder2.Controls.Remove(panelEncoder)
            panelEncoder.Dispose()
            panelEncoder = Nothing
        End If
    End Sub

    ''''Shows the encoder's preview branch in the video panel while encoding
    Private Sub SwitchToEncoderVideo()
        panelEncoder = New Panel
        panelEncoder.Dock = DockStyle.Fill
        Dim encoderView As New Garleza.Player.PlayerView(encoderGraph)
        encoderView.Dock = DockStyle.Fill
        panelEncoder.Controls.Add(encoderView)
        PanelVideoHolder2.Controls.Add(panelEncoder)
        btnEncode.Text = "Stop"
        labelStatus.Text = "Status: Encoding"
    End Sub

    Private Sub KillPlayerClass()
        If player Is Nothing = False Then
            player.Stop()
            player.ResetGraph()
            player.Dispose()
            player = Nothing
        End If
    End Sub

    Private Sub KillPlayerView()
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
        Dim frameRate As Single = 0
        If encoderGraph.VideoEncoderMC Is Nothing = False Then
            frameRate = CSng(encoderGraph.VideoEncoderMC.GetParamValue(clsidSourceFrameRate, Nothing))
        End If
        If frameRate <= 0 Then frameRate = My.Settings.DefaultFrameRate
        Return frameRate
    End Function

    ''''"00:00:00.000" to a media position in 100-nanosecond units
    Friend Function TimeToMediaPosition(ByVal time As String) As Long
        Dim parts() As String = time.Split(":"c, "."c)
        Return ((CLng(parts(0)) * 3600 + CLng(parts(1)) * 60 + CLng(parts(2))) * 1000 + CLng(parts(3))) * 10000
    End Function

    ''''A media position in 100-nanosecond units to "00:00:00.000"
    Friend Function MediaPositionToTime(ByVal position As Long) As String
        Dim ms As Long = position \ 10000
        Return String.Format("{0:00}:{1:00}:{2:00}.{3:000}", ms \ 3600000, (ms \ 60000) Mod 60, (ms \ 1000) Mod 60, ms Mod 1000)
    End Function

    ''''The range the encoder graph encodes
    Private Sub SetStartStopTimes(ByVal startPosition As Long, ByVal stopPosition As Long)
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
        For Each item As ToolStripItem In ToolbarVideo.Items
            If item Is btnEncode = False Then item.Enabled = enabled
        Next
        For Each item As ToolStripItem In MediaToolStripMenuItem.DropDownItems
            If item Is EncodeToolStripMenuItem = False Then item.Enabled = enabled
        Next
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
        btnEncode.Text = "Encode"
        labelStatus.Text = "Status: Stopped"

        SwitchOffVideo()
        SwitchToPlayerVideo(GetSourceFrameRate(), Len(txtSubtitleSource.Text) > 0 Or SubtitleFileExistsInVideoFolder(txtVideoSource.Text), False)
    End Sub

    ''''The encode reached its stop position
    Private Sub EncoderGraphComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles encoderGraph.EncodeComplete
        encoderGraph.Stop()
        SetEmptyStatus()
    End Sub

    ''''Shows the encode's progress from the encoder's frame count
    Private Sub EncoderNotifyEvent(ByVal paramId As Guid)
        If paramId.Equals(clsidEncodedFrames) = False Then Exit Sub
        Dim frames As Long = CLng(encoderGraph.VideoEncoderMC.GetParamValue(clsidEncodedFrames, Nothing))
        Dim encoded As Long = CLng(frames * 10000000 / GetSourceFrameRate())
        If duration > 0 Then
            labelStatus.Text = "Status: Encoding " & MediaPositionToTime(startTime + encoded) & " (" & Math.Min(100, encoded * 100 \ duration) & "%)"
            labelStatus.Refresh()
        End If
    End Sub

    ''''Edits the attached subtitle file; OK applies the edit as an import does
    Private Sub EditSubtitlesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditSubtitlesToolStripMenuItem.Click
        Dim subtitleFile As String = txtSubtitleSource.Text
        If Len(subtitleFile) = 0 Then
            subtitleFile = IO.Path.GetDirectoryName(txtVideoSource.Text) & "\" & IO.Path.GetFileNameWithoutExtension(txtVideoSource.Text) & ".srt"
        End If
        Dim editor As New frmEditSubtitles
        If My.Computer.FileSystem.FileExists(subtitleFile) Then
            editor.txtSubtitles.Text = IO.File.ReadAllText(subtitleFile, System.Text.Encoding.Default)
        End If
        If editor.ShowDialog(Me) = DialogResult.OK Then
            Dim edited As String = IO.Path.GetTempFileName()
            ''''LoadSaveSRTFile reads cues separated by CRLF lines
            IO.File.WriteAllText(edited, editor.txtSubtitles.Text.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf), System.Text.Encoding.Default)
            OpenSubtitleSource(edited)
            IO.File.Delete(edited)
        End If
        editor.Dispose()
    End Sub

#End Region

#Region " Transport and encoding points "

    Private Sub PlayClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonPlay.Click, PlayToolStripMenuItem.Click
        If player Is Nothing Then Exit Sub
        extendedState = tExtendedGraphState.None
        player.Play()
    End Sub

    Private Sub PauseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonPause.Click, PauseToolStripMenuItem.Click
        If player Is Nothing Then Exit Sub
        extendedState = tExtendedGraphState.None
        player.Pause()
    End Sub

    Private Sub FrameBackClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonBackwardStep.Click, FrameBackToolStripMenuItem.Click
        StepFrames(-1)
    End Sub

    Private Sub FrameForwardClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonForwardStep.Click, FrameForwardToolStripMenuItem.Click
        StepFrames(1)
    End Sub

    ''''Pauses the player and moves it by a number of frames
    Private Sub StepFrames(ByVal frames As Integer)
        If player Is Nothing Then Exit Sub
        extendedState = tExtendedGraphState.None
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
        If extendedState = state Then
            extendedState = tExtendedGraphState.None
        Else
            player.Pause()
            extendedState = state
        End If
    End Sub

    Private Sub SetStartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonSetStart.Click, SetStartTimeToolStripMenuItem.Click
        If player Is Nothing = False Then toolBarTextBoxStart.Text = MediaPositionToTime(player.Position)
    End Sub

    Private Sub SetEndClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonSetEnd.Click, SetStopTimeToolStripMenuItem.Click
        If player Is Nothing = False Then toolBarTextBoxEnd.Text = MediaPositionToTime(player.Position)
    End Sub

    Private Sub GotoStartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonGotoStart.Click, GoToStartTimeToolStripMenuItem.Click
        If player Is Nothing = False Then player.Position = TimeToMediaPosition(toolBarTextBoxStart.Text)
    End Sub

    Private Sub GotoEndClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonGotoEnd.Click, GoToStopTimeToolStripMenuItem.Click
        If player Is Nothing = False Then player.Position = TimeToMediaPosition(toolBarTextBoxEnd.Text)
    End Sub

    Private Sub ClearClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBarButtonClear.Click, ClearStartAndStopTimesToolStripMenuItem.Click
        toolBarTextBoxStart.Text = MediaPositionToTime(0)
        toolBarTextBoxEnd.Text = MediaPositionToTime(streamDuration)
    End Sub

    ''''Moves the player in a fast move, and makes the position label and the track bar follow it
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If player Is Nothing Then Exit Sub
        If extendedState <> tExtendedGraphState.None Then
            Dim direction As Integer = If(extendedState = tExtendedGraphState.FastForward, 1, -1)
            Dim position As Long = player.StepFunction(direction * REWIND_SPEED, False)
            player.Position = position
            ''''The move ends at the start or the end
            If position = 0 Or position = player.Duration Then extendedState = tExtendedGraphState.None
        End If
        TextBoxCurrentPosition.Text = MediaPositionToTime(player.Position)
        If trackBarMousePressed = False And player.Duration > 0 Then
            TrackBar.Maximum = 1000
            TrackBar.Value = CInt(Math.Min(1000, player.Position * 1000 \ player.Duration))
        End If
    End Sub

    Private Sub TrackBar_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TrackBar.MouseDown
        trackBarMousePressed = True
    End Sub

    ''''Letting the track bar go seeks the player to it
    Private Sub TrackBar_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TrackBar.MouseUp
        trackBarMousePressed = False
        If player Is Nothing = False Then player.Position = TrackBar.Value * player.Duration \ TrackBar.Maximum
    End Sub

#End Region

    Private Sub CreateComboBoxItemsList(ByVal paramId As Guid, ByVal combo As ComboBox)
    End Sub

    Public Sub SetAVCParams()
    End Sub

    Public Sub GetMPEGParams(ByVal fillCombos As Boolean)
    End Sub

    Public Sub SetMPEGParams()
    End Sub

    Public Sub SetEncoderDefaults()
    End Sub
End Class
