' Holds the state that the forms share and starts the program. main copies the VLC forms library
' next to the executable, hands over to Autoupdate.exe when Core.MustUpdate says so, creates the
' image cache folders, then runs the frmActivate instance as the main form. SendMessageW and the
' constants send WM_APPCOMMAND volume commands.
Imports System.Runtime.InteropServices
Module mdlMain
    Public Core As New CoreFunctions
    Public RegKey As New RegKeys
    Public Lists(1) As Object
    Public Lists2(1) As Object
    Public Activate As New frmActivate
    ''' <summary>
    ''' frmPassword sets this to True only when the entered text matches ThePassword.
    ''' </summary>
    Public SessionPasswordDone As Boolean = False
    Public ThePassword As String = ""
    Public DebugOffline As Boolean = False

    <STAThread()>
    Public Sub main()
        ' Overwrite is on, so each start replaces any copy already present.
        IO.File.Copy(Application.StartupPath & "\lib\Vlc.DotNet.Forms.dll", Application.StartupPath & "\Vlc.DotNet.Forms.dll", True)


        ' This check runs before any folder or window is created; when an update is needed, main
        ' returns without showing a form.
        If Core.MustUpdate = True Then
            MsgBox("A new version is available. Your application must be updated. Autoupdate will run now.")
            Process.Start("Autoupdate.exe")
            Application.Exit()
            Exit Sub
        End If

        If Not IO.Directory.Exists(Application.StartupPath & "\images") Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\images")
        End If

        If Not IO.Directory.Exists(Application.StartupPath & "\images\live") Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\images\live")
        End If

        If Not IO.Directory.Exists(Application.StartupPath & "\images\livecat") Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\images\livecat")
        End If
        If Not IO.Directory.Exists(Application.StartupPath & "\images\vod") Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\images\vod")
        End If


        If Not IO.Directory.Exists(Application.StartupPath & "\images\vodcat") Then
            IO.Directory.CreateDirectory(Application.StartupPath & "\images\vodcat")
        End If
        Application.EnableVisualStyles()
        Application.Run(Activate)
    End Sub
    Public CurList As Object()
    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Public Function SendMessageW(ByVal hWnd As IntPtr, ByVal Msg As Int32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr : End Function

    ''' <summary>
    ''' These command codes sit in the high word of lParam, as WM_APPCOMMAND expects; for example,
    ''' mute is 8 shifted left 16 bits, giving &amp;H80000.
    ''' </summary>
    Public Const APPCOMMAND_VOLUME_MUTE As Integer = &H80000
    Public Const APPCOMMAND_VOLUME_UP As Integer = &HA0000
    Public Const APPCOMMAND_VOLUME_DOWN As Integer = &H90000
    Public Const WM_APPCOMMAND As Integer = &H319
End Module
