Imports System.Reflection

''' <summary>
''' Test and Start/Stop scanning, through Form1 as the program joins them. A borderless
''' window (Target) shows a picture at a known place and notes the mouse and keys that reach it.
''' </summary>
Public Class ScanTests

    Private Class Target
        Inherits Form
        ''' <summary>
        ''' Got keeps entries in the order they arrive: a mouse press gives the button name and the
        ''' screen point, and a key gives "key" and its key code name, so tests can compare the
        ''' whole list.
        ''' </summary>
        Public ReadOnly Got As New List(Of String)
        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.Manual
            ' With no border the client area starts at the window's corner, so a client point (x,
            ' y) is the screen point (TX + x, TY + y); SetRecord and the asserts depend on this.
            Bounds = New Rectangle(TX, TY, 200, 150)
            ShowInTaskbar = False
            KeyPreview = True
            BackColor = Color.White
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' The red block covers client (20,20) to (79,59), so on screen it is TX+20..TX+79 by
            ' TY+20..TY+59, and the navy square inside it keeps the block from being one colour.
            e.Graphics.FillRectangle(Brushes.Firebrick, 20, 20, 60, 40)
            e.Graphics.FillRectangle(Brushes.Navy, 40, 30, 20, 20)
            e.Graphics.FillEllipse(Brushes.SeaGreen, 110, 70, 60, 50)
        End Sub
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            ' Adding Left and Top turns the client point into a screen point; a press at client
            ' (30,20) is logged as "Left TX+30,TY+20".
            Got.Add(e.Button.ToString & " " & (Left + e.X) & "," & (Top + e.Y))
        End Sub
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            Got.Add("key " & e.KeyCode.ToString)
        End Sub
    End Class

    ' The target window's place on the screen, clear of Form1.
    Private Const TX As Integer = 1000
    Private Const TY As Integer = 700

    ''' <summary>
    ''' Starts CapClick with its one fresh record plus Rows - 1 more, and the target window; settings
    ''' that make Timer1 wait long, so the tests run each pass themselves.
    ''' </summary>
    Private Function Prepare(ByVal Rows As Integer, ByRef T As Target) As CapClick.Form1
        ' Without a record table the start writes an empty one and adds the one fresh record. (Over
        ' a saved table, the start's fresh record stays out of the grid under Mono: a fault of the start.)
        If File.Exists(DataPath("System/click.csv")) Then File.Delete(DataPath("System/click.csv"))
        ' The fresh table gives one row, row 0, before the loop below adds more rows.
        Dim F As CapClick.Form1 = StartApp()
        ' A message box (a failed check) is answered, so it cannot hold the run.
        Answer = New Windows.Forms.Timer With {.Interval = 200}
        ' ToList copies the open forms first, because clicking OK closes the box and changes
        ' Application.OpenForms while the loop runs.
        AddHandler Answer.Tick, Sub()
                                    For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If Open.Modal AndAlso Open.GetType.Name = "MessageBoxForm" Then ClickButton(Open, "OK")
                                    Next
                                End Sub
        Answer.Start()
        ' This runs Rows - 1 times, so Rows = 1 adds no row and Rows = 2 adds one.
        For i As Integer = 2 To Rows
            Raise(F.Label_Add, "OnMouseUp", LeftUp())
        Next
        ' With 100 in TextBox9 and TextBox10, Timer1 waits long; the Start test sets both to 1 so
        ' the timer fires by itself.
        F.TextBox9.Text = "100"
        F.TextBox10.Text = "100"
        F.TextBox11.Text = "100"
        F.TextBox12.Text = "100"
        F.TextBox13.Text = "1"
        F.TextBox14.Text = "1"
        F.TextBox15.Text = "10"
        F.TextBox_Tracking.Text = "100"
        F.RadioButton1.Checked = True
        F.Scan_AreaW1 = "0"
        T = New Target
        ' The window must be shown and painted before SetRecord copies the red block from the
        ' screen, so Pump gives it time to draw.
        T.Show()
        Pump(500)
        Return F
    End Function

    ''' <summary>
    ''' Row's picture: Shown cuts it from the screen at the target's red block (TX+20, TY+20, 60x40);
    ''' otherwise a plain picture that is nowhere on screen. The action area is the same block, acting
    ''' with Action.
    ''' </summary>
    Private Sub SetRecord(ByVal F As CapClick.Form1, ByVal Row As Integer, ByVal Shown As Boolean, Optional ByVal Action As String = "Click")
        ' 60 x 40 is the size of the red block, so a shown picture matches it pixel for pixel.
        Dim Pic As New Bitmap(60, 40)
        Using G As Graphics = Graphics.FromImage(Pic)
            ' The absent picture is one colour that the target never draws, so no part of the
            ' screen matches it.
            If Shown Then G.CopyFromScreen(New Point(TX + 20, TY + 20), New Point(0, 0), Pic.Size) Else G.Clear(Color.FromArgb(1, 2, 3))
        End Using
        ' The file is named by the row's column 29, so the picture saved here is the one that row
        ' looks for.
        Pic.Save(DataPath("System/Target/" & F.MyDataGridView1.Item(29, Row).Value & ".bmp"), Imaging.ImageFormat.Bmp)
        Pic.Dispose()
        ' Columns 31-34 are the picture's width, height, left and top, and 35-38 are the same for
        ' the action area; both start on the red block, whose centre is (TX+50, TY+40).
        Dim Values() As Integer = {60, 40, TX + 20, TY + 20, 60, 40, TX + 20, TY + 20}
        For c As Integer = 0 To 7
            F.MyDataGridView1.Item(31 + c, Row).Value = Values(c)
        Next
        F.MyDataGridView1.Item(9, Row).Value = Action
    End Sub

    ''' <summary>One scan pass: Timer1's Tick raised as the timer raises it, then the input delivered.</summary>
    Private Sub Pass(ByVal F As CapClick.Form1)
        ' OnTick is protected, so reflection calls it; this runs Timer1's Tick handlers now,
        ' whether or not the timer is enabled.
        GetType(Windows.Forms.Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.Timer1, New Object() {EventArgs.Empty})
        ' The input sent during the tick reaches Target only after messages are pumped.
        Pump(300)
    End Sub

    Private Sub StartStop(ByVal F As CapClick.Form1)
        Raise(F.Label_Start, "OnClick", LeftUp())
    End Sub

    ''' <summary>
    ''' Prepare starts this timer and Finish stops it, so each test needs exactly one Prepare and
    ''' one Finish.
    ''' </summary>
    Private Answer As Windows.Forms.Timer

    Private Sub Finish(ByVal F As CapClick.Form1, ByVal T As Target)
        Answer.Stop()
        ' Label_Start reads "Stop" while a scan runs; the scan is stopped before the windows close
        ' so Timer1 cannot act on them afterwards.
        If F.Label_Start.Text = "Stop" Then StartStop(F)
        T.Close()
        CloseApp(F)
    End Sub

    <Fact>
    Public Sub TestMarksShownAndAbsentPicturesWithTimesAndDoesNothing()
        OnUi(Sub()
                 Dim T As Target = Nothing
                 Dim F As CapClick.Form1 = Prepare(2, T)
                 Try
                     SetRecord(F, 0, True)
                     SetRecord(F, 1, False)
                     ' The Test button checks every row once without starting a scan: column 27
                     ' gets OK or NG and column 28 a time, and it sends no input and leaves the
                     ' count in column 3 at "0".
                     Raise(F.Label_Test, "OnClick", EventArgs.Empty)
                     Pump(300)
                     Assert.Equal("OK", F.MyDataGridView1.Item(27, 0).Value)
                     Assert.Equal("NG", F.MyDataGridView1.Item(27, 1).Value)
                     Assert.InRange(CDbl(F.MyDataGridView1.Item(28, 0).Value), 0, 5)
                     Assert.Empty(T.Got)
                     Assert.Equal("Start", F.Label_Start.Text)
                     Assert.Equal("0", F.MyDataGridView1.Item(3, 0).Value)
                 Finally
                     Finish(F, T)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub StartClicksWhereThePictureIsShownCountsAndStopEnds()
        OnUi(Sub()
                 Dim T As Target = Nothing
                 Dim F As CapClick.Form1 = Prepare(1, T)
                 Try
                     SetRecord(F, 0, True)
                     ' Short waits let Timer1 run the passes by itself in this test, unlike the
                     ' others, which call Pass.
                     F.TextBox9.Text = "1"
                     F.TextBox10.Text = "1"
                     StartStop(F)
                     Assert.Equal("Stop", F.Label_Start.Text)
                     Dim Clock As Stopwatch = Stopwatch.StartNew
                     ' The loop waits up to 5 seconds for the first click.
                     While T.Got.Count = 0 And Clock.ElapsedMilliseconds < 5000
                         Pump(50)
                     End While
                     StartStop(F)
                     ' The click lands at the centre of the 60 x 40 action area: TX+20+30,
                     ' TY+20+20.
                     Assert.Equal("Left " & (TX + 50) & "," & (TY + 40), T.Got(0))
                     ' Column 3 holds the count and column 4 the change, both written by the
                     ' click.
                     Assert.Equal("1", F.MyDataGridView1.Item(3, 0).Value)
                     Assert.Equal("+1", F.MyDataGridView1.Item(4, 0).Value)
                     Assert.Equal("No. 1", F.Label42.Text)
                     Assert.Equal("Start", F.Label_Start.Text)
                     Assert.False(F.Timer1.Enabled)
                     Dim Saved As String() = File.ReadAllLines(DataPath("System/click.csv"), Text.Encoding.GetEncoding("shift_jis"))
                     Assert.StartsWith("●,1,Name,1,+1,", Saved(1))
                 Finally
                     Finish(F, T)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SubRowsAreAndConditionsAndNTurnsShownIntoNotShown()
        OnUi(Sub()
                 Dim T As Target = Nothing
                 Dim F As CapClick.Form1 = Prepare(2, T)
                 Try
                     SetRecord(F, 0, True)
                     SetRecord(F, 1, False)
                     ' As a Sub row, row 1's condition is added to row 0's, and row 1's picture is
                     ' absent, so this first pass clicks nothing.
                     F.MyDataGridView1.Item(7, 1).Value = "Sub"
                     StartStop(F)
                     Pass(F)
                     Assert.Empty(T.Got)
                     ' N turns row 1's absent picture into a met condition, so both conditions now
                     ' hold and row 0 clicks once.
                     F.MyDataGridView1.Item(8, 1).Value = "N"
                     Pass(F)
                     Assert.Single(T.Got)
                     ' N on row 0 turns its shown picture into an unmet condition, so the count
                     ' stays at one.
                     F.MyDataGridView1.Item(8, 0).Value = "N"
                     Pass(F)
                     Assert.Single(T.Got)
                 Finally
                     Finish(F, T)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SearchMovesTheActionByTheOffsetUnlessPin()
        OnUi(Sub()
                 Dim T As Target = Nothing
                 Dim F As CapClick.Form1 = Prepare(1, T)
                 Try
                     SetRecord(F, 0, True)
                     ' The picture was stored 30 left of and 10 below where it is shown now.
                     F.MyDataGridView1.Item(33, 0).Value = TX - 10
                     F.MyDataGridView1.Item(34, 0).Value = TY + 30
                     For c As Integer = 35 To 38
                         ' The action area is 100 x 60 at (TX+40, TY+60), centre (TX+90, TY+90);
                         ' the picture is found 30 right of and 10 above its stored place, so the
                         ' click moves to (TX+120, TY+80).
                         F.MyDataGridView1.Item(c, 0).Value = {100, 60, TX + 40, TY + 60}(c - 35)
                     Next
                     F.MyDataGridView1.Item(19, 0).Value = "Yes"
                     F.MyDataGridView1.Item(20, 0).Value = "1"
                     StartStop(F)
                     Pass(F)
                     Assert.Equal({"Left " & (TX + 90 + 30) & "," & (TY + 90 - 10)}, T.Got)
                     StartStop(F)
                     ' With Pin the offset is not applied: the new area at (TX+100, TY+50) is
                     ' clicked at its centre (TX+150, TY+80).
                     F.MyDataGridView1.Item(21, 0).Value = "Pin"
                     F.MyDataGridView1.Item(37, 0).Value = TX + 100
                     F.MyDataGridView1.Item(38, 0).Value = TY + 50
                     StartStop(F)
                     Pass(F)
                     Assert.Equal("Left " & (TX + 150) & "," & (TY + 80), T.Got(1))
                     ' A search area whose left edge is the picture's, from a row above it, finds it too.
                     StartStop(F)
                     F.MyDataGridView1.Item(21, 0).Value = ""
                     For c As Integer = 39 To 42
                         ' Columns 39-42 give a 100 x 60 search area at (TX+20, TY+10), which
                         ' holds the block; without Pin the offset comes back, so the click is
                         ' (TX+150+30, TY+80-10).
                         F.MyDataGridView1.Item(c, 0).Value = {100, 60, TX + 20, TY + 10}(c - 39)
                     Next
                     StartStop(F)
                     Pass(F)
                     Assert.Equal("Left " & (TX + 180) & "," & (TY + 70), T.Got(2))
                 Finally
                     Finish(F, T)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub ClickTypesActionsRepeatAndActRows()
        OnUi(Sub()
                 Dim T As Target = Nothing
                 Dim F As CapClick.Form1 = Prepare(2, T)
                 Try
                     SetRecord(F, 0, True)
                     SetRecord(F, 1, True, "Right Click")
                     F.MyDataGridView1.Item(7, 1).Value = "Act"
                     F.MyDataGridView1.Item(13, 0).Value = "A"
                     ' With A, row 0 clicks across its 30 x 20 area in steps of 10: x at +20, +30,
                     ' +40 for each y at +20 and +30, six clicks, row by row.
                     F.MyDataGridView1.Item(35, 0).Value = 30
                     F.MyDataGridView1.Item(36, 0).Value = 20
                     ' Row 1 acts after row 0, and column 11 = 2 repeats its right click at the
                     ' centre (TX+50, TY+40) twice.
                     F.MyDataGridView1.Item(11, 1).Value = "2"
                     StartStop(F)
                     Pass(F)
                     Dim A As New List(Of String)
                     For Each Y As Integer In {TY + 20, TY + 30}
                         For Each X As Integer In {TX + 20, TX + 30, TX + 40}
                             A.Add("Left " & X & "," & Y)
                         Next
                     Next
                     A.Add("Right " & (TX + 50) & "," & (TY + 40))
                     A.Add("Right " & (TX + 50) & "," & (TY + 40))
                     Assert.Equal(A, T.Got)

                     T.Got.Clear()
                     F.MyDataGridView1.Item(13, 0).Value = "R"
                     F.MyDataGridView1.Item(9, 1).Value = "C/S + A"
                     ' Column 47 holds the key codes for "C/S + A": 17, 16 and 65 are the Windows
                     ' codes for Control, Shift and A, and they reach Target in that order.
                     F.MyDataGridView1.Item(47, 1).Value = "17/16/65"
                     F.MyDataGridView1.Item(11, 1).Value = ""
                     Pass(F)
                     ' R gives a random point, so only its range is checked, and only within the
                     ' red block; row 1 now sends keys and no click.
                     Dim P() As String = T.Got(0).Split(" "c, ","c)
                     Assert.InRange(CInt(P(1)), TX + 20, TX + 49)
                     Assert.InRange(CInt(P(2)), TY + 20, TY + 39)
                     Assert.Equal({"key ControlKey", "key ShiftKey", "key A"}, T.Got.Skip(1))
                 Finally
                     Finish(F, T)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub LimitSkipsTheRecordAndLStopsTheScan()
        OnUi(Sub()
                 Dim T As Target = Nothing
                 Dim F As CapClick.Form1 = Prepare(1, T)
                 Try
                     SetRecord(F, 0, True)
                     ' Column 17 = 2 limits row 0 to two actions: the third pass skips it, but the
                     ' scan goes on.
                     F.MyDataGridView1.Item(17, 0).Value = "2"
                     StartStop(F)
                     Pass(F)
                     Pass(F)
                     Pass(F)
                     Assert.Equal(2, T.Got.Count)
                     Assert.Equal("Stop", F.Label_Start.Text)
                     StartStop(F)
                     F.MyDataGridView1.Item(3, 0).Value = "0"
                     ' With the count back at 0 and L set, the pass that reaches the limit also
                     ' stops the scan and disables Timer1.
                     F.MyDataGridView1.Item(16, 0).Value = "L"
                     StartStop(F)
                     Pass(F)
                     Assert.Equal("Stop", F.Label_Start.Text)
                     Pass(F)
                     Assert.Equal("Start", F.Label_Start.Text)
                     Assert.False(F.Timer1.Enabled)
                     Assert.Equal(4, T.Got.Count)
                     ' L with its limit left empty sets no limit, so the scan starts.
                     F.MyDataGridView1.Item(17, 0).Value = ""
                     StartStop(F)
                     Assert.Equal("Stop", F.Label_Start.Text)
                 Finally
                     Finish(F, T)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub SRecordsPauseTheScanAtTheCounterMaximumThenItGoesOn()
        OnUi(Sub()
                 Dim T As Target = Nothing
                 Dim F As CapClick.Form1 = Prepare(1, T)
                 Try
                     SetRecord(F, 0, True)
                     ' For an S row, TextBox11 and TextBox12 set the counter maximum; Label34
                     ' shows count / maximum.
                     F.MyDataGridView1.Item(15, 0).Value = "S"
                     F.TextBox11.Text = "2"
                     F.TextBox12.Text = "2"
                     StartStop(F)
                     Pass(F)
                     Assert.Equal("1 / 2", F.Label34.Text)
                     Assert.True(F.Timer1.Enabled)
                     Pass(F)
                     ' The second action reaches 2 of 2, so Timer1 is disabled and the scan
                     ' pauses.
                     Assert.False(F.Timer1.Enabled)
                     Pump(600)
                     ' During the pause Label33 shows the time left as minutes and seconds, 00 or
                     ' 01 minutes for a pause of about one minute.
                     Assert.Matches("^0[01]:[0-5][0-9]$", F.Label33.Text)
                     Pass(F)
                     ' A pass during the pause does nothing, so the count stays at 2.
                     Assert.Equal(2, T.Got.Count)
                     ' The pause of one minute is over.
                     GetType(CapClick.Form1).GetField("StopCounterEnd", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, DateTime.Now)
                     ' The wait gives the program time to see the end of the pause: Timer1 runs
                     ' again and the counter goes back to 0.
                     Pump(600)
                     Assert.True(F.Timer1.Enabled)
                     Assert.Equal("0 / 2", F.Label34.Text)
                     Pass(F)
                     Assert.Equal(3, T.Got.Count)
                 Finally
                     Finish(F, T)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub TrackingSavesPicturesUnderTheSizeCapAndLogsText()
        OnUi(Sub()
                 Dim T As Target = Nothing
                 Dim F As CapClick.Form1 = Prepare(1, T)
                 Try
                     SetRecord(F, 0, True)
                     ' P/T in column 24 asks for a saved picture and a log line for the record.
                     F.MyDataGridView1.Item(24, 0).Value = "P/T"
                     F.TextBox_Tracking.Text = "1"
                     For Each Old As String In Directory.GetFiles(DataPath("Tracking"))
                         File.Delete(Old)
                     Next
                     File.Delete(DataPath("log.txt"))
                     For i As Integer = 1 To 2
                         ' Two old files of 600 KiB each: old1 dated two days ago and old2 one day
                         ' ago (AddDays(i - 3)).
                         File.WriteAllBytes(DataPath("Tracking/old" & i & ".jpg"), New Byte(600 * 1024 - 1) {})
                         File.SetLastWriteTime(DataPath("Tracking/old" & i & ".jpg"), DateTime.Now.AddDays(i - 3))
                     Next
                     StartStop(F)
                     Pass(F)
                     Dim Left As String() = Directory.GetFiles(DataPath("Tracking")).Select(Function(p) Path.GetFileName(p)).ToArray
                     ' To stay under the cap set by TextBox_Tracking, the oldest file is deleted
                     ' first and the newer one is kept.
                     Assert.DoesNotContain("old1.jpg", Left)
                     Assert.Contains("old2.jpg", Left)
                     Assert.Single(Left.Where(Function(n) n.EndsWith("_No1.jpg")))
                     ' log.txt gets one line, ending with the record's number, name and action.
                     Assert.EndsWith(",1,Name,Click", File.ReadAllLines(DataPath("log.txt")).Single)
                 Finally
                     Finish(F, T)
                 End Try
             End Sub)
    End Sub
End Class
