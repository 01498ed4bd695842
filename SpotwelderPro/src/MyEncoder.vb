' Builds and rewires a media graph that re-encodes one source file. The source is first rendered
' into a temporary video renderer to find the pin that carries video, trying the listed splitters
' when the source cannot render video itself. That pin is then moved onto a chain of subtitle
' filter, infinite tee, video encoder, multiplexer and file sink, with an optional audio encoder
' branch into the same multiplexer. The tee's spare output feeds a preview chain of converter and
' renderer. All filters live in shared fields, so VideoEncoderType must be set before
' BuildEncoderGraph (which connects to VideoEncoderFilter but never creates it), and GraphIsBuilt
' gates Preview and the encoder swap.
Imports Garleza.Encoder
Imports Garleza.Helpers
Imports Garleza.Utilities

Public Class MyEncoder
    Inherits Garleza.Encoder.EncoderGraph

#Region "user's private variables"
    ''' <summary>
    ''' Set by BuildEncoderGraph; BuildAudioBranch starts its search for an audio pin from this
    ''' filter's first output pin.
    ''' </summary>
    Private sourceFilter As Filter
    ''' <summary>
    ''' Branch point of the built graph: one output feeds the video encoder, another the preview
    ''' chain; Preview does nothing while this is Nothing.
    ''' </summary>
    Public infTeeFilter As Filter
    Private AudioEncoderFilter As Filter
    ''' <summary>
    ''' Filter that owns the audio output pin found by BuildAudioBranch; on a rebuild, the filter
    ''' attached to its audio pin is removed first.
    ''' </summary>
    Private audioSourceDemuxer As Filter
    Public MuxerFilter As Filter
    Public SubtitleFilter As Filter
    ''' <summary>
    ''' Created only by the VideoEncoderType setter; BuildEncoderGraph links to it, and
    ''' RemoveFiltersInChain and StripFilters select filters by its ClassID.
    ''' </summary>
    Public VideoEncoderFilter As Filter
    ''' <summary>
    ''' Holds two different renderers over time: a probe renderer during BuildEncoderGraph that is
    ''' removed again, then the preview renderer that Preview creates.
    ''' </summary>
    Public VideoRendererFilter As Filter
    Private VideoDecoderFilter As Filter
    ''' <summary>
    ''' Replaced on every Preview call so that repeated previews do not stack converters in the
    ''' graph.
    ''' </summary>
    Private colorSpaceConverter As Filter
    Private colorSpaceConverter2 As Filter
    ''' <summary>
    ''' Receives the multiplexer's output; its file name comes from SetSinkFilename and it is
    ''' exposed through Sink.
    ''' </summary>
    Private outputSinkFilter As ElSinkFilter
    Private graphViewerComponent As GraphViewer
    ''' <summary>
    ''' True only after every link of the encoding chain has connected; Preview and the
    ''' VideoEncoderType setter do nothing to the graph while it is False.
    ''' </summary>
    Public GraphIsBuilt As Boolean
    ''' <summary>
    ''' Tells BuildAudioBranch to tear down the previous audio branch first; BuildEncoderGraph
    ''' clears it at the start of every build.
    ''' </summary>
    Private AudioIsBuilt As Boolean
    ''' <summary>
    ''' Neighbour upstream of the subtitle filter, recorded before unlinking and used by
    ''' ConnectSubtitleFilter as the start of the new link.
    ''' </summary>
    Private SubtitleInputFilter As Filter
    ''' <summary>
    ''' Neighbour downstream of the subtitle filter, used by ConnectSubtitleFilter as the end of the
    ''' new link.
    ''' </summary>
    Private SubtitleOutputFilter As Filter
    ''' <summary>
    ''' Kept open while the current encoder exists and handed out by VideoEncoderMC; the setter
    ''' disposes it before creating a new encoder.
    ''' </summary>
    Private videoEncoderModuleConfig As ModuleConfig
    Private SubtitleConfig As ModuleConfig
    Public graphView As GraphViewer

    ''' <summary>
    ''' FilterInfo entries tried in insertion order when the source cannot render video itself; the
    ''' first one that connects to the source is kept.
    ''' </summary>
    Private splitters As ArrayList


    ''' <summary>
    ''' Compared with the major type of a pin's first media type to decide whether the pin carries
    ''' video.
    ''' </summary>
    Private clsidMEDIATYPE_Video As Guid

    ''' <summary>
    ''' Same test as the video type, used to pick audio pins in BuildAudioBranch and RenderAudioPin.
    ''' </summary>
    Private clsidMEDIATYPE_Audio As Guid
    Private clsidAACAudioEncoder As Guid
    Private clsidMPEGAudioEncoder As Guid
    Private clsidAC3AudioEncoder As Guid
    Private clsidLameMP3AudioEncoder As Guid
    Private clsidMPEGMultiplexer As Guid
    Private clsidSubtitleRenderer As Guid
    Private clsidVobSub As Guid
    Private clsidVobSubAutoloader As Guid
    Private clsidVobSubFileSource As Guid
    ''' <summary>
    ''' Parameter id that SetMuxerStreamType writes to the multiplexer's configuration.
    ''' </summary>
    Private clsidStreamType As Guid
    ''' <summary>
    ''' Parameter id that SetMuxerInitialShift writes to the multiplexer's configuration.
    ''' </summary>
    Private clsidMuxerInitialShift As Guid
    Private clsidMSColorSpace As Guid
    Private clsidMSMPEG2AudioEncoder As Guid
    ''' <summary>
    ''' Class id used by Preview for the converter placed between the tee and the preview renderer.
    ''' </summary>
    Private clsidVobSubColorSpace As Guid
    ''' <summary>
    ''' Ends with a backslash, so file names are appended to it directly.
    ''' </summary>
    Private FilterPath As String

    ''' <summary>
    ''' Bundles a class id, the display name given to AddFilter and the full file path passed to
    ''' LoadFromFile.
    ''' </summary>
    Private Structure FilterInfo
        Public fltrGuid As Guid
        Public fltrName As String
        Public fileName As String
        Public Sub New(ByVal guid As Guid, ByVal name As String, ByVal fName As String)
            fltrGuid = guid
            fltrName = name
            fileName = fName
        End Sub
    End Structure

#End Region

#Region "user's private procedures"

    ''''Filter files are looked for in the components folder; splitters and class ids are set here
    Public Sub New()
        ' StartupPath has no trailing separator, hence the leading backslash here.
        FilterPath = Application.StartupPath & "\components\"
        splitters = New ArrayList
        ' The order of these two adds is the order in which BuildEncoderGraph tries the splitters.
        splitters.Add(New FilterInfo(New Guid("9A79C4D0-84CC-46f3-824C-BC5793D5596C"), "MP4 Demultiplexer", FilterPath & "mp4demux.ax"))
        splitters.Add(New FilterInfo(New Guid("136dcbf5-3874-4b70-ae3e-15997d6334f7"), "Pull Demultiplexer", FilterPath & "pulldemux.ax"))
        clsidMEDIATYPE_Video = New Guid("73646976-0000-0010-8000-00aa00389b71")
        clsidMEDIATYPE_Audio = New Guid("73647561-0000-0010-8000-00aa00389b71")
        clsidAACAudioEncoder = New Guid("0A7B5A5A-F491-4F16-BE1D-800B861483C9")
        clsidAC3AudioEncoder = New Guid("F023CDC3-B3B4-4DE2-B3A6-74A4A8B3BCCB")
        clsidMPEGAudioEncoder = New Guid("4002A848-665A-43CF-87DE-4C837124A89E")
        clsidLameMP3AudioEncoder = New Guid("ED73C8D1-4110-4847-9CDA-206B97271185")
        clsidMPEGMultiplexer = New Guid("33750BFD-8865-47F9-A6E8-9B4D24487025")
        clsidVobSub = New Guid("96514562-C60B-4E10-9ED6-112E1EAF4CA8")
        clsidVobSubAutoloader = New Guid("4A8F6296-2C1A-4E65-829A-7738867DE135")
        clsidStreamType = New Guid("DF2E8444-F1FC-4E42-8345-D07925407B18")
        clsidMuxerInitialShift = New Guid("5C518636-B66C-458B-8BAD-5B3D68EE26A4")
        clsidVobSubColorSpace = New Guid("A73AB934-FCD8-4D1A-BC54-9EF040DE92CF")
    End Sub

    'Hardcode for garleza filters
    Private Sub AddGarlezaVideoAudioDecoders()
        'Add AVC Decoder for preview
        Try
            ' Each decoder sits in its own Try, so one that cannot be created does not stop the
            ' rest; each is loaded from the components folder and, when that yields Nothing,
            ' constructed from its class id alone. They are placed in the graph before any pin is
            ' rendered so that rendering can use them.
            Dim AVCD As Filter
            Dim AvcDec As Guid = New Guid("5C122C6D-8FCC-46f9-AAB7-DCFB0841E04D")
            AVCD = Filter.LoadFromFile(FilterPath + "eavcdec.ax", AvcDec)
            If AVCD Is Nothing Then AVCD = New Filter(AvcDec)
            Me.AddFilter(AVCD, "AVC Decoder")
            ActivateFilter(AVCD)
        Catch
        End Try

        'Add MPEG2 Decoder for preview
        Dim MPG2D As Filter = Nothing
        Try
            Dim Mpg2Dec As Guid = New Guid("BC4EB321-771F-4e9f-AF67-37C631ECA106")
            MPG2D = Filter.LoadFromFile(FilterPath + "em2vd.ax", Mpg2Dec)
            If MPG2D Is Nothing Then MPG2D = New Filter(Mpg2Dec)
            Me.AddFilter(MPG2D, "MPEG-2 Decoder")
            ActivateFilter(MPG2D)
        Catch
        End Try

        'Add MPEG Audio Decoder
        Try
            Dim MPGAD As Filter
            Dim MpgADec As Guid = New Guid("7EC22329-A916-4f81-9926-187C4350D317")
            MPGAD = Filter.LoadFromFile(FilterPath + "emad.ax", MpgADec)
            If MPGAD Is Nothing Then MPGAD = New Filter(MpgADec)
            Me.AddFilter(MPGAD, "Garleza MPEG Audio Decoder")
            ActivateFilter(MPGAD)
        Catch
        End Try

        'AAC Audio Decoder
        Try
            Dim AACAD As Filter
            Dim AACADec As Guid = New Guid("109DF9EC-AEA3-47a3-97EA-DAAF57EC97F0")
            AACAD = Filter.LoadFromFile(FilterPath + "eaacd.ax", AACADec)
            If AACAD Is Nothing Then AACAD = New Filter(AACADec)
            Me.AddFilter(AACAD, "Garleza AAC Decoder")
            ActivateFilter(AACAD)
        Catch
        End Try

    End Sub

