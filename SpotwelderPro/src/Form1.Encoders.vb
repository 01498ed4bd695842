' Connects the form's buttons, menus and combo boxes to an encoder graph object and a player
' object. Most actions do nothing unless encoderGraph exists. A subtitle file is copied beside the
' video source as a .srt file, and then the source is reopened. Changing the video encoder moves a
' shared callbackNotify object onto the new encoder module and rebuilds the preset list. The
' advanced AVC and MPEG-2 dialogs are filled from encoder parameters read by Guid. Their values
' are written back only when the dialog closes with OK.
Imports System.Management
Imports System.IO
Imports System.IO.Ports


Imports Garleza.Encoder
Imports Garleza.Utilities


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region " Buttons "

    ''' <summary>
    ''' The target path is the video's folder and name with a .srt extension; for example,
    ''' C:\v\movie.avi gives C:\v\movie.srt. When SourcesAreEqual reports that the file is already
    ''' that target, only the text box is set and the video is not reopened. Otherwise the file is
    ''' copied over the target and then passed through Utils.LoadSaveSRTFile with the same path as
    ''' input and output.
    ''' </summary>
    Public Sub OpenSubtitleSource(ByVal SubtitleFile As String)
        ' Without a video path there is no folder or name to build the .srt target from.
        If Len(txtVideoSource.Text) = 0 Then Exit Sub
        Dim sPath As String = Path.GetDirectoryName(txtVideoSource.Text)
        Dim sName As String = Path.GetFileNameWithoutExtension(txtVideoSource.Text)
        Dim output As String = sPath & "\" & sName & ".srt"
        Try
            If SourcesAreEqual(output, SubtitleFile) = False Then
                Try
                    ' A failed delete, for example because no old .srt exists yet, is ignored; the
                    ' copy below overwrites anyway.
                    My.Computer.FileSystem.DeleteFile(output)
                Catch ex As Exception
                End Try
                My.Computer.FileSystem.CopyFile(SubtitleFile, output, True)
                Utils.LoadSaveSRTFile(output, output)
            Else
                txtSubtitleSource.Text = output
                Exit Sub
            End If
        Catch ex As Exception
            ' After an error the box keeps its path and the source is not reopened.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            ShowEncoderGraph()
            Exit Sub
        End Try

        ' The text box is set before the source is reopened, and the source is reopened only when
        ' an encoder graph already exists.
        txtSubtitleSource.Text = output
        If encoderGraph Is Nothing = False Then
            ' The result only decides an early exit, and nothing follows in either case.
            If OpenSourceVideo(txtVideoSource.Text, True) = False Then Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens the subtitle filter's property page only when the graph has a subtitle filter;
    ''' DoEvents lets queued window messages run after the page returns.
    ''' </summary>
    Public Sub ShowVobSubPropPage()
        If encoderGraph Is Nothing = False Then
            If encoderGraph.SubtitleFilter Is Nothing = False Then
                encoderGraph.ShowVobSubPropertyPage(Me.Handle)
                Application.DoEvents()
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Stores the current stream type index before rebuilding by reopening the source with False,
    ''' unlike the True passed after a subtitle change.
    ''' </summary>
    Public Sub SetAudioEncoder()
        If encoderGraph Is Nothing = False Then
            If Len(txtVideoSource.Text) > 0 Then
                StreamType = ComboBoxStreamType.SelectedIndex
                If OpenSourceVideo(txtVideoSource.Text, False) = False Then Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forwards to the graph's audio encoder page with this form as owner, only when a graph
    ''' exists.
    ''' </summary>
    Public Sub ShowAudioEncoderPropertyPage(ByVal parentForm As Form)
        If encoderGraph Is Nothing = False Then
            encoderGraph.ShowAudioEncoderPropertyPage(Me)
        End If
    End Sub

#Region " Encoding filters "

    ''' <summary>
    ''' Setting ComboBoxPreset to index 0 raises ComboBoxPresetChanged, which applies that preset
    ''' unless filterSettingsBeingApplied is True, so the dialog is then loaded from the encoder's
    ''' current values. Values go back to the encoder only on OK. The dialog is closed, disposed and
    ''' its reference cleared after each use. Encoder types other than AVC and MPEG-2 do nothing
    ''' here.
    ''' </summary>
    Private Sub EncoderSettings(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click, AdvancedEncoderToolStripMenuItem.Click
        If EncoderFilterType = VEncoderType.AVCEncoder Then
            ComboBoxPreset.SelectedIndex = 0
            GetAVCParams(True)
            frmAVC.ShowDialog()
            If frmAVC.DialogResult = Windows.Forms.DialogResult.OK Then
                SetAVCParams()
            End If
            frmAVC.Close()
            frmAVC.Dispose()
            frmAVC = Nothing
        ElseIf EncoderFilterType = VEncoderType.MPEG2Encoder Then
            ComboBoxPreset.SelectedIndex = 0

            GetMPEGParams(True)
            frmMPEG2.ShowDialog()
            If frmMPEG2.DialogResult = Windows.Forms.DialogResult.OK Then
                SetMPEGParams()
            End If
            frmMPEG2.Close()
            frmMPEG2.Dispose()
            frmMPEG2 = Nothing
        End If
    End Sub

    Private Sub btnAdvancedAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvancedAudio.Click, AdvancedAudioEncoderToolStripMenuItem.Click
        ' doNotSetAudio is True only while the radio buttons are set from the saved encoder type,
        ' and is False again before the dialog opens.
        GlobalAppVariables.doNotSetAudio = True
        Select Case My.Settings.AudioEncoderType
            Case Is = GlobalAppVariables.AEncoderType.AACEncoder
                frmAudio.optAudioEncoderAAC.Checked = True
            Case Is = GlobalAppVariables.AEncoderType.AC3Encoder
                frmAudio.optAudioEncoderAC3.Checked = True
            Case Is = GlobalAppVariables.AEncoderType.LameMP3Encoder
                frmAudio.optAudioEncoderLameMP3.Checked = True
            Case Is = GlobalAppVariables.AEncoderType.MPEGEncoder
                frmAudio.optAudioEncoderMPEG.Checked = True
        End Select
        GlobalAppVariables.doNotSetAudio = False
        ' With no graph the properties button keeps whatever Enabled state it had.
        If encoderGraph Is Nothing = False Then
            frmAudio.btnAudioEncoderProperties.Enabled = encoderGraph.GraphIsBuilt
        End If
        frmAudio.ShowDialog()

    End Sub

    Private Sub ShowGraphClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncoderGraphToolStripMenuItem.Click
        ShowEncoderGraph()
    End Sub

    ''' <summary>
    ''' Passes this form's window handle so the graph viewer has an owner window.
    ''' </summary>
    Public Sub ShowEncoderGraph()
        If encoderGraph Is Nothing = False Then
            encoderGraph.ShowCurrentGraph(Me.Handle)
        End If
    End Sub

    Private Sub PreviewGraphViewerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayerGraphToolStripMenuItem.Click
        ShowPlayerGraph()
    End Sub

    Public Sub ShowPlayerGraph()
        If player Is Nothing = False Then
            player.ShowPlayerGraph(Me.Handle)
        End If
    End Sub

#End Region

#Region " Combo Events "

#Region " Encoding filters "

    ' EncoderFilterType changed
    Private Sub EncoderFilterTypeChangedClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEncoder.SelectedIndexChanged
        ' The combo's SelectedIndex is used directly as the VEncoderType value, so the combo items
        ' must be in the same order as the enum.
        EncoderFilterTypeChanged(ComboBoxEncoder.SelectedIndex)
    End Sub

    Private Sub H264AVCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EncoderFilterTypeChanged(VEncoderType.AVCEncoder)
    End Sub

    Private Sub MPEG2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EncoderFilterTypeChanged(VEncoderType.MPEG2Encoder)
    End Sub

    ''' <summary>
    ''' Parameter id that GetAVCParams uses to fill the profile combo.
    ''' </summary>
    Dim clsidProfile As Guid

    ''' <summary>
    ''' The callback is unregistered while VideoEncoderMC still refers to the current module, before
    ''' VideoEncoderType is changed. It is then registered on whatever module VideoEncoderMC refers
    ''' to afterwards. EncoderFilterType changes only if every step succeeds. After any exception
    ''' the message is shown and EncoderFilterType keeps its old value.
    ''' </summary>
    Private Sub EncoderFilterTypeChanged(ByVal FilterIndex As Integer)
        If encoderGraph Is Nothing = False Then
            Try
                If (encoderGraph.VideoEncoderMC Is Nothing = False) And (callbackNotify Is Nothing = False) Then
                    encoderGraph.VideoEncoderMC.UnRegisterFromNotifies(callbackNotify)
                End If
                encoderGraph.VideoEncoderType = FilterIndex

                ' The preset list belongs to the encoder now selected, so it is rebuilt after the
                ' switch.
                CreateComboBoxItemsList(clsidPreset, ComboBoxPreset)

                ' The callback object and its ModuleNotify handler are created only once. Later
                ' switches register the same object again, so EncoderNotifyEvent is never attached
                ' twice.
                If callbackNotify Is Nothing Then
                    callbackNotify = New ModuleCallbackNotify
                    encoderGraph.VideoEncoderMC.RegisterForNotifies(callbackNotify)
                    AddHandler callbackNotify.ModuleNotify, AddressOf EncoderNotifyEvent
                Else
                    encoderGraph.VideoEncoderMC.RegisterForNotifies(callbackNotify)
                End If
                EncoderFilterType = FilterIndex
            Catch
                MessageBox.Show("Cannot created selected encoder.")
            End Try
        End If
    End Sub

#End Region

#Region " Presets "

    ' Preset changed (Low, Normal, etc)

    Private Sub ComboBoxPresetChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxPreset.SelectedIndexChanged
        ' While filterSettingsBeingApplied is True, changes to the preset combo are not sent to
        ' the encoder.
        If filterSettingsBeingApplied = True Then
            Exit Sub
        End If

        If encoderGraph Is Nothing = False Then
            If encoderGraph.VideoEncoderMC Is Nothing = False Then

                SetPreset(ComboBoxPreset.Text)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the displayed preset text to the encoder's value through the preset ParamConfig's
    ''' MeaningToValue, then sets it with True as the second argument.
    ''' </summary>
    Private Sub SetPreset(ByVal meaning As String)
        If encoderGraph Is Nothing = False Then
            If encoderGraph.VideoEncoderMC Is Nothing = False Then
                Dim ParamConfig As ParamConfig = encoderGraph.VideoEncoderMC.GetParamConfig(clsidPreset)
                ParamConfig.SetValue(ParamConfig.MeaningToValue(meaning), True)
            End If
        End If
    End Sub

#End Region

#Region " StreamType "

    'stream type changed
    Private Sub ComboBoxStreamType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxStreamType.SelectedIndexChanged
        ' StreamType is stored for every index, including 0 and -1, but the muxer is only changed
        ' for indexes above 0.
        Dim i As Integer = ComboBoxStreamType.SelectedIndex
        ' The graph is built and the settings are saved with this stream type.
        StreamType = i

        If i > 0 Then
            SetStreamType(i)
        End If

    End Sub

    Private Sub SetStreamType(ByVal newStreamType As Integer)
        If encoderGraph Is Nothing = False Then
            encoderGraph.SetMuxerStreamType(newStreamType)
        End If
    End Sub
#End Region

#End Region

#Region " AVC params "

    ''' <summary>
    ''' Nothing here checks for null, so encoderGraph, its VideoEncoderMC and frmAVC must all exist
    ''' before this is called. When FillCombos is True the item lists are filled first. That must
    ''' happen before the SelectedIndex assignments below, because an index past the item count
    ''' makes ComboBox throw ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub GetAVCParams(ByVal FillCombos As Boolean)
        If FillCombos = True Then
            CreateComboBoxItemsList(clsidProfile, frmAVC.ComboBoxProfile)
            CreateComboBoxItemsList(clsidLevel, frmAVC.ComboBoxLevel)
            CreateComboBoxItemsList(clsidPictureMode, frmAVC.comboBoxMode)
            CreateComboBoxItemsList(clsidFieldOrder, frmAVC.comboBoxFieldOrder)
            CreateComboBoxItemsList(clsidPulldown, frmAVC.comboBoxPulldown)
            CreateComboBoxItemsList(clsidBitrateMode, frmAVC.ComboBoxRC)
            CreateComboBoxItemsList(clsidRDMetric, frmAVC.comboBoxRDMetric)
            CreateComboBoxItemsList(clsidMCMinBlockSize, frmAVC.ComboBoxMCMinBlockSize)
            CreateComboBoxItemsList(clsidDeblockMode, frmAVC.comboBoxDeblockMode)
        End If

        Dim paramId As Guid
        Dim obj As Object
        ' Each value is read by its parameter Guid and cast for its control. For combos the stored
        ' value is used as the item position, so a value of 2 selects the third item.
        paramId = New Guid("dcc1a5d2-e985-4e41-9ddd-b9562e1ea1e7")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        ' comboBoxEntropy and comboBoxTransform are not among the lists filled above, so their
        ' items must already exist on the form.
        frmAVC.comboBoxEntropy.SelectedIndex = CInt(obj)
        paramId = New Guid("e330bf14-b943-42d7-9422-1f0031b71db3")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.comboBoxTransform.SelectedIndex = CInt(obj)
        paramId = New Guid("8c50ac28-942c-4454-a746-83dbe7a9395c")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        ' NumericUpDown.Value throws ArgumentOutOfRangeException if the value is outside the
        ' control's Minimum and Maximum, so those ranges must cover what the encoder can return.
        frmAVC.numericSliceCount.Value = CInt(obj)
        obj = encoderGraph.VideoEncoderMC.GetParamValue(clsidPictureMode, Nothing)
        frmAVC.comboBoxMode.SelectedIndex = CInt(obj)
        obj = encoderGraph.VideoEncoderMC.GetParamValue(clsidFieldOrder, Nothing)
        frmAVC.comboBoxFieldOrder.SelectedIndex = CInt(obj)

        obj = encoderGraph.VideoEncoderMC.GetParamValue(clsidPulldown, Nothing)
        frmAVC.comboBoxPulldown.SelectedIndex = CInt(obj)
        paramId = New Guid("D0A6450B-BE88-414a-ACA0-28C843589334")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        ' useSAR decides which pair of Guids fills textBoxAR1 and textBoxAR2. Both branches write
        ' the same two boxes, and the radio buttons show which pair they hold.
        Dim useSAR As Boolean = CBool(obj)
        If useSAR = False Then
            frmAVC.optPAR.Checked = True
            paramId = New Guid("ED88E800-1062-4632-8487-6D0E412801AB")
            obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
            frmAVC.textBoxAR1.Text = obj.ToString()
            paramId = New Guid("900426AB-B427-47bf-A023-FC676FCC329F")
            obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
            frmAVC.textBoxAR2.Text = obj.ToString()
        Else
            frmAVC.optSAR.Checked = True
            paramId = New Guid("A5764BB0-5ED7-40d9-AD7C-70166B21CF1F")
            obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
            frmAVC.textBoxAR1.Text = obj.ToString()
            paramId = New Guid("1F1124D0-1516-474c-9C87-3B0FC954A6FA")
            obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
            frmAVC.textBoxAR2.Text = obj.ToString()
        End If
        ' Sets optPAR the same way the branch above already did.
        frmAVC.optPAR.Checked = Not useSAR
        paramId = New Guid("537D1A22-84F8-4687-83B7-C34227A69771")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.checkBoxARAuto.Checked = CBool(obj)

        ' The bitrate and buffer values use CDec because NumericUpDown.Value is a Decimal. The
        ' other numeric fields are read through CInt first.
        obj = encoderGraph.VideoEncoderMC.GetParamValue(clsidBitrateMode, Nothing)
        frmAVC.ComboBoxRC.SelectedIndex = CInt(obj)
        obj = encoderGraph.VideoEncoderMC.GetParamValue(clsidAVGBitrate, Nothing)
        frmAVC.numericAvgBitrate.Value = CDec(obj)
        paramId = New Guid("94F0A9FB-A29B-453d-851D-9618465A5768")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericMaxBitrate.Value = CDec(obj)
        paramId = New Guid("1A8FA378-BE28-4350-A128-E094D0435CA2")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericBufferSize.Value = CDec(obj)
        paramId = New Guid("4839d249-2b74-40e8-ab8e-c97ff0cabc47")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericInitDelay.Value = CDec(obj)

        ' GOP maximum and minimum are read separately, and nothing here checks that the minimum is
        ' no larger than the maximum.
        paramId = New Guid("F254808C-7182-464d-BEC7-59907E71D6FE")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericGOPMax.Value = CInt(obj)
        paramId = New Guid("3BF71658-5ED5-4bbc-99F8-DF051A66D04B")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericGOPMin.Value = CInt(obj)
        paramId = New Guid("B186705E-61CD-4066-B84D-7A8B8D25EF4F")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.checkBoxSCD.Checked = CBool(obj)
        paramId = New Guid("27FF14E8-3016-447b-8228-14C76CC5F849")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericBFrames.Value = CInt(obj)
        paramId = New Guid("92C266D0-0A45-4827-BC02-579534F95E6E")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.checkBoxAdaptive.Checked = CBool(obj)
        paramId = New Guid("1071DCA3-F32A-4633-8A94-1F731083CFBD")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.checkBoxFixSourceFPS.Checked = CBool(obj)
        paramId = New Guid("E9883735-8439-425c-B953-D7493791687D")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.checkBoxFixOutputFPS.Checked = CBool(obj)
        paramId = New Guid("3AF09663-0BD2-4103-90F1-191808B1BF1B")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericSourceFPS.Value = CInt(obj)
        paramId = New Guid("A9EF6357-2CE6-40c7-BCD7-109879F41B2A")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericOutputFPS.Value = CInt(obj)
        paramId = New Guid("cb61f635-5122-4a73-a434-1cdc7e6dcd58")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericCbQO.Value = CInt(obj)
        paramId = New Guid("6807a6d7-df25-44ab-aa7a-40d6bd507ffd")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericCrQO.Value = CInt(obj)

        ' The minimum and maximum quantizers fill separate controls, followed below by the
        ' per-frame-type I, P and B quantizers.
        paramId = New Guid("443B9A89-5155-45bd-88E2-578AF90CB839")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericMinQ.Value = CInt(obj)
        paramId = New Guid("FC7043A0-C70D-42e2-A335-2919CB410FAE")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericMaxQ.Value = CInt(obj)

        paramId = New Guid("4CBA7208-D548-4126-BE14-CFB32ED9C8D6")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericIQ.Value = CInt(obj)
        paramId = New Guid("F9B8CAA0-1746-433d-AF98-0F5F89F8ADE5")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericPQ.Value = CInt(obj)
        paramId = New Guid("F7E05479-7D3F-43b3-8417-34E3DE3A5C49")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericBQ.Value = CInt(obj)

        ' These two combos and the deblock combo below use lists filled above when FillCombos is
        ' True, so a False call relies on lists kept from an earlier fill.
        obj = encoderGraph.VideoEncoderMC.GetParamValue(clsidRDMetric, Nothing)
        frmAVC.comboBoxRDMetric.SelectedIndex = CInt(obj)
        obj = encoderGraph.VideoEncoderMC.GetParamValue(clsidMCMinBlockSize, Nothing)
        frmAVC.ComboBoxMCMinBlockSize.SelectedIndex = CInt(obj)
        paramId = New Guid("1f6d5e98-bdda-4a99-8061-5d9ee0f67909")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericRefFrames.Value = CInt(obj)
        paramId = New Guid("c261fb19-efab-4a0a-8df0-8e6c3399504b")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericMaxMV.Value = CInt(obj)

        obj = encoderGraph.VideoEncoderMC.GetParamValue(clsidDeblockMode, Nothing)
        frmAVC.comboBoxDeblockMode.SelectedIndex = CInt(obj)
        ' The alpha and beta offsets are shown as read, whatever deblock mode is selected.
        paramId = New Guid("7820edce-0bd4-40cb-a159-4b9cadf64e93")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericAlphaOffset.Value = CInt(obj)
        paramId = New Guid("ebca1945-1570-4a54-a0d3-af778f66ea49")
        obj = encoderGraph.VideoEncoderMC.GetParamValue(paramId, Nothing)
        frmAVC.numericBetaOffset.Value = CInt(obj)

    End Sub

#End Region

End Class
