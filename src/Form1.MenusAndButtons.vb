' Handles the menus, buttons and right-click menus of the main form's action grid. It deletes a
' row or its group of rows together with the bitmap named in column 29, clears every row, moves a
' row, attaches a sound file, toggles the side panel, and starts or tests a scan. Column 7 holds
' the row kind: "" starts a group, and rows with a non-empty value such as "Sub" or "Act" follow
' it. That kind decides both what a delete removes and which context items appear. Grid changes
' reach ActionTable through the bound DataRowViews, and deletes end with AcceptChanges,
' Re_Numbering3 and SaveTableData in that order; StopStatus True means idle, and delete, test and
' start check or flip it.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hidden at the start of every right-click on a MyDataGridView1 cell, whatever the row kind.
    ''' </summary>
    Friend WithEvents ToolStripMenuItemALLSearch As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Deletes the current row of MyDataGridView1, and each deleted row also loses its bitmap in
    ''' data/System/Target, named by column 29. When the current row is a header ("" in column 7)
    ''' with non-empty rows beneath it, it deletes the header and all those rows down to the next
    ''' header or the grid's end. Refused while a scan runs (StopStatus False).
    ''' </summary>
    Private Sub DeleteRow1()

        If Me.StopStatus = False Then
            'ストップボタンが”押されていない”場合
            NotStopStatus()
            Exit Sub
        End If

        '-------【行単位】--------

        '選択セル
        Dim i As Integer
        Dim SelectIndex As Integer
        Dim DeleteFlag As Boolean = False

        ' A grid with at most one row has nothing deleted.
        If MyDataGridView1.RowCount <= 1 Then
            Exit Sub
        End If

        SelectIndex = MyDataGridView1.CurrentRow.Index

        ' DeleteFlag is read only when the group scan below reaches the last row; with row 0
        ' selected the method then returns before any delete, AcceptChanges or save.
        If SelectIndex = 0 Then
            '選択インデックスが０のとき１行目を削除したのと同じとみなす
            DeleteFlag = True
        End If

        If MyDataGridView1.Item(7, SelectIndex).Value = "" Then
            ' A header that is last, or that has another header right after it, is a group of one,
            ' so only it goes.
            If SelectIndex + 1 = MyDataGridView1.RowCount Then
                ' The image name is read from column 29 before the delete, because that row's values
                ' are gone afterwards. The same order is used at every delete below. The bound
                ' record is deleted, as Rows.RemoveAt leaves it in ActionTable under Mono.
                IO.File.Delete(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, SelectIndex).Value & ".bmp")
                MyDataGridView1.Rows(SelectIndex).DataBoundItem.Delete()
            ElseIf MyDataGridView1.Item(7, SelectIndex + 1).Value = "" Then
                IO.File.Delete(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, SelectIndex).Value & ".bmp")
                MyDataGridView1.Rows(SelectIndex).DataBoundItem.Delete()
            Else
                ' Finds the end of the group: i stops on the next header, or at RowCount when the
                ' group runs to the end. Example: rows 0 "", 1 "", 2 "Sub", 3 "Act", 4 "" with row
                ' 1 selected; i stops at 4.
                For i = SelectIndex + 1 To MyDataGridView1.RowCount
                    If i = MyDataGridView1.RowCount Then
                        If DeleteFlag = True Then
                            Exit Sub
                        Else
                            '前に０アクションがある場合
                            Exit For
                        End If
                    End If
                    If MyDataGridView1.Item(7, i).Value = "" Then
                        Exit For
                    End If
                Next
                ' Deletes from the bottom of the group upward, so no delete shifts the rows still
                ' to be visited, which all lie above it. The loop stops on the header, which is
                ' SelectIndex because every row between was non-empty. In the example, rows 3 and
                ' 2 go and the loop exits with i = 1.
                For i = i - 1 To 0 Step -1
                    If MyDataGridView1.Item(7, i).Value <> "" Then
                        IO.File.Delete(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, i).Value & ".bmp")
                        MyDataGridView1.Rows(i).DataBoundItem.Delete()
                    Else
                        Exit For
                    End If
                Next
                ' i now holds the header's index, left there by Exit For, so the header is deleted
                ' last.
                IO.File.Delete(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, i).Value & ".bmp")
                MyDataGridView1.Rows(i).DataBoundItem.Delete()
            End If
        Else
            ' A "Sub" or "Act" row, or any row with a non-empty column 7, is deleted alone.
            IO.File.Delete(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, SelectIndex).Value & ".bmp")
            MyDataGridView1.Rows(SelectIndex).DataBoundItem.Delete()
        End If

        ' Commits the deletions in ActionTable before renumbering and saving, so the saved table
        ' holds no rows still marked deleted.
        ActionTable.AcceptChanges()
        Re_Numbering3()
        SaveTableData()

    End Sub


    ''' <summary>
    ''' Clears the grid after confirmation, deleting each removed row's bitmap as well.
    ''' </summary>
    Private Sub ToolStripMenuItemAllRowDelete_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemAllRowDelete.Click

        Dim i As Integer
        ' With OKCancel the dialog returns OK or Cancel; OK matches neither branch below and falls
        ' through to the delete, while Cancel returns.
        Dim dresult As DialogResult = MessageBox.Show("レコードをすべて削除しますか？", "確認",
             MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        '「はい」が選択された時
        If dresult = Windows.Forms.DialogResult.Yes Then

        ElseIf dresult = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' Add_Rows is called with RowCount before the loop, and the loop starts at RowCount - 2,
        ' so the row that is last afterwards is kept and every row above it is deleted bottom-up.
        Add_Rows(MyDataGridView1.RowCount, "", 0, 0, 0, 0)
        For i = MyDataGridView1.RowCount - 2 To 0 Step -1
            IO.File.Delete(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, i).Value & ".bmp")
            MyDataGridView1.Rows(i).DataBoundItem.Delete()
        Next

        ' Same commit, renumber and save order as DeleteRow1, with a Refresh before the save.
        ActionTable.AcceptChanges()
        Re_Numbering3()


        MyDataGridView1.Refresh()
        SaveTableData()

    End Sub

    Private Sub Label_Advance_MouseUP(sender As Object, e As MouseEventArgs) Handles Label_Advance.MouseUp

        AdvanceWindow()

    End Sub

    ''' <summary>
    ''' Toggles Panel1 between docked right and filling the form, switching the minimum size between
    ''' 351x643 and 100x252. It also changes the form width by 246: an 800-wide form becomes 554
    ''' when the panel fills, and 800 again when it docks right.
    ''' </summary>
    Private Sub AdvanceWindow()

        Dim i As Integer
        Dim sum As Integer

        Dim Width1 As Integer
        Width1 = Me.Width
        If Panel1.Dock = DockStyle.Right Then
            Panel1.Dock = DockStyle.Fill
            Me.MinimumSize = New System.Drawing.Size(100, 252)
            Width1 = Width1 - 246
        Else
            Panel1.Dock = DockStyle.Right
            Me.MinimumSize = New System.Drawing.Size(351, 643)
            Width1 = Width1 + 246
        End If

        sum = 0
        MyDataGridView1.Refresh()
        For i = 0 To 12
            sum = sum + MyDataGridView1.Columns(i).Width
        Next

        ' The new width is applied after MinimumSize, which bounds it from below.
        Me.Width = Width1
        ' Mono does not lay out the panel's anchored controls again when docking resizes the
        ' panel, so those anchored right would stay past its edge.
        Panel1.PerformLayout()

    End Sub

    ''' <summary>
    ''' Lets the user pick a sound file, copies it into data/Sound unless it is already there, and
    ''' stores its bare file name in column 50 of the current row.
    ''' </summary>
    Private Sub Sound_Click1()
        'サウンドファイル読み込み
        Dim objOpenFile As New OpenFileDialog

        objOpenFile.FileName = "Defult.mp3"
        objOpenFile.InitialDirectory = FilePath01 & "data/Sound/"
        objOpenFile.Filter = "サウンドファイル(*.mp3;*.mid;*.wav)|*.mp3;*.mid;*.wav"
        objOpenFile.FilterIndex = 0
        objOpenFile.Title = "サウンドファイルを選択してください"
        objOpenFile.RestoreDirectory = True
        objOpenFile.CheckFileExists = True
        objOpenFile.CheckPathExists = True

        If objOpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim dresult As DialogResult

            ' A file picked from data/Sound itself needs no copy; the test compares the full path
            ' string as built here.
            If objOpenFile.FileName = FilePath01 & "data/Sound/" & objOpenFile.SafeFileName Then
            ElseIf IO.File.Exists(FilePath01 & "data/Sound/" & objOpenFile.SafeFileName) Then
                ' A different file with the same name would overwrite the stored one, so the user
                ' chooses: Yes reuses the stored file, while No and Cancel leave the row
                ' unchanged.
                dresult = MessageBox.Show("同じ名前のSoundファイルが既に存在します。同じファイルを使用しますか？", "質問",
                    MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

                If dresult = Windows.Forms.DialogResult.Yes Then
                ElseIf dresult = Windows.Forms.DialogResult.No Then
                    MessageBox.Show("ファイル名をご確認ください。")
                    Exit Sub
                ElseIf dresult = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            Else
                ' Reached only when no file of that name exists in data/Sound, so the overwrite
                ' flag replaces nothing.
                IO.File.Copy(objOpenFile.FileName, FilePath01 & "data/Sound/" & objOpenFile.SafeFileName, True)
            End If

            ' Only the file name is stored, and this method always places the file in data/Sound.
            MyDataGridView1.Item(50, MyDataGridView1.CurrentRow.Index).Value = objOpenFile.SafeFileName
        End If

    End Sub


    Private Sub ContextMenuSound_Click(sender As Object, e As EventArgs) Handles ContextMenuSound.Click

        Me.Sound_Click1()

    End Sub

    Private Sub ContextMenuSoundTest_Click(sender As Object, e As EventArgs) Handles ContextMenuSoundTest.Click

        Go_Music(MyDataGridView1.CurrentRow.Index)


    End Sub

    Private Sub ContextMenuTest_Click(sender As Object, e As EventArgs) Handles ContextMenuTest.Click

        Me.RecheckRecord2()

    End Sub

    Private Sub RecheckRecord2()
        '再計測する
        Checking_form.Show()

    End Sub

    ''' <summary>
    ''' On right-click in MyDataGridView1, makes the clicked cell current and shows only the
    ''' ContextMenuStrip1 items that fit the row kind in column 7. Header rows are then narrowed
    ''' further by columns 19, 24 and 25, and "Sub" rows by column 19.
    ''' </summary>
    Private Sub MyDataGridView1_CellContextMenuStripNeeded(sender As Object, e As DataGridViewCellContextMenuStripNeededEventArgs) Handles MyDataGridView1.CellContextMenuStripNeeded

        '列、行インデックスが0以上なら（要するに右クリック時）
        If 0 <= e.RowIndex AndAlso 0 <= e.ColumnIndex Then
            '右クリックされたセルを選択
            ' Made current, as selecting does not move the current row under Mono, and the menu
            ' acts on the current row.
            MyDataGridView1.CurrentCell = MyDataGridView1(e.ColumnIndex, e.RowIndex)


            ToolStripMenuItemALLSearch.Visible = False

            ' Each case sets all items 0 to 24 explicitly, and item 7 is hidden in every case. A
            ' column 7 value other than "", "Sub" or "Act" keeps the visibility from the previous
            ' right-click.
            Select Case MyDataGridView1.Item(7, e.RowIndex).Value

                Case ""

                    ' A header row first shows items 0 to 24 except 7. Items 4 to 6 then stay only
                    ' when column 19 is "Yes", 8 to 10 only when column 24 is "P" or "P/T", and 11
                    ' to 13 only when column 25 is "On".
                    ContextMenuStrip1.Items(0).Visible = True
                    ContextMenuStrip1.Items(1).Visible = True
                    ContextMenuStrip1.Items(2).Visible = True
                    ContextMenuStrip1.Items(3).Visible = True
                    ContextMenuStrip1.Items(4).Visible = True
                    ContextMenuStrip1.Items(5).Visible = True
                    ContextMenuStrip1.Items(6).Visible = True
                    ContextMenuStrip1.Items(7).Visible = False
                    ContextMenuStrip1.Items(8).Visible = True
                    ContextMenuStrip1.Items(9).Visible = True
                    ContextMenuStrip1.Items(10).Visible = True
                    ContextMenuStrip1.Items(11).Visible = True
                    ContextMenuStrip1.Items(12).Visible = True
                    ContextMenuStrip1.Items(13).Visible = True
                    ContextMenuStrip1.Items(14).Visible = True
                    ContextMenuStrip1.Items(15).Visible = True
                    ContextMenuStrip1.Items(16).Visible = True
                    ContextMenuStrip1.Items(17).Visible = True
                    ContextMenuStrip1.Items(18).Visible = True
                    ContextMenuStrip1.Items(19).Visible = True
                    ContextMenuStrip1.Items(20).Visible = True
                    ContextMenuStrip1.Items(21).Visible = True
                    ContextMenuStrip1.Items(22).Visible = True
                    ContextMenuStrip1.Items(23).Visible = True
                    ContextMenuStrip1.Items(24).Visible = True


                    'ジャンプ設定
                    If MyDataGridView1.Item(19, e.RowIndex).Value = "Yes" Then
                        ContextMenuStrip1.Items(4).Visible = True
                        ContextMenuStrip1.Items(5).Visible = True
                        ContextMenuStrip1.Items(6).Visible = True
                        ContextMenuStrip1.Items(7).Visible = False
                    Else
                        ContextMenuStrip1.Items(4).Visible = False
                        ContextMenuStrip1.Items(5).Visible = False
                        ContextMenuStrip1.Items(6).Visible = False
                        ContextMenuStrip1.Items(7).Visible = False
                    End If


                    'アクション選択
                    Select Case MyDataGridView1.Item(24, e.RowIndex).Value
                        Case "P"
                            ContextMenuStrip1.Items(8).Visible = True
                            ContextMenuStrip1.Items(9).Visible = True
                            ContextMenuStrip1.Items(10).Visible = True
                        Case "P/T"
                            ContextMenuStrip1.Items(8).Visible = True
                            ContextMenuStrip1.Items(9).Visible = True
                            ContextMenuStrip1.Items(10).Visible = True
                        Case Else
                            ContextMenuStrip1.Items(8).Visible = False
                            ContextMenuStrip1.Items(9).Visible = False
                            ContextMenuStrip1.Items(10).Visible = False
                    End Select

                    'Soundの有無
                    If MyDataGridView1.Item(25, e.RowIndex).Value = "On" Then
                        ContextMenuStrip1.Items(11).Visible = True
                        ContextMenuStrip1.Items(12).Visible = True
                        ContextMenuStrip1.Items(13).Visible = True
                    Else
                        ContextMenuStrip1.Items(11).Visible = False
                        ContextMenuStrip1.Items(12).Visible = False
                        ContextMenuStrip1.Items(13).Visible = False
                    End If

                Case "Sub"

                    ' A "Sub" row shows items 0 to 2, 4 to 6 (again only when column 19 is "Yes"),
                    ' 14, and 16 to 24.
                    ContextMenuStrip1.Items(0).Visible = True
                    ContextMenuStrip1.Items(1).Visible = True
                    ContextMenuStrip1.Items(2).Visible = True
                    ContextMenuStrip1.Items(3).Visible = False
                    ContextMenuStrip1.Items(4).Visible = True
                    ContextMenuStrip1.Items(5).Visible = True
                    ContextMenuStrip1.Items(6).Visible = True
                    ContextMenuStrip1.Items(7).Visible = False
                    ContextMenuStrip1.Items(8).Visible = False
                    ContextMenuStrip1.Items(9).Visible = False
                    ContextMenuStrip1.Items(10).Visible = False
                    ContextMenuStrip1.Items(11).Visible = False
                    ContextMenuStrip1.Items(12).Visible = False
                    ContextMenuStrip1.Items(13).Visible = False
                    ContextMenuStrip1.Items(14).Visible = True
                    ContextMenuStrip1.Items(15).Visible = False
                    ContextMenuStrip1.Items(16).Visible = True
                    ContextMenuStrip1.Items(17).Visible = True
                    ContextMenuStrip1.Items(18).Visible = True
                    ContextMenuStrip1.Items(19).Visible = True
                    ContextMenuStrip1.Items(20).Visible = True
                    ContextMenuStrip1.Items(21).Visible = True
                    ContextMenuStrip1.Items(22).Visible = True
                    ContextMenuStrip1.Items(23).Visible = True
                    ContextMenuStrip1.Items(24).Visible = True


                    'ジャンプ設定
                    If MyDataGridView1.Item(19, e.RowIndex).Value = "Yes" Then
                        ContextMenuStrip1.Items(4).Visible = True
                        ContextMenuStrip1.Items(5).Visible = True
                        ContextMenuStrip1.Items(6).Visible = True
                        ContextMenuStrip1.Items(7).Visible = False
                    Else
                        ContextMenuStrip1.Items(4).Visible = False
                        ContextMenuStrip1.Items(5).Visible = False
                        ContextMenuStrip1.Items(6).Visible = False
                        ContextMenuStrip1.Items(7).Visible = False
                    End If

                Case "Act" 'Actionのとき

                    ' An "Act" row shows only items 0, 1, 3 and 17 to 22, with no column-based
                    ' narrowing.
                    ContextMenuStrip1.Items(0).Visible = True
                    ContextMenuStrip1.Items(1).Visible = True
                    ContextMenuStrip1.Items(2).Visible = False
                    ContextMenuStrip1.Items(3).Visible = True
                    ContextMenuStrip1.Items(4).Visible = False
                    ContextMenuStrip1.Items(5).Visible = False
                    ContextMenuStrip1.Items(6).Visible = False
                    ContextMenuStrip1.Items(7).Visible = False
                    ContextMenuStrip1.Items(8).Visible = False
                    ContextMenuStrip1.Items(9).Visible = False
                    ContextMenuStrip1.Items(10).Visible = False
                    ContextMenuStrip1.Items(11).Visible = False
                    ContextMenuStrip1.Items(12).Visible = False
                    ContextMenuStrip1.Items(13).Visible = False
                    ContextMenuStrip1.Items(14).Visible = False
                    ContextMenuStrip1.Items(15).Visible = False
                    ContextMenuStrip1.Items(16).Visible = False
                    ContextMenuStrip1.Items(17).Visible = True
                    ContextMenuStrip1.Items(18).Visible = True
                    ContextMenuStrip1.Items(19).Visible = True
                    ContextMenuStrip1.Items(20).Visible = True
                    ContextMenuStrip1.Items(21).Visible = True
                    ContextMenuStrip1.Items(22).Visible = True
                    ContextMenuStrip1.Items(23).Visible = False
                    ContextMenuStrip1.Items(24).Visible = False

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Only marks the clicked cell selected; unlike grid 1 it changes neither the current cell nor
    ''' any menu items.
    ''' </summary>
    Private Sub MyDataGridView2_CellContextMenuStripNeeded(sender As Object, e As DataGridViewCellContextMenuStripNeededEventArgs) Handles MyDataGridView2.CellContextMenuStripNeeded

        '列、行インデックスが0以上なら（要するに右クリック時）
        If 0 <= e.RowIndex AndAlso 0 <= e.ColumnIndex Then
            '右クリックされたセルを選択
            MyDataGridView2(e.ColumnIndex, e.RowIndex).Selected = True

        End If
    End Sub

    ''' <summary>
    ''' Moves a row by inserting a copy at New_Rowindex in the bound DataTable, then removing the
    ''' original through the grid. Grid column i is copied into table column i, so grid columns must
    ''' match the table's by position. Grid row order must also match the table's for the insert
    ''' index to land where the grid shows it.
    ''' </summary>
    Private Sub MoveRow(ByVal Original_Rowindex As Integer, ByVal New_Rowindex As Integer)
        Dim table As DataTable = CType(MyDataGridView1.DataSource, DataTable)
        Dim newRow As DataRow = table.NewRow()
        For i As Integer = 0 To MyDataGridView1.ColumnCount - 1
            newRow(i) = MyDataGridView1(i, Original_Rowindex).Value
        Next
        table.Rows.InsertAt(newRow, New_Rowindex)
        MyDataGridView1.Refresh()
        ' A copy inserted at or above the original pushes the original down by one.
        MyDataGridView1.Rows.RemoveAt(If(New_Rowindex <= Original_Rowindex, Original_Rowindex + 1, Original_Rowindex))
    End Sub

    ''' <summary>
    ''' Runs a test pass, refused while a scan runs or when DataGridValueAcurate rejects the grid.
    ''' Otherwise it turns the button orange, sets TestStatus, and prepares the image engine between
    ''' Scan_Start and Scan_Stop with StopStatus False, so stop-guarded code such as DeleteRow1 sees
    ''' a running state meanwhile. Afterwards the color and StopStatus True are restored.
    ''' </summary>
    Private Sub Label_Test_Click(sender As Object, e As EventArgs) Handles Label_Test.Click

        If Me.StopStatus = False Then
            'ストップボタンが”押されていない”場合
            NotStopStatus()
            Exit Sub
        End If

        If DataGridValueAcurate() = False Then
            Exit Sub
        End If

        Label_Test.BackColor = Color.FromArgb(235, 102, 21)
        Me.TestStatus = True

        Scan_Start()


        Me.StopStatus = False

        '画像エンジン準備
        Image_Engine_Prepare()

        Label_Test.BackColor = Color.FromArgb(95, 158, 160)
        Me.StopStatus = True

        Scan_Stop()

    End Sub

    ''' <summary>
    ''' Start/stop toggle: when idle it clears ScanStatus and calls Scan_Start_Go; when running it
    ''' sets StopStatus True and calls Scan_Stop.
    ''' </summary>
    Private Sub Label_Start_Click(sender As Object, e As MouseEventArgs) Handles Label_Start.Click

        If Me.StopStatus = True Then
            Me.ScanStatus = False
            Scan_Start_Go()

        Else
            Me.StopStatus = True
            Scan_Stop()

        End If

    End Sub

    ''' <summary>
    ''' Returns the CIE 1976 color difference between two RGB colors, floored to a whole number.
    ''' Each color is linearized as sRGB, mapped to XYZ with the D65 white point, converted to
    ''' CIELAB, and the result is the Euclidean distance in L*a*b*. Equal colors give 0; white
    ''' against black gives L* 100 against 0 with a* and b* near 0, so 100. The ByRef arguments are
    ''' only read.
    ''' </summary>
    Private Function Color_diffrence(ByRef R1 As Integer, ByRef G1 As Integer, ByRef B1 As Integer, ByRef R2 As Integer, ByRef G2 As Integer, ByRef B2 As Integer) As Double
        Dim whiteX As Double = 95.039
        Dim whiteY As Double = 100.0
        Dim whiteZ As Double = 108.88

        Dim refR As Double = R1 / 255
        Dim refB As Double = B1 / 255
        Dim refG As Double = G1 / 255
        Dim compR As Double = R2 / 255
        Dim compB As Double = B2 / 255
        Dim compG As Double = G2 / 255


        ' sRGB decoding: a channel at or below 0.04045 is divided by 12.92, and one above follows
        ' the 2.4 power curve. In byte terms, 0 to 10 take the linear branch and 11 to 255 the
        ' power branch (10/255 is about 0.0392, 11/255 about 0.0431).
        If refR > 0.04045 Then
            refR = ((refR + 0.055) / 1.055) ^ 2.4
        Else
            refR = refR / 12.92
        End If
        If refG > 0.04045 Then
            refG = ((refG + 0.055) / 1.055) ^ 2.4
        Else
            refG = refG / 12.92
        End If
        If refB > 0.04045 Then
            refB = ((refB + 0.055) / 1.055) ^ 2.4
        Else
            refB = refB / 12.92
        End If
        If compR > 0.04045 Then
            compR = ((compR + 0.055) / 1.055) ^ 2.4
        Else
            compR = compR / 12.92
        End If
        If compG > 0.04045 Then
            compG = ((compG + 0.055) / 1.055) ^ 2.4
        Else
            compG = compG / 12.92
        End If
        If compB > 0.04045 Then
            compB = ((compB + 0.055) / 1.055) ^ 2.4
        Else
            compB = compB / 12.92
        End If


        ' Rows of the sRGB-to-XYZ matrix, scaled by 100 so white's Y is 100, matching whiteY.
        Dim refX As Double = (0.4124 * refR + 0.3576 * refG + 0.1805 * refB) * 100.0
        Dim refY As Double = (0.2126 * refR + 0.7152 * refG + 0.0722 * refB) * 100.0
        Dim refZ As Double = (0.0193 * refR + 0.1192 * refG + 0.9505 * refB) * 100.0
        Dim compX As Double = (0.4124 * compR + 0.3576 * compG + 0.1805 * compB) * 100.0
        Dim compY As Double = (0.2126 * compR + 0.7152 * compG + 0.0722 * compB) * 100.0
        Dim compZ As Double = (0.0193 * compR + 0.1192 * compG + 0.9505 * compB) * 100.0
        ' Two L* candidates: the cube-root form, and the linear form for near-black values, where
        ' 841/108 equals (29/6)^2/3. The cube root is kept when its intermediate value lies above
        ' 6/29. For black, the cube root gives L* -16 with intermediate 0, so the linear form's 0
        ' is chosen.
        Dim ref_l As Double = (refY / whiteY) ^ (1.0 / 3.0) * 116.0 - 16.0
        Dim ref_l_r As Double = (refY * 841.0 / (108.0 * whiteY) + 16.0 / 116.0) * 116.0 - 16.0
        Dim ref_l_temp, ref_a, ref_a_r As Double
        If (ref_l + 16.0) / 116.0 > 6.0 / 29.0 Or ref_l > 8 Then
            ref_l_temp = ref_l
        ElseIf (ref_l_r + 16.0) / 116.0 <= 6.0 / 29.0 Or ref_l_r <= 8 Then
            ref_l_temp = ref_l_r
        End If
        ref_a = ((refX / whiteX) ^ (1.0 / 3.0) - (ref_l_temp + 16.0) / 116.0) * 500.0
        ref_a_r = (refX * 841.0 / (108.0 * whiteX) + 16.0 / 116.0 - (ref_l_temp + 16.0) / 116.0) * 500.0
        Dim ref_a_temp, ref_b, ref_b_r As Double
        ' a* picks between the same two forms by the same 6/29 test on X/whiteX. For black, the
        ' cube-root a* is about -69 while the linear one is 0, and 0 is chosen.
        If ref_a / 500.0 + (ref_l_temp + 16.0) / 116.0 > 6.0 / 29.0 Then
            ref_a_temp = ref_a
        ElseIf ref_a_r / 500.0 + (ref_l_temp + 16.0) / 116.0 <= 6.0 / 29.0 Then
            ref_a_temp = ref_a_r
        End If
        ' b* repeats that choice on Z/whiteZ, with the sign reversed and the factor 200.
        ref_b = ((ref_l_temp + 16.0) / 116.0 - (refZ / whiteZ) ^ (1.0 / 3.0)) * 200.0
        ref_b_r = ((ref_l_temp + 16.0) / 116.0 - 16.0 / 116.0 - refZ * 841.0 / (108.0 * whiteZ)) * 200.0
        Dim ref_b_temp As Double
        If (ref_l_temp + 16.0) / 116.0 - ref_b / 200.0 > 6.0 / 29.0 Then
            ref_b_temp = ref_b
        ElseIf (ref_l_temp + 16.0) / 116.0 - ref_b_r / 200.0 <= 6.0 / 29.0 Then
            ref_b_temp = ref_b_r
        End If

        ' The second color goes through the same L*, a*, b* steps.
        Dim comp_l As Double = (compY / whiteY) ^ (1.0 / 3.0) * 116.0 - 16.0
        Dim comp_l_r As Double = (compY * 841.0 / (108.0 * whiteY) + 16.0 / 116.0) * 116.0 - 16.0

        Dim comp_l_temp, comp_a, comp_a_r As Double
        If (comp_l + 16.0) / 116.0 > 6.0 / 29.0 Or comp_l > 8 Then
            comp_l_temp = comp_l
        ElseIf (comp_l_r + 16.0) / 116.0 <= 6.0 / 29.0 Or comp_l_r <= 8 Then
            comp_l_temp = comp_l_r
        End If

        comp_a = ((compX / whiteX) ^ (1.0 / 3.0) - (comp_l_temp + 16.0) / 116.0) * 500.0
        comp_a_r = (compX * 841.0 / (108.0 * whiteX) + 16.0 / 116.0 - (comp_l_temp + 16.0) / 116.0) * 500.0
        Dim comp_a_temp, comp_b, comp_b_r As Double
        If comp_a / 500.0 + (comp_l_temp + 16.0) / 116.0 > 6.0 / 29.0 Then
            comp_a_temp = comp_a
        ElseIf comp_a_r / 500.0 + (comp_l_temp + 16.0) / 116.0 <= 6.0 / 29.0 Then
            comp_a_temp = comp_a_r
        End If
        comp_b = ((comp_l_temp + 16.0) / 116.0 - (compZ / whiteZ) ^ (1.0 / 3.0)) * 200.0
        comp_b_r = ((comp_l_temp + 16.0) / 116.0 - 16.0 / 116.0 - compZ * 841.0 / (108.0 * whiteZ)) * 200.0
        Dim comp_b_temp As Double
        If (comp_l_temp + 16.0) / 116.0 - comp_b / 200.0 > 6.0 / 29.0 Then
            comp_b_temp = comp_b
        ElseIf (comp_l_temp + 16.0) / 116.0 - comp_b_r / 200.0 <= 6.0 / 29.0 Then
            comp_b_temp = comp_b_r
        End If

        ' Floor truncates, so a distance of 2.9 comes back as 2, and callers always receive whole
        ' numbers.
        Return Math.Floor(Math.Sqrt((ref_l_temp - comp_l_temp) ^ 2 + (ref_a_temp - comp_a_temp) ^ 2 + (ref_b_temp - comp_b_temp) ^ 2))


    End Function

End Class
