Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents MyDataGridView2 As MyDataGridView

    Dim Schedule_Exist As Boolean
    ''' <summary>
    ''' Valid only while Schedule_Exist is True; Schedule_Set leaves it unchanged when no enabled
    ''' row exists.
    ''' </summary>
    Dim Next_Schedule_Time As DateTime
    Dim Next_Schedule_Status As String

    Private Const MOUSEEVENTF_MIDDLEDOWN As Integer = &H20

    Private Sub DeleteTrackPictureArea1()
        Dim RowNo As Integer
        ' Needs a current row; CurrentRow is Nothing on an empty grid.
        RowNo = MyDataGridView1.CurrentRow.Index

        ' Columns 43 to 46 hold the track area W, H, X, Y. Zero here matches what Add_Rows writes
        ' for Sub and Act rows.
        MyDataGridView1(43, RowNo).Value = 0
        MyDataGridView1(44, RowNo).Value = 0
        MyDataGridView1(45, RowNo).Value = 0
        MyDataGridView1(46, RowNo).Value = 0

    End Sub

    Private Sub DeleteTrackPictureAreaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteTrackPictureAreaToolStripMenuItem.Click
        DeleteTrackPictureArea1()
    End Sub

    Private Sub Label_Counter_Reset_on_Click(sender As Object, e As MouseEventArgs) Handles Label_Counter_Reset.Click
        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If
        ' Only full rows, whose column 7 row type is "", are reset. Sub and Act rows keep their
        ' column 3 and column 5 values.
        For j As Integer = 0 To MyDataGridView1.RowCount - 1
            If MyDataGridView1(7, j).Value = "" Then
                MyDataGridView1(3, j).Value = 0
                MyDataGridView1(5, j).Value = ""
            End If
        Next
        Re_Numbering3()
        ' File.Delete does not throw when the file is absent, so repeated resets are fine.
        System.IO.File.Delete(FilePath01 & "data/log.txt")
    End Sub

    Private Sub Label_Schedule_Add_MouseUP(sender As Object, e As MouseEventArgs) Handles Label_Schedule_Add.MouseUp

        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If
        Dim dr3 As DataRow = ScheduleTable.NewRow
        Dim sH As Integer
        Dim SM As Integer
        Try
            ' Narrow turns full-width digits into ASCII first, so "１２" parses as 12.
            sH = Integer.Parse(StrConv(TextBox1.Text, VbStrConv.Narrow, 0))
            SM = Integer.Parse(StrConv(TextBox2.Text, VbStrConv.Narrow, 0))
        Catch ex As Exception
            MessageBox.Show("時刻を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Checked against every row, including disabled ones, and before the range check.
        For SH1 As Integer = 0 To MyDataGridView2.RowCount - 1
            If MyDataGridView2(1, SH1).Value = sH AndAlso MyDataGridView2(3, SH1).Value = SM Then
                MessageBox.Show("同じ時刻は設定できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Next
        If sH >= 0 And sH < 24 Then
            If SM >= 0 And SM < 60 Then
                dr3(0) = "●" 'Schedule Enable/Not
                dr3(1) = sH
                dr3(2) = ":"
                dr3(3) = SM
                dr3(4) = "Start" 'Start or Stop
                ' Keeps times in clock order as plain integers, e.g. 7:05 gives 705 and 23:59
                ' gives 2359.
                dr3(5) = sH * 100 + SM 'Sort Data
                ScheduleTable.Rows.Add(dr3)
            Else
                MessageBox.Show("時刻を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("時刻を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' After sorting, row indices no longer match the old order, so the loop below repaints
        ' every row from its own enable mark and Start/Stop value.
        MyDataGridView2.Sort(MyDataGridView2.Columns(5), System.ComponentModel.ListSortDirection.Ascending) 'Sort
        ScheduleTable.AcceptChanges()
        MyDataGridView2.Refresh()  '再表示

        For ZZ As Integer = 0 To MyDataGridView2.RowCount - 1
            If MyDataGridView2.Item(0, ZZ).Value = "●" Then
                If MyDataGridView2.Item(4, ZZ).Value = "Start" Then
                    Schdule_Start(ZZ)
                End If
                If MyDataGridView2.Item(4, ZZ).Value = "Stop" Then
                    Schdule_Stop(ZZ)
                End If
            Else
                Schdule_Gray(ZZ)
            End If
        Next

        ' Recomputed after every change so the next-run labels match the edited list.
        Schedule_Set()

        SaveTableData()

    End Sub

    Private Sub 削除ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 削除ToolStripMenuItem.Click
        Schedule_Delete_row()
    End Sub

    Private Sub MyDataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles MyDataGridView2.KeyDown
        If e.KeyData = Keys.Delete Then
            Schedule_Delete_row()
        End If
    End Sub

    Private Sub Schedule_Delete_row()
        If MyDataGridView2.RowCount = 0 Then
            MessageBox.Show("削除するスケジュールがありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Removes whichever row is current, not necessarily the one under the mouse.
        ' The bound record is deleted, as Rows.RemoveAt leaves it in ScheduleTable under Mono.
        MyDataGridView2.CurrentRow.DataBoundItem.Delete()
        ScheduleTable.AcceptChanges()
        For ZZ As Integer = 0 To MyDataGridView2.RowCount - 1
            If MyDataGridView2.Item(0, ZZ).Value = "●" Then
                If MyDataGridView2.Item(4, ZZ).Value = "Start" Then
                    Schdule_Start(ZZ)
                End If
                If MyDataGridView2.Item(4, ZZ).Value = "Stop" Then
                    Schdule_Stop(ZZ)
                End If
            Else
                Schdule_Gray(ZZ)
            End If
        Next

        Schedule_Set()

        SaveTableData()

    End Sub

    ''' <summary>
    ''' Finds the nearest enabled schedule time at or after now and shows it in Label15 and Label16.
    ''' </summary>
    Private Sub Schedule_Set()
        '最新のスケジュールを探してtextに
        Dim Candidate_Time As DateTime = DateTime.Now
        Dim Nearest_Time As DateTime = DateTime.Now
        Dim RowNo As Integer = 0
        Next_Schedule_Status = ""
        If MyDataGridView2.RowCount = 0 Then
            Schedule_Exist = False
            Label15.Text = ""
            Label16.Text = ""
            Exit Sub
        End If

        ' Sentinel two days ahead. Every candidate lies within the next 24 hours, so the first
        ' enabled row always replaces it.
        Candidate_Time = Candidate_Time.AddDays(2) 'If Tomorrow schedule 
        Nearest_Time = Candidate_Time

        For RowNo = 0 To MyDataGridView2.RowCount - 1
            If MyDataGridView2.Item(0, RowNo).Value = "●" Then 'If Schedule is enable
                ' Builds today's date with the row's hour and minute and zero seconds.
                Candidate_Time = DateTime.Parse(DateTime.Now.Year & "," & DateTime.Now.Month & "," & DateTime.Now.Day & " " & MyDataGridView2.Item(1, RowNo).Value & ":" & MyDataGridView2.Item(3, RowNo).Value & ":" & 0)
                ' A time already passed today moves to tomorrow. At 14:30, a 09:00 row becomes
                ' tomorrow 09:00, while 15:00 stays today and wins. A time equal to now stays
                ' today.
                If DateTime.Compare(Candidate_Time, DateTime.Now) < 0 Then
                    Candidate_Time = Candidate_Time.AddDays(1)
                End If
                ' The comparison is strict, so on equal times the earlier grid row wins.
                If DateTime.Compare(Candidate_Time, Nearest_Time) < 0 Then
                    Nearest_Time = Candidate_Time
                    Next_Schedule_Status = MyDataGridView2.Item(4, RowNo).Value  'Start or Stop
                End If
            End If
        Next
        ' Empty status means no row is enabled, so the schedule is treated as absent.
        If Next_Schedule_Status = "" Then
            Schedule_Exist = False
            Label15.Text = ""
            Label16.Text = ""
            Exit Sub
        End If

        Label15.Text = Nearest_Time.ToString("HH:mm")
        Label16.Text = ": " & Next_Schedule_Status
        Next_Schedule_Time = Nearest_Time
        Schedule_Exist = True
    End Sub

    Private Sub MyDataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles MyDataGridView2.CellDoubleClick
        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If

        Dim RowNo As Integer = MyDataGridView2.CurrentCell.RowIndex

        Select Case MyDataGridView2.CurrentCell.ColumnIndex
            ' Enabling repaints the row by its current Start or Stop value.
            Case 0 'Schedule Enable/Disable
                If MyDataGridView2.Item(0, RowNo).Value = "●" Then
                    MyDataGridView2.Item(0, RowNo).Value = "○"
                    Schdule_Gray(RowNo)
                Else
                    MyDataGridView2.Item(0, RowNo).Value = "●"
                    If MyDataGridView2.Item(4, RowNo).Value = "Start" Then
                        Schdule_Start(RowNo)
                    Else
                        Schdule_Stop(RowNo)
                    End If
                End If
            Case 4
                ' Start/Stop toggles only on enabled rows; any mark other than ○ counts as
                ' enabled.
                If Not MyDataGridView2.Item(0, RowNo).Value = "○" Then
                    If MyDataGridView2.Item(4, RowNo).Value = "Start" Then
                        MyDataGridView2.Item(4, RowNo).Value = "Stop"
                        Schdule_Stop(RowNo)
                    Else
                        MyDataGridView2.Item(4, RowNo).Value = "Start"
                        Schdule_Start(RowNo)
                    End If
                End If
        End Select

        Schedule_Set()

    End Sub

    ''' <summary>
    ''' Disabled rows: grey background with a white mark.
    ''' </summary>
    Public Sub Schdule_Gray(ByVal RoNo As Integer)
        MyDataGridView2.Rows(RoNo).DefaultCellStyle.BackColor = Color.FromArgb(191, 191, 191) '背景色
        MyDataGridView2.Item(0, RoNo).Style.ForeColor = Color.FromArgb(255, 255, 255) '文字色
        MyDataGridView2.Item(4, RoNo).Style.BackColor = Color.FromArgb(191, 191, 191) '背景色
    End Sub

    ''' <summary>
    ''' Start and Stop differ only in the column 4 background, green for Start and yellow for Stop.
    ''' </summary>
    Public Sub Schdule_Start(ByVal RoNo As Integer)
        MyDataGridView2.Rows(RoNo).DefaultCellStyle.BackColor = Color.FromArgb(23, 130, 191) '背景色
        MyDataGridView2.Item(0, RoNo).Style.ForeColor = Color.FromArgb(255, 211, 0) '文字色
        MyDataGridView2.Item(4, RoNo).Style.BackColor = Color.FromArgb(86, 149, 86) '背景色
    End Sub

    Public Sub Schdule_Stop(ByVal RoNo As Integer)
        MyDataGridView2.Rows(RoNo).DefaultCellStyle.BackColor = Color.FromArgb(23, 130, 191) '背景色
        MyDataGridView2.Item(0, RoNo).Style.ForeColor = Color.FromArgb(255, 211, 0) '文字色
        MyDataGridView2.Item(4, RoNo).Style.BackColor = Color.FromArgb(215, 206, 57) '背景色
    End Sub

    Private Sub Label_Schedule_chenge_MouseUP(sender As Object, e As MouseEventArgs) Handles Label_Schedule_chenge.MouseUp
        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If

        ' Nothing to change without rows. The new time is written to the current row.
        If MyDataGridView2.RowCount = 0 Then Exit Sub
        Dim sH As Integer
        Dim SM As Integer
        Try
            sH = Integer.Parse(StrConv(TextBox1.Text, VbStrConv.Narrow, 0))
            SM = Integer.Parse(StrConv(TextBox2.Text, VbStrConv.Narrow, 0))
        Catch ex As Exception
            MessageBox.Show("時刻を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' The current row is compared too, so re-entering its own unchanged time is rejected as a
        ' duplicate.
        For SH1 As Integer = 0 To MyDataGridView2.RowCount - 1
            If MyDataGridView2(1, SH1).Value = sH AndAlso MyDataGridView2(3, SH1).Value = SM Then
                MessageBox.Show("同じ時刻は設定できません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Next
        If sH >= 0 And sH < 24 Then
            If SM >= 0 And SM < 60 Then
                MyDataGridView2(1, MyDataGridView2.CurrentRow.Index).Value = sH
                MyDataGridView2(3, MyDataGridView2.CurrentRow.Index).Value = SM
                MyDataGridView2(5, MyDataGridView2.CurrentRow.Index).Value = sH * 100 + SM 'sort
            Else
                MessageBox.Show("時刻を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("時刻を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        MyDataGridView2.Sort(MyDataGridView2.Columns(5), System.ComponentModel.ListSortDirection.Ascending) 'Sort
        ScheduleTable.AcceptChanges()
        MyDataGridView2.Refresh()  '再表示

        For ZZ As Integer = 0 To MyDataGridView2.RowCount - 1
            If MyDataGridView2.Item(0, ZZ).Value = "●" Then
                If MyDataGridView2.Item(4, ZZ).Value = "Start" Then
                    Schdule_Start(ZZ)
                End If
                If MyDataGridView2.Item(4, ZZ).Value = "Stop" Then
                    Schdule_Stop(ZZ)
                End If
            Else
                Schdule_Gray(ZZ)
            End If
        Next

        Schedule_Set()

        SaveTableData()

    End Sub

    Private Sub MyDataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles MyDataGridView2.CellClick
        ' Shows the selected row's time as two digits, e.g. 7 becomes "07", ready for editing.
        TextBox1.Text = Integer.Parse(MyDataGridView2.Item(1, MyDataGridView2.CurrentRow.Index).Value).ToString("00")
        TextBox2.Text = Integer.Parse(MyDataGridView2.Item(3, MyDataGridView2.CurrentRow.Index).Value).ToString("00")
    End Sub

    Private Sub Label_Add_MouseUp(sender As Object, e As MouseEventArgs) Handles Label_Add.MouseUp
        ' RowCount as the column 48 value places the new row after all existing rows in sort
        ' order.
        Add_Rows(MyDataGridView1.RowCount, "", 0, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Sort_Key is written to column 48, the column the grid is sorted on. Click_W/H/X/Y are used only
    ''' for "Act" rows.
    ''' </summary>
    Private Sub Add_Rows(ByVal Sort_Key As Double, ByVal Row_Type As String,
                         ByVal Click_W As Integer, ByVal Click_H As Integer, ByVal Click_X As Integer, ByVal Click_Y As Integer)

        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If

        ' With this title and outside loading, a fifth row is refused once four or more exist.
        ' Form1loading lets saved rows load past the limit.
        If Form1loading = False AndAlso Me.Text = "CapClick5.0" AndAlso
           MyDataGridView1.RowCount > 3 Then
            Taiken_Limit()
            Exit Sub
        End If
        ' Sorting first makes RowCount, stored in columns 30 and 49, reflect the current ordered
        ' grid.
        MyDataGridView1.Sort(MyDataGridView1.Columns(48), System.ComponentModel.ListSortDirection.Ascending) 'co.48

        Dim f1 As DateTime = DateTime.Now
        Dim dr2 As DataRow = ActionTable.NewRow

        ' "" is a full search-and-action row. "Sub" keeps name and search settings but no action.
        ' "Act" keeps the action with the click area taken from the parameters. Any other value
        ' adds the row with no fields set.
        Select Case Row_Type
            Case ""
                dr2(0) = "●" 'Controle Data
                dr2(1) = ""
                dr2(2) = D_Name1
                dr2(3) = "0" ' SearchCounter
                dr2(4) = "+0" 'Wait time Change
                dr2(5) = "" 'Wait Time ReChange Date
                dr2(6) = "" 'Counter
                dr2(7) = Row_Type
                dr2(8) = D_Not1
                dr2(9) = D_Key1
                dr2(10) = D_Wait1
                dr2(11) = D_Repeat1
                dr2(12) = "0" 'randam wait time
                dr2(13) = D_ClickType1
                dr2(14) = D_SearchType1
                dr2(15) = D_Stop1
                dr2(16) = D_LimitType1
                dr2(17) = D_L_Count1
                dr2(18) = "" 'L_Count
                dr2(19) = D_AreaSearch1
                dr2(20) = D_AreaTimes1
                dr2(21) = D_PinAction1
                dr2(22) = D_Quality1
                dr2(23) = D_Color1
                dr2(24) = D_TrackType1
                dr2(25) = D_Sound1
                dr2(26) = "0" 'Processing
                dr2(27) = "-" 'Search LastTime Text
                dr2(28) = "0"
                ' Milliseconds are appended unpadded, so the name ends in 1 to 3 digits after the
                ' 14-digit timestamp.
                dr2(29) = "CapClick" & f1.ToString("yyyyMMddHHmmss") & f1.Millisecond 'Default Pic Name
                dr2(30) = MyDataGridView1.RowCount '暫定No. 
                dr2(31) = "100"
                dr2(32) = "100"
                dr2(33) = "0"
                dr2(34) = "0"
                dr2(35) = "100"
                dr2(36) = "100"
                dr2(37) = "0"
                dr2(38) = "0"
                dr2(39) = D_Search_AreaW1
                dr2(40) = D_Search_AreaH1
                dr2(41) = D_Search_AreaX1
                dr2(42) = D_Search_AreaY1
                dr2(43) = D_Track_AreaW1
                dr2(44) = D_Track_AreaH1
                dr2(45) = D_Track_AreaX1
                dr2(46) = D_Track_AreaY1
                dr2(47) = D_Keys_int1
                dr2(48) = Sort_Key
                dr2(49) = MyDataGridView1.RowCount
                dr2(50) = D_SoundFile1 'co.50 Music SoundFile
            Case "Sub" '名前と待ち時間以外何もしない行
                dr2(0) = ""
                dr2(1) = ""
                dr2(2) = D_Name1
                dr2(3) = ""
                dr2(4) = "+0"
                dr2(5) = ""
                dr2(6) = ""
                dr2(7) = Row_Type
                dr2(8) = D_Not1
                dr2(9) = ""
                dr2(10) = ""
                dr2(11) = ""
                dr2(12) = "0" 'randam wait time
                dr2(13) = ""
                dr2(14) = D_SearchType1
                dr2(15) = ""
                dr2(16) = ""
                dr2(17) = ""
                dr2(18) = ""
                dr2(19) = D_AreaSearch1
                dr2(20) = D_AreaTimes1
                dr2(21) = ""
                dr2(22) = D_Quality1
                dr2(23) = D_Color1
                dr2(24) = ""
                dr2(25) = ""
                dr2(26) = "0" 'Processing
                dr2(27) = "-"
                dr2(28) = "0"
                dr2(29) = "CapClick" & f1.ToString("yyyyMMddHHmmss") & f1.Millisecond 'Default Pic Name
                dr2(30) = MyDataGridView1.RowCount '行No. 
                dr2(31) = "100"
                dr2(32) = "100"
                dr2(33) = "0"
                dr2(34) = "0"
                dr2(35) = "100"
                dr2(36) = "100"
                dr2(37) = "0"
                dr2(38) = "0"
                dr2(39) = D_Search_AreaW1
                dr2(40) = D_Search_AreaH1
                dr2(41) = D_Search_AreaX1
                dr2(42) = D_Search_AreaY1
                dr2(43) = "0"
                dr2(44) = "0"
                dr2(45) = "0"
                dr2(46) = "0"
                dr2(47) = D_Keys_int1
                dr2(48) = Sort_Key
                dr2(49) = MyDataGridView1.RowCount
                dr2(50) = ""
            Case "Act" 'アクションすればいいのでアクションのみ保存
                dr2(0) = ""
                dr2(1) = ""
                dr2(2) = D_Name1
                dr2(3) = ""
                dr2(4) = "+0"
                dr2(5) = ""
                dr2(6) = ""
                dr2(7) = Row_Type
                dr2(8) = ""
                dr2(9) = D_Key1
                dr2(10) = D_Wait1
                dr2(11) = D_Repeat1
                dr2(12) = "0" 'randam wait time
                dr2(13) = D_ClickType1
                dr2(14) = ""
                dr2(15) = ""
                dr2(16) = ""
                dr2(17) = ""
                dr2(18) = ""
                dr2(19) = ""
                dr2(20) = ""
                dr2(21) = D_PinAction1
                dr2(22) = ""
                dr2(23) = ""
                dr2(24) = D_TrackType1
                dr2(25) = ""
                dr2(26) = "0" 'Processing
                dr2(27) = "-"
                dr2(28) = "0"
                dr2(29) = "CapClick" & f1.ToString("yyyyMMddHHmmss") & f1.Millisecond 'Default Pic Name
                dr2(30) = MyDataGridView1.RowCount '行No. 
                dr2(31) = "100"
                dr2(32) = "100"
                dr2(33) = "0"
                dr2(34) = "0"
                dr2(35) = Click_W
                dr2(36) = Click_H
                dr2(37) = Click_X
                dr2(38) = Click_Y
                dr2(39) = "0"
                dr2(40) = "0"
                dr2(41) = "0"
                dr2(42) = "0"

                dr2(43) = "0"
                dr2(44) = "0"
                dr2(45) = "0"
                dr2(46) = "0"

                dr2(47) = D_Keys_int1
                dr2(48) = Sort_Key
                dr2(49) = MyDataGridView1.RowCount
                dr2(50) = "" 'co.50 Music SoundFile
        End Select

        ' The row is added and saved before the picture copy, so a failed copy leaves a saved row
        ' without its .bmp.
        ActionTable.Rows.Add(dr2)

        Re_Numbering3()
        SaveTableData()

        Dim Path1 As String
        Dim Path2 As String
        Path1 = FilePath01 & "data/System/default.bmp"
        Path2 = FilePath01 & "data/System/Target/" & dr2(29).ToString & ".bmp"
        ' Gives each new row its own target picture file named after column 29, overwriting any
        ' file of that name.
        System.IO.File.Copy(Path1, Path2, True)

    End Sub

    Private Sub ContextMenuDelete_Click(sender As Object, e As EventArgs) Handles ContextMenuDelete.Click
        DeleteRow1()
    End Sub


    Private Sub MyDataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles MyDataGridView1.KeyDown
        ' Keys are ignored silently while running; unlike the other handlers, no NotStopStatus
        ' message is shown.
        If e.KeyData = Keys.Escape Then Exit Sub
        If StopStatus = True Then
            ' Every Delete branch exits, so Delete never reaches the letter shortcuts below.
            If e.KeyData = Keys.Delete Then
                Select Case MyDataGridView1.CurrentCell.ColumnIndex
                    Case 12, 14, 18, 20, 22, 23, 26
                        Exit Sub
                    Case 2
                        MyDataGridView1.CurrentCell.Value = "Name"
                        Exit Sub
                    Case 10
                        MyDataGridView1.CurrentCell.Value = ""
                        Exit Sub
                    Case 11
                        MyDataGridView1.CurrentCell.Value = ""
                        Exit Sub
                    ' Clearing column 17, the limit count, also clears column 16, the limit type.
                    Case 17
                        MyDataGridView1.CurrentCell.Value = ""
                        MyDataGridView1.Item(16, MyDataGridView1.CurrentRow.Index).Value = ""
                        Exit Sub
                    ' Delete on these columns removes the whole row; unlisted columns ignore it.
                    Case 0, 1, 3, 4, 5, 6, 7, 8, 9, 13, 15, 16, 19, 21, 24, 25, 27, 28
                        DeleteRow1()
                        Exit Sub
                    Case Else
                        Exit Sub
                End Select
            End If

            Select Case MyDataGridView1.CurrentCell.ColumnIndex
                ' On these columns letter keys do nothing.
                Case 2, 10, 11, 17, 20, 22, 23 'Sub

                Case Else
                    Select Case e.KeyData
                        Case Keys.A 'Double click Original
                            MyDataGridView1_DoubleClickOriginal()
                        Case Keys.R 'Re check
                            RecheckRecord2()
                        Case Keys.C 'Select Click Area
                            SelectClickArea()
                        Case Keys.S 'Select Search Area
                            SelectPictureArea()
                        Case Keys.T 'Track Picture Area
                            ' Track area commands apply only when column 24 is "P" or "P/T".
                            If MyDataGridView1.Item(24, MyDataGridView1.CurrentRow.Index).Value = "P" _
                       Or MyDataGridView1.Item(24, MyDataGridView1.CurrentRow.Index).Value = "P/T" Then
                                TrackPictureArea1()
                            End If
                        Case Keys.U
                            If MyDataGridView1.Item(24, MyDataGridView1.CurrentRow.Index).Value = "P" _
                       Or MyDataGridView1.Item(24, MyDataGridView1.CurrentRow.Index).Value = "P/T" Then
                                DeleteTrackPictureArea1()
                            End If
                        Case Keys.M 'Music Start
                            ' Sound commands apply only when column 25 is "On".
                            If MyDataGridView1.Item(25, MyDataGridView1.CurrentRow.Index).Value = "On" Then
                                Sound_Click1()
                            End If
                        Case Keys.K 'Music Stop
                            If MyDataGridView1.Item(25, MyDataGridView1.CurrentRow.Index).Value = "On" Then
                                Go_Music(MyDataGridView1.CurrentRow.Index)
                            End If
                        Case Keys.Q 'AccuTestCheck
                            AccuTestCheck()
                        Case Keys.D
                            ' Search area commands apply only when column 19 is "Yes".
                            If MyDataGridView1.Item(19, MyDataGridView1.CurrentRow.Index).Value = "Yes" Then
                                SearchArea1()
                            End If
                        Case Keys.X
                            If MyDataGridView1.Item(19, MyDataGridView1.CurrentRow.Index).Value = "Yes" Then
                                DeleteSearchArea()
                            End If
                    End Select
            End Select
        End If

    End Sub


End Class
