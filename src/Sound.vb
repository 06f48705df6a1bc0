Public Class Sound
    Inherits NativeWindow

    Public Sub New()
        CreateHandle(New CreateParams With {.Caption = "Sound"})
    End Sub

    ''' <summary>
    ''' Sets the system volume to level (0 to 100). Each volume message moves it by 2, so it is
    ''' first brought down to 0 and then raised to the level.
    ''' </summary>
    Public Sub SetVolume(ByVal level As Integer)
        For i As Integer = 1 To 50
            SendMessageW(Handle, WM_APPCOMMAND, Handle, New IntPtr(APPCOMMAND_VOLUME_DOWN))
        Next
        For i As Integer = 1 To level \ 2
            SendMessageW(Handle, WM_APPCOMMAND, Handle, New IntPtr(APPCOMMAND_VOLUME_UP))
        Next
    End Sub
End Class
