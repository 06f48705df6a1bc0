''' <summary>
''' Compares the trimmed text in txtPassword with the shared ThePassword, and on a match sets
''' SessionPasswordDone and closes the dialog; otherwise it warns and stays open.
''' </summary>
Public Class frmPassword
    Private Sub frmPassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Public Property Password As String = ""
    Private Sub bttOk_Click(sender As Object, e As EventArgs) Handles bttOk.Click
        If txtPassword.Text.Trim = ThePassword Then
            SessionPasswordDone = True
            Me.Dispose()
        Else
            MsgBox("Invalid Password !!")
        End If
    End Sub

    Private Sub bttCancel_Click(sender As Object, e As EventArgs) Handles bttCancel.Click
        ' Closes without touching SessionPasswordDone, so it keeps its earlier value.
        Me.Dispose()
    End Sub
End Class
