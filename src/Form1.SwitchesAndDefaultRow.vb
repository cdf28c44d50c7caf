Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "表示・非表示 設定"
    ''' <summary>
    ''' The switches below follow PictureBox11a to 20a: swap the ON or OFF picture, show or hide
    ''' the column, and keep the state that SaveDataSave writes and SavedataOpen reads back.
    ''' </summary>
    Private Sub PictureBox1a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1a.MouseUp
        ' Every switch here is gated the same way: only while StopStatus is True does a click
        ' change anything. Otherwise NotStopStatus is called, and the picture, the column's
        ' visibility and the flag all stay as they were.
        If StopStatus = True Then
            ' Dispose is called on the current image without a check, so each switch's picture box
            ' must already hold an image before its first click. The SwitchON or SwitchOFF picture
            ' assigned below is the one the next click disposes.
            PictureBox1a.Image.Dispose()
            ' The stored flag decides the direction, not the column's current visibility. Flag and
            ' column therefore stay in step only while nothing else changes column 8's visibility.
            If ShowHIde_Not1 = True Then
                PictureBox1a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(8).Visible = False
                ShowHIde_Not1 = False
            Else
                PictureBox1a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(8).Visible = True
                ShowHIde_Not1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox2a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox2a.MouseUp
        If StopStatus = True Then
            PictureBox2a.Image.Dispose()
            ' DefultRowSettings never copies column 3 into a default, so this switch only shows or
            ' hides it and records that choice in the flag.
            If ShowHIde_Count1 = True Then
                PictureBox2a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(3).Visible = False
                ShowHIde_Count1 = False
            Else
                PictureBox2a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(3).Visible = True
                ShowHIde_Count1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox3a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox3a.MouseUp
        If StopStatus = True Then
            PictureBox3a.Image.Dispose()
            ' DefultRowSettings copies column 13 into D_ClickType1. Hiding the column does not
            ' stop that copy, because it reads the cell value whatever the column's visibility.
            If ShowHIde_ClickType1 = True Then
                PictureBox3a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(13).Visible = False
                ShowHIde_ClickType1 = False
            Else
                PictureBox3a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(13).Visible = True
                ShowHIde_ClickType1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox4a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox4a.MouseUp
        If StopStatus = True Then
            PictureBox4a.Image.Dispose()
            If ShowHIde_Stop1 = True Then
                PictureBox4a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(15).Visible = False
                ShowHIde_Stop1 = False
            Else
                PictureBox4a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(15).Visible = True
                ShowHIde_Stop1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox5a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox5a.MouseUp
        If StopStatus = True Then
            PictureBox5a.Image.Dispose()
            ' DefultRowSettings reads columns 25 and 24 (the next switch) into D_Sound1 and
            ' D_TrackType1. It reads column 50 into D_SoundFile1, and column 50 has no switch
            ' here.
            If ShowHIde_Sound1 = True Then
                PictureBox5a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(25).Visible = False
                ShowHIde_Sound1 = False
            Else
                PictureBox5a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(25).Visible = True
                ShowHIde_Sound1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox6a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox6a.MouseUp
        If StopStatus = True Then
            PictureBox6a.Image.Dispose()
            If ShowHIde_TrackType1 = True Then
                PictureBox6a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(24).Visible = False
                ShowHIde_TrackType1 = False
            Else
                PictureBox6a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(24).Visible = True
                ShowHIde_TrackType1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox7a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox7a.MouseUp
        If StopStatus = True Then
            PictureBox7a.Image.Dispose()
            ' Column 10 is the Wait column. CellValidating accepts any number in it, and
            ' CellValidated then keeps the value only when it is positive.
            If ShowHIde_Wait1 = True Then
                PictureBox7a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(10).Visible = False
                ShowHIde_Wait1 = False
            Else
                PictureBox7a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(10).Visible = True
                ShowHIde_Wait1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox8a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox8a.MouseUp
        If StopStatus = True Then
            PictureBox8a.Image.Dispose()
            ' Column 16 feeds CellValidated. When it holds "L", an empty or non-positive count in
            ' column 17 becomes 10, and hiding the column changes none of that.
            If ShowHIde_LimitType1 = True Then
                PictureBox8a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(16).Visible = False
                ShowHIde_LimitType1 = False
            Else
                PictureBox8a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(16).Visible = True
                ShowHIde_LimitType1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox9a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox9a.MouseUp
        If StopStatus = True Then
            PictureBox9a.Image.Dispose()
            If ShowHIde_High1 = True Then
                PictureBox9a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(6).Visible = False
                ShowHIde_High1 = False
            Else
                PictureBox9a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(6).Visible = True
                ShowHIde_High1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    Private Sub PictureBox10a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox10a.MouseUp
        If StopStatus = True Then
            PictureBox10a.Image.Dispose()
            If ShowHIde_Test1 = True Then
                PictureBox10a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(27).Visible = False
                ShowHIde_Test1 = False
            Else
                PictureBox10a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(27).Visible = True
                ShowHIde_Test1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' アクションハイライト: the same switch with no column behind it; only Active_Highlight1 changes.
    ''' </summary>
    Private Sub PictureBoxH_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBoxH.MouseUp
        If StopStatus = True Then
            PictureBoxH.Image.Dispose()
            If Active_Highlight1 = True Then
                PictureBoxH.Image = My.Resources.SwitchOFF
                Active_Highlight1 = False
            Else
                PictureBoxH.Image = My.Resources.SwitchON
                Active_Highlight1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Mono's DataGridView never raises CellContextMenuStripNeeded, so the record menu raises it as it
    ''' opens, for the cell under the mouse: that row is made current and the menu shows the items of
    ''' its row type.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The cursor position is in screen coordinates, but HitTest works in the grid's client
        ' coordinates, so the point is converted first. Over a header or empty space, HitTest
        ' gives -1 for the row or column index, and that value is passed on unchanged.
        Dim Mouse As Point = MyDataGridView1.PointToClient(Cursor.Position)
        Dim Hit As DataGridView.HitTestInfo = MyDataGridView1.HitTest(Mouse.X, Mouse.Y)
        ' The handler is called directly, with the grid as sender and a freshly built argument, so
        ' the menu set-up runs the same code path that the event itself would take.
        MyDataGridView1_CellContextMenuStripNeeded(MyDataGridView1, New DataGridViewCellContextMenuStripNeededEventArgs(Hit.ColumnIndex, Hit.RowIndex))
    End Sub

    ''' <summary>
    ''' このレコードを既定のレコードに設定: the reverse of Add_Rows' record case. Each column that
    ''' Add_Rows fills from a D_ default is read back from the current row into that default, and
    ''' the defaults are saved at once.
    ''' </summary>
    Private Sub DefultRowSettings_Click(sender As Object, e As EventArgs) Handles DefultRowSettings.Click
        ' CurrentRow is the row that the Opening handler made current for the clicked cell, and it
        ' must not be Nothing here. For example, right-clicking row 4 makes RowNo 4.
        Dim RowNo As Integer = MyDataGridView1.CurrentRow.Index

        ' Cell values are copied as they stand. Columns 10, 11, 17, 20, 22 and 23 therefore carry
        ' whatever CellValidated last stored, such as 100 for an emptied column 22 or 255 for a
        ' typed 300 in column 23.
        D_Name1 = MyDataGridView1.Item(2, RowNo).Value
        ' Columns 12, 18 and 26 to 38 are never read, so this menu never changes a default for
        ' them. ActPlus1 instead copies columns 35 to 38 from row to row.
        D_Not1 = MyDataGridView1.Item(8, RowNo).Value
        D_Key1 = MyDataGridView1.Item(9, RowNo).Value
        D_Wait1 = MyDataGridView1.Item(10, RowNo).Value
        D_Repeat1 = MyDataGridView1.Item(11, RowNo).Value
        D_ClickType1 = MyDataGridView1.Item(13, RowNo).Value
        D_SearchType1 = MyDataGridView1.Item(14, RowNo).Value
        D_Stop1 = MyDataGridView1.Item(15, RowNo).Value
        D_LimitType1 = MyDataGridView1.Item(16, RowNo).Value
        D_L_Count1 = MyDataGridView1.Item(17, RowNo).Value
        D_AreaSearch1 = MyDataGridView1.Item(19, RowNo).Value
        D_AreaTimes1 = MyDataGridView1.Item(20, RowNo).Value
        D_PinAction1 = MyDataGridView1.Item(21, RowNo).Value
        D_Quality1 = MyDataGridView1.Item(22, RowNo).Value
        D_Color1 = MyDataGridView1.Item(23, RowNo).Value
        D_TrackType1 = MyDataGridView1.Item(24, RowNo).Value
        D_Sound1 = MyDataGridView1.Item(25, RowNo).Value
        ' Columns 39 to 42 and 43 to 46 are read in W, H, X, Y order into the search-area and
        ' track-area defaults. This order must stay matched to Add_Rows, which fills those columns
        ' from the same variables.
        D_Search_AreaW1 = MyDataGridView1.Item(39, RowNo).Value
        D_Search_AreaH1 = MyDataGridView1.Item(40, RowNo).Value
        D_Search_AreaX1 = MyDataGridView1.Item(41, RowNo).Value
        D_Search_AreaY1 = MyDataGridView1.Item(42, RowNo).Value
        D_Track_AreaW1 = MyDataGridView1.Item(43, RowNo).Value
        D_Track_AreaH1 = MyDataGridView1.Item(44, RowNo).Value
        D_Track_AreaX1 = MyDataGridView1.Item(45, RowNo).Value
        D_Track_AreaY1 = MyDataGridView1.Item(46, RowNo).Value
        D_Keys_int1 = MyDataGridView1.Item(47, RowNo).Value
        D_SoundFile1 = MyDataGridView1.Item(50, RowNo).Value

        ' There is no Try here, so an exception in any assignment above leaves the handler before
        ' this call. The D_ values already assigned stay changed in memory but are not saved. The
        ' same SaveDataSave call also writes the current switch flags.
        SaveDataSave()
    End Sub
End Class
