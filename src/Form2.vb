''' <summary>
''' The area picker. The caller sets Form1.CurrentR and at most one IsThis flag, then shows this
''' form modally over the whole virtual screen with a still of it. A left-button drag chooses a
''' rectangle, which goes in screen coordinates to the columns (or scan area) the flag names; Esc
''' closes without a change.
''' </summary>
Public Class Form2

    Friend virtal_screen_X As Integer
    Friend virtal_screen_Y As Integer
    ' Corners of the drag in PictureBox coordinates, which equal bitmap coordinates.
    Private StartPoint As Point
    Private EndPoint As Point
    Private Dragging As Boolean

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        ' The same origin as Checking_form: the leftmost and topmost screen corner, never positive.
        virtal_screen_X = 0
        virtal_screen_Y = 0
        For j As Integer = 0 To Screen.AllScreens.Length - 1
            If virtal_screen_X > Screen.AllScreens(j).Bounds.X Then
                virtal_screen_X = Screen.AllScreens(j).Bounds.X
            End If
            If virtal_screen_Y > Screen.AllScreens(j).Bounds.Y Then
                virtal_screen_Y = Screen.AllScreens(j).Bounds.Y
            End If
        Next
        Dragging = False

        Me.Size = New Size(SystemInformation.VirtualScreen.Width, SystemInformation.VirtualScreen.Height)
        Me.Location = New Point(virtal_screen_X, virtal_screen_Y)
        ' Load runs on every ShowDialog before the form is shown, so the still holds the desktop
        ' without this form.
        Dim _Image As New Bitmap(SystemInformation.VirtualScreen.Width, SystemInformation.VirtualScreen.Height)
        Dim _Graphics As Graphics = Graphics.FromImage(_Image)
        _Graphics.CopyFromScreen(New Point(virtal_screen_X, virtal_screen_Y), New Point(0, 0), _Image.Size)
        _Graphics.Dispose()
        PictureBox1.Image = _Image
    End Sub

    Private Sub Form2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = MouseButtons.Left Then
            StartPoint = e.Location
            EndPoint = e.Location
            Dragging = True
        End If
    End Sub

    Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        If Dragging Then
            EndPoint = e.Location
            PictureBox1.Invalidate()
        End If
    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        If Dragging Then
            Dim p As Pen = New Pen(Color.Red, 1)
            e.Graphics.DrawRectangle(p, DragRectangle())
            p.Dispose()
        End If
    End Sub

    Private Function DragRectangle() As Rectangle
        Return Rectangle.FromLTRB(Math.Min(StartPoint.X, EndPoint.X), Math.Min(StartPoint.Y, EndPoint.Y), Math.Max(StartPoint.X, EndPoint.X), Math.Max(StartPoint.Y, EndPoint.Y))
    End Function

    Private Sub PictureBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        If Dragging = False Or e.Button <> MouseButtons.Left Then Exit Sub
        Dragging = False
        EndPoint = e.Location
        Dim r As Rectangle = DragRectangle()
        ' A click without a drag chooses nothing; the picker stays open.
        If r.Width = 0 Or r.Height = 0 Then
            PictureBox1.Invalidate()
            Exit Sub
        End If
        ' Adding the origin turns bitmap X 2020 back into screen X 100 when the origin is -1920.
        Dim X As Integer = r.X + virtal_screen_X
        Dim Y As Integer = r.Y + virtal_screen_Y
        Dim W As Integer = r.Width
        Dim H As Integer = r.Height
        Dim ii As Integer = Form1.CurrentR

        ' Each area is stored as W, H, X, Y: picture 31-34, action 35-38, search 39-42, track 43-46.
        If Form1.IsThisSelectPicture = True Then
            Form1.MyDataGridView1.Item(31, ii).Value = W
            Form1.MyDataGridView1.Item(32, ii).Value = H
            Form1.MyDataGridView1.Item(33, ii).Value = X
            Form1.MyDataGridView1.Item(34, ii).Value = Y
            Me.DialogResult = DialogResult.OK
            Me.Hide()
            SaveTargetPicture(X, Y, W, H, Form1.MyDataGridView1.Item(29, ii).Value)
        ElseIf Form1.IsThisSearchArea = True Then
            Form1.MyDataGridView1.Item(39, ii).Value = W
            Form1.MyDataGridView1.Item(40, ii).Value = H
            Form1.MyDataGridView1.Item(41, ii).Value = X
            Form1.MyDataGridView1.Item(42, ii).Value = Y
        ElseIf Form1.IsThisAllArea = True Then
            For i As Integer = 0 To Form1.MyDataGridView1.RowCount - 1
                Form1.MyDataGridView1.Item(39, i).Value = W
                Form1.MyDataGridView1.Item(40, i).Value = H
                Form1.MyDataGridView1.Item(41, i).Value = X
                Form1.MyDataGridView1.Item(42, i).Value = Y
            Next
        ElseIf Form1.IsThisTrackPictureArea = True Then
            Form1.MyDataGridView1.Item(43, ii).Value = W
            Form1.MyDataGridView1.Item(44, ii).Value = H
            Form1.MyDataGridView1.Item(45, ii).Value = X
            Form1.MyDataGridView1.Item(46, ii).Value = Y
        ElseIf Form1.IsThisScanArea = True Then
            Form1.Scan_AreaX1 = X
            Form1.Scan_AreaY1 = Y
            Form1.Scan_AreaW1 = W
            Form1.Scan_AreaH1 = H
        Else
            ' No flag: the action area.
            Form1.MyDataGridView1.Item(35, ii).Value = W
            Form1.MyDataGridView1.Item(36, ii).Value = H
            Form1.MyDataGridView1.Item(37, ii).Value = X
            Form1.MyDataGridView1.Item(38, ii).Value = Y
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Waits the delay chosen in Form1.ComboBox1, then saves that rectangle of the live screen as
    ''' the record's target picture. The form is hidden first; messages keep flowing while it
    ''' waits so the windows beneath repaint, which is why even 遅延なし waits a short moment.
    ''' </summary>
    Private Sub SaveTargetPicture(X As Integer, Y As Integer, W As Integer, H As Integer, PictureName As String)
        Dim DelayTime As Integer
        Select Case Form1.ComboBox1.SelectedIndex
            Case 1
                DelayTime = 1000
            Case 2
                DelayTime = 2000
            Case 3
                DelayTime = 3000
            Case 4
                DelayTime = 5000
            Case 5
                DelayTime = 10000
            Case Else
                DelayTime = 0
        End Select
        Dim Clock As Stopwatch = Stopwatch.StartNew
        Do
            Application.DoEvents()
            System.Threading.Thread.Sleep(10)
        Loop While Clock.ElapsedMilliseconds < DelayTime + 300

        Dim myBitmap As New Bitmap(W, H)
        Dim myGraphics As Graphics = Graphics.FromImage(myBitmap)
        myGraphics.CopyFromScreen(New Point(X, Y), New Point(0, 0), myBitmap.Size)
        myGraphics.Dispose()
        myBitmap.Save(Form1.FilePath01 & "data/System/Target/" & PictureName & ".bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        myBitmap.Dispose()
    End Sub

    Private Sub Form2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dragging = False
        ' Like Checking_form, the scan-area flag serves one use, so the next R shows the record.
        Form1.IsThisScanArea = False
        PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
    End Sub
End Class