#End Region


#Region "user's public procedures"
    'This is who we are
    Public Function BuildEncoderGraph(ByVal fileNameIn As String, ByVal decoderType As Integer, ByRef errorText As String, ByVal streamType As Integer, ByVal UseAutoLoader As Boolean) As Boolean
        ' Ends up as the output pin that fed the probe renderer, which may belong to a decoder
        ' that rendering inserted; the encoding chain starts from it.
        Dim sourcePin As Pin = Nothing
        Dim splitterInfo As FilterInfo
        Dim cVideoRendererClsId As Guid
        Dim cSplitterClsId As Guid
        Dim conn As Connection

        ' Passed as the list of filters to place between the two ends of each connection, as
        ' ConnectSubtitleFilter and Preview use it; it stays empty until the autoloader path adds
        ' the autoloader.
        Dim videoList As New ArrayList
        AudioIsBuilt = False
        Try
            ' If the source cannot be opened, the exception message goes back through errorText
            ' and nothing else is built.
            sourceFilter = Me.AddSourceFilter(fileNameIn, "Video Source")
        Catch ex As Exception
            errorText = ex.Message
            Return False
        End Try

        Try
            ' Decoders must be in the graph before the first render attempt below.
            AddGarlezaVideoAudioDecoders()
        Catch ex As Exception
            errorText = ex.Message
            Return False
        End Try

        ' Adding the video renderer
        cVideoRendererClsId = New Guid("70e102b0-5556-11ce-97c0-00aa0055595a")
        ' Probe renderer: rendering a video pin into it shows which pin carries video; it is
        ' unlinked and removed again further down.
        VideoRendererFilter = New Filter(cVideoRendererClsId)
        Me.AddFilter(VideoRendererFilter, "Video Renderer Filter")

        ' The source's own output pins are tried first; splitters are needed only when none of
        ' them renders as video.
        If RenderVideoPin(sourceFilter) = False Then
            Dim splitterFilter As Filter = Nothing

            For Each splitterInfo In splitters
                cSplitterClsId = splitterInfo.fltrGuid
                ' Each splitter is loaded from the components folder first and constructed from
                ' its class id only when loading returns Nothing.
                splitterFilter = Filter.LoadFromFile(splitterInfo.fileName, cSplitterClsId)
                If splitterFilter Is Nothing Then
                    Try
                        splitterFilter = New Filter(cSplitterClsId)
                    Catch
                        'error creating filter
                    End Try
                End If
                If splitterFilter IsNot Nothing Then
                    'adding splitter filter to graph
                    Me.AddFilter(splitterFilter, splitterInfo.fltrName)
                    'activating splitter filter
                    ActivateFilter(splitterFilter)
                    'connecting source and splitter filters
                    Dim connection1 As Connection = Connection.CreateNewConnection(Me, _
                        sourceFilter, _
                        New ArrayList, _
                        splitterFilter, _
                        Nothing, False)
                    ' The loop stops at the first splitter that connects to the source, whether or
                    ' not a video pin then renders; that render result is carried in GraphIsBuilt.
                    If connection1 IsNot Nothing Then
                        GraphIsBuilt = RenderVideoPin(splitterFilter)
                        Exit For
                    Else
                        'something wrong - remove the splitter filter
                        Me.RemoveFilter(splitterFilter)
                        splitterFilter.Dispose()
                        splitterFilter = Nothing
                    End If
                End If
            Next
            'check if we manage to connect anything to splitter
            If splitterFilter Is Nothing Or GraphIsBuilt = False Then
                'remove all filters from graph
                RemoveFiltersInChain()
                ' Reached when no splitter connected, since each failed one is reset to Nothing,
                ' or when the connected splitter rendered no video.
                Return False
            End If
        End If
        ' The probe result only showed that a video pin rendered; the flag becomes True again only
        ' after the whole encoding chain is linked.
        GraphIsBuilt = False

        Try
            Dim inputPin As Pin = Nothing

            'Disconnecting VR_Renderer
            For Each inputPin In VideoRendererFilter.GetInputPinList()
                If inputPin.IsConnected = True Then
                    sourcePin = inputPin.GetConnectedPin
                    Me.Disconnect(sourcePin)
                    Exit For
                End If
            Next

            '***** ADDING SINK FILTER TO GRAPH
            outputSinkFilter = ElSinkFilter.LoadFromFile(FilterPath + "esf.ax")
            If outputSinkFilter Is Nothing Then outputSinkFilter = New ElSinkFilter
            Me.AddFilter(outputSinkFilter, "Sink Filter")
            ActivateFilter(outputSinkFilter)

            '***** ADDING Muxer FILTER TO GRAPH
            MuxerFilter = Filter.LoadFromFile(FilterPath + "empegmux.ax", clsidMPEGMultiplexer)
            If MuxerFilter Is Nothing Then MuxerFilter = New Filter(clsidMPEGMultiplexer)
            Me.AddFilter(MuxerFilter, "MPEG Multiplexer")
            ' SetMuxerStreamType needs MuxerFilter to be set already; a streamType of 0 keeps the
            ' multiplexer's own setting and also skips the audio branch further down.
            ActivateFilter(MuxerFilter)

            'Set muxer stream type
            SetMuxerStreamType(streamType)

            '***** ADDING INFINITE TEE FILTER TO GRAPH
            Dim cInfTeeClsId As Guid = New Guid("D098F8A1-145E-4e45-87E4-8743AA1068BA")
            ' Loaded from the components folder, falling back to construction from the class id.
            infTeeFilter = Filter.LoadFromFile(FilterPath & "einftee.ax", cInfTeeClsId)
            If infTeeFilter Is Nothing Then infTeeFilter = New Filter(cInfTeeClsId)
            Me.AddFilter(infTeeFilter, "InfTee Filter")
            ActivateFilter(infTeeFilter)

            '***** ADDING VOB SUB FILTER TO GRAPH
            Try
                ' Created from its class id only; if that throws, the build stops and the message
                ' goes back through errorText.
                SubtitleFilter = New Filter(clsidVobSub)
                Me.AddFilter(SubtitleFilter, "Subtitle filter")
            Catch ex As Exception
                errorText = ex.Message
                Return False
            End Try
            '************************************

            '*********** connecting PINS **************
            '*** Splitter video pin to subtitle renderer
            conn = Connection.CreateNewConnection(Me, _
                    sourcePin, _
                    videoList, _
                    SubtitleFilter, _
                    Nothing, True)

            ' The links are made in signal order, source pin to subtitle filter, tee, encoder,
            ' multiplexer and sink; the first failing link returns False at once, so the links
            ' after it, the audio branch and the renderer removal below do not run.
            If conn Is Nothing Then
                errorText = ("Cannot connect muxer to sink filter")
                Return False
            End If

            '*** Subtitle renderer to infinite tee
            conn = Connection.CreateNewConnection(Me, _
                SubtitleFilter, _
                videoList, _
                infTeeFilter, _
                Nothing, True)

            If conn Is Nothing Then
                errorText = ("Cannot connect subtitle renderer to color space converter")
                Return False
            End If

            '*** Infinite tee to video encoder
            conn = Connection.CreateNewConnection(Me, _
                infTeeFilter, _
                videoList, _
                VideoEncoderFilter, _
                Nothing, True)

            ' VideoEncoderFilter has to exist already, created by the VideoEncoderType setter
            ' before this build.
            If conn Is Nothing Then
                errorText = ("Cannot connect encoder to infinite tee")
                Return False
            End If

            '*** Video encoder to muxer
            conn = Connection.CreateNewConnection(Me, _
                VideoEncoderFilter, _
                videoList, _
                MuxerFilter, _
                Nothing, True)

            If conn Is Nothing Then
                errorText = ("Cannot connect output pin to subtitle renderer")
                Return False
            End If

            '*** Muxer to sink
            conn = Connection.CreateNewConnection(Me, _
                      MuxerFilter, _
                      videoList, _
                      outputSinkFilter, _
                      Nothing, True)

            If conn Is Nothing Then
                errorText = ("Cannot connect muxer to sink filter")
                Return False
            End If

            ' The audio branch is built only for a positive stream type; its result is kept in
            ' AudioIsBuilt and does not change this method's return value.
            If streamType > 0 Then
                AudioIsBuilt = BuildAudioBranch()
            End If

            GraphIsBuilt = True
        Catch ex As Exception
            ' An exception in the chain is shown in a message box instead of errorText, and
            ' execution continues to the cleanup below with GraphIsBuilt False.
            GraphIsBuilt = False
            Dim innerText As String = ""
            If ex.InnerException IsNot Nothing Then innerText = ex.InnerException.ToString
            MsgBox(ex.Message + " " + innerText)
        End Try

        'remove videorenderer filter from graph if we still has it
        Me.RemoveFilter(VideoRendererFilter)
        ' The probe renderer is removed whether or not the chain built, so the only renderer left
        ' afterwards is the one Preview adds.
        VideoRendererFilter.Dispose()
        VideoRendererFilter = Nothing

        'For some instanc splitter can connect more than one demuxers and disconnected some of them
        'they stay in graph and we must delete their
        Me.RemoveDisconnectedFilters()

        'This must be here. It creates filter because for some instance graph may be deleted.
        Preview(decoderType)

        ' With the autoloader, the plain subtitle filter is unlinked on both sides and removed,
        ' then sourcePin is linked to the tee with the autoloader listed in between; this runs
        ' after Preview, so the preview link from the tee is already in place.
        If UseAutoLoader = True Then
            '*** Disconnect from Subtitle filter all connected filters.
            For Each subtitleInputPin As Pin In SubtitleFilter.GetInputPinList()
                If subtitleInputPin.IsConnected Then
                    Me.Disconnect(subtitleInputPin)
                End If
            Next

            For Each subtitleOutputPin As Pin In SubtitleFilter.GetOutputPinList()
                If subtitleOutputPin.IsConnected Then
                    Me.Disconnect(subtitleOutputPin)
                End If
            Next

            Me.RemoveFilter(SubtitleFilter)

            ' The autoloader replaces the plain subtitle filter in the same field, so later
            ' subtitle calls act on it.
            SubtitleFilter = New Filter(clsidVobSubAutoloader)
            Me.AddFilter(SubtitleFilter, "Subtitle filter (autoloader)")
            videoList.Add(SubtitleFilter)

            conn = Connection.CreateNewConnection(Me, _
                 sourcePin, _
                 videoList, _
                 infTeeFilter, _
                 Nothing, True)

            If conn Is Nothing Then
                errorText = ("Cannot connect output pin to autoload subtitle renderer")
                Return False
            End If
        End If
        Try
            ' An error while releasing the pin is ignored so that it cannot change the result.
            sourcePin.Dispose()
        Catch

        End Try
        ' True only if the encoding chain connected; a failed autoloader link has already returned
        ' False above.
        Return GraphIsBuilt
    End Function

    ''' <summary>
    ''' This reconnects between SubtitleInputFilter and SubtitleOutputFilter, so
    ''' DisconnectSubtitleFilter or GetSubtitleInputOutputFilters must have set them first. With
    ''' UseAutoloader the autoloader takes the subtitle filter's place.
    ''' </summary>
    Public Function ConnectSubtitleFilter(ByVal UseAutoloader As Boolean) As Boolean
        Dim tempList As New ArrayList
        Dim filterName As String
        If UseAutoloader = True Then
            ' Each call makes a new instance and overwrites the field; the old filter is not
            ' removed here, which is why DisconnectSubtitleFilter takes it out of the graph first.
            SubtitleFilter = New Filter(clsidVobSubAutoloader)
            filterName = ("Subtitle filter (autoloader)")
        Else
            SubtitleFilter = New Filter(clsidVobSub)
            filterName = ("Subtitle filter")
        End If
        Me.AddFilter(SubtitleFilter, filterName)
        tempList.Add(SubtitleFilter)
        ' The subtitle filter is the only filter listed between the recorded upstream and
        ' downstream neighbours.
        Dim conn As Connection = _
                      Connection.CreateNewConnection(Me, _
                          SubtitleInputFilter, _
                          tempList, _
                          SubtitleOutputFilter, _
                          Nothing, False)


        ' Only reports whether the link was made; on failure the new subtitle filter stays in the
        ' graph.
        If conn Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Records the subtitle filter's neighbours the same way DisconnectSubtitleFilter does but
    ''' leaves the links in place; with several connected pins, the last one wins.
    ''' </summary>
    Private Sub GetSubtitleInputOutputFilters()

        For Each subtitleInputPin As Pin In SubtitleFilter.GetInputPinList()
            If subtitleInputPin.IsConnected Then
                SubtitleInputFilter = subtitleInputPin.GetConnectedPin.GetOwnerFilter()
            End If
        Next

        For Each subtitleOutputPin As Pin In SubtitleFilter.GetOutputPinList()
            If subtitleOutputPin.IsConnected Then
                SubtitleOutputFilter = subtitleOutputPin.GetConnectedPin.GetOwnerFilter()
            End If
        Next

    End Sub

    ''' <summary>
    ''' The filters on the other side of its connected pins are recorded before unlinking. If
    ''' several pins are connected, the last one recorded wins.
    ''' </summary>
    Public Sub DisconnectSubtitleFilter()
        ' With no subtitle filter, the recorded neighbours keep their previous values.
        If SubtitleFilter Is Nothing Then Exit Sub

        For Each subtitleInputPin As Pin In SubtitleFilter.GetInputPinList()
            If subtitleInputPin.IsConnected Then
                SubtitleInputFilter = subtitleInputPin.GetConnectedPin.GetOwnerFilter()
                Disconnect(subtitleInputPin)
            End If

        Next

        For Each subtitleOutputPin As Pin In SubtitleFilter.GetOutputPinList()
            If subtitleOutputPin.IsConnected Then
                SubtitleOutputFilter = subtitleOutputPin.GetConnectedPin.GetOwnerFilter
                Disconnect(subtitleOutputPin)
            End If

        Next

        ' Removed from the graph but not disposed; the field keeps pointing at it until
        ' ConnectSubtitleFilter replaces it.
        Me.RemoveFilter(SubtitleFilter)
    End Sub

    Public Sub SetMuxerStreamType(ByVal streamType As Integer)
        ' 0 means leave the multiplexer's stream type unchanged; BuildEncoderGraph uses the same
        ' value to decide whether to build audio.
        If streamType = 0 Then
            Exit Sub
        End If
        If Not MuxerFilter Is Nothing Then
            ' A fresh configuration interface is taken for each call, the value is committed and
            ' the interface is disposed, so none is held between calls.
            Dim cfg As ModuleConfig = MuxerFilter.GetConfigInterface
            cfg.SetParamValue(clsidStreamType, streamType)
            cfg.CommitChanges()
            cfg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the stream type there is no zero check, so 0 is written as a real value; it takes
    ''' effect through CommitChanges.
    ''' </summary>
    Public Sub SetMuxerInitialShift(ByVal value As Integer)
        If Not MuxerFilter Is Nothing Then
            Dim MuxerConfig As ModuleConfig = MuxerFilter.GetConfigInterface
            MuxerConfig.SetParamValue(clsidMuxerInitialShift, value)

            MuxerConfig.CommitChanges()
            MuxerConfig.Dispose()
        End If

    End Sub
    ' Sets the output file name of the sink filter
    Public Sub SetSinkFilename(ByVal fileName As String)
        ' Does nothing before BuildEncoderGraph has created the sink.
        If Not outputSinkFilter Is Nothing Then
            outputSinkFilter.FileName = fileName
        End If
    End Sub
    ' This procedure is used to connection graph
    Public Sub Preview(ByVal DecoderType As Integer)
        ' Runs only on a fully built graph that has a tee; otherwise the call has no effect.
        If GraphIsBuilt = True And Not infTeeFilter Is Nothing Then
            Dim videoList As New ArrayList

            ' Any renderer still present, probe or earlier preview, is removed first so that
            ' repeated calls do not leave extra renderers.
            If Not VideoRendererFilter Is Nothing Then
                Me.RemoveFilter(VideoRendererFilter)
                VideoRendererFilter.Dispose()
                VideoRendererFilter = Nothing
            End If

            '*** removing color space converter
            If Not colorSpaceConverter Is Nothing Then
                RemoveFilter(colorSpaceConverter)
                colorSpaceConverter.Dispose()
                colorSpaceConverter = Nothing
            End If

            ' Errors while creating the converter or renderer are swallowed; the connection below
            ' is still attempted with whatever exists.
            Try

                '***** ADDING RAW VIDEO COLOR SPACE CONVERTER FILTER TO GRAPH

                colorSpaceConverter = New Filter(clsidVobSubColorSpace)
                Me.AddFilter(colorSpaceConverter, "Raw Video Converter")

                videoList.Add(colorSpaceConverter)

                ' Adding the preview video renderer
                If VideoRendererFilter Is Nothing Then
                    ' The preview renderer uses a different class id from the probe renderer that
                    ' BuildEncoderGraph uses.
                    Dim videoRenderer As Guid = New Guid("6bc1cffa-8fc1-4261-ac22-cfb4cc38db50")
                    VideoRendererFilter = New Filter(videoRenderer)
                    Me.AddFilter(VideoRendererFilter, "Video Renderer Filter")
                End If

            Catch
            End Try

            ' Links tee to converter to renderer; the resulting connection is not checked.
            Connection.CreateNewConnection(Me,
                                           infTeeFilter,
                                           videoList,
                                           VideoRendererFilter,
                                           Nothing, False)

            videoList.Clear()

        End If
    End Sub
    ' Renders the video pin
    Private Function RenderVideoPin(ByVal fltr As Filter) As Boolean
        ' Each output pin is classified by the major type of the first entry in its media type
        ' list, so every pin must offer at least one type. The first video pin that renders
        ' without throwing gives True; a throwing render moves on to the next video pin. For a
        ' splitter with an audio pin followed by a video pin, the audio pin is skipped and the
        ' video pin is rendered.
        For Each pinOutF As Garleza.Utilities.Pin In fltr.GetOutputPinList()
            Dim mt As MediaType = CType(pinOutF.GetMediaTypeList.Item(0), MediaType)
            If mt.MajorType.Equals(clsidMEDIATYPE_Video) Then ' Pin is video pin
                Try
                    Me.Render(pinOutF)
                    Return True
                Catch
                End Try
            End If
        Next
        ' No video pin, or every video render threw.
        Return False
    End Function
    ' Builds the audio branch
    Public Function BuildAudioBranch() As Boolean

        ' The encoder kind comes from the application settings, cast to the encoder enum.
        Dim EncoderType As GlobalAppVariables.AEncoderType = CType(My.Settings.AudioEncoderType, GlobalAppVariables.AEncoderType)
        Dim tempFilter As Filter = Nothing
        Dim videoList As New ArrayList
        Dim sourcePin As Pin

        ' Removing the previous audio branch
        If AudioIsBuilt Then
            If Not audioSourceDemuxer Is Nothing Then
                Dim connectedFilter As Filter = Nothing
                Dim pinCount As Integer = audioSourceDemuxer.GetOutputPinList.Count
                For i As Integer = 0 To pinCount - 1
                    sourcePin = CType(audioSourceDemuxer.GetOutputPinList.Item(i), Pin)
                    Dim pinMT As MediaType = CType(sourcePin.GetMediaTypeList.Item(0), MediaType)
                    If pinMT.MajorType.Equals(clsidMEDIATYPE_Audio) Then
                        If sourcePin.IsConnected Then
                            connectedFilter = sourcePin.GetConnectedPin.GetOwnerFilter
                            Me.RemoveFilter(connectedFilter)
                            connectedFilter.Dispose()
                        End If
                        Exit For
                    End If
                Next
            End If
            ' The previous encoder instance is removed before a new one is created below.
            If Not AudioEncoderFilter Is Nothing Then
                Me.RemoveFilter(AudioEncoderFilter)
                AudioEncoderFilter.Dispose()
            End If
        End If

        Try
            ' Adding the audio encoder
            If EncoderType = GlobalAppVariables.AEncoderType.AACEncoder Then
                AudioEncoderFilter = Filter.LoadFromFile(FilterPath + "eaace.ax", clsidAACAudioEncoder)
                If AudioEncoderFilter Is Nothing Then AudioEncoderFilter = New Filter(clsidAACAudioEncoder)
                Me.AddFilter(AudioEncoderFilter, "AAC Audio Encoder")
                ActivateFilter(AudioEncoderFilter)
            ElseIf EncoderType = GlobalAppVariables.AEncoderType.AC3Encoder Then
                AudioEncoderFilter = Filter.LoadFromFile("ac3enc.dll", clsidAC3AudioEncoder)
                If AudioEncoderFilter Is Nothing Then AudioEncoderFilter = New Filter(clsidAC3AudioEncoder)
                Me.AddFilter(AudioEncoderFilter, "AC3 Audio Encoder")
            ElseIf EncoderType = GlobalAppVariables.AEncoderType.MPEGEncoder Then
                AudioEncoderFilter = Filter.LoadFromFile("el2aenc.ax", clsidMPEGAudioEncoder)
                If AudioEncoderFilter Is Nothing Then AudioEncoderFilter = New Filter(clsidMPEGAudioEncoder)
                Me.AddFilter(AudioEncoderFilter, "MPEG Audio Encoder")
            ElseIf EncoderType = GlobalAppVariables.AEncoderType.LameMP3Encoder Then
                AudioEncoderFilter = Filter.LoadFromFile("lame.ax", clsidLameMP3AudioEncoder)
                If AudioEncoderFilter Is Nothing Then AudioEncoderFilter = New Filter(clsidLameMP3AudioEncoder)
                Me.AddFilter(AudioEncoderFilter, "Lame MP3 Audio Encoder")
            End If

            ' The encoder is the one filter placed between the demuxer and the multiplexer.
            videoList.Add(AudioEncoderFilter)

            ' Follows the source's first output pin to the filter it feeds; for a source feeding a
            ' splitter, that splitter is checked for an audio output pin.
            sourcePin = CType(sourceFilter.GetOutputPinList.Item(0), Pin)
            tempFilter = sourcePin.GetConnectedPin.GetOwnerFilter

            ' Setting demuxer filter between muxer and Splitter
            For Each audioPinOut As Pin In tempFilter.GetOutputPinList()
                Dim fltrMT As MediaType = CType(audioPinOut.GetMediaTypeList.Item(0), MediaType)
                If fltrMT.MajorType.Equals(clsidMEDIATYPE_Audio) Then
                    audioSourceDemuxer = audioPinOut.GetOwnerFilter
                End If
            Next

            ' If the downstream filter has no audio pin, the search steps back through its first
            ' input to the filter feeding it, which is the source itself when the source connects
            ' directly; in both loops the last audio pin found decides.
            If audioSourceDemuxer Is Nothing Then
                sourcePin = CType(tempFilter.GetInputPinList.Item(0), Pin)
                tempFilter = sourcePin.GetConnectedPin.GetOwnerFilter
                ' Looking one filter further upstream
                For Each audioPinOut As Pin In tempFilter.GetOutputPinList()
                    Dim fltrMT As MediaType = CType(audioPinOut.GetMediaTypeList.Item(0), MediaType)
                    If fltrMT.MajorType.Equals(clsidMEDIATYPE_Audio) Then
                        audioSourceDemuxer = audioPinOut.GetOwnerFilter
                    End If
                Next
            End If

            'Connection demixer and muxer
            Dim conn As Connection = _
                      Connection.CreateNewConnection(Me, _
                          audioSourceDemuxer, _
                          videoList, _
                          MuxerFilter, _
                          Nothing, True)

            ' If the demuxer cannot reach the multiplexer through the encoder, the audio pin is
            ' rendered by the graph instead; that result is not checked and the method still
            ' returns True.
            If conn Is Nothing Then
                RenderAudioPin(audioSourceDemuxer)
            End If

        Catch ex As Exception
            ' Any exception, including one from a missing pin or filter during the search, gives
            ' False.
            Return False
        End Try

        Return True

    End Function
    ' Renders the audio pin
    Private Function RenderAudioPin(ByVal fltr As Filter) As Boolean
        ' Same scan as RenderVideoPin, selecting pins whose first media type has the audio major
        ' type.
        For Each pinOutF As Garleza.Utilities.Pin In fltr.GetOutputPinList()
            Dim mt As MediaType = CType(pinOutF.GetMediaTypeList.Item(0), MediaType)
            If mt.MajorType.Equals(clsidMEDIATYPE_Audio) Then ' Pin is audio pin
                Try
                    Me.Render(pinOutF)
                    Return True
                Catch
                End Try
            End If
        Next
        Return False
    End Function
    ' Activates the filter
    Private Sub ActivateFilter(ByVal fltr As Filter)
        ' Writes the activation parameter with no value through the filter's configuration
        ' interface and logs the return code with the filter name; the code is not checked. A
        ' filter without a configuration interface is skipped.
        Dim retval As Integer = 0
        Dim mcfg As ModuleConfig
        mcfg = fltr.GetConfigInterface()
        If mcfg IsNot Nothing Then
            Dim clsIdActivateParam As Guid
            clsIdActivateParam = New Guid("12DEE957-41F1-4c0c-A132-59770FDE1CA7")
            retval = CInt(mcfg.SetParamValue(clsIdActivateParam, Nothing))
            GlobalAppVariables.Log("Activate = " & CStr(retval) & " --> Filter = " & fltr.Name)
            mcfg.Dispose()
        End If
    End Sub
    ' Removes the encoder (video encoder) filter from the graph
    Public Sub RemoveFiltersInChain()
        ' Removes and disposes every graph filter whose class id equals the video encoder's, then
        ' the current renderer; VideoEncoderFilter must not be Nothing when this runs.
        Dim fltrList As New ArrayList
        Me.GetFilterList(fltrList)

        Dim f As Filter
        For i As Integer = 0 To fltrList.Count - 1
            f = CType(fltrList.Item(i), Filter)
            If f.ClassID.Equals(VideoEncoderFilter.ClassID) Then
                Me.RemoveFilter(f)
                f.Dispose()
            End If
        Next

        'Removing video renderer filter
        'from graph is neccessary to set stop preview pin publicly
        If Not VideoRendererFilter Is Nothing Then
            Me.RemoveFilter(VideoRendererFilter)
            VideoRendererFilter.Dispose()
            VideoRendererFilter = Nothing
        End If

    End Sub
    ' Removes all filters except the video encoder from the graph
    Public Sub StripFilters()
        ' Keeps only filters with the video encoder's class id; an exception stops the loop, and
        ' the filters not reached yet stay in the graph. The filter fields are not cleared.
        Dim fltrList As New ArrayList
        Me.GetFilterList(fltrList)

        Try
            Dim f As Filter
            For i As Integer = 0 To fltrList.Count - 1
                f = CType(fltrList.Item(i), Filter)
                If Not f.ClassID.Equals(VideoEncoderFilter.ClassID) Then
                    Me.RemoveFilter(f)
                    f.Dispose()
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Public Function SetSubtitleSource(ByVal XMLFile As String, _
                                      ByVal SubFilter As Filter) As Boolean

    End Function

    ' Shows the graph viewer
    Public Sub ShowCurrentGraph(ByVal hwnd As IntPtr)
        ' Any earlier viewer is disposed first, and an error while doing so is ignored.
        Try
            If Not graphViewerComponent Is Nothing Then
                graphViewerComponent.Dispose()
                graphViewerComponent = Nothing
            End If
        Catch
        End Try
        ' The viewer is loaded from the components folder, with a plain instance as the fallback;
        ' if that fails too, a message is shown and nothing is built.
        graphViewerComponent = GraphViewer.LoadFromFile(FilterPath + "EIGViewer.dll")

        If graphViewerComponent Is Nothing Then
            Try
                graphViewerComponent = New GraphViewer
            Catch ex As Exception
                graphViewerComponent = Nothing
                MessageBox.Show("Error creating GraphViewer component.")
                Exit Sub
            End Try
        End If
        ' Build takes this graph and the window handle; Update then refreshes the view.
        graphViewerComponent.Build(Me, hwnd)
        graphViewerComponent.Update()
    End Sub

    ' shows "audio encoder" property page
    Public Sub ShowAudioEncoderPropertyPage(ByVal parentForm As Form)
        ' The handle is read before the encoder check, so parentForm must not be Nothing even when
        ' no audio encoder exists.
        Dim hwnd As IntPtr = parentForm.Handle
        If Not AudioEncoderFilter Is Nothing Then
            AudioEncoderFilter.ShowPropPage(hwnd, AudioEncoderFilter.Name)
        End If
    End Sub

    ' shows "video encoder" property page
    Public Sub ShowVideoEncoderPropertyPage(ByVal hwnd As IntPtr)
        If Not VideoEncoderFilter Is Nothing Then
            VideoEncoderFilter.ShowPropPage(hwnd, VideoEncoderFilter.Name)
        End If
    End Sub

    'Show subtitle property pages
    Public Sub ShowVobSubPropertyPage(ByVal hwnd As IntPtr)
        If Not SubtitleFilter Is Nothing Then
            ' The page is titled "Subtitle" rather than with the filter's name.
            SubtitleFilter.ShowPropPage(hwnd, "Subtitle")
        End If
    End Sub

    Public Sub ShowMuxerPropertyPage()
        If Not MuxerFilter Is Nothing Then
            ' Uses the default Form1 instance's handle as the owner window.
            MuxerFilter.ShowPropPage(Form1.Handle, MuxerFilter.Name)

        End If

    End Sub


#End Region

#Region "properties"
    ' video encoder filter
    Public WriteOnly Property VideoEncoderType() As VEncoderType
        Set(ByVal Value As VEncoderType)
            ' The old configuration interface is released before its filter, so it never outlives
            ' the encoder it came from.
            If Not videoEncoderModuleConfig Is Nothing Then
                videoEncoderModuleConfig.Dispose()
                videoEncoderModuleConfig = Nothing
            End If

            ' clean-up
            If Not VideoEncoderFilter Is Nothing Then
                ' On a built graph, removing the encoder breaks the tee-to-encoder and
                ' encoder-to-multiplexer links, which are made again further down.
                Me.RemoveFilter(VideoEncoderFilter)
                VideoEncoderFilter.Dispose()
                VideoEncoderFilter = Nothing
            End If

            Dim clsidVideoEncoderFilter As Guid
            ' Only the AVC and MPEG-2 kinds create an encoder; any other value leaves
            ' VideoEncoderFilter Nothing and the configuration call below then fails.
            If Value = VEncoderType.AVCEncoder Then
                clsidVideoEncoderFilter = New Guid("e09edec9-05e3-4aaa-9554-149f94c24780")
                VideoEncoderFilter = Filter.LoadFromFile(FilterPath + "eavcenc_HD.ax", clsidVideoEncoderFilter)
                If VideoEncoderFilter Is Nothing Then VideoEncoderFilter = New Filter(clsidVideoEncoderFilter)
                Me.AddFilter(VideoEncoderFilter, "Garleza AVC Video Encoder")
            ElseIf Value = VEncoderType.MPEG2Encoder Then
                clsidVideoEncoderFilter = New Guid("51A2EBA2-3219-4e37-9170-EE9B85C7E349")
                VideoEncoderFilter = Filter.LoadFromFile(FilterPath + "em2venc_HD.ax", clsidVideoEncoderFilter)
                If VideoEncoderFilter Is Nothing Then VideoEncoderFilter = New Filter(clsidVideoEncoderFilter)
                Me.AddFilter(VideoEncoderFilter, "Garleza MPEG-2 Video Encoder")
                ActivateFilter(VideoEncoderFilter)
            End If

            Dim clsIdActivateParam As Guid

            ' The activation parameter is written here for both encoder kinds, and the interface
            ' is kept open for VideoEncoderMC.
            videoEncoderModuleConfig = VideoEncoderFilter.GetConfigInterface()
            clsIdActivateParam = New Guid("12DEE957-41F1-4c0c-A132-59770FDE1CA7")
            videoEncoderModuleConfig.SetParamValue(clsIdActivateParam, Nothing)


            ' On an already built graph, the new encoder is relinked between infTeeFilter and
            ' MuxerFilter, and the preview is rebuilt. Connection results are not checked.
            If GraphIsBuilt Then
                Dim tempList As New ArrayList
                ' Relinking happens only when both the subtitle filter and the tee exist; the
                ' condition evaluates both sides.
                If Not SubtitleFilter Is Nothing And Not infTeeFilter Is Nothing Then
                    If Not VideoDecoderFilter Is Nothing Then
                        Me.RemoveFilter(VideoDecoderFilter)
                        VideoDecoderFilter.Dispose()
                        VideoDecoderFilter = Nothing
                    End If

                    '*** infinite tee connected to encoder, encoder to muxer
                    Connection.CreateNewConnection(Me,
                                                   infTeeFilter,
                                                   tempList,
                                                   VideoEncoderFilter,
                                                   Nothing, False)
                    Connection.CreateNewConnection(Me,
                                       VideoEncoderFilter,
                                       tempList,
                                       MuxerFilter,
                                       Nothing, False)

                    ' Rebuilds the preview branch from the tee after the new encoder has been
                    ' linked.
                    Preview(Value)
                End If
            End If

        End Set
    End Property

    ' sink filter
    Public ReadOnly Property Sink() As SinkFilter
        Get
            ' Nothing until BuildEncoderGraph has created the sink, and again after KillGraph.
            Return outputSinkFilter
        End Get
    End Property
    ' video encoder ModuleConfig
    Public ReadOnly Property VideoEncoderMC() As ModuleConfig
        Get
            ' The object stays owned by this class: the VideoEncoderType setter disposes it on the
            ' next encoder change, after which a reference taken here no longer points to a live
            ' interface.
            Return videoEncoderModuleConfig
        End Get
    End Property

    ''' <summary>
    ''' For each filter field handled here, a removal error is ignored and the filter is then
    ''' disposed and set to Nothing, so a second call finds nothing left to do; VideoEncoderFilter,
    ''' sourceFilter and GraphIsBuilt keep their values.
    ''' </summary>
    Public Sub KillGraph()
        ' clean-up
        If Not VideoRendererFilter Is Nothing Then
            Try
                Me.RemoveFilter(VideoRendererFilter)
            Catch ex As Exception

            End Try
            VideoRendererFilter.Dispose()
            VideoRendererFilter = Nothing
        End If

        If Not infTeeFilter Is Nothing Then
            Try
                Me.RemoveFilter(infTeeFilter)
            Catch ex As Exception

            End Try
            infTeeFilter.Dispose()
            infTeeFilter = Nothing
        End If

        ' clean-up
        If Not AudioEncoderFilter Is Nothing Then
            Try
                Me.RemoveFilter(AudioEncoderFilter)
            Catch ex As Exception

            End Try
            AudioEncoderFilter.Dispose()
            AudioEncoderFilter = Nothing
        End If


        ' clean-up
        If Not MuxerFilter Is Nothing Then
            Try
                Me.RemoveFilter(MuxerFilter)
            Catch ex As Exception

            End Try
            MuxerFilter.Dispose()
            MuxerFilter = Nothing
        End If

        If Not SubtitleFilter Is Nothing Then
            Try
                Me.RemoveFilter(SubtitleFilter)
            Catch ex As Exception

            End Try
            SubtitleFilter.Dispose()
            SubtitleFilter = Nothing
        End If


        If Not VideoDecoderFilter Is Nothing Then
            Try
                Me.RemoveFilter(VideoDecoderFilter)
            Catch ex As Exception

            End Try
            VideoDecoderFilter.Dispose()
            VideoDecoderFilter = Nothing
        End If

        If Not colorSpaceConverter Is Nothing Then
            Try
                Me.RemoveFilter(colorSpaceConverter)
            Catch ex As Exception

            End Try
            colorSpaceConverter.Dispose()
            colorSpaceConverter = Nothing
        End If

        If Not outputSinkFilter Is Nothing Then
            Try
                Me.RemoveFilter(outputSinkFilter)
            Catch ex As Exception

            End Try
            outputSinkFilter.Dispose()
            outputSinkFilter = Nothing
        End If

        ' The graph viewer is only disposed, since it was never added to the graph.
        If Not graphViewerComponent Is Nothing Then
            Try
                graphViewerComponent.Dispose()
                graphViewerComponent = Nothing
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region

End Class
