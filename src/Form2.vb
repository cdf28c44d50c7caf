Public Class Form2
    Inherits System.Windows.Forms.Form
    Protected Overrides Sub OnLoad(e As EventArgs)
        Throw New NotImplementedException("Form2: issue 4 (Area pickers)")
    End Sub
End Class
