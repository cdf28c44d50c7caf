''' <summary>
''' The area pickers (Form2), the record check (Checking_form), the match test and the position
''' fix, with a known picture shown on the screen by a borderless form.
''' </summary>
Public Class AreaTests

    ''' <summary>
    ''' Fills a 40 by 30 picture with random colours from a Random seeded with Seed, so one seed
    ''' always gives the same pixels and two seeds give different pictures. A test can then tell
    ''' from the pixels which picture was captured.
    ''' </summary>
    Private Shared Function Pattern(ByVal Seed As Integer) As Bitmap
        Dim B As New Bitmap(40, 30)
        Dim R As New Random(Seed)
        For X As Integer = 0 To 39
            For Y As Integer = 0 To 29
                B.SetPixel(X, Y, Color.FromArgb(R.Next(256), R.Next(256), R.Next(256)))
            Next
        Next
        Return B
    End Function

    Private Shared Function ShowPicture(ByVal Picture As Bitmap, ByVal X As Integer, ByVal Y As Integer) As Form
        ' With no border and a client size equal to the picture, the picture's top-left pixel sits
        ' at screen point (X,Y), so screen coordinates can be predicted. TopMost keeps other
        ' windows from covering it.
        Dim F As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.Manual,
            .Location = New Point(X, Y), .ClientSize = Picture.Size, .BackgroundImage = Picture, .TopMost = True, .ShowInTaskbar = False}
        F.Show()
        ' Pump lets the form paint before anything reads the screen.
        Pump(300)
        Return F
    End Function

    Private Shared Sub Key(ByVal F As CapClick.Form1, ByVal Row As Integer, ByVal K As Keys)
        ' Form1's key handling works on the row of the current cell, so that cell is set before
        ' the key is raised.
        F.MyDataGridView1.CurrentCell = F.MyDataGridView1(1, Row)
        Raise(F.MyDataGridView1, "OnKeyDown", New KeyEventArgs(K))
    End Sub

    Private Shared Function Cells(ByVal F As CapClick.Form1, ByVal Row As Integer, ParamArray Columns As Integer()) As Integer()
        ' CInt needs every listed cell to hold a number; a blank cell throws instead of reading as
        ' 0.
        Return Columns.Select(Function(C) CInt(F.MyDataGridView1(C, Row).Value)).ToArray
    End Function

    ''' <summary>Column C of every row.</summary>
    Private Shared Function Column(ByVal F As CapClick.Form1, ByVal C As Integer) As Integer()
        ' Rows are read in grid order, so index R of the array is row R, which lets a whole column
        ' be compared across a record and its Sub rows.
        Return Enumerable.Range(0, F.MyDataGridView1.RowCount).Select(Function(R) CInt(F.MyDataGridView1(C, R).Value)).ToArray
    End Function

    Private Shared Function Down(ByVal P As Point) As MouseEventArgs
        ' The location is in PictureBox1's own coordinates, with one click and no wheel delta.
        Return New MouseEventArgs(MouseButtons.Left, 1, P.X, P.Y, 0)
    End Function

    ''' <summary>
    ''' Runs Open, which shows Form2 modally, and drags on it from A to B as the user does. Origin,
    ''' when given, stands for a virtual screen that starts left of and above the primary one;
    ''' Meanwhile runs 500 ms after the button is released.
    ''' </summary>
    Private Shared Sub Drag(ByVal Open As Action, ByVal A As Point, ByVal B As Point, Optional ByVal Origin As Point? = Nothing, Optional ByVal Meanwhile As Action = Nothing)
        ' Open does not return until Form2 closes, so the drag is played from a WinForms timer
        ' whose ticks still run inside the modal dialog's message loop.
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               Dim P As CapClick.Form2 = Application.OpenForms.OfType(Of CapClick.Form2).FirstOrDefault
                               ' Ticks that come before the picker is open and shown do nothing
                               ' and wait another 100 ms.
                               If P Is Nothing OrElse Not P.Visible Then Return
                               ' The timer is stopped before the events, so a tick during the
                               ' drag's own handling cannot start a second drag.
                               T.Stop()
                               ' With an origin set, a point is expected to be written as itself
                               ' plus the origin. For example, (2020,250) with origin (-1920,-200)
                               ' is written as (100,50).
                               If Origin.HasValue Then
                                   P.virtal_screen_X = Origin.Value.X
                                   P.virtal_screen_Y = Origin.Value.Y
                               End If
                               If Meanwhile IsNot Nothing Then
                                   ' Started before the mouse events are raised, so it counts from
                                   ' about the release and can fire while the release is still
                                   ' being handled, such as during a capture delay.
                                   Dim Later As New Timer With {.Interval = 500}
                                   AddHandler Later.Tick, Sub()
                                                              Later.Stop()
                                                              Meanwhile()
                                                          End Sub
                                   Later.Start()
                               End If
                               ' Down at A, a move to B and up at B make one drag; A need not be
                               ' the top-left corner.
                               Raise(P.PictureBox1, "OnMouseDown", Down(A))
                               Raise(P.PictureBox1, "OnMouseMove", Down(B))
                               Raise(P.PictureBox1, "OnMouseUp", Down(B))
                           End Sub
        T.Start()
        Open()
        ' Reached only once Form2 has closed and Open has returned.
        T.Dispose()
    End Sub

    ''' <summary>
    ''' Runs Open and answers the FormPicSearch or message box it shows with the button whose text
    ''' starts with Answer; returns that dialog's title.
    ''' </summary>
    Private Shared Function Answering(ByVal Open As Action, ByVal Answer As String) As String
        Dim Title As String = Nothing
        ' Same polling as in Drag, because the dialog is modal and Open blocks until it is
        ' answered.
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each Dialog As Form In Application.OpenForms.Cast(Of Form).ToList
                                   ' Only visible dialogs count; a message box is recognised by
                                   ' its type name alone.
                                   If Dialog.Visible AndAlso (TypeOf Dialog Is CapClick.FormPicSearch OrElse Dialog.GetType.Name = "MessageBoxForm") Then
                                       T.Stop()
                                       ' Title holds the last dialog answered and stays Nothing if
                                       ' none appeared, which an Assert.Equal on the title would
                                       ' catch.
                                       Title = Dialog.Text
                                       ClickButton(Dialog, Answer)
                                   End If
                               Next
                           End Sub
        T.Start()
        Open()
        T.Dispose()
        Return Title
    End Function

    Private Shared Sub AssertSamePixels(ByVal Expected As Bitmap, ByVal Actual As Bitmap)
        ' Sizes are compared first, so a capture of the wrong size fails there and not with an
        ' index error in GetPixel.
        Assert.Equal(Expected.Size, Actual.Size)
        For X As Integer = 0 To Expected.Width - 1
            For Y As Integer = 0 To Expected.Height - 1
                ' ToArgb compares only the colour values; Color equality would also compare how
                ' each Color was made, such as a name.
                Assert.Equal(Expected.GetPixel(X, Y).ToArgb, Actual.GetPixel(X, Y).ToArgb)
            Next
        Next
    End Sub

    Private Shared Function TargetPath(ByVal F As CapClick.Form1, ByVal Row As Integer) As String
        ' Column 29 holds the record's picture name; its file is data/System/Target/<name>.bmp.
        Return DataPath("System/Target/" & F.MyDataGridView1(29, Row).Value & ".bmp")
    End Function

    <Fact>
    Public Sub DraggingForThePictureSavesThatPictureAndItsPosition()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Dim Known As Bitmap = Pattern(1)
                 Dim Shown As Form = ShowPicture(Known, 900, 700)
                 Try
                     ' The drag runs from the bottom-right corner (940,730) to the top-left
                     ' (900,700), yet the area is expected to be 40 by 30 at (900,700), so corner
                     ' order must not matter.
                     Drag(Sub() Key(F, 0, Keys.S), New Point(940, 730), New Point(900, 700))
                     ' Columns 31 to 34 hold the picture area's width, height, X and Y.
                     Assert.Equal({40, 30, 900, 700}, Cells(F, 0, 31, 32, 33, 34))
                     ' Using releases the saved file once the pixels are compared.
                     Using Saved As New Bitmap(TargetPath(F, 0))
                         AssertSamePixels(Known, Saved)
                     End Using
                     ' The same four numbers are expected side by side in the saved record file.
                     Assert.Contains(",40,30,900,700,", File.ReadAllText(DataPath("System/click.csv")))
                 Finally
                     Shown.Close()
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub ThePictureIsTakenFromTheLiveScreenAfterTheChosenDelay()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Dim Shown As Form = ShowPicture(Pattern(1), 900, 700)
                 Dim Later As Bitmap = Pattern(2)
                 Try
                     ' The one-second item sets a capture delay; Swap runs 500 ms after the
                     ' release, inside that delay.
                     F.ComboBox1.SelectedItem = "1秒"
                     Dim Swap As Action = Sub()
                                              Shown.BackgroundImage = Later
                                              Shown.Refresh()
                                          End Sub
                     Drag(Sub() Key(F, 0, Keys.S), New Point(900, 700), New Point(940, 730), Meanwhile:=Swap)
                     Using Saved As New Bitmap(TargetPath(F, 0))
                         ' Matching Pattern(2) and not Pattern(1) shows the picture came from the
                         ' screen after the delay, not at the release.
                         AssertSamePixels(Later, Saved)
                     End Using
                 Finally
                     Shown.Close()
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    ''' <summary>C, D and T write their columns and 選択 the scan area; R and チェック draw them.</summary>
    <Fact>
    Public Sub AreasChosenByDragAreShownByTheRecordCheck()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     ' Both cells are set straight in row 0 before any area is drawn by the check
                     ' below.
                     F.MyDataGridView1(19, 0).Value = "Yes"
                     F.MyDataGridView1(24, 0).Value = "P"
                     Drag(Sub() Key(F, 0, Keys.C), New Point(300, 300), New Point(360, 340))
                     Drag(Sub() Key(F, 0, Keys.D), New Point(250, 250), New Point(800, 600))
                     Drag(Sub() Key(F, 0, Keys.T), New Point(500, 100), New Point(700, 200))
                     ' Each key fills four columns as width, height, X, Y. C gives 60,40,300,300
                     ' in 35–38, D gives 550,350,250,250 in 39–42, and T gives 200,100,500,100 in
                     ' 43–46.
                     Assert.Equal({60, 40, 300, 300, 550, 350, 250, 250, 200, 100, 500, 100}, Cells(F, 0, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46))
                     Drag(Sub() Raise(F.Button1, "OnClick", EventArgs.Empty), New Point(600, 600), New Point(700, 650))
                     ' The scan area is kept as strings in X, Y, width, height order, unlike the
                     ' grid's width-first order: (600,600)-(700,650) gives 600,600,100,50.
                     Assert.Equal({"600", "600", "100", "50"}, {F.Scan_AreaX1, F.Scan_AreaY1, F.Scan_AreaW1, F.Scan_AreaH1})

                     Key(F, 0, Keys.R)
                     Pump(300)
                     ' Single fails if the check did not open, or opened twice.
                     Dim Check As CapClick.Checking_form = Application.OpenForms.OfType(Of CapClick.Checking_form).Single
                     Dim Drawn As Bitmap = DirectCast(Check.PictureBox1.Image, Bitmap)
                     Assert.True(Check.Label1.Visible)
                     ' Each probed pixel lies on an area's left edge. For example, (300,320) is on
                     ' x = 300 between y 300 and 340 of the C area, and (600,625) is on the scan
                     ' area's edge between y 600 and 650.
                     Assert.Equal(Color.Red.ToArgb, Drawn.GetPixel(300, 320).ToArgb)
                     Assert.Equal(Color.Pink.ToArgb, Drawn.GetPixel(250, 400).ToArgb)
                     Assert.Equal(Color.Green.ToArgb, Drawn.GetPixel(500, 150).ToArgb)
                     Assert.Equal(Color.Blue.ToArgb, Drawn.GetPixel(0, 50).ToArgb)
                     Assert.Equal(Color.DarkOrange.ToArgb, Drawn.GetPixel(600, 625).ToArgb)
                     ' A click on the picture is expected to close the check.
                     Raise(Check.PictureBox1, "OnClick", EventArgs.Empty)
                     Pump(200)
                     Assert.True(Check.IsDisposed)

                     ' Button3 opens the check again; the scan area is still drawn, but Label1 is
                     ' hidden.
                     Raise(F.Button3, "OnClick", EventArgs.Empty)
                     Pump(300)
                     Check = Application.OpenForms.OfType(Of CapClick.Checking_form).Single
                     Assert.Equal(Color.DarkOrange.ToArgb, DirectCast(Check.PictureBox1.Image, Bitmap).GetPixel(600, 625).ToArgb)
                     Assert.False(Check.Label1.Visible)
                     Raise(Check, "OnClick", EventArgs.Empty)
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    ''' <summary>
    ''' Each mode's columns, in screen coordinates when the virtual screen starts at (-1920,-200);
    ''' Esc and a click without a drag change nothing.
    ''' </summary>
    <Fact>
    Public Sub EachModeWritesItsOwnColumnsInScreenCoordinates()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Raise(F.Label_Add, "OnMouseUp", LeftUp())
                     ' A second record lets a mode that writes every row be told apart from one
                     ' that writes only the current row.
                     Assert.Equal(2, F.MyDataGridView1.RowCount)
                     F.MyDataGridView1.CurrentCell = F.MyDataGridView1(1, 0)
                     Dim Origin As New Point(-1920, -200)
                     ' Columns 31 to 46 are read before any drag; 31–34 must come out unchanged,
                     ' since no S drag runs here.
                     Dim Before As Integer() = Cells(F, 0, Enumerable.Range(31, 16).ToArray)
                     ' With origin (-1920,-200), this drag gives 30 by 20 at (100,50) in 35–38.
                     ' The next gives 100 by 100 at (80,100) in 43–46, the third 500 by 400 at
                     ' (0,0) in 39–42, and the Button1 drag gives the scan area (10,10) at 10 by
                     ' 20.
                     Drag(Sub() F.ContextMenuPositionSelect.PerformClick(), New Point(2020, 250), New Point(2050, 270), Origin)
                     Drag(Sub() F.TrackPictureAreaToolStripMenuItem.PerformClick(), New Point(2000, 300), New Point(2100, 400), Origin)
                     Drag(Sub() F.ToolStripMenuItemALLSearch.PerformClick(), New Point(1920, 200), New Point(2420, 600), Origin)
                     Drag(Sub() Raise(F.Button1, "OnClick", EventArgs.Empty), New Point(1930, 210), New Point(1940, 230), Origin)
                     Dim Expected As Integer() = CType(Before.Clone, Integer())
                     ' The twelve numbers replace indexes 4 to 15 of the copy, which are columns
                     ' 35 to 46.
                     Array.Copy({30, 20, 100, 50, 500, 400, 0, 0, 100, 100, 80, 100}, 0, Expected, 4, 12)
                     Assert.Equal(Expected, Cells(F, 0, Enumerable.Range(31, 16).ToArray))
                     ' The all-search area is expected on the second record too; the other modes
                     ' touch row 0 only.
                     Assert.Equal({500, 400, 0, 0}, Cells(F, 1, 39, 40, 41, 42))
                     Assert.Equal({"10", "10", "10", "20"}, {F.Scan_AreaX1, F.Scan_AreaY1, F.Scan_AreaW1, F.Scan_AreaH1})

                     ' The Drag timer fires at 100 ms with a click that does not move. This 600 ms
                     ' timer then presses Escape on Form2 if it is still showing, which lets Open
                     ' return.
                     Dim Esc As New Timer With {.Interval = 600}
                     AddHandler Esc.Tick, Sub()
                                              Dim P As CapClick.Form2 = Application.OpenForms.OfType(Of CapClick.Form2).FirstOrDefault
                                              If P Is Nothing OrElse Not P.Visible Then Return
                                              Esc.Stop()
                                              Raise(P, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                                          End Sub
                     Esc.Start()
                     Drag(Sub() F.ContextMenuSearchArea.PerformClick(), New Point(10, 10), New Point(10, 10))
                     ' Neither the motionless click nor Escape may change the search area written
                     ' above.
                     Assert.Equal({500, 400, 0, 0}, Cells(F, 0, 39, 40, 41, 42))
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    ''' <summary>Q: 100 with the record's picture at its place, less once the screen there differs.</summary>
    <Fact>
    Public Sub MatchTestGivesTheShareOfMatchingPixels()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Dim Known As Bitmap = Pattern(1)
                 Dim Shown As Form = ShowPicture(Known, 900, 700)
                 Try
                     ' Records Pattern(1) at (900,700) as row 0's picture.
                     Drag(Sub() Key(F, 0, Keys.S), New Point(900, 700), New Point(940, 730))
                     ' Q writes the share of matching pixels to column 27.
                     Key(F, 0, Keys.Q)
                     Assert.Equal(100.0, CDbl(F.MyDataGridView1(27, 0).Value))
                     Dim Half As New Bitmap(Known)
                     Using G As Graphics = Graphics.FromImage(Half)
                         ' Blacking out the left 20 of 40 columns changes 600 of the 1,200 pixels,
                         ' hence the expected 50.
                         G.FillRectangle(Brushes.Black, 0, 0, 20, 30)
                     End Using
                     Shown.BackgroundImage = Half
                     Shown.Refresh()
                     Pump(200)
                     Key(F, 0, Keys.Q)
                     Assert.Equal(50.0, CDbl(F.MyDataGridView1(27, 0).Value))
                     ' Dark blue (0, 0, 100) lies 67 from black in CIE L*a*b*, over a colour tolerance of 60.
                     Dim Dark As New Bitmap(40, 30)
                     Using G As Graphics = Graphics.FromImage(Dark)
                         G.Clear(Color.Black)
                     End Using
                     ' The stored picture is replaced by an all-black one of the same size, while
                     ' the screen shows dark blue, so every pixel pair is dark blue against black.
                     Dark.Save(TargetPath(F, 0), Imaging.ImageFormat.Bmp)
                     Using G As Graphics = Graphics.FromImage(Dark)
                         G.Clear(Color.FromArgb(0, 0, 100))
                     End Using
                     Shown.BackgroundImage = Dark
                     Shown.Refresh()
                     Pump(200)
                     ' Column 23 holds the colour tolerance the comparison uses.
                     F.MyDataGridView1(23, 0).Value = "60"
                     Key(F, 0, Keys.Q)
                     Assert.Equal(0.0, CDbl(F.MyDataGridView1(27, 0).Value))
                 Finally
                     Shown.Close()
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    ''' <summary>After the picture moves by (+50,-40), the position fix shifts this record only (No).</summary>
    <Fact>
    Public Sub PositionFixFindsTheMovedPictureAndShiftsTheRecord()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Dim Shown As Form = ShowPicture(Pattern(1), 900, 700)
                 Try
                     ' A second record is added to show that only the current one is shifted.
                     Raise(F.Label_Add, "OnMouseUp", LeftUp())
                     Drag(Sub() Key(F, 0, Keys.S), New Point(900, 700), New Point(940, 730))
                     ' C sets the click area at (905,705) in columns 37 and 38, inside the
                     ' picture.
                     Drag(Sub() Key(F, 0, Keys.C), New Point(905, 705), New Point(915, 715))
                     ' Moving the picture by (+50,-40) gives the shift the search must find.
                     Shown.Location = New Point(950, 660)
                     Pump(300)
                     F.MyDataGridView1.CurrentCell = F.MyDataGridView1(1, 0)
                     ' The FormPicSearch button starting with this caption limits the shift to the
                     ' current record; the returned title shows which dialog was answered.
                     Assert.Equal("レコードの位置のズレを修正", Answering(Sub() F.SerchPicturesToolStripMenuItem.PerformClick(), "このレコード"))
                     ' Both the picture position (33,34) and the click position (37,38) move by
                     ' (+50,-40): 900+50 = 950 and 705-40 = 665.
                     Assert.Equal({950, 660, 955, 665}, Cells(F, 0, 33, 34, 37, 38))
                     ' Row 1 never had an area and keeps its zeros.
                     Assert.Equal({0, 0, 0, 0}, Cells(F, 1, 33, 34, 37, 38))
                 Finally
                     Shown.Close()
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    ''' <summary>
    ''' Yes shifts every record, OK the head row and its Sub rows, Cancel none; a picture not on the
    ''' screen is reported and shifts nothing.
    ''' </summary>
    <Fact>
    Public Sub PositionFixReachesAllRecordsOrTheGroupAsChosen()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Dim Shown As Form = ShowPicture(Pattern(1), 900, 700)
                 Try
                     F.MyDataGridView1.CurrentCell = F.MyDataGridView1(1, 0)
                     ' A Sub is inserted under row 0 and a new record after it, giving head, Sub
                     ' and record.
                     Raise(F.Label_sub_puls, "OnMouseUp", LeftUp())
                     Raise(F.Label_Add, "OnMouseUp", LeftUp())
                     Assert.Equal({"", "Sub", ""}, Enumerable.Range(0, 3).Select(Function(R) CStr(F.MyDataGridView1(7, R).Value)))
                     Drag(Sub() Key(F, 0, Keys.S), New Point(900, 700), New Point(940, 730))
                     ' Each call starts again from row 0, the group's head, and answers
                     ' FormPicSearch with Choice.
                     Dim Fix As Func(Of String, String) = Function(Choice)
                                                              F.MyDataGridView1.CurrentCell = F.MyDataGridView1(1, 0)
                                                              Return Answering(Sub() F.SerchPicturesToolStripMenuItem.PerformClick(), Choice)
                                                          End Function
                     ' The picture now sits 10 pixels right of where it was captured.
                     Shown.Location = New Point(910, 700)
                     Pump(300)
                     Fix("このグループ")
                     ' The group choice moves the head from 900 to 910 and its Sub from 0 to 10,
                     ' while the third row stays 0. Column 37 shows the click positions moved by
                     ' the same 10.
                     Assert.Equal({910, 10, 0}, Column(F, 33))
                     Assert.Equal({10, 10, 0}, Column(F, 37))
                     Shown.Location = New Point(920, 700)
                     Pump(300)
                     ' With the picture 10 further right, Cancel leaves every row as it was.
                     Fix("キャンセル")
                     Assert.Equal({910, 10, 0}, Column(F, 33))
                     Fix("全てのレコード")
                     ' All records: each row gains 10, the third included.
                     Assert.Equal({920, 20, 10}, Column(F, 33))
                     Shown.Hide()
                     Pump(300)
                     ' With the picture hidden, the search finds nothing; the dialog that reports
                     ' this is answered with OK, and no row moves.
                     Assert.Equal("検索結果", Fix("OK"))
                     Assert.Equal({920, 20, 10}, Column(F, 33))
                 Finally
                     Shown.Close()
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub
End Class
