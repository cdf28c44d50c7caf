Public Class Form4
    Inherits System.Windows.Forms.Form
    Protected Overrides Sub OnLoad(e As EventArgs)
        Throw New NotImplementedException("Form4: issue 7 (PRO upgrade)")
    End Sub
End Class
