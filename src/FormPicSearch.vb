Public Class FormPicSearch
    Inherits System.Windows.Forms.Form
    Protected Overrides Sub OnLoad(e As EventArgs)
        Throw New NotImplementedException("FormPicSearch: issue 4 (Position fix)")
    End Sub
End Class
