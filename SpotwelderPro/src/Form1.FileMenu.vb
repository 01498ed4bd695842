' Connects the main form's file and encode commands to an encoder graph and a player, and applies
' toolbar images, skinning, anchors and saved settings. Opening a source finds or copies a
' subtitle beside the video, strips the graph's filters, enables the encoder controls, points the
' sink at any chosen destination and switches the view to player video. The Encode handler uses
' the button's own text as its state: "Encode" checks the times, locks the UI and starts the
' graph, and any other text stops it. Exit releases the callback, graph, player and skin in that
' order, then saves settings and quits.
Imports Garleza.Utilities


Imports System.IO

Imports SkinSoft.OSSkin

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to Nothing on exit. btnEncodeClick does nothing while it is Nothing, but OpenSourceVideo
    ''' and CopySubtitleFileToVideoFolder use it unchecked, so it must exist before they run.
    ''' </summary>
    Private WithEvents encoderGraph As MyEncoder
    Private WithEvents player As MyPlayer


    Private Sub InitToolbar()
        toolBarButtonPlay.Image = My.Resources.Media_Play32
        toolBarButtonPause.Image = My.Resources.Media_Pause
        toolBarButtonFastBackward.Image = My.Resources.Media_Rewind
        toolBarButtonBackwardStep.Image = My.Resources.Media_FrameBack
        toolBarButtonSetStart.Image = My.Resources.Media_SetIn
        toolBarButtonGotoStart.Image = My.Resources.Media_GotoIn
        toolBarButtonClear.Image = My.Resources.Media_Clear
        toolBarButtonGotoEnd.Image = My.Resources.Media_GotoOut
        toolBarButtonSetEnd.Image = My.Resources.Media_SetOut
        toolBarButtonForwardStep.Image = My.Resources.Media_FrameForward
        toolBarButtonFastForward.Image = My.Resources.Media_Forward
        btnEncode.Image = My.Resources.Media_Record32
    End Sub

    Private Sub InitSkin()
        skin = New OSSkin
    End Sub

    ''' <summary>
    ''' All skin properties are assigned before Refresh so a single refresh applies them together.
    ''' skin is created in InitSkin, so that must run first.
    ''' </summary>
    Public Sub SetSkinStyle(ByVal skinStyle As Integer)
        skin.TargetControls = TargetControls.All
        skin.IncludeTag = "skin"

        skin.ShadowStyle = ShadowStyle.Soft
        skin.ShadowVisible = True

        skin.Style = skinStyle
        skin.SkinCommonDialogs = False

        IsSkinned = True
        skin.Refresh()
    End Sub

    Private Sub SetControlAnchors()
        PanelVideoHolder.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBoxSourceTargetVideo.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TrackBar.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ToolbarVideo.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PanelToolbarVideo.Anchor = AnchorStyles.Bottom
        GroupBoxEncoder.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Bottom Or AnchorStyles.Right
    End Sub

    ''' <summary>
    ''' Each saved value becomes a combo SelectedIndex, so it must fall inside that combo's item
    ''' range or the assignment throws. The same value is then stored in the field and applied.
    ''' </summary>
    Private Sub GetSettings()
        EncoderFilterType = My.Settings.EncoderType
        ComboBoxEncoder.SelectedIndex = EncoderFilterType
        EncoderFilterTypeChanged(EncoderFilterType)

        ComboBoxStreamType.SelectedIndex = My.Settings.StreamType
        StreamType = My.Settings.StreamType
        SetStreamType(StreamType)
    End Sub

    ''' <summary>
    ''' My.Settings.Save writes every setting, so OpenVideoSourceFilterIndex, which is changed in
    ''' btnSourceClick, is also persisted here.
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.EncoderType = EncoderFilterType
        My.Settings.StreamType = StreamType
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' A missing log file makes FileInfo.Length throw. That error, like a failed delete, is
    ''' swallowed. Length is in bytes, so the log is deleted once it passes 10 MB.
    ''' </summary>
    Private Sub CheckLogFileSize()
        Try
            Dim logFileInfo As New IO.FileInfo(logFileName)
            If (logFileInfo.Length > 10 * 1024 * 1024) Then
                Try
                    ' Delete log file if it is too large
                    IO.File.Delete(logFileName)
                Catch exp As Exception
                    ' Cannot delete, most probably there is FileStream
                End Try
            End If
        Catch
            ' Cannot examine, do nothing
        End Try
    End Sub

    Private Sub ExitButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' kill encoder

        If Not (encoderGraph Is Nothing) Then
            ' The callback is unregistered from the encoder before it is disposed, so the encoder
            ' keeps no reference to a disposed callback.
            If Not (callbackNotify Is Nothing) Then
                If Not (encoderGraph.VideoEncoderMC Is Nothing) Then
                    encoderGraph.VideoEncoderMC.UnRegisterFromNotifies(callbackNotify)
                End If

                callbackNotify.Dispose()
                callbackNotify = Nothing

            End If

            ' The graph is reset before it is disposed, and the field is cleared so later handlers
            ' see no graph.
            encoderGraph.ResetGraph()
            encoderGraph.Dispose()

            encoderGraph = Nothing

            'kill player
            KillPlayerClass()

            ' kill player view
            KillPlayerView()

            ' Skin shutdown sits inside the graph check, so it happens only when a graph still
            ' existed.
            If Not (skin Is Nothing) Then
                skin.Shutdown()
            End If
        End If

        ' Settings are saved on every exit, whether or not a graph was present.
        SaveSettings()

        Application.Exit()

    End Sub
    Private Sub btnEncodeClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEncode.Click, EncodeToolStripMenuItem.Click

        If Not (encoderGraph Is Nothing) Then
            'button text show encoder state
            If (btnEncode.Text = "Encode") Then
                ' Both boxes are converted to media positions before comparing. If start maps to a
                ' later position than end, encoding is refused and nothing in the UI changes.
                If (TimeToMediaPosition(toolBarTextBoxStart.Text) > TimeToMediaPosition(toolBarTextBoxEnd.Text)) Then
                    ' start time cannot be greater then stop time
                    MsgBox("Encoding start time cannot be greater then encoder end time", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                ' Any video shown in the panel is switched off before the encoder video is
                ' attached.
                SwitchOffVideo()
                SwitchToEncoderVideo()

                ' Source, target, encoder, preset, stream and subtitle controls are all locked so
                ' no setting changes while the graph runs.
                btnSubtitleSource.Enabled = False
                btnVideoSource.Enabled = False
                btnVideoTarget.Enabled = False
                ComboBoxEncoder.Enabled = False
                ComboBoxPreset.Enabled = False
                ComboBoxStreamType.Enabled = False

                OpenSubtitleSourceToolStripMenuItem.Enabled = False
                OpenVideoSourceToolStripMenuItem.Enabled = False
                SelectDestinationVideoToolStripMenuItem.Enabled = False
                AdvancedEncoderToolStripMenuItem.Enabled = False
                AdvancedAudioEncoderToolStripMenuItem.Enabled = False
                btnAdvanced.Enabled = False
                btnAdvancedAudio.Enabled = False
                OptionsToolStripMenuItem.Enabled = False
                EditSubtitlesToolStripMenuItem.Enabled = False

                DisableAllPlayerControls()

                ' Convert.ToInt32 throws if the stored MuxerTimeShift is not numeric, and that
                ' happens before Start is reached.
                encoderGraph.SetMuxerInitialShift(Convert.ToInt32(My.Settings.MuxerTimeShift))

                encoderGraph.SetSyncSource(Nothing)

                'set encoder start and stop points
                SetStartStopTimes(TimeToMediaPosition(toolBarTextBoxStart.Text), TimeToMediaPosition(toolBarTextBoxEnd.Text))
                ' startTime and duration use the same position units. Because of the check above,
                ' duration is never negative: a start of 10 and an end of 70 give 60.
                startTime = TimeToMediaPosition(toolBarTextBoxStart.Text)

                GetVideoDuration()
                duration = TimeToMediaPosition(toolBarTextBoxEnd.Text) - TimeToMediaPosition(toolBarTextBoxStart.Text)

                encoderGraph.Start()

                Me.Focus()
            Else

                'stop encode
                encoderGraph.Stop()
                ' Reached when the button text is not "Encode", so the graph is stopped and the
                ' status is cleared.
                SetEmptyStatus()
            End If
        End If
    End Sub

    Private Sub btnSourceClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenVideoSourceToolStripMenuItem.Click, btnVideoSource.Click

        ' open source file, add it to all necessary controls,
        ' if destination file is already chosen enable encode button

        Dim openDialog As OpenFileDialog
        openDialog = New OpenFileDialog()

        openDialog.Title = "Select Video Source"
        ' The filter has four entries. FilterIndex counts from 1, and the stored index restores
        ' the entry last chosen.
        openDialog.Filter = "MPEG-1 and MPEG-2 files|*.mpg;*.mpeg;| AVI files| *.avi| MOV files|*.mov;*mp4| DVD VOB files|*.vob"
        openDialog.FilterIndex = My.Settings.OpenVideoSourceFilterIndex

        If (openDialog.ShowDialog() = DialogResult.OK) Then
            ' Stored only on OK, so cancelling keeps the previous choice.
            My.Settings.OpenVideoSourceFilterIndex = openDialog.FilterIndex

            ' Lets pending window messages run, such as repainting where the dialog was, before
            ' the open blocks the UI thread.
            Application.DoEvents()

            ' The Boolean result is ignored here. A failed open simply leaves the controls as
            ' EnableVideoEncoderControls left them.
            OpenSourceVideo(openDialog.FileName, True)

        End If
    End Sub

    ''' <summary>
    ''' A chosen subtitle is copied beside the video unless SourcesAreEqual returns True, and it
    ''' counts as attached unless that copy fails and returns "". With no subtitle chosen, only a
    ''' matching .srt already in the video folder counts.
    ''' </summary>
    Private Function OpenSourceVideo(ByVal fileName As String, Optional ByVal Autorun As Boolean = False) As Boolean

        Dim subtitleAttached As Boolean = False

        'open subtitle file
        If Len(txtSubtitleSource.Text) > 0 Then
            subtitleAttached = True
            ' Compares the chosen subtitle with the path a copy would create. When they are the
            ' same file, nothing is copied and the subtitle is treated as attached.
            If Not SourcesAreEqual(IO.Path.ChangeExtension(fileName, IO.Path.GetExtension(txtSubtitleSource.Text)), txtSubtitleSource.Text) Then
                subtitleAttached = CopySubtitleFileToVideoFolder(fileName) <> ""
            End If
        Else

            ' look into video folder and find the subtitle file
            If SubtitleFileExistsInVideoFolder(fileName) Then
                subtitleAttached = True
            Else
                subtitleAttached = False
            End If
        End If

        'open player
        encoderGraph.StripFilters()

        ' The filters are already stripped at this point, so a failed enable returns False with an
        ' emptied graph.
        If Not EnableVideoEncoderControls(fileName, subtitleAttached) Then
            Return False
        Else
            ' The sink is set only when a destination was chosen earlier. Otherwise
            ' btnDestinationClick sets it once the user picks one.
            If txtVideoDestination.Text <> "" Then
                encoderGraph.SetSinkFilename(txtVideoDestination.Text)
            End If
        End If

        SwitchOffVideo()
        SwitchToPlayerVideo(GetSourceFrameRate(), subtitleAttached, Autorun)
        ' The end box is reset to the full stream duration, so a fresh open targets the whole file
        ' until the user moves the end point.
        TextBoxDuration.Text = MediaPositionToTime(streamDuration)
        toolBarTextBoxEnd.Text = TextBoxDuration.Text

        ' The subtitle commands are enabled only after a source has opened successfully.
        btnSubtitleSource.Enabled = True
        OpenSubtitleSourceToolStripMenuItem.Enabled = True
        EditSubtitlesToolStripMenuItem.Enabled = True

        Me.Focus()

        Return True
    End Function

    ''' <summary>
    ''' A destination can be chosen only while a source path is present. Encode itself is enabled in
    ''' btnDestinationClick.
    ''' </summary>
    Private Sub txtVideoSource_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVideoSource.TextChanged

        ' check destination and enable encoder button, if it is chosen

        Dim enable As Boolean = Len(txtVideoSource.Text) > 0
        btnVideoTarget.Enabled = enable
        SelectDestinationVideoToolStripMenuItem.Enabled = enable
    End Sub

    ''' <summary>
    ''' The target keeps the subtitle's extension but takes the video's folder and base name. For
    ''' example, C:\v\clip.avi with D:\s\x.srt gives C:\v\clip.srt. An existing file there is
    ''' overwritten, and any failure is shown and returns "".
    ''' </summary>
    Private Function CopySubtitleFileToVideoFolder(ByVal file As String) As String

        Dim subtitleFileName As String = ""

        Dim videoFolder As String = IO.Path.GetDirectoryName(file)
        Dim videoFileName As String = IO.Path.GetFileNameWithoutExtension(file)
        Dim subtitleFileEx As String = IO.Path.GetExtension(txtSubtitleSource.Text)

        subtitleFileName = videoFolder & "\" & videoFileName & subtitleFileEx

        Try
            encoderGraph.DisconnectSubtitleFilter()
            My.Computer.FileSystem.CopyFile( _
            txtSubtitleSource.Text, _
            subtitleFileName, _
        True)
            ' This is reached only after a successful copy. If the copy throws, the subtitle
            ' filter stays disconnected until OpenSourceVideo rebuilds the graph.
            encoderGraph.ConnectSubtitleFilter(True)
            Return subtitleFileName

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical)
            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Only the .srt extension is checked. For example, C:\v\clip.avi is looked up as
    ''' C:\v\clip.srt.
    ''' </summary>
    Private Function SubtitleFileExistsInVideoFolder(ByVal file As String) As Boolean

        ' look in the video folder, to find the subtitle file
        Dim videoFolder As String = IO.Path.GetDirectoryName(file)
        Dim videoFileName As String = IO.Path.GetFileNameWithoutExtension(file)

        Dim subtitleFile As String = videoFolder & "\" & videoFileName & ".srt"

        Return (My.Computer.FileSystem.FileExists(subtitleFile))
    End Function

    Private Sub btnDestinationClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectDestinationVideoToolStripMenuItem.Click, btnVideoTarget.Click

        Dim saveDialog As SaveFileDialog
        saveDialog = New SaveFileDialog()

        saveDialog.Title = "Select Video Destination"
        saveDialog.Filter = "MPEG-2 files (*.mpg)|*.mpg;*.mpeg"

        If saveDialog.ShowDialog() = DialogResult.OK Then
            ' A path that fails the writability check is rejected, and the destination box keeps
            ' its old value.
            If (Utils.FileIsWritable(saveDialog.FileName)) Then
                txtVideoDestination.Text = saveDialog.FileName

                ' Without a loaded source the sink is not set here, and OpenSourceVideo later
                ' applies the destination text instead.
                If (Not encoderGraph Is Nothing) And (txtVideoSource.Text <> "") Then
                    encoderGraph.SetSinkFilename(saveDialog.FileName)
                End If

                ' Encode becomes available only when both a source and a destination are set.
                If txtVideoSource.Text <> "" Then
                    btnEncode.Enabled = True
                    EncodeToolStripMenuItem.Enabled = True
                End If
            Else
                MsgBox("Cannot open destination file. Make sure it is not in use by another application.", MsgBoxStyle.Critical)
            End If


        End If
    End Sub

    Private Sub btnSubtitleSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubtitleSource.Click, OpenSubtitleSourceToolStripMenuItem.Click

        Dim openDialog As OpenFileDialog
        openDialog = New OpenFileDialog()

        With openDialog
            .Title = "Import Subtitle File"
            .Filter = "Spotwelder SubRip text file (*.srt)|*.srt"
            ' FileName is cleared so the dialog opens without a preselected name.
            .FileName = ""
        End With

        If openDialog.ShowDialog() = DialogResult.OK Then
            OpenSubtitleSource(openDialog.FileName)
        End If
    End Sub
End Class
