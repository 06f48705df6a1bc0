' Stand-in for Vlc.DotNet.Forms (a libvlc media player control), which cannot be had here.
' It plays nothing: it shows the media address it was given and whether it is playing.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Public Class VlcLibDirectoryNeededEventArgs
    Inherits EventArgs
    Public Property VlcLibDirectory As DirectoryInfo
End Class

Public Class VlcControl
    Inherits Control
    Implements ISupportInitialize

    Private m_Playing As Boolean
    Public Property VlcLibDirectory As DirectoryInfo
    Public Property VlcMediaplayerOptions As String()
    Public Event VlcLibDirectoryNeeded As EventHandler(Of VlcLibDirectoryNeededEventArgs)

    Public ReadOnly Property IsPlaying As Boolean
        Get
            Return m_Playing
        End Get
    End Property

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        If VlcLibDirectory Is Nothing Then
            Dim e As New VlcLibDirectoryNeededEventArgs
            RaiseEvent VlcLibDirectoryNeeded(Me, e)
            VlcLibDirectory = e.VlcLibDirectory
        End If
    End Sub

    Public Sub SetMedia(ByVal url As String, ParamArray options As String())
        m_Playing = False
        Text = url
        Invalidate()
    End Sub

    Public Sub Play()
        m_Playing = True
        Invalidate()
    End Sub

    Public Sub Pause()
        m_Playing = False
        Invalidate()
    End Sub

    Public Sub [Stop]()
        m_Playing = False
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim state As String = If(m_Playing, "Playing", "Stopped")
        TextRenderer.DrawText(e.Graphics, state & ": " & Text, Font, ClientRectangle, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak)
    End Sub
End Class
