Imports System.Reflection
Imports SpotwelderPro

''' <summary>
''' Encoder, preset and stream type, the video and audio encoder settings,
''' graph viewers and options. The settings dialogs reach the main window through its
''' default instance, as in the program.
''' </summary>
Public Class EncoderSettingsTests

    ''' <summary>
    ''' GopMax is read back after the AVC dialog applies its value, Mpeg2GopMax after the MPEG-2
    ''' dialog does.
    ''' </summary>
    Private Shared ReadOnly GopMax As New Guid("F254808C-7182-464d-BEC7-59907E71D6FE")
    Private Shared ReadOnly Mpeg2GopMax As New Guid("F8B22129-B170-4BFD-A96F-623261625019")

    ''''The main window as the program starts it (its default instance), with a source opened
    Private Shared Function Opened(ByVal file As String) As Form1
        ' This uses the default instance rather than New Form1, because the settings dialogs reach
        ' the main window through it; a separate instance would not be the one they change.
        Dim main As Form1 = SpotwelderPro.My.MyProject.Forms.Form1
        main.Show()
        ' PerformClick runs the modal open dialog synchronously, so it has already been answered
        ' with the path when the Using block disposes the timer.
        Using answers As New DialogAnswers(file)
            main.btnVideoSource.PerformClick()
        End Using
        Return main
    End Function

    ''''The main window's encoder graph
    Friend Shared Function EncoderOf(ByVal main As Form1) As MyEncoder
        ' encoderGraph is a non-public instance property, read through reflection; if it were
        ' renamed, GetProperty would return Nothing and this call would fail.
        Return CType(GetType(Form1).GetProperty("encoderGraph", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), MyEncoder)
    End Function

    Private Shared Function Param(ByVal config As Garleza.Utilities.ModuleConfig, ByVal id As Guid) As Object
        Return config.GetParamValue(id, Nothing)
    End Function

    <Fact>
    Public Sub SwitchingToMpeg2SwapsEncoderRefillsPresetsAndEncodes()
        ' Stream type 0 is the elementary type with no audio branch. It is set before the window
        ' opens so that the window starts with it.
        StartTests.Settings.StreamType = 0
        Dim file As String = SourcesTests.Video()
        ' A random name in the temp folder keeps runs from overwriting each other's output.
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mpg")
        Dim main As Form1 = Opened(file)
        Using answers As New DialogAnswers(target)
            main.btnVideoTarget.PerformClick()
        End Using

        ' Index 1 is expected to rebuild the graph around the MPEG-2 encoder and to refill the
        ' presets; the asserts that follow check both.
        main.ComboBoxEncoder.SelectedIndex = 1
        Assert.Contains("DVD", main.ComboBoxPreset.Items.Cast(Of String)())
        main.EncoderGraphToolStripMenuItem.PerformClick()
        Assert.Contains("Garleza MPEG-2 Video Encoder", StartTests.ViewerLines(main))
        Assert.DoesNotContain("Garleza AVC Video Encoder", StartTests.ViewerLines(main))

        main.btnEncode.PerformClick()
        ' An encode over the full range must reproduce the source byte for byte.
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(target))
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub PresetAndStreamTypeReachTheGraph()
        StartTests.Settings.StreamType = 1
        Dim main As Form1 = Opened(SourcesTests.Video())
        main.ComboBoxPreset.SelectedItem = "High quality"
        ' Setting the selections raises the combo boxes' change handlers, which must push the
        ' preset and the stream type into the encoder and muxer before the parameters are read
        ' back.
        main.ComboBoxStreamType.SelectedIndex = 2

        Dim encoder As MyEncoder = EncoderOf(main)
        Assert.Equal(3, Param(encoder.VideoEncoderMC, New Guid("9771BBE0-2CB6-45E2-A890-98FB7D3132D5")))
        Assert.Equal(8000000, Param(encoder.VideoEncoderMC, New Guid("26527CED-6DDF-45C0-9D97-F0D8DC391569")))
        Assert.Equal(2, Param(encoder.MuxerFilter.GetConfigInterface(), New Guid("DF2E8444-F1FC-4E42-8345-D07925407B18")))
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub AvcSettingsApplyReadBackAndDefaultRestores()
        StartTests.Settings.EncoderType = 0
        Dim main As Form1 = Opened(SourcesTests.Video())
        ' This parameter is set before the dialog opens, and the dialog is expected to show it by
        ' checking optSAR.
        EncoderOf(main).VideoEncoderMC.SetParamValue(New Guid("D0A6450B-BE88-414a-ACA0-28C843589334"), True)
        Dim applied, restored As Decimal
        Dim sampleAspect As Boolean
        ' The action runs inside the modal frmAVC through DialogAnswers. It writes to captured
        ' locals, which are checked only after the dialog has closed.
        Dim settings As Action(Of Form) = Sub(dialog As Form)
                                              Dim avc As frmAVC = CType(dialog, frmAVC)
                                              sampleAspect = avc.optSAR.Checked
                                              avc.numericGOPMax.Value = 100
                                              avc.btnApply.PerformClick()
                                              applied = CDec(Param(EncoderOf(main).VideoEncoderMC, GopMax))
                                              ' Default resets only the control, to 250. The
                                              ' encoder keeps 100 because Cancel closes the dialog
                                              ' without applying.
                                              avc.btnDefault.PerformClick()
                                              restored = avc.numericGOPMax.Value
                                              avc.btnCancel.PerformClick()
                                          End Sub
        Using answers As New DialogAnswers(settings)
            ' PerformClick returns only after the action has closed the dialog.
            main.btnAdvanced.PerformClick()
        End Using
        Assert.True(sampleAspect)
        Assert.Equal(100D, applied)
        Assert.Equal(250D, restored)
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub Mpeg2SettingsApplyReadBackAndDefaultRestores()
        Dim main As Form1 = Opened(SourcesTests.Video())
        main.ComboBoxEncoder.SelectedIndex = 1
        Dim applied, restored As Decimal
        Dim settings As Action(Of Form) = Sub(dialog As Form)
                                              Dim mpeg2 As frmMPEG2 = CType(dialog, frmMPEG2)
                                              mpeg2.numericGOPMax.Value = 12
                                              mpeg2.btnApply.PerformClick()
                                              applied = CDec(Param(EncoderOf(main).VideoEncoderMC, Mpeg2GopMax))
                                              mpeg2.btnDefault.PerformClick()
                                              restored = mpeg2.numericGOPMax.Value
                                              ' Unlike the AVC case, OK applies the restored 15,
                                              ' so the encoder ends at 15 and not at the 12
                                              ' applied earlier.
                                              mpeg2.btnOK.PerformClick()
                                          End Sub
        Using answers As New DialogAnswers(settings)
            main.AdvancedEncoderToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal(12D, applied)
        Assert.Equal(15D, restored)
        Assert.Equal(15, Param(EncoderOf(main).VideoEncoderMC, Mpeg2GopMax))
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub AudioEncoderChoiceRebuildsGraphWithIt()
        StartTests.Settings.StreamType = 1
        ' Type 0 is the AAC encoder in AEncoderType; choosing AC3 must store 1.
        StartTests.Settings.AudioEncoderType = 0
        Dim main As Form1 = Opened(SourcesTests.Video())
        Dim choose As Action(Of Form) = Sub(dialog As Form)
                                            CType(dialog, frmAudio).optAudioEncoderAC3.Checked = True
                                            ' The properties window must open non-modally; a modal
                                            ' window would make DialogAnswers dequeue a second
                                            ' answer from an empty queue.
                                            CType(dialog, frmAudio).btnAudioEncoderProperties.PerformClick()
                                            CType(dialog, frmAudio).btnOK.PerformClick()
                                        End Sub
        Using answers As New DialogAnswers(choose)
            main.btnAdvancedAudio.PerformClick()
        End Using

        Assert.Equal(1, StartTests.Settings.AudioEncoderType)
        ' The window title shows that the properties window is still open after OK.
        Assert.Contains("AC3 Audio Encoder", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Text))
        main.ShowEncoderGraph()
        Assert.Contains("AC3 Audio Encoder", StartTests.ViewerLines(main))
        Assert.DoesNotContain("AAC Audio Encoder", StartTests.ViewerLines(main))
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub PlayerGraphViewerListsPlayerFilters()
        Dim main As Form1 = Opened(SourcesTests.Video())
        main.PlayerGraphToolStripMenuItem.PerformClick()
        Assert.Contains("Source Filter", StartTests.ViewerLines(main))
        Assert.Contains("Renderer Filter", StartTests.ViewerLines(main))
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub OptionsSaveChangedSetting()
        StartTests.Settings.Blur = 0
        Dim main As Form1 = SourcesTests.Started()
        Dim change As Action(Of Form) = Sub(dialog As Form)
                                            CType(dialog, frmOptions).numBlur.Value = 5
                                            CType(dialog, frmOptions).btnOK.PerformClick()
                                        End Sub
        Using answers As New DialogAnswers(change)
            main.OptionsToolStripMenuItem.PerformClick()
        End Using
        ' Reload re-reads the stored values, so the assert proves that Save wrote the change and
        ' not just the copy in memory.
        StartTests.Settings.Reload()
        Assert.Equal(5, StartTests.Settings.Blur)
        SourcesTests.Finish(main)
    End Sub

    <Fact>
    Public Sub EncoderTypeThatCannotBeMadeKeepsOldType()
        StartTests.Settings.EncoderType = 1
        Dim main As Form1 = SourcesTests.Started()
        main.ComboBoxEncoder.SelectedIndex = 1
        ' With no answers given, only message boxes can be closed; any other modal window would
        ' find the queue empty.
        Using answers As New DialogAnswers()
            ' The private handler is invoked through reflection with 2, a type that cannot be
            ' made, which should produce the single error message.
            GetType(Form1).GetMethod("EncoderFilterTypeChanged", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, New Object() {2})
            Assert.Equal({"Cannot created selected encoder."}, answers.Messages)
        End Using
        ' Exiting and pumping messages lets the window close; Reload then shows the stored
        ' EncoderType is still 1.
        main.ExitToolStripMenuItem.PerformClick()
        Application.DoEvents()
        StartTests.Settings.Reload()
        Assert.Equal(1, StartTests.Settings.EncoderType)
    End Sub
End Class
