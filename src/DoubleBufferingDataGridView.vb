Public Class DoubleBufferingDataGridView
    Inherits DataGridView
    Sub New()
        MyBase.New()
        ' Painting off-screen first reduces flicker when the grid redraws or scrolls.
        Me.DoubleBuffered = True
    End Sub

End Class
