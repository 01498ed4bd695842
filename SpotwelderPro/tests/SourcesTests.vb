Imports SpotwelderPro

''' <summary>
''' Open a source, choose the destination, import and edit subtitles, encode,
''' and the rules they rest on.
''' </summary>
Public Class SourcesTests

    ''''A video of 40960 bytes (ten 4096-byte frames, 0.4 s) in a folder of its own
    Friend Shared Function Video() As String
        ' Each video gets its own folder, so the .srt copy written beside it cannot collide with
        ' another run's copy.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "clip.mpg")
        ' The bytes run i Mod 251, and 4096 Mod 251 is 80, so frame 1 starts with byte 80. Every
        ' frame starts differently, and output cut at the wrong frame boundary cannot match.
        IO.File.WriteAllBytes(file, Enumerable.Range(0, 40960).Select(Function(i) CByte(i Mod 251)).ToArray())
        Return file
    End Function

    ''''The main window, started with the elementary stream type (no audio branch)
    Friend Shared Function Started() As Form1
        ' The settings are written before New, so this fresh instance starts with them. Unlike
        ' EncoderSettingsTests.Opened, it does not use the default instance.
        StartTests.Settings.StreamType = 0
        StartTests.Settings.EncoderType = 0
        Dim main As New Form1
        main.Show()
        Return main
    End Function

    ''''The main window with a source opened through the Source button
    Friend Shared Function Opened(ByVal file As String) As Form1
        Dim main As Form1 = Started()
        Using answers As New DialogAnswers(file)
            main.btnVideoSource.PerformClick()
        End Using
        Return main
    End Function

    ''''Closes the main window, which ends the program, and takes the quit message off the queue
    Friend Shared Sub Finish(ByVal main As Form1)
        main.Close()
        ' DoEvents handles the messages that closing the window posts.
        Application.DoEvents()
    End Sub

    ''''An .srt file of the given cues, separated by blank lines
    Friend Shared Function Srt(ByVal ParamArray cues() As String) As String
        ' GetTempFileName creates the file; the cues are joined by a blank line, the separator
        ' that both the cue scan in frmEditSubtitles and the .srt rewrite expect.
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, String.Join(vbCrLf & vbCrLf, cues))
        Return file
    End Function

    <Fact>
    Public Sub OpeningSourceBuildsEncoderGraphAndShowsDuration()
        Dim file As String = Video()
        Dim main As Form1 = Opened(file)

        Assert.Equal(file, main.txtVideoSource.Text)
        ' 40960 bytes is ten 4096-byte frames; at the video's 0.4 s, both the duration and the
        ' default end read 00:00:00.400.
        Assert.Equal("00:00:00.400", main.TextBoxDuration.Text)
        Assert.Equal("00:00:00.400", main.toolBarTextBoxEnd.Text)
        Assert.True(main.EditSubtitlesToolStripMenuItem.Enabled)
        main.ShowEncoderGraph()
        Assert.Contains("Sink Filter", StartTests.ViewerLines(main))
        Assert.Contains("Garleza AVC Video Encoder", StartTests.ViewerLines(main))
        Finish(main)
    End Sub

    <Fact>
    Public Sub DestinationMustBeWritable()
        Dim main As Form1 = Opened(Video())
        ' The destination cannot be written, so exactly one message box must appear, the
        ' destination must stay empty and Encode must stay disabled.
        Using answers As New DialogAnswers("/proc/spotwelder.mpg")
            main.btnVideoTarget.PerformClick()
            Assert.Single(answers.Messages)
        End Using
        Assert.Equal("", main.txtVideoDestination.Text)
        Assert.False(main.btnEncode.Enabled)

        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mpg")
        Using answers As New DialogAnswers(target)
            main.btnVideoTarget.PerformClick()
        End Using
        Assert.Equal(target, main.txtVideoDestination.Text)
        Assert.True(main.btnEncode.Enabled)
        Finish(main)
    End Sub

    <Fact>
    Public Sub ImportedSubtitlesAreCopiedBesideVideoWithStyle()
        Dim file As String = Video()
        Dim main As Form1 = Opened(file)
        Using answers As New DialogAnswers(Srt("1" & vbCrLf & "00:00:00,000 --> 00:00:00,200" & vbCrLf & "Hello"))
            main.btnSubtitleSource.PerformClick()
        End Using

        Dim copy As String = Path.ChangeExtension(file, ".srt")
        ' The rewritten copy is read as UTF-16, the encoding the rewrite uses to write it.
        Dim written As String = IO.File.ReadAllText(copy, Text.Encoding.Unicode)
        ' The style prefix, with the alignment tag and the saved font name, must come before the
        ' cue text.
        Assert.Contains("{\an2 \fn" & StartTests.Settings.RenderFont.Name, written)
        Assert.Contains("}Hello", written)
        ' The separators are normalized so that the path compares equal on either platform.
        Assert.Equal(copy, main.txtSubtitleSource.Text.Replace("\", "/"))
        Finish(main)
    End Sub

    <Fact>
    Public Sub SubtitledSourceEncodesAfterSubtitleFilterIsRelinked()
        Dim file As String = Video()
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mpg")
        Dim main As Form1 = Opened(file)
        Using answers As New DialogAnswers(Srt("1" & vbCrLf & "00:00:00,000 --> 00:00:00,200" & vbCrLf & "Hello"), target)
            main.btnSubtitleSource.PerformClick()
            main.btnVideoTarget.PerformClick()
        End Using

        Dim encoder As MyEncoder = EncoderSettingsTests.EncoderOf(main)
        ' The subtitle filter is unlinked and linked again before encoding; the reconnect must
        ' report success, and the output must still equal the source.
        encoder.DisconnectSubtitleFilter()
        Assert.True(encoder.ConnectSubtitleFilter(True))
        main.btnEncode.PerformClick()
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(target))
        Finish(main)
    End Sub

    <Fact>
    Public Sub EditedCueReachesSubtitleFile()
        Dim file As String = Video()
        Dim main As Form1 = Opened(file)
        ' The answers are used in the order the windows appear: the editor takes edit, then the
        ' frmGoto window it opens takes gotoSecond.
        Using answers As New DialogAnswers(Srt("1" & vbCrLf & "00:00:00,000 --> 00:00:00,100" & vbCrLf & "One", _
                                               "2" & vbCrLf & "00:00:00,100 --> 00:00:00,200" & vbCrLf & "Two"))
            main.btnSubtitleSource.PerformClick()
        End Using

        Dim selected As String = ""
        Dim edit As Action(Of Form) = Sub(editor As Form)
                                          CType(editor, frmEditSubtitles).btnGoto.PerformClick()
                                          Dim box As TextBox = CType(editor, frmEditSubtitles).txtSubtitles
                                          selected = box.SelectedText
                                          box.Text = box.Text.Replace("Two", "Zwei")
                                          CType(editor, frmEditSubtitles).btnOK.PerformClick()
                                      End Sub
        Dim gotoSecond As Action(Of Form) = Sub(dialog As Form)
                                                CType(dialog, frmGoto).txtSubtitle.Value = 2
                                                CType(dialog, frmGoto).btnOK.PerformClick()
                                            End Sub
        Using answers As New DialogAnswers(edit, gotoSecond)
            main.EditSubtitlesToolStripMenuItem.PerformClick()
        End Using

        Assert.Equal("2", selected)
        Dim written As String = IO.File.ReadAllText(Path.ChangeExtension(file, ".srt"), Text.Encoding.Unicode)
        Assert.Contains("}Zwei", written)
        Assert.Contains("}One", written)
        Finish(main)
    End Sub

    <Fact>
    Public Sub EncodingWritesRangeAndBringsControlsBack()
        Dim file As String = Video()
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mpg")
        Dim main As Form1 = Opened(file)
        Using answers As New DialogAnswers(target)
            main.btnVideoTarget.PerformClick()
        End Using
        ' One frame lasts 0.04 s, so 0.080 to 0.200 covers frames 2 to 4. That is why the expected
        ' bytes skip 2 × 4096 and take 3 × 4096.
        main.toolBarTextBoxStart.Text = "00:00:00.080"
        main.toolBarTextBoxEnd.Text = "00:00:00.200"

        main.btnEncode.PerformClick()

        Assert.Equal(IO.File.ReadAllBytes(file).Skip(2 * 4096).Take(3 * 4096).ToArray(), IO.File.ReadAllBytes(target))
        Assert.Equal("Encode", main.btnEncode.Text)
        Assert.Equal("Status: Stopped", main.labelStatus.Text)
        Assert.True(main.btnVideoSource.Enabled)
        Assert.True(main.toolBarButtonPlay.Enabled)
        Finish(main)
    End Sub

    <Fact>
    Public Sub StartAfterEndRefusesToEncode()
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mpg")
        Dim main As Form1 = Opened(Video())
        Using answers As New DialogAnswers(target)
            main.btnVideoTarget.PerformClick()
        End Using
        main.toolBarTextBoxStart.Text = "00:00:00.300"
        main.toolBarTextBoxEnd.Text = "00:00:00.100"

        Using answers As New DialogAnswers()
            main.btnEncode.PerformClick()
            Assert.Equal({"Encoding start time cannot be greater then encoder end time"}, answers.Messages)
        End Using
        ' Length would throw if the file did not exist, so choosing the destination must create
        ' it; a refused encode must leave it empty.
        Assert.Equal(0, New FileInfo(target).Length)
        Assert.True(main.btnVideoSource.Enabled)
        Finish(main)
    End Sub

    <Fact>
    Public Sub TimeTextAndMediaPositionRoundTrip()
        Dim main As New Form1
        ' 01:02:03.045 is 3723.045 s; at 10,000,000 units of 100 ns per second, that gives
        ' 37,230,450,000.
        Assert.Equal(37230450000L, main.TimeToMediaPosition("01:02:03.045"))
        Assert.Equal("01:02:03.045", main.MediaPositionToTime(37230450000L))
        Assert.Equal("00:00:00.400", main.MediaPositionToTime(main.TimeToMediaPosition("00:00:00.400")))
        ' 17982 frames × 1/29.97 s is exactly 600 s, so the timecode must read ten minutes.
        Assert.Equal("00:10:00:00", Utils.FramesToSMPTE(17982, CSng(1 / 29.97)))
    End Sub

    <Fact>
    Public Sub SrtRewriteSkipsShortBlocksAndKeepsLastAlignment()
        ' The second cue has no text line and is dropped. The third has no tag of its own, so it
        ' takes {\an8} from the first, which leaves two cues.
        Dim input As String = Srt("1" & vbCrLf & "00:00:01,000 --> 00:00:02,000" & vbCrLf & "{\an8}Top", _
                                  "2" & vbCrLf & "00:00:02,000 --> 00:00:03,000", _
                                  "3" & vbCrLf & "00:00:03,000 --> 00:00:04,000" & vbCrLf & "Still top")
        Dim output As String = Path.GetTempFileName()

        Assert.True(Utils.LoadSaveSRTFile(input, output))

        ' Line ends are normalized to LF before splitting on the blank lines between cues.
        Dim cues() As String = IO.File.ReadAllText(output, Text.Encoding.Unicode).Replace(vbCrLf, vbLf).Split({vbLf & vbLf}, StringSplitOptions.None)
        Assert.Equal(2, cues.Length)
        Assert.Contains("{\an8 ", cues(0))
        Assert.Contains("}Top", cues(0))
        Assert.Contains("{\an8 ", cues(1))
        Assert.Contains("}Still top", cues(1))
    End Sub

    <Fact>
    Public Sub SrtRewriteReadsChosenEncodingCutsOnlyTagsAndStaysInSecond()
        ' Index 1 is Unicode in the option list's order; Finally restores 0 so that other tests
        ' read files with the default encoding.
        StartTests.Settings.TextEncoding = 1
        Try
            Dim input As String = Path.GetTempFileName()
            ' The input is written as UTF-16 with an italic tag; the tag must be cut while the
            ' words around it stay.
            IO.File.WriteAllBytes(input, Text.Encoding.Unicode.GetBytes("1" & vbCrLf & "00:00:01,000 --> 00:00:01,980" & vbCrLf & "Hello {\i1}world"))
            Dim output As String = Path.GetTempFileName()

            Assert.True(Utils.LoadSaveSRTFile(input, output))

            Dim written As String = IO.File.ReadAllText(output, Text.Encoding.Unicode)
            ' The end time is expected to move from 01,980 to 01,960, still within second 1.
            Assert.Contains("00:00:01,000 --> 00:00:01,960", written)
            Assert.Contains("}Hello world", written)
        Finally
            StartTests.Settings.TextEncoding = 0
        End Try
    End Sub
End Class
