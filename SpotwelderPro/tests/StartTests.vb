Imports SpotwelderPro

''' <summary>
''' Start-up, About and Exit.
''' </summary>
Public Class StartTests

    ''''The settings of the program
    Friend Shared ReadOnly Property Settings() As SpotwelderPro.My.MySettings
        Get
            ' Returns the shared default settings object, so values the tests assign here are the
            ' ones a new Form1 reads at start-up.
            Return SpotwelderPro.My.MySettings.Default
        End Get
    End Property

    ''''Lines of the graph viewer window that Form1 owns
    Friend Shared Function ViewerLines(ByVal main As Form) As String()
        ' Takes the form most recently added to OwnedForms, which after ShowEncoderGraph is
        ' expected to be the graph viewer.
        Dim viewer As Form = main.OwnedForms.Last()
        ' The viewer's first control is cast to ListBox; if it is another control type the cast
        ' throws and the test fails.
        Return CType(viewer.Controls(0), ListBox).Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub StartSelectsSavedEncoderAndStreamType()
        ' Set before constructing Form1 so start-up restores these indices into the two combo
        ' boxes.
        Settings.EncoderType = 1
        Settings.StreamType = 2
        Dim main As New Form1
        main.Show()

        Assert.Equal(1, main.ComboBoxEncoder.SelectedIndex)
        Assert.Equal(2, main.ComboBoxStreamType.SelectedIndex)
        Assert.Equal("Status: Stopped", main.labelStatus.Text)
        Assert.NotNull(main.toolBarButtonPlay.Image)
        main.ShowEncoderGraph()
        Assert.Contains("Garleza MPEG-2 Video Encoder", ViewerLines(main))
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub StartKeepsSmallLogAndGoesOnWithoutOne()
        ' A one-line log written beforehand must still open the file after start-up, showing a
        ' small existing log is kept rather than replaced.
        File.WriteAllText(GlobalAppVariables.logFileName, "An earlier run" & vbCrLf)
        Dim main As New Form1
        main.Show()
        Assert.StartsWith("An earlier run", File.ReadAllText(GlobalAppVariables.logFileName))
        SourcesTests.Finish(main)

        ' With the log removed, start-up must still reach a visible form.
        File.Delete(GlobalAppVariables.logFileName)
        main = New Form1
        main.Show()
        Assert.True(main.Visible)
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub AboutListsComponents()
        Dim box As New About
        box.Show()
        Assert.Contains("quartztypelib.dll", box.lvInfo.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        box.Close()
    End Sub

    <Fact>
    Public Sub ExitSavesChangedSetting()
        ' Starting from 1 makes the later switch to 2 a real change that exit has to persist.
        Settings.StreamType = 1
        Dim main As New Form1
        main.Show()
        main.ComboBoxStreamType.SelectedIndex = 2
        main.ExitToolStripMenuItem.PerformClick()
        ' Lets the close triggered by the Exit click finish processing before the settings are
        ' checked.
        Application.DoEvents()

        ' Reload drops in-memory values and rereads the stored ones, so the assertion sees only
        ' what exit saved.
        Settings.Reload()
        Assert.Equal(2, Settings.StreamType)
    End Sub
End Class
