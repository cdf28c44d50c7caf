Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Go_Music(ByVal RowNo As Integer)
        Throw New NotImplementedException("Go_Music: issue 6 (Sound)")
    End Sub
End Class
