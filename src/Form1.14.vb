Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Scan_Start()
        Throw New NotImplementedException("Scan_Start: issue 5 (Scanning)")
    End Sub
    Private Sub Scan_Stop()
        Throw New NotImplementedException("Scan_Stop: issue 5 (Scanning)")
    End Sub
    Private Sub Image_Engine_Prepare()
        Throw New NotImplementedException("Image_Engine_Prepare: issue 5 (Scanning)")
    End Sub
    Private Sub Go_Music(ByVal RowNo As Integer)
        Throw New NotImplementedException("Go_Music: issue 6 (Sound)")
    End Sub
End Class
Public Class Form2
    Inherits System.Windows.Forms.Form
    Protected Overrides Sub OnLoad(e As EventArgs)
        Throw New NotImplementedException("Form2: issue 4 (Area pickers)")
    End Sub
End Class
Public Class Form4
    Inherits System.Windows.Forms.Form
    Protected Overrides Sub OnLoad(e As EventArgs)
        Throw New NotImplementedException("Form4: issue 7 (PRO upgrade)")
    End Sub
End Class
Public Class FormPicSearch
    Inherits System.Windows.Forms.Form
    Protected Overrides Sub OnLoad(e As EventArgs)
        Throw New NotImplementedException("FormPicSearch: issue 4 (Position fix)")
    End Sub
End Class
