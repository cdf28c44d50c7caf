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
End Class
