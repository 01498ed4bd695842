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

        CheckLogFileSize()
        encoderGraph = New MyEncoder
        InitToolbar()
        InitSkin()
        SetSkinStyle(0)
        SetControlAnchors()
        GetSettings()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        About.ShowDialog()
    End Sub

#End Region

    Private Function SourcesAreEqual(ByVal file1 As String, ByVal file2 As String) As Boolean
    End Function

    Private Function EnableVideoEncoderControls(ByVal fileName As String, ByVal subtitleAttached As Boolean) As Boolean
    End Function

    Private Sub SwitchToPlayerVideo(ByVal frameRate As Single, ByVal subtitleAttached As Boolean, ByVal autorun As Boolean)
    End Sub

    Private Sub SwitchOffVideo()
    End Sub

    Private Sub SwitchToEncoderVideo()
    End Sub

    Private Sub KillPlayerClass()
    End Sub

    Private Sub KillPlayerView()
    End Sub

    Private Function GetSourceFrameRate() As Single
    End Function

    Friend Function TimeToMediaPosition(ByVal time As String) As Long
    End Function

    Friend Function MediaPositionToTime(ByVal position As Long) As String
    End Function

    Private Sub SetStartStopTimes(ByVal startPosition As Long, ByVal stopPosition As Long)
    End Sub

    Private Sub GetVideoDuration()
    End Sub

    Private Sub DisableAllPlayerControls()
    End Sub

    Private Sub SetEmptyStatus()
    End Sub

    Private Sub EncoderNotifyEvent(ByVal paramId As Guid)
    End Sub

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
