Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Declare Sub mouse_event Lib "user32" (ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)
    Private Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Private Declare Function SetCursorPos Lib "user32" (ByVal X As Integer, ByVal Y As Integer) As Integer

    Private Const MOUSEEVENTF_LEFTDOWN As Integer = &H2
    Private Const MOUSEEVENTF_LEFTUP As Integer = &H4
    Private Const MOUSEEVENTF_RIGHTDOWN As Integer = &H8
    Private Const MOUSEEVENTF_RIGHTUP As Integer = &H10
    Private Const KEYEVENTF_KEYUP As Integer = &H2

    '一時停止の終了時刻
    Private StopCounterEnd As DateTime

    ''' <summary>
    ''' What Test and Start share before a run: the scan area (as Scan_Start_Go computes it) and each
    ''' row's picture, loaded into ImageStock at the row's index.
    ''' </summary>
    Private Sub Scan_Start()
        MonitorW = SystemInformation.VirtualScreen.Width
        MonitorH = SystemInformation.VirtualScreen.Height
        For i = 0 To Screen.AllScreens.Length - 1
            If ScreenOriginX > Screen.AllScreens(i).Bounds.X Then ScreenOriginX = Screen.AllScreens(i).Bounds.X
            If ScreenOriginY > Screen.AllScreens(i).Bounds.Y Then ScreenOriginY = Screen.AllScreens(i).Bounds.Y
        Next
        If Integer.Parse(Scan_AreaW1) = 0 Then
            ScanA_X = ScreenOriginX
            ScanA_Y = ScreenOriginY
            ScanA_W = MonitorW
            ScanA_H = MonitorH
        Else
            ScanA_X = Integer.Parse(Scan_AreaX1)
            ScanA_Y = Integer.Parse(Scan_AreaY1)
            ScanA_W = Integer.Parse(Scan_AreaW1)
            ScanA_H = Integer.Parse(Scan_AreaH1)
        End If

        '登録画像を行番号で読み込む
        ReDim ImageStock(MyDataGridView1.RowCount - 1)
        For i = 0 To MyDataGridView1.RowCount - 1
            ImageStock(i) = Bitmap.FromFile(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, i).Value & ".bmp")
        Next i
    End Sub

    ''' <summary>
    ''' Ends a Test or a scan: timers stopped, the Start label back, the pictures released, the tables
    ''' saved.
    ''' </summary>
    Private Sub Scan_Stop()
        Timer1.Stop()
        Timer2.Stop()
        TestStatus = False
        Label_Start.Text = "Start"
        Label_Start.BackColor = System.Drawing.Color.FromArgb(95, 158, 160)
        Label33.Text = "00:00"

        If ImageStock IsNot Nothing Then
            For i = 0 To ImageStock.Length - 1
                If ImageStock(i) IsNot Nothing Then ImageStock(i).Dispose()
            Next i
            ImageStock = Nothing
        End If

        SaveTableData()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' A pass that is still waiting after its action lets the timer tick again; that tick is
        ' skipped.
        If ScanStatus Or StopStatus Or StopCounterStatus = False Then Exit Sub
        ScanStatus = True
        Try
            Image_Engine_Prepare()
        Finally
            ScanStatus = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows the pause counter and, during a pause, the time left; when it is over the counter is
    ''' reset and scanning goes on.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If StopCounterStatus = False Then
            Dim Left1 As TimeSpan = StopCounterEnd - DateTime.Now
            If Left1.TotalSeconds <= 0 Then
                StopCounter = 0
                StopCounterStatus = True
                Label33.Text = "00:00"
                Timer1.Start()
            Else
                Label33.Text = Math.Floor(Left1.TotalMinutes).ToString("00") & ":" & Left1.Seconds.ToString("00")
            End If
        End If
        Label34.Text = StopCounter & " / " & StopCounterMax
    End Sub

    ''' <summary>
    ''' One pass over the records against a fresh screenshot of the scan area. With TestStatus every
    ''' enabled record and its Sub rows get found or not in column 27 and the seconds in 28;
    ''' otherwise the first record whose condition holds acts and the pass ends.
    ''' </summary>
    Private Sub Image_Engine_Prepare()
        Dim Row As Integer
        Dim SubRow As Integer
        Dim Judge As Boolean

        ScreenShot_img2 = New Bitmap(ScanA_W, ScanA_H)
        Dim g As Graphics = Graphics.FromImage(ScreenShot_img2)
        g.CopyFromScreen(New Point(ScanA_X, ScanA_Y), New Point(0, 0), ScreenShot_img2.Size)
        g.Dispose()

        For Row = 0 To MyDataGridView1.RowCount - 1
            If MyDataGridView1(7, Row).Value <> "" Or MyDataGridView1(0, Row).Value <> "●" Then Continue For
            ' A record whose Count has reached its Limit count is ignored.
            If TestStatus = False And MyDataGridView1(17, Row).Value <> "" Then
                If Val(MyDataGridView1(3, Row).Value) >= Val(MyDataGridView1(17, Row).Value) Then Continue For
            End If

            Dim Found As Integer = Image_Engine_Row(Row)
            If Found = -1 Then Continue For 'Out
            ' N turns "shown" into "not shown"; the Sub rows below are AND conditions.
            Judge = (Found = 1) Xor (MyDataGridView1(8, Row).Value = "N")
            For SubRow = Row + 1 To MyDataGridView1.RowCount - 1
                If MyDataGridView1(7, SubRow).Value = "" Then Exit For
                If MyDataGridView1(7, SubRow).Value = "Sub" And (Judge Or TestStatus) Then
                    Judge = Judge And ((Image_Engine_Row(SubRow) = 1) Xor (MyDataGridView1(8, SubRow).Value = "N"))
                End If
            Next

            If TestStatus = False And Judge Then
                Action_Record(Row)
                Exit For
            End If
        Next

        ScreenShot_img2.Dispose()
    End Sub

    ''' <summary>
    ''' Looks for one row's picture: image_Engine2 at its place, or Buf_Engine_Area when Search is Yes
    ''' (in its search area clipped to the scan area) or Quality/Color allow tolerance. Returns 1
    ''' found, 0 not found, -1 outside the scan area. With TestStatus the result and seconds go into
    ''' columns 27 and 28.
    ''' </summary>
    Private Function Image_Engine_Row(ByVal RNo As Integer) As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim W As Integer
        Dim H As Integer
        Dim CX As Integer
        Dim CY As Integer
        Dim CW As Integer
        Dim CH As Integer
        Dim Result As Integer = 0
        Dim Quality As Integer = Integer.Parse(MyDataGridView1(22, RNo).Value)
        Dim ColorR As Integer = Integer.Parse(MyDataGridView1(23, RNo).Value)
        Dim sw As Stopwatch = Stopwatch.StartNew

        If MyDataGridView1(19, RNo).Value = "Yes" Then
            ' The search area clipped to the scan area, as in Scan_Start_Go.
            X = MyDataGridView1(41, RNo).Value
            Y = MyDataGridView1(42, RNo).Value
            W = MyDataGridView1(39, RNo).Value
            H = MyDataGridView1(40, RNo).Value
            If W = 0 Then
                X = ScreenOriginX
                Y = ScreenOriginY
                W = MonitorW
                H = MonitorH
            End If
            CX = Math.Max(X, ScanA_X)
            CY = Math.Max(Y, ScanA_Y)
            CW = Math.Min(ScanA_X + ScanA_W, X + W) - CX
            CH = Math.Min(ScanA_Y + ScanA_H, Y + H) - CY
            If CW >= 0 And CH >= 0 Then
                Result = Buf_Engine_Area(RNo, CX - ScanA_X, CY - ScanA_Y, CW, CH, Quality, ColorR)
            Else
                Result = -1
            End If
        Else
            X = MyDataGridView1(33, RNo).Value
            Y = MyDataGridView1(34, RNo).Value
            W = MyDataGridView1(31, RNo).Value
            H = MyDataGridView1(32, RNo).Value
            If ScanA_X <= X And X + W <= ScanA_X + ScanA_W And ScanA_Y <= Y And Y + H <= ScanA_Y + ScanA_H Then
                If Quality <> 100 Or ColorR <> 0 Then
                    Result = Buf_Engine_Area(RNo, X - ScanA_X, Y - ScanA_Y, W, H, Quality, ColorR)
                Else
                    image_Engine2(RNo)
                    If Exact_Match Then Result = 1
                End If
            Else
                Result = -1
            End If
        End If

        If TestStatus Then
            Select Case Result
                Case 1
                    MyDataGridView1(27, RNo).Value = "OK"
                Case 0
                    MyDataGridView1(27, RNo).Value = "NG"
                Case Else
                    MyDataGridView1(27, RNo).Value = "Out"
            End Select
            MyDataGridView1(28, RNo).Value = Math.Round(sw.Elapsed.TotalSeconds, 3)
        End If
        ' 2 (cancelled) counts as not found.
        If Result = 2 Then Result = 0
        Return Result
    End Function

    ''' <summary>
    ''' The record acts (at every hit unless Pin), then its Act rows; then its counts, labels,
    ''' pause counter, highlight, tracking, sound and limit.
    ''' </summary>
    Private Sub Action_Record(ByVal Row As Integer)
        Dim HitCount As Integer = 0
        Dim h As Integer
        Dim ActRow As Integer

        If HitList(0, 0) = 1 Then HitCount = HitList.GetLength(1)

        For h = 0 To Math.Max(HitCount, 1) - 1
            ' The offset between where the picture was found and where it was stored moves the
            ' action area; without a hit (N) or with Pin it stays where it is.
            Dim ChngX As Integer = 0
            Dim ChngY As Integer = 0
            If HitCount > 0 Then
                ChngX = HitList(1, h) - MyDataGridView1(33, Row).Value
                ChngY = HitList(2, h) - MyDataGridView1(34, Row).Value
            End If
            Action_Row(Row, ChngX, ChngY)
            For ActRow = Row + 1 To MyDataGridView1.RowCount - 1
                If MyDataGridView1(7, ActRow).Value = "" Or StopStatus Then Exit For
                If MyDataGridView1(7, ActRow).Value = "Act" Then Action_Row(ActRow, ChngX, ChngY)
            Next
            If StopStatus Or MyDataGridView1(21, Row).Value = "Pin" Then Exit For
        Next

        MyDataGridView1(3, Row).Value = Val(MyDataGridView1(3, Row).Value) + 1
        MyDataGridView1(4, Row).Value = "+" & HitCount
        MyDataGridView1(5, Row).Value = DateTime.Now.ToString("M/d H:mm")
        Label41.Text = DateTime.Now.ToString("HH:mm")
        Label42.Text = "No. " & MyDataGridView1(1, Row).Value

        ' S records count toward the pause counter; at its maximum scanning pauses (Timer2).
        If MyDataGridView1(15, Row).Value = "S" Then
            StopCounter = StopCounter + 1
            If StopCounter >= StopCounterMax And StopCounterStatus Then
                StopCounterStatus = False
                StopCounterEnd = DateTime.Now.AddMinutes(StopDulation)
                Timer1.Stop()
            End If
            Label34.Text = StopCounter & " / " & StopCounterMax
        End If

        If Active_Highlight1 Then
            Color_sorter()
            Cell_Orange(Row)
        End If

        If MyDataGridView1(24, Row).Value = "P" Or MyDataGridView1(24, Row).Value = "P/T" Then
            Track_Picture(Row)
        End If
        If MyDataGridView1(24, Row).Value = "T" Or MyDataGridView1(24, Row).Value = "P/T" Then
            Dim sw As New System.IO.StreamWriter(FilePath01 & "data/log.txt", True, System.Text.Encoding.GetEncoding("shift_jis"))
            sw.WriteLine(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss") & "," & MyDataGridView1(1, Row).Value & "," & MyDataGridView1(2, Row).Value & "," & MyDataGridView1(9, Row).Value)
            sw.Close()
        End If
        If MyDataGridView1(25, Row).Value = "On" Then
            Go_Music(Row)
        End If

        ' An L record whose Count reached its Limit count stops the scan.
        If MyDataGridView1(16, Row).Value = "L" And MyDataGridView1(17, Row).Value <> "" And StopStatus = False Then
            If Val(MyDataGridView1(3, Row).Value) >= Val(MyDataGridView1(17, Row).Value) Then
                StopStatus = True
                Scan_Stop()
            End If
        End If
    End Sub

    ''' <summary>
    ''' One row's action at its action area (35-38) moved by the offset unless Pin: C centre, R a
    ''' random point, A every AreaClick pixels; Repeat times, then Wait seconds.
    ''' </summary>
    Private Sub Action_Row(ByVal RNo As Integer, ByVal ChngX As Integer, ByVal ChngY As Integer)
        If MyDataGridView1(21, RNo).Value = "Pin" Then
            ChngX = 0
            ChngY = 0
        End If
        Dim W As Integer = MyDataGridView1(35, RNo).Value
        Dim H As Integer = MyDataGridView1(36, RNo).Value
        Dim X As Integer = MyDataGridView1(37, RNo).Value + ChngX
        Dim Y As Integer = MyDataGridView1(38, RNo).Value + ChngY
        Dim Repeat1 As Integer = 1
        If MyDataGridView1(11, RNo).Value <> "" Then Repeat1 = CInt(MyDataGridView1(11, RNo).Value)

        For R1 As Integer = 1 To Repeat1
            Select Case MyDataGridView1(13, RNo).Value
                Case "R"
                    Action_Go(RNo, X + Rand.Next(W), Y + Rand.Next(H))
                Case "A"
                    For AY As Integer = Y To Y + H - 1 Step AreaClick
                        For AX As Integer = X To X + W - 1 Step AreaClick
                            Action_Go(RNo, AX, AY)
                        Next
                    Next
                Case Else
                    Action_Go(RNo, X + W \ 2, Y + H \ 2)
            End Select
        Next

        If MyDataGridView1(10, RNo).Value <> "" Then
            ' The form stays responsive while waiting, so Stop still works.
            Dim sw As Stopwatch = Stopwatch.StartNew
            While sw.Elapsed.TotalSeconds < Double.Parse(MyDataGridView1(10, RNo).Value) And StopStatus = False
                Application.DoEvents()
                System.Threading.Thread.Sleep(10)
            End While
        End If
    End Sub

    ''' <summary>
    ''' The action of column 9 at X, Y through user32; a key combination presses the codes of column 47
    ''' in order and then releases them.
    ''' </summary>
    Private Sub Action_Go(ByVal RNo As Integer, ByVal X As Integer, ByVal Y As Integer)
        Select Case MyDataGridView1(9, RNo).Value
            Case "Click"
                SetCursorPos(X, Y)
                mouse_event(MOUSEEVENTF_LEFTDOWN, 0, 0, 0, 0)
                mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
            Case "Double Click"
                SetCursorPos(X, Y)
                mouse_event(MOUSEEVENTF_LEFTDOWN, 0, 0, 0, 0)
                mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
                mouse_event(MOUSEEVENTF_LEFTDOWN, 0, 0, 0, 0)
                mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
            Case "Right Click"
                SetCursorPos(X, Y)
                mouse_event(MOUSEEVENTF_RIGHTDOWN, 0, 0, 0, 0)
                mouse_event(MOUSEEVENTF_RIGHTUP, 0, 0, 0, 0)
            Case "Drag"
                SetCursorPos(X, Y)
                mouse_event(MOUSEEVENTF_LEFTDOWN, 0, 0, 0, 0)
            Case "Drop"
                SetCursorPos(X, Y)
                mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
            Case "Move"
                SetCursorPos(X, Y)
            Case "Text"
                ' The record's Name is typed; letters, digits and spaces have key codes.
                For Each C1 As Char In CStr(MyDataGridView1(2, RNo).Value)
                    If (Char.IsLetterOrDigit(C1) And AscW(C1) < 128) Or C1 = " "c Then
                        If Char.IsUpper(C1) Then keybd_event(Keys.ShiftKey, 0, 0, 0)
                        keybd_event(CByte(AscW(Char.ToUpper(C1))), 0, 0, 0)
                        keybd_event(CByte(AscW(Char.ToUpper(C1))), 0, KEYEVENTF_KEYUP, 0)
                        If Char.IsUpper(C1) Then keybd_event(Keys.ShiftKey, 0, KEYEVENTF_KEYUP, 0)
                    End If
                Next
            Case "Reset"
                ' The counts, as Counter Reset does.
                For j As Integer = 0 To MyDataGridView1.RowCount - 1
                    If MyDataGridView1(7, j).Value = "" Then
                        MyDataGridView1(3, j).Value = 0
                        MyDataGridView1(5, j).Value = ""
                    End If
                Next
            Case "Reset S"
                StopCounter = 0
            Case Else
                Dim Keys1() As String = Split(Convert.ToString(MyDataGridView1(47, RNo).Value), "/")
                For K1 As Integer = 0 To Keys1.Length - 1
                    If IsNumeric(Keys1(K1)) Then keybd_event(CByte(Keys1(K1)), 0, 0, 0)
                Next
                For K1 As Integer = Keys1.Length - 1 To 0 Step -1
                    If IsNumeric(Keys1(K1)) Then keybd_event(CByte(Keys1(K1)), 0, KEYEVENTF_KEYUP, 0)
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Saves a screenshot of the record's track area (43-46, the whole screen when its width is 0)
    ''' into data/Tracking as jpg or bmp, then deletes the oldest pictures while the folder is over
    ''' TextBox_Tracking MB.
    ''' </summary>
    Private Sub Track_Picture(ByVal RNo As Integer)
        Dim W As Integer = MyDataGridView1(43, RNo).Value
        Dim H As Integer = MyDataGridView1(44, RNo).Value
        Dim X As Integer = MyDataGridView1(45, RNo).Value
        Dim Y As Integer = MyDataGridView1(46, RNo).Value
        If W = 0 Then
            X = ScreenOriginX
            Y = ScreenOriginY
            W = MonitorW
            H = MonitorH
        End If
        Dim myBitmap As New Bitmap(W, H)
        Dim myGraphics As Graphics = Graphics.FromImage(myBitmap)
        myGraphics.CopyFromScreen(New Point(X, Y), New Point(0, 0), myBitmap.Size)
        myGraphics.Dispose()
        Dim Name1 As String = FilePath01 & "data/Tracking/" & DateTime.Now.ToString("yyyyMMddHHmmssfff") & "_No" & MyDataGridView1(1, RNo).Value
        If Track_Pic1 Then
            myBitmap.Save(Name1 & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
        Else
            myBitmap.Save(Name1 & ".bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        End If
        myBitmap.Dispose()

        Dim Files1 As List(Of System.IO.FileInfo) = New System.IO.DirectoryInfo(FilePath01 & "data/Tracking").GetFiles().OrderBy(Function(f) f.LastWriteTime).ToList
        Dim Size1 As Long = Files1.Sum(Function(f) f.Length)
        While Size1 > Long.Parse(TextBox_Tracking.Text) * 1024 * 1024 And Files1.Count > 0
            Size1 = Size1 - Files1(0).Length
            Files1(0).Delete()
            Files1.RemoveAt(0)
        End While
    End Sub

End Class
