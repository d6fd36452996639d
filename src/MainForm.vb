' Partial main window class holding its toolbar and menu items, plus fields for a meter device,
' its LCD image and button, two realtime graph forms, an options form, auto-recording, a connecter
' and a list of monitored ports. The constructor builds the controls through InitializeComponent.
' Dispose releases the component container before handing off to the base form.
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that methods of this class can attach to their events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents DownloadNoiseDatasetsToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DownloadNoiseDatasetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewSoundChart2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewNoiseChart2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphicMode2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Connect2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Options2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartRecording2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopRecording2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadSoundDatasets2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownloadNoiseDatasets2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Erase2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Print2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UserInformation2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Created by its initializer, which runs before the constructor body, so the meter already
    ''' exists when InitializeComponent runs.
    ''' </summary>
    Public Meter As New Selverix.Devices.Meter

    Private MeterLCD As Selverix.Painting.Image

    Private MeterButton As Selverix.Devices.Button
    Private Const KeyPosOffset As Integer = -20

    Public RealtimeSoundGraphForm As SoundDataGraphForm
    Private RealtimeNoiseGraphForm As NoiseDataGraphForm
    ''' <summary>
    ''' Point is a value type, so this is (0,0) until it is assigned.
    ''' </summary>
    Private GraphicFormLocationOffset As System.Drawing.Point
    Private OptionsForm As OptionsForm
    Friend AutoStore As Selverix.Devices.Communication.AutoRecord
    Private Connecter As Selverix.Communication.Connecter
    ''' <summary>
    ''' Stays Nothing until an array is assigned, so it has no length before then.
    ''' </summary>
    Private MonitoredPorts() As String

    ''' <summary>
    ''' InitializeComponent creates the controls, so it must run before anything that uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True) and only
            ' if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
