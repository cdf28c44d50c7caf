' Checks the scan settings and the step grid before a scan starts, then puts the form into its
' running state. Scan_Start_Go is the entry point. It calls TextBoxCheckAcurate and then
' DataGridValueAcurate, and it returns early if either reports False. Only after both pass does it
' clean coordinate cells, mark each row's search rectangle as inside or "Out" of the scan area,
' call Scan_Start and start Timer1 and Timer2. TextBoxCheckAcurate also draws the random Timer1
' interval, StopCounterMax and StopDulation, and reads AreaClick, so it must run before the timers
' start. Failures tint the offending text box pink, or select the offending grid cell and reveal
' its column.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox19a As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20a As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' StopCounter is reset to 0 on each start, and StopCounterMax is the random limit shown after
    ''' the slash in Label34; both are filled in by the start path below.
    ''' </summary>
    Private StopCounter As Double
    Private StopCounterMax As Double
    Private StopDulation As Integer
    Private AreaClick As Integer
    Private StopCounterStatus As Boolean
    ''' <summary>
    ''' ScreenOriginX and ScreenOriginY start at 0 and are only ever lowered to a smaller
    ''' screen-bounds coordinate, so they never exceed zero.
    ''' </summary>
    Dim ScreenOriginX As Integer
    Dim ScreenOriginY As Integer
    Dim MonitorW As Integer
    Dim MonitorH As Integer
    ''' <summary>
    ''' Runs the checks in a fixed order: text boxes, then grid values, then limit and coordinate
    ''' cleanup, then the scan-area containment marks. Any failure returns before the timers start,
    ''' so a rejected start leaves the scan stopped.
    ''' </summary>
    Private Sub Scan_Start_Go()
        Dim Row As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim H As Integer
        Dim W As Integer
        Dim CX As Integer
        Dim CY As Integer
        Dim CW As Integer
        Dim CH As Integer

        ' Only for this exact window title and more than four rows: every row from index 5 onward
        ' that is not a "Sub" row gets column 0 set to "○" before Re_Numbering3 runs.
        If Me.Text = "CapClick5.0" AndAlso MyDataGridView1.RowCount > 4 Then
            '消されたNOの再採番
            For i As Integer = 5 To (MyDataGridView1.RowCount() - 1)
                If MyDataGridView1(7, i).Value <> "Sub" Then
                    MyDataGridView1(0, i).Value = "○"
                End If
            Next
            Re_Numbering3()
        End If

        ' On a text-box error, Panel1 is docked right and the form is widened by 246 pixels (with
        ' a 351 x 643 minimum size) so the highlighted box is visible when the method exits.
        If TextBoxCheckAcurate() = False Then
            'TextBoxの数値チェック
            Dim Wtmp As Integer
            Wtmp = Me.Width
            If Panel1.Dock <> DockStyle.Right Then
                Panel1.Dock = DockStyle.Right
                Me.MinimumSize = New System.Drawing.Size(351, 643)
                Wtmp = Wtmp + 246
            End If
            Dim Xtmp As Integer = 0
            MyDataGridView1.Refresh()
            For Col As Integer = 0 To 12
                Xtmp = Xtmp + MyDataGridView1.Columns(Col).Width
            Next
            Me.Width = Wtmp
            Exit Sub
        End If
        'Limit数値が入っていない場合は終了する
        If DataGridValueAcurate() = False Then
            Exit Sub
        End If

        '入力されているL-Stop数値が超えていればスキャン開始しない。カウンターリセットさせる
        For Row0 As Integer = 0 To MyDataGridView1.RowCount() - 1 Step 1
            ' A row marked "L" with a limit in column 17 blocks the start once column 3 has
            ' reached it; for example, a limit of 5 with a count of 5 stops here. The limit column
            ' is revealed, its switch image is set, and the cell is selected so the user can find
            ' it.
            If MyDataGridView1(16, Row0).Value = "L" And MyDataGridView1(17, Row0).Value <> "" Then
                If Double.Parse(MyDataGridView1(17, Row0).Value) <= Double.Parse(MyDataGridView1(3, Row0).Value) Then
                    MessageBox.Show("L-Stopが制限値に達しています。" + vbCrLf +
                                    "Couter Resetボタンでカウンターをリセットしてください。")
                    If MyDataGridView1.Columns(17).Visible = False Then
                        PictureBox12a.Image = My.Resources.SwitchON
                        MyDataGridView1.Columns(17).Visible = True
                    End If
                    MyDataGridView1(17, Row0).Selected = True
                    Cell_Red(Row0)
                    Exit Sub
                End If
            End If

            '間違った場所にマウスのX座標が入ってたら消す
            If MyDataGridView1(7, Row0).Value = "Sub" Then
                MyDataGridView1(10, Row0).Value = ""
            End If
            '数字じゃないのが入ってたら消す
            If MyDataGridView1(10, Row0).Value <> "" Then
                Try
                    Double.Parse(MyDataGridView1(10, Row0).Value)
                Catch ex As Exception
                    MyDataGridView1(10, Row0).Value = ""
                End Try
            End If
            '間違った場所にマウスのY座標が入ってたら消す
            If MyDataGridView1(7, Row0).Value = "Sub" Then
                MyDataGridView1(11, Row0).Value = ""
            End If
            '間違った場所にマウスのY座標が入ってたら消す
            If MyDataGridView1(7, Row0).Value = "Sub" Then
                MyDataGridView1(10, Row0).Value = ""
            End If
            '数字じゃないのが入ってたら消す
            If MyDataGridView1(11, Row0).Value <> "" Then
                Try
                    Double.Parse(MyDataGridView1(11, Row0).Value)
                Catch ex As Exception
                    MyDataGridView1(11, Row0).Value = ""
                End Try
            End If
        Next


        ' Commits any cell still being edited, so the values checked above are the ones
        ' Color_sorter and the containment checks read.
        MyDataGridView1.EndEdit()
        Color_sorter()

        'マルチモニター処理
        MonitorW = SystemInformation.VirtualScreen.Width
        MonitorH = SystemInformation.VirtualScreen.Height
        ' The scan origin is the smallest X and Y among all screens' bounds. The width and height
        ' come from the virtual screen, which spans every monitor.
        For i = 0 To Screen.AllScreens.Length - 1
            If ScreenOriginX > Screen.AllScreens(i).Bounds.X Then ScreenOriginX = Screen.AllScreens(i).Bounds.X
            If ScreenOriginY > Screen.AllScreens(i).Bounds.Y Then ScreenOriginY = Screen.AllScreens(i).Bounds.Y
        Next
        ' A scan-area width of 0 means the whole virtual screen; otherwise the four stored strings
        ' are parsed as the scan rectangle, and a non-numeric value throws here.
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


        ' Marks each non-"Act" row: an empty status colour and "-" in column 27 when its rectangle
        ' fits the scan area, or red cells and "Out" when it does not.
        For Row = 0 To MyDataGridView1.RowCount() - 1 Step 1
            If MyDataGridView1(7, Row).Value <> "Act" Then
                ' Rows with "Yes" in column 19 take their search rectangle from columns 41, 42, 39
                ' and 40 (X, Y, W, H); other rows use the fixed rectangle in columns 31 to 34.
                If MyDataGridView1(19, Row).Value = "Yes" Then
                    X = Integer.Parse(MyDataGridView1(41, Row).Value)
                    Y = Integer.Parse(MyDataGridView1(42, Row).Value)
                    W = Integer.Parse(MyDataGridView1(39, Row).Value)
                    H = Integer.Parse(MyDataGridView1(40, Row).Value)
                    ' A width of 0 on a search row means "search everywhere", so the rectangle
                    ' becomes the full virtual screen.
                    If W = 0 Then
                        X = ScreenOriginX
                        Y = ScreenOriginY
                        W = MonitorW
                        H = MonitorH
                    End If

                    ' Computes the overlap of the row rectangle and the scan area on each axis.
                    ' Example: scan X 100, W 500 (to 600) and row X 550, W 100 (to 650) give CX
                    ' 550 and CW 600 - 550 = 50, so the row counts as inside. A row at X 700, W 50
                    ' gives CW 600 - 700 = -100, which marks it "Out".
                    If ScanA_X < X Then
                        CX = X
                    Else
                        CX = ScanA_X
                    End If
                    If ScanA_X + ScanA_W < X + W Then
                        CW = (ScanA_X + ScanA_W) - CX
                    Else
                        CW = (X + W) - CX
                    End If

                    If ScanA_Y < Y Then
                        CY = Y
                    Else
                        CY = ScanA_Y
                    End If
                    If ScanA_Y + ScanA_H < Y + H Then
                        CH = (ScanA_Y + ScanA_H) - CY
                    Else
                        CH = (Y + H) - CY
                    End If

                    CX = CX - ScanA_X
                    CY = CY - ScanA_Y

                    ' Zero overlap still passes, so a rectangle that only touches the scan-area
                    ' edge counts as inside. Only CW and CH decide the mark.
                    If CW >= 0 And CH >= 0 Then
                        MyDataGridView1(1, Row).Style.BackColor = System.Drawing.Color.Empty
                        MyDataGridView1(27, Row).Style.BackColor = System.Drawing.Color.Empty
                        MyDataGridView1(27, Row).Value = "-"
                    Else
                        MyDataGridView1(1, Row).Style.BackColor = System.Drawing.Color.FromArgb(253, 0, 0)
                        MyDataGridView1(27, Row).Style.BackColor = System.Drawing.Color.FromArgb(253, 0, 0)
                        MyDataGridView1(27, Row).Value = "Out"
                    End If
                Else
                    X = Integer.Parse(MyDataGridView1(33, Row).Value)
                    Y = Integer.Parse(MyDataGridView1(34, Row).Value)
                    W = Integer.Parse(MyDataGridView1(31, Row).Value)
                    H = Integer.Parse(MyDataGridView1(32, Row).Value)
                    ' Fixed rectangles must lie wholly inside the scan area, with edges inclusive.
                    ' Example: scan X 0, W 1000 with row X 900, W 100 passes (1000 <= 1000), while
                    ' W 101 fails and is marked "Out".
                    If ScanA_X <= X And X <= ScanA_X + ScanA_W And ScanA_X <= X + W And X + W <= ScanA_X + ScanA_W And ScanA_Y <= Y And Y <= ScanA_Y + ScanA_H And ScanA_Y <= Y + H And Y + H <= ScanA_Y + ScanA_H Then
                        MyDataGridView1(1, Row).Style.BackColor = System.Drawing.Color.Empty
                        MyDataGridView1(27, Row).Style.BackColor = System.Drawing.Color.Empty
                        MyDataGridView1(27, Row).Value = "-"
                    Else
                        MyDataGridView1(1, Row).Style.BackColor = System.Drawing.Color.FromArgb(253, 0, 0)
                        MyDataGridView1(27, Row).Style.BackColor = System.Drawing.Color.FromArgb(253, 0, 0)
                        MyDataGridView1(27, Row).Value = "Out"
                    End If

                End If
            End If
        Next
        ' Switches the UI to the running state. Label34 starts at "0 / " plus the StopCounterMax
        ' drawn during validation.
        Label_Start.Text = "Stop"
        Label34.Text = "0 / " & StopCounterMax

        Label_Start.BackColor = System.Drawing.Color.FromArgb(235, 102, 21)
        StopCounterStatus = True
        StopCounter = 0
        Scan_Start()

        StopStatus = False

        Timer1.Start()
        Timer2.Start()
    End Sub
    ''' <summary>
    ''' Checks each numeric text box group in turn and returns False at the first bad group; groups
    ''' after it keep their previous values. Passing groups also store their derived values in form
    ''' fields.
    ''' </summary>
    Private Function TextBoxCheckAcurate() As Boolean
        ' All boxes go back to white first, so a pink highlight from an earlier failed start does
        ' not linger.
        TextBox9.BackColor = System.Drawing.Color.White
        TextBox10.BackColor = System.Drawing.Color.White
        TextBox11.BackColor = System.Drawing.Color.White
        TextBox12.BackColor = System.Drawing.Color.White
        TextBox13.BackColor = System.Drawing.Color.White
        TextBox14.BackColor = System.Drawing.Color.White
        TextBox15.BackColor = System.Drawing.Color.White
        TextBox_Tracking.BackColor = System.Drawing.Color.White
        Try
            ' StrConv with Narrow turns full-width characters into half-width ones, so digits
            ' typed in full-width form still parse. The converted text is written back into the
            ' box.
            TextBox_Tracking.Text = StrConv(TextBox_Tracking.Text, VbStrConv.Narrow)
            If Integer.Parse(TextBox_Tracking.Text) <= 0 Then
                MessageBox.Show("数値をご確認ください。" + vbCrLf _
                                 & "トラッキングのためのスクリーンショットの保存に使用する最大容量を整数で指定してください（MB）", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBox_Tracking.BackColor = System.Drawing.Color.Pink
                TextBox_Tracking.Focus()
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("数値をご確認ください。" + vbCrLf _
                             & "トラッキングのためのスクリーンショットの保存に使用する最大容量を整数で指定してください（MB）", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox_Tracking.BackColor = System.Drawing.Color.Pink
            TextBox_Tracking.Focus()
            Return False
        End Try
        Try
            TextBox9.Text = StrConv(TextBox9.Text, VbStrConv.Narrow)
            TextBox10.Text = StrConv(TextBox10.Text, VbStrConv.Narrow)
            ' The text is compared with 0 by VB's late-bound conversion, so a non-numeric entry
            ' throws and lands in the Catch, which shows the same message.
            If TextBox9.Text <= 0 Or TextBox10.Text <= 0 Then
                MessageBox.Show("数値をご確認ください。" + vbCrLf _
                                 & "スキャンインターバルの最大値と最小値は整数で入力してください。" + vbCrLf _
                                 & "左が最小値、右が最大値になります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBox9.BackColor = System.Drawing.Color.Pink
                TextBox10.BackColor = System.Drawing.Color.Pink
                TextBox9.Focus()
                Return False
            End If
            ' The two boxes are seconds, and the interval is drawn in milliseconds; for example, 2
            ' and 5 pass 2000 and 5000 to Rand.Next. Any exception from parsing or from Rand.Next
            ' is reported as a bad entry.
            Timer1.Interval = Rand.Next(Double.Parse(TextBox9.Text) * 1000, Double.Parse(TextBox10.Text) * 1000)
            StopCounter = 0
        Catch ex As Exception
            MessageBox.Show("数値をご確認ください。" + vbCrLf _
                             & "スキャンインターバルの最大値と最小値は整数で入力してください。" + vbCrLf _
                             & "左が最小値、右が最大値になります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox9.BackColor = System.Drawing.Color.Pink
            TextBox10.BackColor = System.Drawing.Color.Pink
            TextBox9.Focus()
            Return False
        End Try

        Try
            TextBox11.Text = StrConv(TextBox11.Text, VbStrConv.Narrow)
            TextBox12.Text = StrConv(TextBox12.Text, VbStrConv.Narrow)
            If TextBox11.Text <= 0 Or TextBox12.Text <= 0 Then
                MessageBox.Show("数値をご確認ください。" + vbCrLf _
                                 & "ストップカウンターの最大値と最小値は整数で入力してください。" + vbCrLf _
                                 & "左が最小値、右が最大値になります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBox11.BackColor = System.Drawing.Color.Pink
                TextBox12.BackColor = System.Drawing.Color.Pink
                TextBox11.Focus()
                Return False
            End If
            ' StopCounterMax is drawn between the TextBox11 and TextBox12 values. Scan_Start_Go
            ' shows it in Label34 right after this method passes.
            StopCounterMax = Rand.Next(Integer.Parse(TextBox11.Text), Integer.Parse(TextBox12.Text))
        Catch ex As Exception
            MessageBox.Show("数値をご確認ください。" + vbCrLf _
                             & "ストップカウンターの最大値と最小値は整数で入力してください。" + vbCrLf _
                             & "左が最小値、右が最大値になります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TextBox11.BackColor = System.Drawing.Color.Pink
            TextBox12.BackColor = System.Drawing.Color.Pink
            TextBox11.Focus()
            Return False
        End Try

        Try
            TextBox13.Text = StrConv(TextBox13.Text, VbStrConv.Narrow)
            TextBox14.Text = StrConv(TextBox14.Text, VbStrConv.Narrow)
            If TextBox13.Text <= 0 Or TextBox14.Text <= 0 Then
                MessageBox.Show("数値をご確認ください。" + vbCrLf _
                                 & "ストップカウンターの最大値と最小値は整数で入力してください。" + vbCrLf _
                                 & "左が最小値、右が最大値になります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

                TextBox13.BackColor = System.Drawing.Color.Pink
                TextBox14.BackColor = System.Drawing.Color.Pink
                TextBox13.Focus()
                Return False
            End If
            ' StopDulation is drawn the same way from TextBox13 and TextBox14.
            StopDulation = Rand.Next(Integer.Parse(TextBox13.Text), Integer.Parse(TextBox14.Text))
        Catch ex As Exception
            MessageBox.Show("数値をご確認ください。" + vbCrLf _
            & "ストップカウンターの最大値と最小値は整数で入力してください。" + vbCrLf _
            & "左が最小値、右が最大値になります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

            TextBox13.BackColor = System.Drawing.Color.Pink
            TextBox14.BackColor = System.Drawing.Color.Pink
            TextBox13.Focus()
            Return False
        End Try

        Try
            TextBox15.Text = StrConv(TextBox15.Text, VbStrConv.Narrow)
            If TextBox15.Text <= 0 Then
                MessageBox.Show("数値をご確認ください。" + vbCrLf _
                                 & "エリアクリックの間隔は整数で入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

                TextBox15.BackColor = System.Drawing.Color.Pink
                TextBox15.Focus()
                Return False
            End If
            ' AreaClick takes the TextBox15 value as entered, with no random draw.
            AreaClick = Integer.Parse(TextBox15.Text)
        Catch ex As Exception
            MessageBox.Show("数値をご確認ください。" + vbCrLf _
           & "エリアクリックの間隔は整数で入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

            TextBox15.BackColor = System.Drawing.Color.Pink
            TextBox15.Focus()
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Runs four independent passes over the grid: limit in column 17, search count in column 20,
    ''' Quality in column 22 and Color in column 23. Each pass stops at the first bad row, shows its
    ''' message, reveals the column, sets its switch image and ShowHIde flag, and selects the cell.
    ''' </summary>
    Private Function DataGridValueAcurate() As Boolean
        Dim Row0 As Integer
        Dim I As Integer
        Dim Q As Integer
        Try
            For Row0 = 0 To MyDataGridView1.RowCount() - 1 Step 1
                ' A blank limit is allowed. A non-blank one is narrowed, written back and must
                ' parse as an integer greater than 0.
                If MyDataGridView1(17, Row0).Value <> "" Then
                    MyDataGridView1(17, Row0).Value = StrConv(MyDataGridView1(17, Row0).Value, VbStrConv.Narrow)
                    If Integer.Parse(MyDataGridView1(17, Row0).Value) <= 0 Then
                        MessageBox.Show("Limitの数値が正しく入力されていません。" + vbCrLf _
                                       + "選択されている箇所を確認してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' The current switch image is disposed before the SwitchON resource
                        ' replaces it.
                        PictureBox12a.Image.Dispose()
                        PictureBox12a.Image = My.Resources.SwitchON
                        MyDataGridView1.Columns(17).Visible = True
                        ShowHIde_LimitCount1 = True
                        MyDataGridView1(17, Row0).Selected = True
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Limitの数値が正しく入力されていません。" + vbCrLf _
                           + "選択されている箇所を確認してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            PictureBox12a.Image.Dispose()
            PictureBox12a.Image = My.Resources.SwitchON
            MyDataGridView1.Columns(17).Visible = True
            ShowHIde_LimitCount1 = True
            ' Row0 still holds the row that was being parsed when the exception was thrown, so the
            ' selection lands on the offending cell.
            MyDataGridView1(17, Row0).Selected = True
            Return False
        End Try

        Try
            For Row0 = 0 To MyDataGridView1.RowCount() - 1 Step 1
                ' Only "Yes" rows need a search count of at least 1. All other rows have column 20
                ' blanked, so a stale count is not kept.
                If MyDataGridView1(19, Row0).Value = "Yes" Then
                    MyDataGridView1(20, Row0).Value = StrConv(MyDataGridView1(20, Row0).Value, VbStrConv.Narrow)
                    If Integer.Parse(MyDataGridView1(20, Row0).Value) < 1 Then
                        MessageBox.Show("検索個数の最大値は1以上の数値を入力してください。" + vbCrLf _
                                        + "選択されている箇所を確認してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        PictureBox14a.Image.Dispose()
                        PictureBox14a.Image = My.Resources.SwitchON
                        ShowHIde_SerchType1 = True
                        MyDataGridView1.Columns(19).Visible = True
                        MyDataGridView1.Columns(20).Visible = True
                        MyDataGridView1.Columns(21).Visible = True
                        MyDataGridView1(20, Row0).Selected = True
                        Return False
                    End If
                Else
                    MyDataGridView1(20, Row0).Value = ""
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("検索個数の最大値は1以上の数値を入力してください。" + vbCrLf _
                            + "選択されている箇所を確認してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            PictureBox14a.Image.Dispose()
            PictureBox14a.Image = My.Resources.SwitchON
            ShowHIde_SerchType1 = True
            MyDataGridView1.Columns(19).Visible = True
            MyDataGridView1.Columns(20).Visible = True
            MyDataGridView1.Columns(21).Visible = True
            MyDataGridView1(20, Row0).Selected = True
            Return False
        End Try
        'Qualityと Colorのチェック
        Try
            For Row0 = 0 To MyDataGridView1.RowCount() - 1 Step 1
                ' "Act" rows have Quality and Color blanked. Every other row must hold an integer,
                ' so a blank cell fails the parse and is reported.
                If MyDataGridView1(7, Row0).Value = "Act" Then
                    MyDataGridView1(22, Row0).Value = ""
                Else
                    ' The parsed integer is written back, so a full-width entry such as "５０" is
                    ' stored as 50. Quality must be from 1 to 100, inclusive.
                    Q = Integer.Parse(StrConv(MyDataGridView1(22, Row0).Value, VbStrConv.Narrow))
                    MyDataGridView1(22, Row0).Value = Q
                    If Q < 1 Or Q > 100 Then
                        MessageBox.Show("Qualityは、1～100の数を入れてください" + vbCrLf _
                                        + "選択されている箇所を確認してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        PictureBox19a.Image.Dispose()
                        PictureBox19a.Image = My.Resources.SwitchON
                        ShowHIde_Quality1 = True
                        MyDataGridView1.Columns(22).Visible = True
                        MyDataGridView1(22, Row0).Selected = True
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Qualityは、1～100の数を入れてください" + vbCrLf _
                                        + "選択されている箇所を確認してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            PictureBox19a.Image.Dispose()
            PictureBox19a.Image = My.Resources.SwitchON
            ShowHIde_Quality1 = True
            MyDataGridView1.Columns(22).Visible = True
            MyDataGridView1(22, Row0).Selected = True
            Return False
        End Try

        Try
            For Row0 = 0 To MyDataGridView1.RowCount() - 1 Step 1
                If MyDataGridView1(7, Row0).Value = "Act" Then
                    MyDataGridView1(23, Row0).Value = ""
                Else
                    ' Color follows the same pattern, but its range is 0 to 255, inclusive, so 0
                    ' is accepted here while a Quality of 0 is rejected.
                    I = Integer.Parse(StrConv(MyDataGridView1(23, Row0).Value, VbStrConv.Narrow))
                    MyDataGridView1(23, Row0).Value = I
                    If I < 0 Or I > 255 Then
                        MessageBox.Show("Colorは、0～255の数を入れてください" + vbCrLf _
                        + "選択されている箇所を確認してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        PictureBox20a.Image.Dispose()
                        PictureBox20a.Image = My.Resources.SwitchON
                        ShowHIde_Color1 = True
                        MyDataGridView1.Columns(23).Visible = True
                        MyDataGridView1(23, Row0).Selected = True
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Colorは、0～255の数を入れてください" + vbCrLf _
                                       + "選択されている箇所を確認してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            PictureBox20a.Image.Dispose()
            PictureBox20a.Image = My.Resources.SwitchON
            ShowHIde_Color1 = True
            MyDataGridView1.Columns(23).Visible = True
            MyDataGridView1(23, Row0).Selected = True
            Return False
        End Try


        Return True

    End Function

End Class
