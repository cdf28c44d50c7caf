Imports System.Reflection

''' <summary>The record table's rows, cells, switches and default record, through Form1.</summary>
Public Class RowTests
    ''' <summary>Message box texts answered while Answering ran.</summary>
    Private ReadOnly Said As New List(Of String)

    ''' <summary>Answers every message box with the button whose caption starts with Caption.</summary>
    Private Function Answering(Optional ByVal Caption As String = "OK") As Windows.Forms.Timer
        ' Polls every 50 ms, because a message box is modal and blocks the action that opened it
        ' until it is answered. The caller stops the returned timer once that action returns.
        Dim T As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler T.Tick, Sub()
                               For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList
                                   If Open.Modal AndAlso Open.GetType.Name = "MessageBoxForm" Then
                                       ' The message comes from the private msgbox_text field
                                       ' through reflection, not from the box's title. xUnit makes
                                       ' a new class instance for each test, so Said starts empty
                                       ' in each one.
                                       Said.Add(CStr(Open.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Open)))
                                       ClickButton(Open, Caption)
                                   End If
                               Next
                           End Sub
        T.Start()
        Return T
    End Function

    Private Shared Function Column(ByVal F As CapClick.Form1, ByVal C As Integer) As String()
        ' Convert.ToString turns empty cells into "", so whole columns compare as strings.
        Return F.MyDataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(R) Convert.ToString(R.Cells(C).Value)).ToArray
    End Function

    Private Shared Sub Add(ByVal Target As Control)
        ' Label_Add and Label_sub_puls act on mouse-up, not on click.
        Raise(Target, "OnMouseUp", LeftUp())
        ' Waiting 3 ms keeps two adds in a row from getting the same picture name.
        Threading.Thread.Sleep(3) ' picture names carry the millisecond
    End Sub

    Private Shared Sub DoubleClick(ByVal F As CapClick.Form1, ByVal C As Integer, ByVal R As Integer)
        ' The current cell is set as well, so handlers that read it and handlers that read the
        ' event's indexes see the same cell.
        F.MyDataGridView1.CurrentCell = F.MyDataGridView1(C, R)
        ' OnCellDoubleClick is protected, so reflection raises CellDoubleClick without a real
        ' mouse.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.MyDataGridView1, {New DataGridViewCellEventArgs(C, R)})
    End Sub

    Private Shared Sub Key(ByVal Target As Control, ByVal K As Keys)
        Raise(Target, "OnKeyDown", New KeyEventArgs(K))
    End Sub

    Private Shared Sub Show(ByVal F As CapClick.Form1, ByVal ParamArray Columns As Integer())
        For Each C As Integer In Columns
            ' DataGridView refuses a cell in a hidden column as the current cell, so columns the
            ' test will select are shown first.
            F.MyDataGridView1.Columns(C).Visible = True
        Next
    End Sub

    Private Shared Function Picture(ByVal Name As String) As Boolean
        Return File.Exists(DataPath("System/Target/" & Name & ".bmp"))
    End Function

    ''' <summary>Types Text into cell (C, R) and leaves it, so that the grid validates it.</summary>
    Private Shared Sub Type(ByVal F As CapClick.Form1, ByVal C As Integer, ByVal R As Integer, ByVal Text As String)
        Dim G As DataGridView = F.MyDataGridView1
        G.CurrentCell = G(C, R)
        ' BeginEdit(True) selects the cell's text, so the new Text replaces it.
        G.BeginEdit(True)
        G.EditingControl.Text = Text
        ' Moving to column 2 of the same row ends the edit and runs the grid's validation. A
        ' rejected value keeps the current cell where it was, which the Wait check below relies
        ' on.
        G.CurrentCell = G(2, R)
    End Sub

    <Fact>
    Public Sub RecordsSubsAndActsAreAddedMovedAndDeletedWithTheirPictures()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Dim G As DataGridView = F.MyDataGridView1
                     ' A second record is added; the Sub and the Act then go under row 0.
                     Add(F.Label_Add)
                     G.CurrentCell = G(2, 0)
                     Add(F.Label_sub_puls)
                     F.AddActToolStripMenuItem.PerformClick()
                     ' Column 7 marks the row type, and column 1 numbers only record rows.
                     Assert.Equal({"", "Sub", "Act", ""}, Column(F, 7))
                     Assert.Equal({"1", "", "", "2"}, Column(F, 1))
                     ' Sub and Act rows are told apart by these two colours.
                     Assert.Equal(Color.FromArgb(0, 166, 233), G.Rows(1).DefaultCellStyle.BackColor)
                     Assert.Equal(Color.FromArgb(96, 185, 236), G.Rows(2).DefaultCellStyle.BackColor)
                     Dim Pics As String() = Column(F, 29)
                     ' Every row, Sub and Act included, has its own picture file.
                     Assert.True(Pics.All(AddressOf Picture))

                     ' The record menu acts on the row under the mouse and shows that row type's items.
                     Cursor.Position = G.PointToScreen(G.GetCellDisplayRectangle(2, 1, False).Location + New Size(5, 5))
                     ' OnOpening is protected; here it is called with the cursor over row 1, the
                     ' Sub, so the menu's opening code runs without a real right-click.
                     GetType(ToolStripDropDown).GetMethod("OnOpening", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.ContextMenuStrip1, {New ComponentModel.CancelEventArgs})
                     Assert.Equal(1, G.CurrentCell.RowIndex)
                     Assert.False(F.DefultRowSettings.Available)

                     ' ▼ takes the record with its Sub and Act below the next record and stays on it; ▲ brings it back.
                     G.CurrentCell = G(2, 0)
                     ' From row 0, the record with its Sub and Act (Pics 0 to 2) goes below record
                     ' Pics(3). Numbering and column 48 follow the new order.
                     Raise(F.Go_down, "OnMouseUp", LeftUp())
                     Assert.Equal({Pics(3), Pics(0), Pics(1), Pics(2)}, Column(F, 29))
                     Assert.Equal({"1", "2", "", ""}, Column(F, 1))
                     Assert.Equal({"0", "1", "2", "3"}, Column(F, 48))
                     Raise(F.Go_up, "OnMouseUp", LeftUp())
                     Assert.Equal(Pics, Column(F, 29))

                     ' Deleting a record deletes its Sub and Act rows and their pictures, and saves.
                     G.CurrentCell = G(2, 0)
                     F.ContextMenuDelete.PerformClick()
                     Assert.Equal({Pics(3)}, Column(F, 29))
                     Assert.False(Pics.Take(3).Any(AddressOf Picture))
                     ' Right after the delete, with one row left, the record file is expected to
                     ' hold two lines.
                     Assert.Equal(2, File.ReadAllLines(DataPath("System/click.csv")).Length)

                     ' Deleting all records leaves one new record.
                     Add(F.Label_Add)
                     Pics = Column(F, 29)
                     ' Deleting all rows asks first; the timer answers OK.
                     Dim T As Windows.Forms.Timer = Answering()
                     F.ToolStripMenuItemAllRowDelete.PerformClick()
                     T.Stop()
                     Assert.Equal(1, G.RowCount)
                     ' The replacement record has a new picture name and file, and every earlier
                     ' picture is gone.
                     Assert.DoesNotContain(Column(F, 29)(0), Pics)
                     Assert.False(Pics.Any(AddressOf Picture))
                     Assert.True(Picture(Column(F, 29)(0)))

                     ' With no current cell, ▲ and ▼ do nothing.
                     G.CurrentCell = Nothing
                     ' With no current cell, the arrow handlers have no row to move and must not
                     ' throw.
                     Raise(F.Go_up, "OnMouseUp", LeftUp())
                     Raise(F.Go_down, "OnMouseUp", LeftUp())
                     Assert.Equal(1, G.RowCount)
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub TheFreeEditionRefusesAFifthRowWithItsMessage()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Dim G As DataGridView = F.MyDataGridView1
                     ' Three adds on top of the starting record give four rows.
                     For i As Integer = 1 To 3
                         Add(F.Label_Add)
                     Next
                     Dim T As Windows.Forms.Timer = Answering()
                     ' The fifth record and a Sub under row 0 are both refused. The count stays at
                     ' 4, and the same message is seen once for each refused add.
                     Add(F.Label_Add)
                     G.CurrentCell = G(2, 0)
                     Add(F.Label_sub_puls)
                     T.Stop()
                     Assert.Equal(4, G.RowCount)
                     Assert.Equal(Enumerable.Repeat("5個以上使用するためには、バージョンをPROにアップグレードする必要があります。", 2), Said)
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickOrTheAKeyTogglesEachColumnAsItsCodeSays()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Dim G As DataGridView = F.MyDataGridView1
                     Show(F, 6, 8, 13, 15, 16, 19, 21, 24, 25)
                     ' Each call double-clicks column C of row 0 and returns the cell's new text,
                     ' so repeated calls trace that column's cycle.
                     Dim Toggled As Func(Of Integer, String) = Function(C)
                                                                    DoubleClick(F, C, 0)
                                                                    Return Convert.ToString(G(C, 0).Value)
                                                                End Function
                     ' Column 0 switches the record off (○, grey row); A on the grid switches it
                     ' back on (●, blue row).
                     Assert.Equal("○", Toggled(0))
                     Assert.Equal(Color.FromArgb(191, 191, 191), G.Rows(0).DefaultCellStyle.BackColor)
                     Key(G, Keys.A)
                     Assert.Equal("●", G(0, 0).Value)
                     Assert.Equal(Color.FromArgb(23, 130, 191), G.Rows(0).DefaultCellStyle.BackColor)
                     Assert.Equal("N", Toggled(8))
                     Assert.Equal("", Toggled(8))
                     ' Column 13 cycles A, R, C.
                     Assert.Equal({"A", "R", "C"}, {Toggled(13), Toggled(13), Toggled(13)})
                     Assert.Equal("S", Toggled(15))
                     ' Setting column 16 to L also fills column 17 with 1.
                     Assert.Equal("L", Toggled(16))
                     Assert.Equal("1", G(17, 0).Value)
                     ' Column 21 cannot be set while column 19 is empty. Once 19 is Yes (which
                     ' fills 20 with 1), it takes Pin, and clearing 19 clears 20 and 21.
                     Assert.Equal("", Toggled(21))
                     Assert.Equal("Yes", Toggled(19))
                     Assert.Equal("1", G(20, 0).Value)
                     Assert.Equal("Pin", Toggled(21))
                     Assert.Equal("", Toggled(19))
                     Assert.Equal({"", ""}, {G(20, 0).Value, G(21, 0).Value})
                     ' Column 24 cycles P, T, P/T and back to empty.
                     Assert.Equal({"P", "T", "P/T", ""}, {Toggled(24), Toggled(24), Toggled(24), Toggled(24)})
                     Assert.Equal("On", Toggled(25))
                     Assert.Equal("H", Toggled(6))

                     ' A Sub row keeps the record's switches.
                     Add(F.Label_sub_puls)
                     ' The Sub went under row 0, the current row after the last double-click, so
                     ' it is row 1.
                     DoubleClick(F, 0, 1)
                     DoubleClick(F, 15, 1)
                     Assert.Equal({"", ""}, {G(0, 1).Value, G(15, 1).Value})
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub HighRecordsGoFirstAndMoveOnlyAmongThemselves()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Dim G As DataGridView = F.MyDataGridView1
                     Show(F, 6)
                     Add(F.Label_Add)
                     Add(F.Label_Add)
                     ' P holds the three picture names in their starting order.
                     Dim P As String() = Column(F, 29)
                     ' Marking rows 1 and then 2 as H moves each up behind the earlier H rows,
                     ' first to {P1,P0,P2} and then to {P1,P2,P0}. Numbers stay 1, 2, 3 by
                     ' position.
                     DoubleClick(F, 6, 1)
                     DoubleClick(F, 6, 2)
                     Assert.Equal({P(1), P(2), P(0)}, Column(F, 29))
                     Assert.Equal({"1", "2", "3"}, Column(F, 1))
                     ' ▲ does not take an ordinary record past an H one, but H records swap among themselves.
                     G.CurrentCell = G(2, 2)
                     ' Row 2 is P0, the first ordinary record right after the two H rows, so ▲
                     ' leaves it in place.
                     Raise(F.Go_up, "OnMouseUp", LeftUp())
                     Assert.Equal({P(1), P(2), P(0)}, Column(F, 29))
                     G.CurrentCell = G(2, 1)
                     ' Row 1 is H, so it swaps with the H record above: {P2,P1,P0}.
                     Raise(F.Go_up, "OnMouseUp", LeftUp())
                     Assert.Equal({P(2), P(1), P(0)}, Column(F, 29))
                     ' Taking H off puts the record just before the first ordinary one.
                     DoubleClick(F, 6, 0)
                     ' Taking H off P2 at the top places it after P1, the only H record left.
                     Assert.Equal({P(1), P(2), P(0)}, Column(F, 29))
                     Assert.Equal({"H", "", ""}, Column(F, 6))
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub TypedCellsAreCheckedAndNormalisedAndDeleteActsPerColumn()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Dim G As DataGridView = F.MyDataGridView1
                     Show(F, 10, 11, 16, 17, 20, 22, 23)
                     ' Both rejected entries open a message box that the timer answers.
                     Dim T As Windows.Forms.Timer = Answering()
                     Type(F, 10, 0, "abc")
                     ' The rejected text is cleared, and the cell stays current in column 10
                     ' instead of moving to column 2.
                     Assert.Equal("", G(10, 0).Value)
                     Assert.Equal(10, G.CurrentCell.ColumnIndex)
                     Type(F, 11, 0, "x")
                     T.Stop()
                     Assert.Equal({"Waitの数値が正しく入力されていません。" & vbCrLf & "数値を入力してください。",
                                   "数値が正しく入力されていません。" & vbCrLf & "整数で入力してください。"}, Said)
                     ' Full-width digits are accepted, so １.５ comes out as 1.5. Expected results:
                     ' -3 in column 11 becomes empty, 150 in 22 becomes 100, 300 in 23 becomes
                     ' 255, 4 in 20 stays empty, and 0 in 17 becomes 10.
                     Type(F, 10, 0, "１.５")
                     Type(F, 11, 0, "-3")
                     Type(F, 22, 0, "150")
                     Type(F, 23, 0, "300")
                     Type(F, 20, 0, "4")
                     ' Setting column 16 to L fills column 17 with 1 before 0 is typed into it.
                     DoubleClick(F, 16, 0)
                     Type(F, 17, 0, "0")
                     Assert.Equal({"1.5", "", "100", "255", "", "10"}, {10, 11, 22, 23, 20, 17}.Select(Function(C) Convert.ToString(G(C, 0).Value)))

                     G.CurrentCell = G(17, 0)
                     ' Delete on column 17 clears both 17 and column 16.
                     Key(G, Keys.Delete)
                     Assert.Equal({"", ""}, {G(16, 0).Value, G(17, 0).Value})
                     G(2, 0).Value = "Foo"
                     G.CurrentCell = G(2, 0)
                     ' Delete on the name restores the default Name.
                     Key(G, Keys.Delete)
                     Assert.Equal("Name", G(2, 0).Value)
                     Add(F.Label_Add)
                     G.CurrentCell = G(20, 1)
                     ' Delete on column 20 does not remove the row, whereas Delete on column 0
                     ' does.
                     Key(G, Keys.Delete)
                     Assert.Equal(2, G.RowCount)
                     G.CurrentCell = G(0, 0)
                     Key(G, Keys.Delete)
                     Assert.Equal(1, G.RowCount)
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub TheActionCellOpensKeyDeWhichWritesTheActionAndItsKeyCodes()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Dim G As DataGridView = F.MyDataGridView1
                     Show(F, 9)
                     DoubleClick(F, 9, 0)
                     ' Form1 opens the My.Forms default instance, so the test can reach it the
                     ' same way.
                     Dim K As CapClick.KeyDe = CapClick.My.MyProject.Forms.KeyDe
                     Assert.True(K.Visible)
                     ' KeyDe opens 10 pixels up and to the left of the cursor.
                     Assert.Equal(New Point(Cursor.Position.X - 10, Cursor.Position.Y - 10), K.Location)
                     ' A loss of focus passed on while the focus is still in it leaves it open.
                     Raise(K, "OnLostFocus", EventArgs.Empty)
                     ' Raising OnLostFocus directly does not move the focus.
                     Assert.False(K.IsDisposed)
                     Raise(K.Label_Ctrl, "OnClick", EventArgs.Empty)
                     Raise(K.Label_Shift, "OnClick", EventArgs.Empty)
                     ' Ctrl then Shift gives C/S + in column 9 and their key codes in 47. These
                     ' are 17 and 16, the Keys values of ControlKey and ShiftKey; A adds 65.
                     Assert.Equal({"C/S +", "17/16", ""}, {G(9, 0).Value, G(47, 0).Value, G(13, 0).Value})
                     Key(K, Keys.A)
                     Assert.Equal({"C/S + A", "17/16/65"}, {G(9, 0).Value, G(47, 0).Value})
                     Raise(K.Label_Right, "OnClick", EventArgs.Empty)
                     ' Right Click fills both columns and sets column 13 to C; Text clears 13
                     ' again.
                     Assert.Equal({"Right Click", "Right Click", "C"}, {G(9, 0).Value, G(47, 0).Value, G(13, 0).Value})
                     Raise(K.Label_Text, "OnClick", EventArgs.Empty)
                     Assert.Equal({"Text", "Text", ""}, {G(9, 0).Value, G(47, 0).Value, G(13, 0).Value})
                     ' Going back to the main window closes it.
                     G.Focus()
                     ' Pump lets the focus change reach KeyDe before its state is checked.
                     Pump(300)
                     Assert.True(K.IsDisposed)
                     ' Opened on Ctrl with the key A, it lights Ctrl alone and keeps the key and its code.
                     G(9, 0).Value = "C + A"
                     ' Reopened on these cells, KeyDe lights Ctrl (DimGray) but not Alt, and
                     ' opening leaves the cells unchanged.
                     G(47, 0).Value = "17/65"
                     DoubleClick(F, 9, 0)
                     K = CapClick.My.MyProject.Forms.KeyDe
                     Assert.Equal({Color.DimGray, Color.WhiteSmoke}, {K.Label_Ctrl.BackColor, K.Label_Alt.BackColor})
                     Assert.Equal({"C + A", "17/65"}, {G(9, 0).Value, G(47, 0).Value})
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub EverySwitchShowsOrHidesItsColumnAndIsKeptForTheNextStart()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 ' The eleven switches match the eleven columns by position, from PictureBox1a
                 ' with column 8 to PictureBox20a with column 23.
                 Dim Switches As Func(Of CapClick.Form1, PictureBox()) = Function(A) {A.PictureBox1a, A.PictureBox2a, A.PictureBox3a, A.PictureBox4a, A.PictureBox5a, A.PictureBox6a, A.PictureBox7a, A.PictureBox8a, A.PictureBox9a, A.PictureBox10a, A.PictureBox20a}
                 Dim Columns As Integer() = {8, 3, 13, 15, 25, 24, 10, 16, 6, 27, 23}
                 ' A switch counts as on when pixel (17,10) of its image equals that pixel of the
                 ' SwitchON picture.
                 Dim IsOn As Func(Of PictureBox, Boolean) = Function(P) DirectCast(P.Image, Bitmap).GetPixel(17, 10) = CapClick.My.Resources.SwitchON.GetPixel(17, 10)
                 ' Each switch is clicked once, so each column should end up visible exactly when
                 ' it started hidden.
                 Dim Shown As Boolean() = Columns.Select(Function(C) Not F.MyDataGridView1.Columns(C).Visible).ToArray
                 ' Color's notice is answered while the switch is drawn behind it.
                 Dim Notice As Windows.Forms.Timer = Answering()
                 For Each P As PictureBox In Switches(F)
                     Raise(P, "OnMouseUp", LeftUp())
                 Next
                 Notice.Stop()
                 ' Over all eleven clicks, exactly one message box appears.
                 Assert.Single(Said)
                 ' PictureBoxH and RadioButton2 are changed as well, to check that they are kept
                 ' across a restart.
                 Raise(F.PictureBoxH, "OnMouseUp", LeftUp())
                 F.RadioButton2.Checked = True
                 Assert.Equal(Shown, Columns.Select(Function(C) F.MyDataGridView1.Columns(C).Visible))
                 Assert.Equal(Shown, Switches(F).Select(IsOn))
                 ' Closing runs Form1's save on close.
                 CloseApp(F)

                 ' My.Forms builds a new Form1 because the old one was disposed on close, and the
                 ' new one reads the saved data.
                 F = StartApp()
                 Try
                     Assert.Equal(Shown, Columns.Select(Function(C) F.MyDataGridView1.Columns(C).Visible))
                     Assert.Equal(Shown, Switches(F).Select(IsOn))
                     Assert.False(IsOn(F.PictureBoxH))
                     Assert.True(F.RadioButton2.Checked)
                     ' personal_settings is read line by line; each setting is expected as a name,
                     ' a separator and False.
                     Assert.Contains("Active_Highlight_____@CapClick@_____False", File.ReadAllLines(DataPath("System/personal_settings")))
                     Assert.Contains("Track_Pic_____@CapClick@_____False", File.ReadAllLines(DataPath("System/personal_settings")))
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub ARecordSetAsDefaultShapesTheNextNewRecordAlsoAfterARestart()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Dim G As DataGridView = F.MyDataGridView1
                 ' The cells to set and their values are paired by index.
                 Dim Cells As Integer() = {2, 13, 22, 25, 47}
                 Dim Wanted As String() = {"Foo", "R", "80", "On", "Double Click"}
                 For i As Integer = 0 To Cells.Length - 1
                     G(Cells(i), 0).Value = Wanted(i)
                 Next
                 G.CurrentCell = G(2, 0)
                 ' Row 0 becomes the default record.
                 F.DefultRowSettings.PerformClick()
                 Add(F.Label_Add)
                 Assert.Equal(Wanted, Cells.Select(Function(C) Convert.ToString(G(C, 1).Value)))
                 CloseApp(F)

                 ' The free edition starts each run with one new record, made from the defaults.
                 F = StartApp()
                 Try
                     Assert.Equal(1, F.MyDataGridView1.RowCount)
                     Assert.Equal(Wanted, Cells.Select(Function(C) Convert.ToString(F.MyDataGridView1(C, 0).Value)))
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub CounterResetAndTheOptionsPanel()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Dim G As DataGridView = F.MyDataGridView1
                     G(3, 0).Value = "7"
                     ' Columns 3 and 5 and log.txt are given content so that the reset has
                     ' something to clear.
                     G(5, 0).Value = "1/1 0:00"
                     File.WriteAllText(DataPath("log.txt"), "x")
                     ' The Click handler receives MouseEventArgs, which is also an EventArgs.
                     Raise(F.Label_Counter_Reset, "OnClick", LeftUp())
                     Assert.Equal({"0", ""}, {G(3, 0).Value, G(5, 0).Value})
                     Assert.False(File.Exists(DataPath("log.txt")))

                     ' Label_Advance switches Panel1 between docked right and filling the form.
                     Raise(F.Label_Advance, "OnMouseUp", LeftUp())
                     Assert.Equal(DockStyle.Right, F.Panel1.Dock)
                     For Each C As Control In {F.Button1, F.Button2, F.Button3, F.PictureBox1a, F.PictureBox20a, F.ComboBox1, F.Label_Schedule_Add}
                         ' A Right between Width and the panel's width means Left is at least 0
                         ' and the control ends inside the panel, so nothing is cut off while the
                         ' panel is docked right.
                         Assert.InRange(C.Right, C.Width, F.Panel1.ClientSize.Width)
                     Next
                     Raise(F.Label_Advance, "OnMouseUp", LeftUp())
                     Assert.Equal(DockStyle.Fill, F.Panel1.Dock)
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub
End Class
