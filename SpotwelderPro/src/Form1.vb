' Holds the state of a Windows form: timing values, an index into a read-only integer table, a
' player view, menu and toolbar controls declared WithEvents, a skinning object, Guid fields
' grouped as encoder settings, and seek state. Dispose is the only logic. When disposing, it first
' releases the component container and then always passes the call to the base Form.
Imports System
Imports System.Text
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading.tasks
Imports System.Runtime.InteropServices

Imports Garleza.Player
Imports Garleza.Utilities
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' These Long fields start at 0 until assigned, so code reading them before assignment sees
    ''' zero.
    ''' </summary>
    Friend duration As Long
    Friend startTime As Long
    ''' <summary>
    ''' This index starts at 0. It sits beside GOPStructureTable, but nothing shown bounds it
    ''' against that array's length.
    ''' </summary>
    Friend gopStructureCurrentIndex As Integer

    ''' <summary>
    ''' ReadOnly lets the array reference be set only in the declaration or a constructor. Its
    ''' elements can still be changed.
    ''' </summary>
    Friend ReadOnly GOPStructureTable() As Integer
    Private PlayerView As Garleza.Player.PlayerView
    Friend callbackNotify As ModuleCallbackNotify

    ''' <summary>
    ''' This Boolean starts as False.
    ''' </summary>
    Friend filterSettingsBeingApplied As Boolean

 Private EncoderFilterType As Integer
    Private StreamType As Integer
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Dispose releases this container. It may be Nothing when no component was ever added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, methods can attach to these controls through Handles clauses. Assigning a
    ''' new instance to the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents ClearStartAndStopTimesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GoToStopTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetStopTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EncodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSubtitlesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelStatus As System.Windows.Forms.Panel
    Friend WithEvents PanelToolbarVideo As System.Windows.Forms.Panel
    Friend WithEvents labelStatus As System.Windows.Forms.Label
    Friend WithEvents btnEncode As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenVideoSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectDestinationVideoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenSubtitleSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents btnAdvancedAudio As System.Windows.Forms.Button
    Friend WithEvents PlayerGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EncoderGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdvancedAudioEncoderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Both skin fields are Public, so code outside the form can replace the skin object or flip
    ''' the flag directly.
    ''' </summary>
    Public skin As SkinSoft.OSSkin.OSSkin
    Public IsSkinned As Boolean
    Private panelPlayer As System.Windows.Forms.Panel
    Private panelEncoder As System.Windows.Forms.Panel

    '12/4/2006
    'Encoder settings
    Private clsidFormat As Guid
    ''' <summary>
    ''' Each Guid field starts as Guid.Empty until something assigns it.
    ''' </summary>
    Private clsidPreset As Guid
    Private clsidLevel As Guid
    Private clsidBitrateMode As Guid
    Private clsidPictureMode As Guid
    Private clsidAVGBitrate As Guid
    Private clsidMAXBitrate As Guid
    Private clsidMaxGOP As Guid
    Private clsidBCount As Guid
    Private clsidRealTimeEncoding As Guid
    Private clsidRDMetric As Guid
    Private clsidMCMinBlockSize As Guid
    Private clsidDeblockMode As Guid
    Private clsidPulldown As Guid
    Private clsidFieldOrder As Guid
    Private clsidAspectRatio As Guid
    Private clsidChromaFormat As Guid
    Private clsidFrameRate As Guid
    Private clsidQuantizeType As Guid
    Private clsidIntraVLC As Guid
    Private clsidFieldPicture As Guid
    Private clsidProgressiveSequence As Guid
    Private clsidMaxIntraDC As Guid
    Private clsidScanningType As Guid
    Private clsidWriteSh As Guid
    Private clsidMuxerTimeShift As Guid
    Private clsidEncodedFrames As Guid
    Private clsidAchievedFPS As Guid
    Private clsidSourceFrameRate As Guid
    Private clsidBitrateRealKbps As Guid
    Private clsidSrcWidth As Guid
    Private clsidSrcHeight As Guid
    Private clsidSrcPicMode As Guid
    '/12/4/2006

    Friend streamDuration As Long
    ''' <summary>
    ''' This flag starts as False.
    ''' </summary>
    Friend trackBarMousePressed As Boolean
    'All for the seek buttons
    Friend extendedState As tExtendedGraphState
    ''' <summary>
    ''' A Const is fixed at compile time and is implicitly Shared, so every Form1 instance sees the
    ''' same value.
    ''' </summary>
    Friend Const REWIND_SPEED As Integer = 15

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components.Dispose is skipped when the container is Nothing.
        ' The disposing check means the container is released only on an explicit Dispose, not
        ' during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call runs in every case, so the Form base class cleans up its own resources whether
        ' or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
