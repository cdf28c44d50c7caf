Public Class MyDataGridView
    Inherits DataGridView
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        ' Escape bypasses the grid's own key handling; other keys pass through unchanged.
        If e.KeyCode = Keys.Escape Then
            Return False
        Else
            Return MyBase.ProcessDataGridViewKey(e)
        End If
    End Function
End Class
