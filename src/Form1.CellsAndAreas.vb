' Handles the editing side of the main grid: double-clicks that cycle marker values in specific
' columns, ▲/▼ moves of rows, and menu and button actions that open Form2 modally to pick an area.
' Rows form groups: a row whose column 7 is empty is a group row, and the "Sub" and "Act" rows
' after it belong to it until the next group row. Order is carried by numeric keys in column 48. A
' move writes fractional keys such as k−0.5 or k+0.5, adds tiny per-row offsets to the child rows,
' calls Re_Numbering3, and then makes current the index where the moved row is expected to land.
' The area actions store the current row index and a set of mode flags before calling
' Form2.ShowDialog, and they call SaveTableData once the dialog closes.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the grid row that was current when an area dialog was opened. It is set before each
    ''' Form2.ShowDialog call, so the value is in place while the dialog runs.
    ''' </summary>
    Public CurrentR As Integer
    ''' <summary>
    ''' Mode flags for the area dialog. Each action sets one of them True and the rest False, or all
    ''' False for click-position selection, just before opening Form2. Button3 sets only
    ''' IsThisScanArea and leaves the others as they were.
    ''' </summary>
    Public IsThisSelectPicture As Boolean
    Public IsThisTrackPictureArea As Boolean
    Public IsThisSearchArea As Boolean
    Public IsThisAllArea As Boolean
    Public IsThisScanArea As Boolean

#Region "MyDataGridView1 double click event"
    ''' <summary>
    ''' Reads the grid's current cell rather than event arguments and dispatches on its column
    ''' index. Most columns toggle or cycle a text marker, and Sub or Act rows are refused in
    ''' columns that apply only to group rows. Columns with no Case are ignored.
    ''' </summary>
    Private Sub MyDataGridView1_DoubleClickOriginal()
        Dim ColumNo As Integer
        Dim RowNo As Integer
        Dim pos1 As Integer
        Dim pos2 As Integer = 0
        Dim c1 As Integer = 0
        Dim c2 As Integer = 0
        Dim z As Integer = 0

        ' Edits are only allowed while StopStatus is True; otherwise NotStopStatus is called and
        ' the grid is left unchanged.
        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If

        'Get the clicked cell's text
        Try
            'Find the cell location 
            ColumNo = MyDataGridView1.CurrentCell.ColumnIndex
            RowNo = MyDataGridView1.CurrentCell.RowIndex

        Catch ex As Exception
            ' Reading CurrentCell throws when the grid has no current cell; the handler then
            ' quietly does nothing.
            Exit Sub
        End Try

        Select Case ColumNo
            Case 0  'Screen Track Bar Column
                If (MyDataGridView1.Item(7, RowNo).Value = "Sub") Or (MyDataGridView1.Item(7, RowNo).Value = "Act") Then
                    Exit Sub
                End If

                ' Under one specific form caption, rows past index 3 cannot be toggled once the
                ' grid has more than four rows, and Taiken_Limit is called instead.
                If Me.Text = "CapClick5.0" Then
                    If RowNo > 3 Then
                        If MyDataGridView1.RowCount > 4 Then
                            Taiken_Limit()
                            Exit Sub
                        End If
                    End If
                End If

                ' Toggles between ● and ○. Turning a row to ○ also clears the back colours of
                ' columns 3 and 27, and Color_sorter runs after either change.
                If MyDataGridView1.Item(ColumNo, RowNo).Value = "●" Then

                    MyDataGridView1(ColumNo, RowNo).Value = "○"
                    MyDataGridView1(3, RowNo).Style.BackColor = Color.Empty
                    MyDataGridView1(27, RowNo).Style.BackColor = Color.Empty
                Else
                    MyDataGridView1(ColumNo, RowNo).Value = "●"
                End If

                Color_sorter()

            Case 6 'Screen Page Column
                ' Under the same specific caption, any row past index 3 is refused here, whatever
                ' the row count.
                If RowNo > 3 Then
                    If Me.Text = "CapClick5.0" Then
                        Taiken_Limit()
                        Exit Sub
                    End If
                End If


                If (MyDataGridView1.Item(7, RowNo).Value = "Sub") Or (MyDataGridView1.Item(7, RowNo).Value = "Act") Then
                    Exit Sub
                End If

                ' "H" marks a group row. Adding or removing it moves the group and its children by
                ' rewriting column 48 keys, so the rows marked "H" end up ahead of the unmarked
                ' groups.
                If MyDataGridView1.Item(ColumNo, RowNo).Value = "H" Then

                    MyDataGridView1(ColumNo, RowNo).Value = ""

                    ' Clearing H searches downward for the first unmarked group row and sets this
                    ' row's key to that row's key minus 0.5. Each child gets this key plus
                    ' 0.0000001 × its index, so the children stay directly behind their group. For
                    ' example, target key 7 gives this row 6.5 and a child at index 4 gets
                    ' 6.5000004.
                    If RowNo <> MyDataGridView1.RowCount - 1 Then
                        For pos2 = RowNo + 1 To MyDataGridView1.RowCount - 1
                            If MyDataGridView1.Item(7, pos2).Value = "" Then

                                'Copy next row number
                                If MyDataGridView1.Item(6, pos2).Value <> "H" Then
                                    MyDataGridView1(48, RowNo).Value = MyDataGridView1.Item(48, pos2).Value - 0.5

                                    For c1 = RowNo + 1 To MyDataGridView1.RowCount - 1
                                        If MyDataGridView1.Item(7, c1).Value <> "" Then
                                            MyDataGridView1(48, c1).Value = MyDataGridView1.Item(48, RowNo).Value + (0.0000001 * c1)
                                        Else
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If

                            ' c1 stays 0 until the inner renumbering loop has run, so a nonzero
                            ' value means a target was found and the search stops.
                            If c1 <> Nothing Then
                                Exit For
                            End If

                            ' No unmarked group row lies below, so this group and its children are
                            ' pushed past every row. Pos2 is incremented before each write, so
                            ' with 6 rows (pos2 = 5) the keys become 6, 7, and so on. Changing
                            ' pos2 here also ends the outer loop.
                            If pos2 = MyDataGridView1.RowCount - 1 Then

                                For c2 = RowNo To MyDataGridView1.RowCount - 1
                                    pos2 = pos2 + 1
                                    MyDataGridView1(48, c2).Value = pos2

                                    If c2 = MyDataGridView1.RowCount - 1 Then
                                        Exit For
                                    Else
                                        If MyDataGridView1.Item(7, c2 + 1).Value = "" Then
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If

                    Re_Numbering3()

                    ' After renumbering, the first group row that is neither a child nor marked H
                    ' is made current in column 6.
                    For z = 0 To MyDataGridView1.RowCount - 1
                        If ((MyDataGridView1.Item(7, z).Value = "") And (MyDataGridView1.Item(6, z).Value = "")) Then

                            MyDataGridView1.CurrentCell = MyDataGridView1(6, z)
                            Exit Sub
                        End If
                    Next

                Else

                    ' Setting H places this group just before the first unmarked group row, using
                    ' that row's key minus 0.5, with the children following by tiny offsets. If
                    ' every group row is already marked, pos1 ends at RowCount and is pulled back
                    ' to the last row so the CurrentCell assignment below stays in range, and no
                    ' keys are changed.
                    For pos1 = 0 To MyDataGridView1.RowCount - 1
                        If MyDataGridView1.Item(7, pos1).Value = "" Then
                            If MyDataGridView1.Item(6, pos1).Value <> "H" Then
                                Exit For
                            End If
                        End If
                    Next

                    If pos1 = MyDataGridView1.RowCount Then
                        pos1 = pos1 - 1
                    Else
                        MyDataGridView1(48, RowNo).Value = MyDataGridView1.Item(48, pos1).Value - 0.5

                        For pos2 = RowNo + 1 To MyDataGridView1.RowCount - 1
                            If MyDataGridView1.Item(7, pos2).Value <> "" Then
                                MyDataGridView1(48, pos2).Value = MyDataGridView1.Item(48, RowNo).Value + (0.0000001 * pos2)
                            Else
                                Exit For
                            End If
                        Next
                    End If

                    MyDataGridView1(ColumNo, RowNo).Value = "H"
                    Re_Numbering3()
                    MyDataGridView1.CurrentCell = MyDataGridView1(6, pos1)
                End If

            Case 8 'Screen Fnc_vol Column
                ' Only Act rows are refused here, because both comparisons test "Act". Sub rows
                ' and group rows toggle N.
                If (MyDataGridView1.Item(7, RowNo).Value = "Act") Or (MyDataGridView1.Item(7, RowNo).Value = "Act") Then
                    Exit Sub
                End If

                If MyDataGridView1.Item(ColumNo, RowNo).Value = "N" Then
                    MyDataGridView1.Item(ColumNo, RowNo).Value = ""
                Else
                    MyDataGridView1.Item(ColumNo, RowNo).Value = "N"
                End If

            Case 9 'Screen Keyboard Column
                If (MyDataGridView1.Item(7, RowNo).Value = "Sub") Then
                    Exit Sub
                End If

                ' Opens KeyDe with its corner 10 pixels up and left of the mouse pointer, so the
                ' pointer starts inside it.
                Dim x As Integer = Windows.Forms.Cursor.Position.X
                Dim y As Integer = Windows.Forms.Cursor.Position.Y

                KeyDe.Show()

                KeyDe.Location = New Point(x - 10, y - 10)

            Case 13 'Screen F4_Auxb Column
                If (MyDataGridView1.Item(7, RowNo).Value = "Sub") Then
                    Exit Sub
                End If

                ' Cycles A → R → C → A. Any other value, including an empty one, is left
                ' unchanged.
                Select Case MyDataGridView1.Item(ColumNo, RowNo).Value
                    Case "A"
                        MyDataGridView1.Item(ColumNo, RowNo).Value = "R"
                    Case "R"
                        MyDataGridView1.Item(ColumNo, RowNo).Value = "C"
                    Case "C"
                        MyDataGridView1.Item(ColumNo, RowNo).Value = "A"
                End Select

            Case 15 'Screen Knob_vol Column
                If (MyDataGridView1.Item(7, RowNo).Value = "Sub") Or (MyDataGridView1.Item(7, RowNo).Value = "Act") Then
                    Exit Sub
                End If

                If MyDataGridView1.Item(ColumNo, RowNo).Value = "S" Then
                    MyDataGridView1.Item(ColumNo, RowNo).Value = ""
                Else
                    MyDataGridView1.Item(ColumNo, RowNo).Value = "S"
                End If

            Case 16 'Screen Motorfader1 Column
                If (MyDataGridView1.Item(7, RowNo).Value = "Sub") Or (MyDataGridView1.Item(7, RowNo).Value = "Act") Then
                    Exit Sub
                End If

                If MyDataGridView1.Item(ColumNo, RowNo).Value = "L" Then
                    MyDataGridView1.Item(ColumNo, RowNo).Value = ""
                Else
                    ' Setting L also fills column 17 with 1 when it is empty, so an L row always
                    ' has a value there.
                    If MyDataGridView1.Item(17, RowNo).Value = "" Then
                        MyDataGridView1.Item(17, RowNo).Value = 1
                    End If
                    MyDataGridView1.Item(ColumNo, RowNo).Value = "L"

                End If

            Case 19 'Screen Fan Column
                ' The behaviour depends on the row kind. Act rows cannot toggle this column at
                ' all; they only lose their values when the parent group is cleared.
                Select Case MyDataGridView1.Item(7, RowNo).Value

                    Case ""
                        ' Clearing Yes on a group row empties columns 19–21 on the row and on each
                        ' of its Act children, stopping at the next group row. Sub children keep
                        ' their values. Setting Yes writes "1" into column 20.
                        If MyDataGridView1.Item(19, RowNo).Value = "Yes" Then

                            MyDataGridView1.Item(19, RowNo).Value = ""
                            MyDataGridView1.Item(20, RowNo).Value = ""
                            MyDataGridView1.Item(21, RowNo).Value = ""

                            For pos2 = RowNo + 1 To MyDataGridView1.RowCount - 1
                                If MyDataGridView1.Item(7, pos2).Value = "" Then
                                    Exit For
                                Else
                                    If MyDataGridView1.Item(7, pos2).Value = "Act" Then
                                        MyDataGridView1.Item(19, pos2).Value = ""
                                        MyDataGridView1.Item(20, pos2).Value = ""
                                        MyDataGridView1.Item(21, pos2).Value = ""
                                    End If
                                End If
                            Next

                        Else

                            MyDataGridView1.Item(19, RowNo).Value = "Yes"
                            MyDataGridView1.Item(20, RowNo).Value = "1"

                        End If

                    Case "Sub"
                        If MyDataGridView1.Item(19, RowNo).Value = "Yes" Then
                            MyDataGridView1.Item(19, RowNo).Value = ""
                            MyDataGridView1.Item(20, RowNo).Value = ""
                            MyDataGridView1.Item(21, RowNo).Value = ""

                        Else
                            MyDataGridView1.Item(ColumNo, RowNo).Value = "Yes"
                            MyDataGridView1.Item(20, RowNo).Value = "1"
                        End If

                    Case "Act"

                End Select

            ' Pin may only be toggled where the fan column allows it: on a group row whose column
            ' 19 is not empty, or on an Act row whose parent group has "Yes".
            Case 21 'Screen Pin Column
                '2016/11/23
                Select Case MyDataGridView1.Item(7, RowNo).Value
                    Case "" 'Group row
                        If MyDataGridView1.Item(19, RowNo).Value = "" Then
                            Exit Sub
                        End If

                        Select Case MyDataGridView1.Item(ColumNo, RowNo).Value
                            Case "Pin"
                                MyDataGridView1.Item(ColumNo, RowNo).Value = ""
                            Case ""
                                MyDataGridView1.Item(ColumNo, RowNo).Value = "Pin"
                            Case Else
                                ' Any value other than "Pin" or empty is cleared rather than
                                ' turned into "Pin".
                                MyDataGridView1.Item(ColumNo, RowNo).Value = ""
                        End Select

                    Case "Sub"

                    Case "Act" 'Action row
                        ' Walks upward to the nearest group row, which is this Act row's parent,
                        ' and checks its column 19. If the parent lacks "Yes", the method exits
                        ' without changes.
                        For pos2 = RowNo - 1 To 0 Step -1
                            If MyDataGridView1.Item(7, pos2).Value = "" Then

                                If MyDataGridView1.Item(19, pos2).Value = "Yes" Then
                                    Select Case MyDataGridView1.Item(21, RowNo).Value
                                        Case "Pin"
                                            MyDataGridView1.Item(21, RowNo).Value = ""
                                        Case ""
                                            MyDataGridView1.Item(21, RowNo).Value = "Pin"
                                        Case Else
                                            MyDataGridView1.Item(21, RowNo).Value = ""
                                    End Select
                                    Exit For

                                Else
                                    Exit Sub
                                End If
                            End If
                        Next

                End Select

            Case 24 'Screen Ball Column
                If (MyDataGridView1.Item(7, RowNo).Value = "Sub") Then
                    Exit Sub
                End If

                ' Cycles P → T → P/T → empty → P. Any unlisted value stays as it is.
                Select Case MyDataGridView1.Item(ColumNo, RowNo).Value
                    Case "P"
                        MyDataGridView1.Item(ColumNo, RowNo).Value = "T"
                    Case "T"
                        MyDataGridView1.Item(ColumNo, RowNo).Value = "P/T"
                    Case "P/T"
                        MyDataGridView1.Item(ColumNo, RowNo).Value = ""
                    Case ""
                        MyDataGridView1.Item(ColumNo, RowNo).Value = "P"
                End Select


            Case 25 'Screen Ecomode Column
                If (MyDataGridView1.Item(7, RowNo).Value = "Sub") Or (MyDataGridView1.Item(7, RowNo).Value = "Act") Then
                    Exit Sub
                End If

                If MyDataGridView1.Item(ColumNo, RowNo).Value = "On" Then
                    MyDataGridView1.Item(ColumNo, RowNo).Value = ""
                Else
                    MyDataGridView1.Item(ColumNo, RowNo).Value = "On"
                End If


        End Select
    End Sub

    Private Sub MyDataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles MyDataGridView1.CellDoubleClick
        ' Delegates to the shared routine, which works on CurrentCell rather than the event's row
        ' and column.
        MyDataGridView1_DoubleClickOriginal()
    End Sub
