' Builds and drives a playback filter graph for a source file, extending GenericPlayer. RenderFile
' adds the source, an MPEG-2 decoder and a renderer, renders every source output pin and prunes
' unused filters. When Autoload is set, it then places a forced subtitle filter between the video
' stream and the renderer. CalcSearchStep turns frame counts into clamped or wrapped seek
' positions using sourceFrameRate, which StepFunction calls. ResetGraph and ShowPlayerGraph
' dispose the graph viewer and decoder this class owns, so a later render or view starts fresh.
Option Strict Off
Option Explicit On 

Imports Garleza.Utilities
Imports Garleza.Helpers
Imports Garleza.Player
Imports System.Runtime.InteropServices
Imports System.IO

Public Class MyPlayer
	Inherits GenericPlayer
    Public Autoload As Boolean
    ''''Filters implied in graph
    Public decoderFilter As Garleza.Utilities.Filter
    ''''Video renderer used
    Public PlayerRenderer As Garleza.Utilities.Filter

    ''''Source filter
    Dim sourceFilter As Garleza.Utilities.Filter

    ''''Holds video framerate
    Public sourceFrameRate As Single
    Dim playerGraphViewer As GraphViewer
    Dim clsidVobSub As Guid
    Dim clsidVobSubAutoloader As Guid
    Dim FilterPath As String
    ''' <summary>
    ''' Seek positions count ten million units per second, so one frame is ONE_SEC divided by the
    ''' frame rate.
    ''' </summary>
    Const ONE_SEC As Integer = 10000000

    ''''Filter files are looked for in the components folder
    Public Sub New()
        ' The trailing backslash lets component file names be appended directly.
        FilterPath = Application.StartupPath & "\components\"
        clsidVobSubAutoloader = New Guid("4A8F6296-2C1A-4E65-829A-7738867DE135")
    End Sub
    ''''Renders source file
    Public Overrides Sub RenderFile(ByVal fileName As String)
        Dim vobSubAutoloader As Garleza.Utilities.Filter
        Dim videoOutPin As Garleza.Utilities.Pin
        videoOutPin = Nothing

        Dim connectionList As New ArrayList
        sourceFilter = AddSourceFilter(fileName, "Source Filter")

        decoderFilter = Nothing
        Try
            Dim clsid As Guid = New Guid("BC4EB321-771F-4e9f-AF67-37C631ECA106")

            ' Loading from the components folder is tried first; if that returns Nothing, the
            ' filter is created from its class id instead. Any exception in this block is
            ' swallowed, and rendering goes on without an explicitly configured decoder.
            decoderFilter = Garleza.Utilities.Filter.LoadFromFile(FilterPath & "em2vd.ax", clsid)
            If decoderFilter Is Nothing Then
                decoderFilter = New Garleza.Utilities.Filter(clsid)
            End If
            AddFilter(decoderFilter, "MPEG-2 Decoder")
            ActivateFilter(decoderFilter)

        Catch
            ' Couldn't create the filter
        End Try

        '''''''Adds renderer filter 
        Dim clsidVmr9 As Guid = New Guid("6bc1cffa-8fc1-4261-ac22-cfb4cc38db50")
        Me.PlayerRenderer = New Garleza.Utilities.Filter(clsidVmr9)
        Me.AddFilter(PlayerRenderer, "Renderer Filter")

        ''''''Render all pins from source filter
        Dim sourceOutputList As ArrayList = sourceFilter.GetOutputPinList()
        Dim i As Integer
        For i = 0 To sourceOutputList.Count - 1
            ' Each source output pin is rendered through whatever filters the graph can use,
            ' including the decoder and renderer added above.
            Render(CType(sourceOutputList(i), Garleza.Utilities.Pin))
        Next

        ' Filters that ended up with no connections are removed, so unused added filters do not
        ' stay in the graph.
        Me.RemoveDisconnectedFilters()

        Dim fltrVideo As Garleza.Utilities.Filter

        Try
            ' If no filter with this name is found and an exception is thrown, PlayerRenderer
            ' keeps the renderer added above.
            fltrVideo = Me.FindFilterByName("Video Renderer")
            ''''''Set local playerRenderer variable
            ''''''only if renderer filter is found
            Me.PlayerRenderer = fltrVideo
        Catch e As System.Exception
        End Try

        ''''''Add vobsub autoload as best subtitle render
        If Autoload = True Then


            ' If the forced subtitle filter already feeds the renderer, nothing more is done.
            ' Otherwise every connected upstream pin is disconnected, and videoOutPin ends up as
            ' the last connected one found.
            For Each inputPin As Garleza.Utilities.Pin In PlayerRenderer.GetInputPinList()

                If inputPin.IsConnected Then
                    videoOutPin = inputPin.GetConnectedPin
                    Dim ownerFilter As Garleza.Utilities.Filter = videoOutPin.GetOwnerFilter
                    If ownerFilter.Name = "DirectVobSub (forced auto-loading version)" Then
                        Exit Sub
                    Else
                        Me.Disconnect(videoOutPin)
                    End If
                End If

            Next

            connectionList.Clear()

            vobSubAutoloader = New Garleza.Utilities.Filter(clsidVobSubAutoloader)
            AddFilter(vobSubAutoloader, "Subtitle filter (forced)")
            ' The list holds the filters to insert, in order, between videoOutPin and
            ' PlayerRenderer.
            connectionList.Add(vobSubAutoloader)
            Connection.CreateNewConnection(Me, videoOutPin, connectionList, PlayerRenderer, Nothing, True)
            Me.RemoveDisconnectedFilters()
        End If
    End Sub
    Public Overrides Sub ResetGraph()
        ' The base graph is reset before this class's own viewer and decoder are disposed and
        ' cleared.
        MyBase.ResetGraph()
        If Not Me.playerGraphViewer Is Nothing Then
            Me.playerGraphViewer.Dispose()
            Me.playerGraphViewer = Nothing
        End If
        If Not Me.decoderFilter Is Nothing Then
            Me.decoderFilter.Dispose()
            Me.decoderFilter = Nothing
        End If
    End Sub
    Public Sub ShowPlayerGraph(ByVal hwnd As IntPtr)
        Try
            If Me.playerGraphViewer IsNot Nothing Then
                Me.playerGraphViewer.Dispose()
                Me.playerGraphViewer = Nothing
            End If
        Catch
            ' Don't do anything
        End Try
        ' A viewer from a previous call is disposed first. Loading from the components folder is
        ' tried before direct creation, and if both fail a message is shown and no viewer is
        ' built.
        playerGraphViewer = Garleza.Helpers.GraphViewer.LoadFromFile(FilterPath & "EIGViewer.dll")
        ' Couldn't Load from File. Create instance of GraphViewer
        If playerGraphViewer Is Nothing Then
            Try
                playerGraphViewer = New Garleza.Helpers.GraphViewer()
            Catch ex As Exception
                playerGraphViewer = Nothing
                MessageBox.Show("Error creating GraphViewer component.")
                Return
            End Try
        End If
        playerGraphViewer.Build(Me, hwnd, Garleza.Helpers.GraphViewer.tGraphViewerModes.NoEdit)
        playerGraphViewer.Update()
    End Sub

    Function StepFunction(ByVal frames As Integer, ByVal sec As Boolean) As Long
        Dim result As Long = 0

        ' The sign of frames picks the direction and its magnitude is the step. For example, -3
        ' becomes direction -1 with delta 3. The sec argument is not used here.
        If frames >= 0 Then
            result = Me.CalcSearchStep(1, Math.Abs(frames))
        Else
            result = Me.CalcSearchStep(-1, Math.Abs(frames))
        End If
        Return result
    End Function

    Public Function CalcSearchStep(ByVal direction As Integer, _
                                   ByVal delta As Long) As Long
        Dim mediaSeeking As Garleza.Utilities.MediaSeeking = Me.m_pMediaSeeking
        Dim position As Long = 0

        ' An unset frame rate defaults to 25, which also avoids dividing by zero.
        If Me.sourceFrameRate = 0.0F Then Me.sourceFrameRate = 25.0F

        position = mediaSeeking.Position
        ' At 25 fps each frame is 10,000,000 / 25 = 400,000 units, so stepping 5 frames forward
        ' adds 2,000,000.
        position = CLng(position + (ONE_SEC / Me.sourceFrameRate) * delta * direction)
        ' With looping off, a position before 0 clamps to 0 and one past the end clamps to
        ' Duration. With looping on, the two wrap instead: past the end goes to 0, and before 0
        ' goes to Duration.
        If (position < 0 And Not Me.LoopPlayback) Or (position > mediaSeeking.Duration And Me.LoopPlayback) Then
            position = 0
        End If
        If (position > mediaSeeking.Duration And Not Me.LoopPlayback) Or (position < 0 And Me.LoopPlayback) Then
            position = mediaSeeking.Duration
        End If
        Return position
    End Function

    Private Sub ActivateFilter(ByVal fltr As Garleza.Utilities.Filter)
        Dim modCfg As Garleza.Utilities.ModuleConfig
        Dim mod_id As Guid

        ' The filter's configuration interface sets one parameter, identified by a fixed id, to
        ' Nothing and is then disposed.
        modCfg = fltr.GetConfigInterface()

        mod_id = New Guid("12DEE957-41F1-4c0c-A132-59770FDE1CA7")
        modCfg.SetParamValue(mod_id, Nothing)

        modCfg.Dispose()
    End Sub
End Class
