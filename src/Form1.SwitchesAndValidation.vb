' Drives a grid editor's toolbar switches, row insertion and numeric cell checks, all working on
' MyDataGridView1. Each picture-box switch works only while StopStatus is True. It flips its own
' ShowHIde_ flag, swaps the ON/OFF image and shows or hides fixed column indexes. SubPlus1 and
' ActPlus1 walk up from the current row to the nearest row whose column 7 is empty, then scan down
' through that group to decide where Add_Rows should insert a new "Sub" or "Act" row.
' CellValidating rejects non-numeric text while a cell is being edited, and
' CellValidated/CellEndEdit then rewrites the stored value to each column's allowed range or
' default.
Option Explicit On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "変数定義"


#Region "Update画面の表示/非表示状態記憶変数"

#End Region


#Region "ChangeStatus変数"
#End Region


#End Region

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox16a As PictureBox
    Friend WithEvents PictureBox17a As PictureBox
    Friend WithEvents PictureBox18a As PictureBox
    ''' <summary>
    ''' Its Checked state is copied into Track_Pic1 on every change.
    ''' </summary>
    Friend WithEvents RadioButton1 As RadioButton

#Region "名前の無かったペインのコード"
    ''' <summary>
    ''' Toggles grid column 28 together with ShowHIde_Time1. Every switch handler below follows this
    ''' same shape, differing only in the flag and the column indexes it touches.
    ''' </summary>
    Private Sub PictureBox11a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox11a.MouseUp
        If StopStatus = True Then
            ' My.Resources builds a new Image on each access, so the image being replaced is
            ' disposed first to release it. This assumes the box already holds an image; a Nothing
            ' image would throw here.
            PictureBox11a.Image.Dispose()
            If ShowHIde_Time1 = True Then
                PictureBox11a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(28).Visible = False
                ShowHIde_Time1 = False
            Else
                PictureBox11a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(28).Visible = True
                ShowHIde_Time1 = True
            End If
        Else
            ' While not stopped, the grid is left unchanged and only NotStopStatus runs, so the
            ' flag and image stay in step.
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for column 17 through ShowHIde_LimitCount1.
    ''' </summary>
    Private Sub PictureBox12a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox12a.MouseUp
        If StopStatus = True Then
            PictureBox12a.Image.Dispose()
            If ShowHIde_LimitCount1 = True Then
                PictureBox12a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(17).Visible = False
                ShowHIde_LimitCount1 = False
            Else
                PictureBox12a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(17).Visible = True
                ShowHIde_LimitCount1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same toggle for column 4 through ShowHIde_Hit1.
    ''' </summary>
    Private Sub PictureBox13a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox13a.MouseUp
        If StopStatus = True Then
            PictureBox13a.Image.Dispose()
            If ShowHIde_Hit1 = True Then
                PictureBox13a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(4).Visible = False
                ShowHIde_Hit1 = False
            Else
                PictureBox13a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(4).Visible = True
                ShowHIde_Hit1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' One switch controls three columns at once, 19, 20 and 21, so they are always shown or hidden
    ''' together.
    ''' </summary>
    Private Sub PictureBox14a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox14a.MouseUp
        If StopStatus = True Then
            PictureBox14a.Image.Dispose()
            If ShowHIde_SerchType1 = True Then
                PictureBox14a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(19).Visible = False
                MyDataGridView1.Columns(20).Visible = False
                MyDataGridView1.Columns(21).Visible = False
                ShowHIde_SerchType1 = False
            Else
                PictureBox14a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(19).Visible = True
                MyDataGridView1.Columns(20).Visible = True
                MyDataGridView1.Columns(21).Visible = True
                ShowHIde_SerchType1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for column 9 through ShowHIde_Key1.
    ''' </summary>
    Private Sub PictureBox15a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox15a.MouseUp
        If StopStatus = True Then
            PictureBox15a.Image.Dispose()
            If ShowHIde_Key1 = True Then
                PictureBox15a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(9).Visible = False
                ShowHIde_Key1 = False
            Else
                PictureBox15a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(9).Visible = True
                ShowHIde_Key1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for column 7 through ShowHIde_Sub1. Column 7 is also the row-type column read by
    ''' SubPlus1, ActPlus1 and CellValidated, and hiding it does not affect that logic.
    ''' </summary>
    Private Sub PictureBox16a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox16a.MouseUp
        If StopStatus = True Then
            PictureBox16a.Image.Dispose()
            If ShowHIde_Sub1 = True Then
                PictureBox16a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(7).Visible = False
                ShowHIde_Sub1 = False
            Else
                PictureBox16a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(7).Visible = True
                ShowHIde_Sub1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for column 5 through ShowHIde_Last1.
    ''' </summary>
    Private Sub PictureBox17a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox17a.MouseUp
        If StopStatus = True Then
            PictureBox17a.Image.Dispose()
            If ShowHIde_Last1 = True Then
                PictureBox17a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(5).Visible = False
                ShowHIde_Last1 = False
            Else
                PictureBox17a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(5).Visible = True
                ShowHIde_Last1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for column 11 through ShowHIde_Repeat1.
    ''' </summary>
    Private Sub PictureBox18a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox18a.MouseUp
        If StopStatus = True Then
            PictureBox18a.Image.Dispose()
            If ShowHIde_Repeat1 = True Then
                PictureBox18a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(11).Visible = False
                ShowHIde_Repeat1 = False
            Else
                PictureBox18a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(11).Visible = True
                ShowHIde_Repeat1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for column 22 through ShowHIde_Quality1.
    ''' </summary>
    Private Sub PictureBox19a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox19a.MouseUp
        If StopStatus = True Then
            PictureBox19a.Image.Dispose()
            If ShowHIde_Quality1 = True Then
                PictureBox19a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(22).Visible = False
                ShowHIde_Quality1 = False
            Else
                PictureBox19a.Image = My.Resources.SwitchON
                MyDataGridView1.Columns(22).Visible = True
                ShowHIde_Quality1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for column 23 through ShowHIde_Color1, with an extra notice on the way on.
    ''' </summary>
    Private Sub PictureBox20a_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox20a.MouseUp
        If StopStatus = True Then
            PictureBox20a.Image.Dispose()
            If ShowHIde_Color1 = True Then
                PictureBox20a.Image = My.Resources.SwitchOFF
                MyDataGridView1.Columns(23).Visible = False
                ShowHIde_Color1 = False
            Else
                PictureBox20a.Image = My.Resources.SwitchON
                ' The warning appears only when switching on, and before the column becomes
                ' visible; switching off is silent.
                MessageBox.Show("Colorを使用する前にはマニュアルの「色味が少し違ってもクリックしたい」をお読みください。", "注意", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                MyDataGridView1.Columns(23).Visible = True
                ShowHIde_Color1 = True
            End If
        Else
            NotStopStatus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The menu item and the label below are two entry points to the same SubPlus1 logic.
    ''' </summary>
    Private Sub And条件を追加ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddSubToolStripMenuItem.Click
        SubPlus1()
    End Sub

    Private Sub Label_sub_puls_MouseUp(sender As Object, e As MouseEventArgs) Handles Label_sub_puls.MouseUp
        SubPlus1()
    End Sub

    ''' <summary>
    ''' The menu item and the label below are two entry points to the same ActPlus1 logic.
    ''' </summary>
    Private Sub アクションを追加ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddActToolStripMenuItem.Click
        ActPlus1()
    End Sub

    Private Sub Label_act_plus_MouseUp(sender As Object, e As MouseEventArgs) Handles Label_act_plus.MouseUp
        ActPlus1()
    End Sub

    ''' <summary>
    ''' Inserts a "Sub" row into the group that holds the current row, before the group's first
    ''' "Act" row or before the next empty-type row. Example: column 7 holds row0 "", row1 "Sub",
    ''' row2 "Act", row3 "", and row 2 is current. The walk up stops at X=0, the scan skips row 1
    ''' and hits "Act" at row 2, so Add_Rows gets row 2's column-48 value minus 0.5. The new Sub
    ''' therefore sorts ahead of the Acts.
    ''' </summary>
    Private Sub SubPlus1()
        Dim X As Integer = 0
        Dim Y As Integer = 0

        '行をさかのぼる
        X = MyDataGridView1.CurrentCell.RowIndex
        ' Walks upward until a row with an empty column 7 is found. If none exists, X ends at -1
        ' and the scan below starts from row 0.
        Do While X >= 0
            If MyDataGridView1(7, X).Value = "" Then
                Exit Do
            End If
            X = X - 1
        Loop

        ' When the loop runs to the end without Exit For, Y equals RowCount afterwards, which the
        ' check below uses to detect that no insertion point was found.
        For Y = X + 1 To MyDataGridView1.RowCount - 1
            Select Case MyDataGridView1(7, Y).Value
                Case Is = ""
                    Add_Rows(MyDataGridView1(48, Y).Value - 0.5, "Sub", 0, 0, 0, 0)
                    Exit For
                ' "Sub" rows are skipped, so the new Sub lands after any existing ones.
                Case Is = "Sub"
                Case Is = "Act"
                    Add_Rows(MyDataGridView1(48, Y).Value - 0.5, "Sub", 0, 0, 0, 0)
                    Exit For
            End Select
        Next

        ' An Exit For on the last row leaves Y at RowCount-1, so this append fires only when the
        ' scan found nothing.
        If Y = MyDataGridView1.RowCount Then
            Add_Rows(Y, "Sub", 0, 0, 0, 0)
        End If

    End Sub

    ''' <summary>
    ''' Inserts an "Act" row at the end of the current group and copies columns 35 to 38 from the
    ''' group's last "Act" row. If the group has no Act, it copies them from the group's head row.
    ''' Example: row0 "", row1 "Sub", row2 "Act", row3 "Act", row4 "". Z ends at 3, and the new Act
    ''' goes before row 4 carrying row 3's columns 35 to 38.
    ''' </summary>
    Private Sub ActPlus1()
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim Z As Integer = 0

        '行をさかのぼる
        X = MyDataGridView1.CurrentCell.RowIndex
        Do While X >= 0
            If MyDataGridView1(7, X).Value = "" Then
                Exit Do
            End If
            X = X - 1
        Loop

        ' Z starts at the group head so there is a source row for columns 35 to 38 even when no
        ' Act exists yet.
        Z = X
        For Y = X + 1 To MyDataGridView1.RowCount - 1
            Select Case MyDataGridView1(7, Y).Value
                Case Is = ""
                    Add_Rows(MyDataGridView1(48, Y).Value - 0.5, "Act", MyDataGridView1(35, Z).Value, MyDataGridView1(36, Z).Value, MyDataGridView1(37, Z).Value, MyDataGridView1(38, Z).Value)
                    Exit For
                Case Is = "Sub"
                Case Is = "Act"
                    ' Unlike SubPlus1, an "Act" does not stop the scan; it only moves the copy
                    ' source forward, so insertion happens after the last Act.
                    Z = Y
            End Select
        Next

        ' Reached only when the group runs to the bottom of the grid. The row is then appended at
        ' index RowCount, using the last Act seen as the copy source.
        If Y = MyDataGridView1.RowCount Then
            Add_Rows(Y, "Act", MyDataGridView1(35, Z).Value, MyDataGridView1(36, Z).Value, MyDataGridView1(37, Z).Value, MyDataGridView1(38, Z).Value)
        End If

    End Sub

#End Region

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        Track_Pic1 = RadioButton1.Checked
    End Sub

    Private Sub MyDataGridView1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles MyDataGridView1.CellValidating
        ' The uncommitted new row is never validated, so typing into it is never blocked.
        If e.RowIndex = MyDataGridView1.NewRowIndex Then Exit Sub

        ' Mono never marks the current cell dirty, so an edit is told by the cell being in edit mode.
        If MyDataGridView1.IsCurrentCellInEditMode Then

            ' Column 10 must convert to Double and columns 11, 17, 20, 22 and 23 to Integer.
            ' StrConv Narrow first turns full-width digits into half-width ones, so "１２" is
            ' accepted. Empty text is allowed here and is handled by CellValidated.
            Select Case e.ColumnIndex
                Case 10
                    If e.FormattedValue <> "" Then
                        Try
                            Dim DT As Double = StrConv(e.FormattedValue, VbStrConv.Narrow, 0)
                        Catch ex As Exception
                            MessageBox.Show("Waitの数値が正しく入力されていません。" & vbCrLf & "数値を入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' CancelEdit puts back the cell's previous value, and e.Cancel keeps
                            ' focus in the cell, so a bad entry is never stored.
                            MyDataGridView1.CancelEdit()
                            e.Cancel = True
                        End Try
                    End If
                Case 11, 17, 20, 22, 23
                    If e.FormattedValue <> "" Then
                        Try
                            ' Only a failure to convert matters; the converted value is discarded.
                            ' Text with a fractional part converts to Integer without error, so it
                            ' passes here.
                            Dim IT As Integer = StrConv(e.FormattedValue, VbStrConv.Narrow, 0)
                        Catch ex As Exception
                            MessageBox.Show("数値が正しく入力されていません。" & vbCrLf & "整数で入力してください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            MyDataGridView1.CancelEdit()
                            e.Cancel = True
                        End Try
                    End If

            End Select

        End If


    End Sub


    ''' <summary>
    ''' Normalises the stored value after validation. A value that fails conversion is treated as 0,
    ''' so it falls into each column's empty or default branch. It runs again at CellEndEdit, because
    ''' Mono raises CellValidated before the edited value is stored.
    ''' </summary>
    Private Sub MyDataGridView1_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles MyDataGridView1.CellValidated, MyDataGridView1.CellEndEdit
        ' DT and IT stay 0 for columns outside the list below, where they are not used.
        Dim DT As Double
        Dim IT As Integer
        Select Case e.ColumnIndex
            Case 10, 11, 17, 20, 22, 23
                ' Both conversions share one Try. A value that fits Double but overflows Integer,
                ' such as 3000000000, lands in the catch and zeroes both, and column 10 then
                ' blanks it.
                Try
                    DT = StrConv(MyDataGridView1(e.ColumnIndex, e.RowIndex).Value, VbStrConv.Narrow, 0)
                    IT = StrConv(MyDataGridView1(e.ColumnIndex, e.RowIndex).Value, VbStrConv.Narrow, 0)
                Catch ex As Exception
                    DT = 0
                    IT = 0
                End Try
        End Select

        Select Case e.ColumnIndex
            ' A non-positive Wait is cleared and a positive one is stored as a Double. For
            ' example, "0" becomes empty and "１.５" becomes 1.5.
            Case 10
                If MyDataGridView1(e.ColumnIndex, e.RowIndex).Value <> "" Then
                    If DT <= 0 Then
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = ""
                    Else
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = DT
                    End If
                End If
            ' Same rule as column 10 but stored as Integer, so a value of 0 or below becomes
            ' empty.
            Case 11
                If MyDataGridView1(e.ColumnIndex, e.RowIndex).Value <> "" Then
                    If IT <= 0 Then
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = ""
                    Else
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = IT
                    End If
                End If
            ' Column 17 is cleared on rows whose column 7 has a type. When column 16 is "L", an
            ' empty or non-positive value is forced to 10. Tracing a "Sub" row with "L": the value
            ' is first cleared and then set to 10.
            Case 17
                If MyDataGridView1(7, e.RowIndex).Value <> "" Then
                    MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = ""
                End If
                If MyDataGridView1(16, e.RowIndex).Value = "L" Then
                    If MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = "" Or IT <= 0 Then
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = 10
                        ' Exit Sub skips the generic positive-integer rewrite below, because 10 is
                        ' already final.
                        Exit Sub
                    End If
                End If
                If MyDataGridView1(e.ColumnIndex, e.RowIndex).Value <> "" Then
                    If IT <= 0 Then
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = ""
                    Else
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = IT
                    End If
                End If
            ' Column 20 is kept only when column 19 is "Yes", and there it defaults to 1. For
            ' example, "" or "-3" becomes 1, and "4" stays 4; any other column-19 value blanks the
            ' cell.
            Case 20
                If MyDataGridView1(19, e.RowIndex).Value <> "Yes" Then
                    MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = ""
                Else
                    If MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = "" Then
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = 1
                    Else
                        If IT <= 0 Then
                            MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = 1
                        Else
                            MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = IT
                        End If
                    End If
                End If
            ' Column 22 is held to 1 to 100, with 100 as the fallback for empty, zero, negative or
            ' too-large input. For example, 150 becomes 100 and 0 becomes 100.
            Case 22
                If MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = "" Then
                    MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = 100
                Else
                    If IT <= 0 Or IT > 100 Then
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = 100
                    Else
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = IT
                    End If
                End If
            ' Column 23 is clamped to 0 to 255, with empty or negative values becoming 0. For
            ' example, 300 becomes 255, -5 becomes 0 and 128 is kept.
            Case 23
                If MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = "" Then
                    MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = 0
                Else
                    If IT < 0 Then
                        MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = 0
                    Else
                        If IT > 255 Then
                            MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = 255
                        Else
                            MyDataGridView1(e.ColumnIndex, e.RowIndex).Value = IT
                        End If
                    End If
                End If

        End Select

    End Sub

    Private Sub Label10_DoubleClick(sender As Object, e As EventArgs) Handles Label10.DoubleClick

        ' Hands the folder path under FilePath01 to the shell, which opens it with the system's
        ' default handler for that path.
        System.Diagnostics.Process.Start(FilePath01 & "data/Tracking")

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose sits in Finally so the base form is still cleaned up even if disposing
        ' the designer components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