#End Region

    ''' <summary>
    ''' Moves the current row up one place among its own kind. A group row swaps with the previous
    ''' group, taking its Sub and Act rows with it. A Sub or Act row swaps only with an adjacent row
    ''' of the same kind.
    ''' </summary>
    Private Sub Go_up_MouseUp(sender As Object, e As MouseEventArgs) Handles Go_up.MouseUp
        Dim ColumnNo As Integer
        Dim RowNo As Integer
        Dim pos1 As Integer = 0
        Dim pos2 As Integer = 0
        Dim pos3 As Integer = 0
        Dim Hp_T_checker1 As Boolean = False
        Dim Hp_T_checker2 As Boolean = False

        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        Else
            ' With no current cell, as in an empty grid, there is nothing to move.
            If MyDataGridView1.CurrentCell Is Nothing Then Exit Sub

            ColumnNo = MyDataGridView1.CurrentCell.ColumnIndex
            RowNo = MyDataGridView1.CurrentCell.RowIndex

            'How far up it can go'
            If RowNo <> 0 Then

                Select Case MyDataGridView1.Item(7, RowNo).Value

                    Case ""

                        ' Finds the previous group row. Child rows in between are skipped, and the
                        ' loop stops at the first row with an empty column 7.
                        For pos1 = RowNo - 1 To 0 Step -1

                            Select Case MyDataGridView1.Item(7, pos1).Value

                                'Stop at Group row
                                Case ""

                                    Exit For

                                Case "Sub"

                                Case "Act"

                            End Select

                        Next

                        If MyDataGridView1.Item(6, RowNo).Value = "H" Then
                            Hp_T_checker1 = True
                        End If

                        If MyDataGridView1.Item(6, pos1).Value = "H" Then
                            Hp_T_checker2 = True
                        End If

                        ' The move happens only when both groups are marked H or both are
                        ' unmarked, so H groups stay ahead of the others.
                        If Hp_T_checker1 = Hp_T_checker2 Then

                            ' This row's key becomes the previous group's key minus 0.5, and its
                            ' children get that key plus 0.00000001 × their index. For example,
                            ' previous group key 1 at index 0, moving from index 2 with a child at
                            ' index 3: the keys become 0.5 and 0.50000003.
                            pos2 = MyDataGridView1.Item(48, pos1).Value

                            MyDataGridView1(48, RowNo).Value = pos2 - 0.5

                            If RowNo <> MyDataGridView1.RowCount - 1 Then
                                For pos3 = RowNo + 1 To MyDataGridView1.RowCount - 1

                                    Select Case MyDataGridView1.Item(7, pos3).Value

                                        Case ""

                                            Exit For

                                        Case "Sub"

                                            MyDataGridView1(48, pos3).Value = MyDataGridView1.Item(48, RowNo).Value + (0.00000001 * pos3)

                                        Case "Act"

                                            MyDataGridView1(48, pos3).Value = MyDataGridView1.Item(48, RowNo).Value + (0.00000001 * pos3)
                                    End Select

                                Next
                            End If

                            Re_Numbering3()

                            ' The moved row is made current, not only selected: Mono's Selected leaves the
                            ' current cell behind, and the next ▲ or ▼ acts on the current row.
                            MyDataGridView1.CurrentCell = MyDataGridView1(ColumnNo, pos1)
                        End If


                    Case "Sub"

                        ' A child row swaps only with an identical kind above it. Its key minus
                        ' 1.5 drops it below the previous row's key; with keys 4 and 5, the row at
                        ' 5 becomes 3.5.
                        If MyDataGridView1.Item(7, RowNo).Value = MyDataGridView1.Item(7, RowNo - 1).Value Then
                            MyDataGridView1(48, RowNo).Value = MyDataGridView1.Item(48, RowNo).Value - 1.5
                            Re_Numbering3()

                            MyDataGridView1.CurrentCell = MyDataGridView1(ColumnNo, RowNo - 1)

                        End If

                    Case "Act"

                        If MyDataGridView1.Item(7, RowNo).Value = MyDataGridView1.Item(7, RowNo - 1).Value Then
                            MyDataGridView1(48, RowNo).Value = MyDataGridView1.Item(48, RowNo).Value - 1.5
                            Re_Numbering3()

                            MyDataGridView1.CurrentCell = MyDataGridView1(ColumnNo, RowNo - 1)

                        End If

                End Select

            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves the current row down one place, mirroring Go_up. A group row jumps past the whole next
    ''' group, and a Sub or Act row swaps with a following row of the same kind.
    ''' </summary>
    Private Sub Go_down_MouseUp(sender As Object, e As MouseEventArgs) Handles Go_down.MouseUp
        Dim ColumnNo As Integer
        Dim RowNo As Integer
        Dim pos1 As Integer = 0
        Dim pos2 As Integer = 0
        Dim pos3 As Integer = 0
        Dim Hp_T_checker1 As Boolean = False
        Dim Hp_T_checker2 As Boolean = False

        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If
        If MyDataGridView1.CurrentCell Is Nothing Then Exit Sub

        ColumnNo = MyDataGridView1.CurrentCell.ColumnIndex
        RowNo = MyDataGridView1.CurrentCell.RowIndex

        'How far down it can go
        If RowNo <> MyDataGridView1.RowCount - 1 Then

            Select Case MyDataGridView1.Item(7, RowNo).Value

                Case ""

                    ' Pos1 becomes the next group row, or RowCount when there is none, in which
                    ' case nothing moves.
                    For pos1 = RowNo + 1 To MyDataGridView1.RowCount - 1

                        Select Case MyDataGridView1.Item(7, pos1).Value

                            'Check til next group row
                            Case ""

                                Exit For

                            Case "Sub"

                            Case "Act"

                        End Select

                    Next

                    'That is how far down it can move
                    If pos1 <> MyDataGridView1.RowCount Then

                        'How far next group can move down
                        For pos2 = pos1 + 1 To MyDataGridView1.RowCount - 1

                            Select Case MyDataGridView1.Item(7, pos2).Value

                                Case ""
                                    pos2 = pos2 - 1
                                    Exit For

                                Case "Sub"

                                Case "Act"

                            End Select

                        Next
                        'Stop last group row not to disappear
                        If pos2 >= MyDataGridView1.RowCount Then
                            pos2 = MyDataGridView1.RowCount - 1
                        End If

                        'Can it move
                        If pos1 <> MyDataGridView1.RowCount Then
                            'How many time to move
                            If MyDataGridView1.Item(6, RowNo).Value = "H" Then
                                Hp_T_checker1 = True
                            End If

                            If MyDataGridView1.Item(6, pos1).Value = "H" Then
                                Hp_T_checker2 = True
                            End If

                            If Hp_T_checker1 = Hp_T_checker2 Then
                                ' This group's key becomes the key of the next group's last row
                                ' plus 0.5, with the children following by tiny offsets. For
                                ' example, with groups at indexes 0 and 2, rows 1 and 3 as
                                ' children and a group at 4: pos1 = 2 and pos2 = 3, row 0's key
                                ' becomes key(3) + 0.5, and the row made current is 0 + 1 + (3 −
                                ' 2) = 2.
                                MyDataGridView1(48, RowNo).Value = MyDataGridView1.Item(48, pos2).Value + 0.5

                                'How many action going to be update
                                For pos3 = RowNo + 1 To MyDataGridView1.RowCount - 1

                                    Select Case MyDataGridView1.Item(7, pos3).Value

                                        Case ""

                                            Exit For

                                        Case "Sub"
                                            MyDataGridView1(48, pos3).Value = MyDataGridView1.Item(48, RowNo).Value + (0.00000001 * pos3)

                                        Case "Act"
                                            MyDataGridView1(48, pos3).Value = MyDataGridView1.Item(48, RowNo).Value + (0.00000001 * pos3)

                                    End Select

                                Next


                                Re_Numbering3()
                                MyDataGridView1.CurrentCell = MyDataGridView1(ColumnNo, RowNo + 1 + (pos2 - pos1))

                            End If
                        End If
                    End If

                Case "Sub"

                    ' Key plus 1.5 lifts the row past the next row's key; with keys 4 and 5, the
                    ' row at 4 becomes 5.5.
                    If MyDataGridView1.Item(7, RowNo).Value = MyDataGridView1.Item(7, RowNo + 1).Value Then
                        'frame number increase 1.5
                        MyDataGridView1(48, RowNo).Value = MyDataGridView1.Item(48, RowNo).Value + 1.5
                        Re_Numbering3()
                        'select next one
                        MyDataGridView1.CurrentCell = MyDataGridView1(ColumnNo, RowNo + 1)

                    End If

                Case "Act"

                    If MyDataGridView1.Item(7, RowNo).Value = MyDataGridView1.Item(7, RowNo + 1).Value Then
                        'frame number increase 1.5
                        MyDataGridView1(48, RowNo).Value = MyDataGridView1.Item(48, RowNo).Value + 1.5
                        Re_Numbering3()
                        'select next one
                        MyDataGridView1.CurrentCell = MyDataGridView1(ColumnNo, RowNo + 1)


                    End If

            End Select
        End If

    End Sub

    '2016/9/6
    Private Sub ContextMenuPictureSelect_Click(sender As Object, e As EventArgs) Handles ContextMenuPictureSelect.Click
        SelectPictureArea()
    End Sub

    ''' <summary>
    ''' Opens Form2 in picture-selection mode for the current row. The dialog is modal, so
    ''' SaveTableData runs only after it closes.
    ''' </summary>
    Private Sub SelectPictureArea()
        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If

        CurrentR = MyDataGridView1.CurrentRow.Index

        IsThisSelectPicture = True
        IsThisTrackPictureArea = False
        IsThisSearchArea = False
        IsThisAllArea = False
        IsThisScanArea = False
        Form2.ShowDialog(Me)
        SaveTableData()

    End Sub

    Private Sub ContextMenuPositionSelect_Click(sender As Object, e As EventArgs) Handles ContextMenuPositionSelect.Click
        SelectClickArea()
    End Sub

    ''' <summary>
    ''' Same flow with every flag False, which is the click-position mode.
    ''' </summary>
    Private Sub SelectClickArea()
        If StopStatus = False Then
            NotStopStatus()
            Exit Sub
        End If

        CurrentR = MyDataGridView1.CurrentRow.Index

        IsThisSelectPicture = False
        IsThisTrackPictureArea = False
        IsThisSearchArea = False
        IsThisAllArea = False
        IsThisScanArea = False
        Form2.ShowDialog(Me)
        SaveTableData()

    End Sub

    '2016/9/6
    Private Sub ContextMenuSearchArea_Click(sender As Object, e As EventArgs) Handles ContextMenuSearchArea.Click
        SearchArea1()
    End Sub

    ''' <summary>
    ''' Search-area mode for the current row, followed by a save after the modal dialog.
    ''' </summary>
    Private Sub SearchArea1()
        CurrentR = MyDataGridView1.CurrentRow.Index

        IsThisSelectPicture = False
        IsThisTrackPictureArea = False
        IsThisSearchArea = True
        IsThisAllArea = False
        IsThisScanArea = False
        Form2.ShowDialog(Me)
        SaveTableData()

    End Sub

    '2016/9/6
    Private Sub ContextMenuSearchAreaDelete_Click(sender As Object, e As EventArgs) Handles ContextMenuSearchAreaDelete.Click
        DeleteSearchArea()
    End Sub

    ''' <summary>
    ''' Removes the current row's search area by zeroing columns 39–42. Unlike the area actions, it
    ''' does not call SaveTableData.
    ''' </summary>
    Private Sub DeleteSearchArea()

        Dim rowIndex As Integer = MyDataGridView1.CurrentRow.Index

        MyDataGridView1.Item(39, rowIndex).Value = 0
        MyDataGridView1.Item(40, rowIndex).Value = 0
        MyDataGridView1.Item(41, rowIndex).Value = 0
        MyDataGridView1.Item(42, rowIndex).Value = 0
    End Sub

    '2016/9/6
    Private Sub ToolStripMenuItemALLSearch_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemALLSearch.Click
        ' All-area mode for the current row, then a save after the dialog.
        CurrentR = MyDataGridView1.CurrentRow.Index
        IsThisSelectPicture = False
        IsThisTrackPictureArea = False
        IsThisSearchArea = False
        IsThisAllArea = True
        IsThisScanArea = False
        Form2.ShowDialog(Me)
        SaveTableData()

    End Sub

    '2016/9/6
    Private Sub TrackPictureAreaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrackPictureAreaToolStripMenuItem.Click
        TrackPictureArea1()
    End Sub

    ''' <summary>
    ''' Track-picture-area mode for the current row, then a save after the dialog.
    ''' </summary>
    Private Sub TrackPictureArea1()
        CurrentR = MyDataGridView1.CurrentRow.Index
        IsThisSelectPicture = False
        IsThisTrackPictureArea = True
        IsThisSearchArea = False
        IsThisAllArea = False
        IsThisScanArea = False
        Form2.ShowDialog(Me)
        SaveTableData()

    End Sub


    ''' <summary>
    ''' Scan-area mode. CurrentR is not updated here, and focus moves to Label1 before the modal
    ''' dialog opens.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        IsThisSelectPicture = False
        IsThisTrackPictureArea = False
        IsThisSearchArea = False
        IsThisAllArea = False
        IsThisScanArea = True

        Me.ActiveControl = Label1

        Form2.ShowDialog(Me)

        SaveTableData()

    End Sub

    ''' <summary>
    ''' Resets the four Scan_Area values to zero and moves focus to Label1; nothing is saved here.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Scan_AreaX1 = 0
        Scan_AreaY1 = 0
        Scan_AreaW1 = 0
        Scan_AreaH1 = 0

        Me.ActiveControl = Label1

    End Sub
    ''' <summary>
    ''' Sets the scan flag and shows Checking_form without waiting, so the flag stays True
    ''' afterwards and this handler does not save.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        IsThisScanArea = True

        Checking_form.Show()

        Me.ActiveControl = Label1

    End Sub
End Class
