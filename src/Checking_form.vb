Public Class Checking_form

    Private Sub Checking_form_Click(sender As Object, e As EventArgs) Handles Me.Click
        Me.Close()
    End Sub

    Private Sub Checking_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        Dim virtal_screen_X As Integer = 0
        Dim virtal_screen_Y As Integer = 0
        ' Screen origins start from 0 and only lower values win, so the result is never positive;
        ' with monitors at (0,0) and (-1920,-200) it gives (-1920,-200).
        For j As Integer = 0 To Screen.AllScreens.Length - 1
            If virtal_screen_X > Screen.AllScreens(j).Bounds.X Then
                virtal_screen_X = Screen.AllScreens(j).Bounds.X
            End If
            If virtal_screen_Y > Screen.AllScreens(j).Bounds.Y Then
                virtal_screen_Y = Screen.AllScreens(j).Bounds.Y
            End If
        Next
        Dim ii As Integer

        ' Reparenting the labels to the PictureBox makes their Transparent back colour show the
        ' preview image instead of the form background.
        PictureBox1.Controls.Add(Label1)
        PictureBox1.Controls.Add(Label2)
        PictureBox1.Controls.Add(Label3)
        PictureBox1.Controls.Add(Label4)
        PictureBox1.Controls.Add(Label5)
        ' The preview always describes the grid's current row.
        ii = Form1.MyDataGridView1.CurrentRow.Index
        ' Each area is stored as W, H, X, Y: picture 31-34, action 35-38, search 39-42,
        ' tracking 43-46. Subtracting the virtual-screen origin turns screen X 100 into bitmap X
        ' 2020 when the origin is -1920.
        Dim pic_X_step1_edit As Integer = Math.Abs(virtal_screen_X - Integer.Parse(Form1.MyDataGridView1.Item(33, ii).Value))
        Dim pic_Y_step1_edit As Integer = Math.Abs(virtal_screen_Y - Integer.Parse(Form1.MyDataGridView1.Item(34, ii).Value))
        Dim pic_W_step1_edit As Integer = Integer.Parse(Form1.MyDataGridView1.Item(31, ii).Value)
        Dim pic_H_step1_edit As Integer = Integer.Parse(Form1.MyDataGridView1.Item(32, ii).Value)
        Dim pic_X_step2_edit As Integer = Math.Abs(virtal_screen_X - Integer.Parse(Form1.MyDataGridView1.Item(37, ii).Value))
        Dim pic_Y_step2_edit As Integer = Math.Abs(virtal_screen_Y - Integer.Parse(Form1.MyDataGridView1.Item(38, ii).Value))
        Dim pic_W_step2_edit As Integer = Integer.Parse(Form1.MyDataGridView1.Item(35, ii).Value)
        Dim pic_H_step2_edit As Integer = Integer.Parse(Form1.MyDataGridView1.Item(36, ii).Value)
        ' The scan area stays in screen coordinates because CopyFromScreen needs them; the bitmap
        ' offset is applied when drawing.
        Dim pic_X_scan_area As Integer = Integer.Parse(Form1.Scan_AreaX1)
        Dim pic_Y_scan_area As Integer = Integer.Parse(Form1.Scan_AreaY1)
        Dim pic_W_scan_area As Integer = Integer.Parse(Form1.Scan_AreaW1)
        Dim pic_H_scan_area As Integer = Integer.Parse(Form1.Scan_AreaH1)
        ' A zero width means the whole virtual screen.
        If pic_W_scan_area = 0 Then
            pic_X_scan_area = virtal_screen_X
            pic_Y_scan_area = virtal_screen_Y
            pic_W_scan_area = SystemInformation.VirtualScreen.Width
            pic_H_scan_area = SystemInformation.VirtualScreen.Height
        End If
        Dim pic_X_Tracking As Integer
        Dim pic_Y_Tracking As Integer
        Dim pic_W_Tracking As Integer
        Dim pic_H_Tracking As Integer
        ' A zero tracking width means the whole virtual screen, placed at bitmap origin.
        If Form1.MyDataGridView1.Item(43, ii).Value = 0 Then
            pic_X_Tracking = 0
            pic_Y_Tracking = 0
            pic_W_Tracking = SystemInformation.VirtualScreen.Width
            pic_H_Tracking = SystemInformation.VirtualScreen.Height
        Else
            pic_X_Tracking = Math.Abs(virtal_screen_X - Integer.Parse(Form1.MyDataGridView1.Item(45, ii).Value))
            pic_Y_Tracking = Math.Abs(virtal_screen_Y - Integer.Parse(Form1.MyDataGridView1.Item(46, ii).Value))
            pic_W_Tracking = Integer.Parse(Form1.MyDataGridView1.Item(43, ii).Value)
            pic_H_Tracking = Integer.Parse(Form1.MyDataGridView1.Item(44, ii).Value)
        End If
        Dim pic_X_Search_area As Integer = Math.Abs(virtal_screen_X - Integer.Parse(Form1.MyDataGridView1.Item(41, ii).Value))
        Dim pic_Y_Search_area As Integer = Math.Abs(virtal_screen_Y - Integer.Parse(Form1.MyDataGridView1.Item(42, ii).Value))
        Dim pic_W_Search_area As Integer = Integer.Parse(Form1.MyDataGridView1.Item(39, ii).Value)
        Dim pic_H_Search_area As Integer = Integer.Parse(Form1.MyDataGridView1.Item(40, ii).Value)
        ' A zero search width means the whole virtual screen, placed at bitmap origin.
        If Form1.MyDataGridView1.Item(39, ii).Value = 0 Then
            pic_X_Search_area = 0
            pic_Y_Search_area = 0
            pic_W_Search_area = SystemInformation.VirtualScreen.Width
            pic_H_Search_area = SystemInformation.VirtualScreen.Height
        Else
            pic_X_Search_area = Math.Abs(virtal_screen_X - Integer.Parse(Form1.MyDataGridView1.Item(41, ii).Value))
            pic_Y_Search_area = Math.Abs(virtal_screen_Y - Integer.Parse(Form1.MyDataGridView1.Item(42, ii).Value))
            pic_W_Search_area = Integer.Parse(Form1.MyDataGridView1.Item(39, ii).Value)
            pic_H_Search_area = Integer.Parse(Form1.MyDataGridView1.Item(40, ii).Value)
        End If

        ' The form covers the whole virtual screen from its top-left, so bitmap, PictureBox and
        ' screen pixels line up one to one.
        Me.Size = New Size(SystemInformation.VirtualScreen.Width, SystemInformation.VirtualScreen.Height)
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(virtal_screen_X, virtal_screen_Y)
        ' picture
        Dim _ImageFrist As New Bitmap(pic_W_scan_area, pic_H_scan_area)
        ' Load runs before the form is shown, so the capture holds the desktop without this form.
        Dim _GraphicsFrom As Graphics = Graphics.FromImage(_ImageFrist)
        '執行複製工作，先設定要複製的來源 及 要放大小等
        _GraphicsFrom.CopyFromScreen(New Point(pic_X_scan_area, pic_Y_scan_area), New Point(0, 0), _ImageFrist.Size)
        _GraphicsFrom.Dispose()

        ii = Form1.MyDataGridView1.CurrentRow.Index
        Dim _Image2 As New Bitmap(SystemInformation.VirtualScreen.Width, SystemInformation.VirtualScreen.Height)
        Dim _Graphics2 As Graphics = Graphics.FromImage(_Image2)
        ' Pixels outside the scan area stay transparent, so the PictureBox background shows there.
        _Graphics2.DrawImage(_ImageFrist, Math.Abs(virtal_screen_X - pic_X_scan_area), Math.Abs(virtal_screen_Y - pic_Y_scan_area))

        Dim br As SolidBrush = New SolidBrush(Color.FromArgb(150, 255, 255, 255))
        ' The white wash at alpha 150 dims the capture so the coloured outlines stand out.
        _Graphics2.FillRectangle(br, 0, 0, SystemInformation.VirtualScreen.Width, SystemInformation.VirtualScreen.Height)
        br.Dispose()
        Dim p As Pen = New Pen(Color.DarkOrange, 4)
        _Graphics2.DrawRectangle(p, Math.Abs(virtal_screen_X - pic_X_scan_area), Math.Abs(virtal_screen_Y - pic_Y_scan_area), pic_W_scan_area, pic_H_scan_area)
        p.Dispose()
        ' Labels sit 18 px above each rectangle's top edge.
        Label5.Location = New Point(Math.Abs(virtal_screen_X - pic_X_scan_area), Math.Abs(virtal_screen_Y - pic_Y_scan_area) - 18)
        Label5.Visible = True
        ' Scan-area mode shows only the orange box and clears the flag, so the next preview draws
        ' the full step.
        If Form1.IsThisScanArea = True Then
            Label1.Visible = False
            Label2.Visible = False
            Label3.Visible = False
            Label4.Visible = False
            _Graphics2.Dispose()
            PictureBox1.Image = _Image2
            _ImageFrist.Dispose()
            Form1.IsThisScanArea = False
            Exit Sub
        End If
        ' Column 7 chooses the boxes: empty draws picture and action, "Sub" picture only, "Act"
        ' action only, any other value neither.
        Select Case Form1.MyDataGridView1.Item(7, Form1.MyDataGridView1.CurrentRow.Index).Value
            Case ""
                ' The image is disposed right after drawing because Image.FromFile keeps the file
                ' locked until then.
                Dim img As Image = Image.FromFile(Form1.FilePath01 & "data/System/Target/" & Form1.MyDataGridView1.Item(29, ii).Value & ".bmp")
                _Graphics2.DrawImage(img, pic_X_step1_edit, pic_Y_step1_edit, pic_W_step1_edit, pic_H_step1_edit)

                img.Dispose()

                ' The action box is drawn only when both its width and height differ from the
                ' picture's.
                If pic_W_step1_edit <> pic_W_step2_edit And pic_H_step1_edit <> pic_H_step2_edit Then
                    Dim p2 As Pen = New Pen(Color.Red, 4)
                    _Graphics2.DrawRectangle(p2, pic_X_step2_edit, pic_Y_step2_edit, pic_W_step2_edit, pic_H_step2_edit)
                    p2.Dispose()
                    Label2.Location = New Point(pic_X_step2_edit, pic_Y_step2_edit - 18)
                    Label2.Visible = True
                End If

                Dim p1 As Pen = New Pen(Color.Blue, 4)
                _Graphics2.DrawRectangle(p1, pic_X_step1_edit, pic_Y_step1_edit, pic_W_step1_edit, pic_H_step1_edit)
                p1.Dispose()
                Label1.Visible = True
                Label1.Location = New Point(pic_X_step1_edit, pic_Y_step1_edit - 18)
            Case "Sub"
                Dim img As Image = Image.FromFile(Form1.FilePath01 & "data/System/Target/" & Form1.MyDataGridView1.Item(29, ii).Value & ".bmp")
                _Graphics2.DrawImage(img, pic_X_step1_edit, pic_Y_step1_edit, pic_W_step1_edit, pic_H_step1_edit)
                img.Dispose()
                Dim p1 As Pen = New Pen(Color.Blue, 4)
                _Graphics2.DrawRectangle(p1, pic_X_step1_edit, pic_Y_step1_edit, pic_W_step1_edit, pic_H_step1_edit)
                p1.Dispose()
                Label1.Visible = True
                Label1.Location = New Point(pic_X_step1_edit, pic_Y_step1_edit - 18)
            Case "Act"
                Dim p2 As Pen = New Pen(Color.Red, 4)
                _Graphics2.DrawRectangle(p2, pic_X_step2_edit, pic_Y_step2_edit, pic_W_step2_edit, pic_H_step2_edit)
                p2.Dispose()
                Label2.Visible = True
                Label2.Location = New Point(pic_X_step2_edit, pic_Y_step2_edit - 18)
        End Select
        ' Tracking is drawn only when column 24 is "P" or "P/T".
        If Form1.MyDataGridView1.Item(24, Form1.MyDataGridView1.CurrentRow.Index).Value = "P" Or Form1.MyDataGridView1.Item(24, Form1.MyDataGridView1.CurrentRow.Index).Value = "P/T" Then
            Dim p3 As Pen = New Pen(Color.Green, 4)
            _Graphics2.DrawRectangle(p3, pic_X_Tracking, pic_Y_Tracking, pic_W_Tracking, pic_H_Tracking)
            p3.Dispose()
            Label4.Location = New Point(pic_X_Tracking, pic_Y_Tracking - 18)
            Label4.Visible = True
        End If
        ' The search area is drawn only when column 19 is "Yes".
        If Form1.MyDataGridView1.Item(19, Form1.MyDataGridView1.CurrentRow.Index).Value = "Yes" Then
            Dim p4 As Pen = New Pen(Color.Pink, 4)
            _Graphics2.DrawRectangle(p4, pic_X_Search_area, pic_Y_Search_area, pic_W_Search_area, pic_H_Search_area)
            p4.Dispose()
            Label3.Location = New Point(pic_X_Search_area, pic_Y_Search_area - 18)
            Label3.Visible = True
        End If
        _Graphics2.Dispose()
        PictureBox1.Image = _Image2
        PictureBox1.Refresh()
        _ImageFrist.Dispose()

    End Sub

    ''' <summary>
    ''' The PictureBox image created in Load is released here.
    ''' </summary>
    Private Sub Checking_form_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        PictureBox1.Image.Dispose()
    End Sub

    ''' <summary>
    ''' The PictureBox fills the form and takes its clicks, so it must close the form too.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub
End Class
