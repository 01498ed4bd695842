Imports SpotwelderPro

''' <summary>
''' The player's transport and the encoding start and end points.
''' </summary>
Public Class TransportTests

    ''''Lets Timer1 tick for a while
    Private Shared Sub Ticks(ByVal milliseconds As Integer)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While watch.ElapsedMilliseconds < milliseconds
            ' Pumping messages on the test thread is what lets the form's timer ticks run, and the
            ' short sleep keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub FrameForwardThenBackReturnsToPosition()
        Dim main As Form1 = SourcesTests.Opened(SourcesTests.Video())
        ' Pausing fixes the position so Set Start records a stable time.
        main.toolBarButtonPause.PerformClick()
        main.toolBarButtonSetStart.PerformClick()
        Dim before As String = main.toolBarTextBoxStart.Text

        main.toolBarButtonForwardStep.PerformClick()
        main.toolBarButtonSetEnd.PerformClick()
        ' One forward step must put the end exactly 400000 media-position units after the start,
        ' converted through the form's own helpers so the text formats match.
        Assert.Equal(main.MediaPositionToTime(main.TimeToMediaPosition(before) + 400000), main.toolBarTextBoxEnd.Text)

        main.FrameBackToolStripMenuItem.PerformClick()
        main.toolBarButtonSetStart.PerformClick()
        ' Frame Back undoes the single step, so the start recorded again equals the first one.
        Assert.Equal(before, main.toolBarTextBoxStart.Text)
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub SetStartAndEndTakePlayerPositionsAndClearResets()
        Dim main As Form1 = SourcesTests.Opened(SourcesTests.Video())
        main.toolBarButtonPause.PerformClick()
        main.toolBarTextBoxEnd.Text = "00:00:00.120"
        ' Typing an end time and then Goto End seeks the player to 0.120, which Set Start then
        ' records.
        main.toolBarButtonGotoEnd.PerformClick()
        main.SetStartTimeToolStripMenuItem.PerformClick()
        main.toolBarButtonForwardStep.PerformClick()
        main.toolBarButtonSetEnd.PerformClick()

        Assert.Equal("00:00:00.120", main.toolBarTextBoxStart.Text)
        Assert.Equal("00:00:00.160", main.toolBarTextBoxEnd.Text)
        ' While paused, timer ticks must keep showing the stepped position rather than moving on.
        Ticks(300)
        Assert.Equal("00:00:00.160", main.TextBoxCurrentPosition.Text)

        main.ClearStartAndStopTimesToolStripMenuItem.PerformClick()
        Assert.Equal("00:00:00.000", main.toolBarTextBoxStart.Text)
        ' Clearing puts the start back at zero and the end back at 0.400 for this test video.
        Assert.Equal("00:00:00.400", main.toolBarTextBoxEnd.Text)
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub FrameBackAtStartStaysAtZero()
        Dim main As Form1 = SourcesTests.Opened(SourcesTests.Video())
        main.toolBarButtonGotoStart.PerformClick()
        ' Stepping back from position zero must leave the position at zero.
        main.toolBarButtonBackwardStep.PerformClick()
        main.toolBarButtonSetEnd.PerformClick()
        Assert.Equal("00:00:00.000", main.toolBarTextBoxEnd.Text)
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub FastBackwardStopsAtStart()
        Dim main As Form1 = SourcesTests.Opened(SourcesTests.Video())
        main.toolBarButtonGotoEnd.PerformClick()
        main.toolBarButtonFastBackward.PerformClick()
        Ticks(700)

        Assert.Equal("00:00:00.000", main.TextBoxCurrentPosition.Text)
        ' Once fast backward reaches the start it must end by itself, leaving no extended state.
        Assert.Equal(tExtendedGraphState.None, main.extendedState)
        SourcesTests.Finish(main)
    End Sub
End Class
