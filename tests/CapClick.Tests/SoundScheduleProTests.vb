Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>Sound, the schedule timer and the PRO upgrade, through Form1 as the program runs them.</summary>
Public Class SoundScheduleProTests

    <Fact>
    Public Sub SoundTestPlaysTheRowsFileAndSoundStopClosesIt()
        OnUi(Sub()
            ResetData()
            Dim F As CapClick.Form1 = StartApp()
            Try
                F.MyDataGridView1.Item(50, 0).Value = "bell.wav"
                ' The current cell sets which row the context menu acts on, here row 0.
                F.MyDataGridView1.CurrentCell = F.MyDataGridView1.Item(1, 0)
                Dim Commands As String() = NativeStderr(Sub()
                    F.ContextMenuSoundTest.PerformClick()
                    Raise(F.Label_Sound, "OnMouseUp", LeftUp())
                End Sub)
                ' The player closes any open file before opening the row's file from the Sound
                ' folder, and Label_Sound stops and closes it.
                Assert.Equal(New String() {"close MediaFile", "open """ & DataPath("Sound/bell.wav") & """ alias MediaFile", "play MediaFile",
                                           "stop MediaFile", "close MediaFile"}, Commands)
            Finally
                CloseApp(F)
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub ScheduleTimeReachedStartsAndThenStopsScanning()
        OnUi(Sub()
            ResetData()
            Dim F As CapClick.Form1 = StartApp()
            Try
                ' No record enabled, so scanning runs with nothing to act on.
                F.MyDataGridView1.Item(0, 0).Value = "○"
                ' In the last two seconds of a minute the test waits, so the minute read next
                ' cannot change before the schedule is set.
                If DateTime.Now.Second >= 58 Then Pump(2500)
                ' A Start row for this minute, which has just begun, and a Stop row for the next.
                Dim StartAt As DateTime = DateTime.Today.AddHours(DateTime.Now.Hour).AddMinutes(DateTime.Now.Minute)
                Dim StopAt As DateTime = StartAt.AddMinutes(1)
                AddSchedule(F, StartAt)
                AddSchedule(F, StopAt)
                ' The row is found by the minute in column 3, so the test does not depend on the
                ' grid's row order.
                Dim StopRow As Integer = If(F.MyDataGridView2.Item(3, 0).Value = StopAt.Minute, 0, 1)
                F.MyDataGridView2.CurrentCell = F.MyDataGridView2.Item(4, StopRow)
                ' Double-clicking column 4 of the later row is what makes it the Stop row that the
                ' asserts below expect.
                GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.MyDataGridView2, New Object() {New DataGridViewCellEventArgs(4, StopRow)})
                ' As Schedule_Set left them before this minute began: the Start row next.
                SetField(F, "Next_Schedule_Time", StartAt)
                SetField(F, "Next_Schedule_Status", "Start")

                ' The tick reaches the Start time, starts the scan and moves the next schedule to
                ' the Stop row, shown in Label15 and Label16.
                Tick(F)
                Assert.Equal("Stop", F.Label_Start.Text)
                Assert.Equal(StopAt.ToString("HH:mm") & ": Stop", F.Label15.Text & F.Label16.Text)

                ' The clock reaches the Stop time.
                SetField(F, "Next_Schedule_Time", DateTime.Now)
                Tick(F)
                ' Once the Stop time is reached, the tick sets StopStatus.
                Assert.True(Field(F, "StopStatus"))
            Finally
                CloseApp(F)
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub ATimePassedTodayIsNextDueTomorrow()
        OnUi(Sub()
            ResetData()
            Dim F As CapClick.Form1 = StartApp()
            Try
                F.MyDataGridView1.Item(0, 0).Value = "○"
                Dim Passed As DateTime = DateTime.Now.AddMinutes(-1)
                AddSchedule(F, Passed)
                Assert.Equal(Passed.ToString("HH:mm"), F.Label15.Text)
                ' A time that has already passed today is due in about 24 hours, tomorrow.
                Assert.InRange((CDate(Field(F, "Next_Schedule_Time")) - DateTime.Now).TotalHours, 23.9, 24)
                Tick(F)
                ' Nothing is due yet, so the tick leaves the scan stopped.
                Assert.Equal("Start", F.Label_Start.Text)
            Finally
                CloseApp(F)
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub UpgradeShowsTheSerialRefusesWrongCodesAndCancelKeepsTheFreeEdition()
        OnUi(Sub()
            ResetData()
            Dim F As CapClick.Form1 = StartApp()
            Try
                Dim Serial As String = Nothing
                Dim Refused As New List(Of String)
                Dim Stage As Integer = 0
                ' A wrong code without a due date, then one with a due date, then Cancel.
                Using Driver As Windows.Forms.Timer = Answering(Sub(Open)
                    If Open.GetType.Name = "MessageBoxForm" Then
                        Stage += 1
                        Refused.Add(MessageText(Open))
                        ClickButton(Open, "OK")
                        Return
                    End If
                    Dim Upgrade As CapClick.Form4 = DirectCast(Open, CapClick.Form4)
                    Stage += 1
                    ' Stage counts every dialog: 1, 3 and 5 are the upgrade form, and 2 and 4 are
                    ' its refusals, so the form opens again after each refusal.
                    Select Case Stage
                        Case 1
                            Serial = Upgrade.TextBox_Serial.Text
                            Upgrade.TextBox_Code.Text = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
                            Upgrade.Button_OK.PerformClick()
                        Case 3
                            Upgrade.CheckBox_None.Checked = False
                            Upgrade.DateTimePicker1.Value = New DateTime(2031, 12, 24)
                            Upgrade.Button_OK.PerformClick()
                        Case 5
                            Upgrade.Button_Cancel.PerformClick()
                    End Select
                End Sub)
                    Raise(F.Label7, "OnMouseUp", LeftUp())
                End Using
                Assert.Equal(5, Stage)
                Assert.NotEmpty(Serial)
                ' The serial shown in the form is SerialT(2).
                Assert.Equal(F.SerialT(2), Serial)
                Assert.Equal(2, Refused.Count)
                Assert.All(Refused, Sub(Text) Assert.StartsWith("認証コードが間違っています", Text))
                Assert.False(F.IsDisposed)
                ' After Cancel the free edition is unchanged: same title, empty Password1 and
                ' Expire1, and Timer3 still running.
                Assert.Equal("CapClick5.0", F.Text)
                Assert.Equal("", F.Password1)
                Assert.Equal("", F.Expire1)
                Assert.True(F.Timer3.Enabled)
            Finally
                CloseApp(F)
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub ARunWithADueDateClosesOncePassedAndOneWithoutStaysOpen()
        OnUi(Sub()
            ResetData()
            Dim F As CapClick.Form1 = StartApp()
            Dim Said As New List(Of String)
            Using Driver As Windows.Forms.Timer = Answering(Sub(Open)
                Said.Add(MessageText(Open))
                ClickButton(Open, "OK")
            End Sub)
                ' Before the time runs out, the tick leaves the form open.
                Tick(F)
                Assert.False(F.IsDisposed)
                ' Half-second ticks left, as FirstChecking2 sets them for a code with a due date.
                F.Taiken_Time2_Max = 1
                Tick(F)
            End Using
            Assert.True(F.IsDisposed)
            ' The only message is the one shown as the program closes itself.
            Assert.Equal(New String() {"CapClick PROの使用期限が過ぎました。プログラムを終了します。"}, Said.ToArray)
        End Sub)
    End Sub

    <Fact>
    Public Sub ADeletedScheduleStaysDeletedAfterARestart()
        OnUi(Sub()
            ResetData()
            Dim F As CapClick.Form1 = StartApp()
            AddSchedule(F, New DateTime(2000, 1, 1, 8, 0, 0))
            AddSchedule(F, New DateTime(2000, 1, 1, 9, 0, 0))
            F.MyDataGridView2.CurrentCell = F.MyDataGridView2.Item(1, 0)
            ' The menu deletes the current row, the 8:00 one, and the 9:00 row is what remains
            ' after the restart.
            F.削除ToolStripMenuItem.PerformClick()
            Assert.Equal(1, F.MyDataGridView2.RowCount)
            CloseApp(F)
            F = StartApp()
            Try
                Assert.Equal(1, F.MyDataGridView2.RowCount)
                Assert.Equal(9, CInt(F.MyDataGridView2.Item(1, 0).Value))
            Finally
                CloseApp(F)
            End Try
        End Sub)
    End Sub

    Private Sub AddSchedule(ByVal F As CapClick.Form1, ByVal At As DateTime)
        ' TextBox1 takes the hour and TextBox2 the minute; the label's mouse-up adds them as a
        ' schedule row.
        F.TextBox1.Text = At.Hour.ToString
        F.TextBox2.Text = At.Minute.ToString
        Raise(F.Label_Schedule_Add, "OnMouseUp", LeftUp())
    End Sub

    Private Function Field(ByVal F As CapClick.Form1, ByVal Name As String) As Object
        ' Reflection reads a non-public instance field by name; a wrong name makes GetField return
        ' Nothing and the call fail.
        Return GetType(CapClick.Form1).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)
    End Function

    Private Sub SetField(ByVal F As CapClick.Form1, ByVal Name As String, ByVal Value As Object)
        GetType(CapClick.Form1).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(F, Value)
    End Sub

    ''' <summary>Timer3 ticks.</summary>
    Private Sub Tick(ByVal F As CapClick.Form1)
        ' Calling the protected OnTick runs Timer3's Tick handlers at once, without waiting for
        ' the timer.
        GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F.Timer3, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' A timer that hands the dialog on top to Act, as the user answers it. Act runs after the tick
    ''' returns, because a tick that is still running (in the dialog Act opens) does not come again.
    ''' </summary>
    Private Function Answering(ByVal Act As Action(Of Form)) As Windows.Forms.Timer
        Dim Driver As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler Driver.Tick, Sub()
            ' The last visible modal form in OpenForms is taken as the dialog on top.
            Dim Top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(Open) Open.Visible AndAlso Open.Modal)
            If Top IsNot Nothing Then Top.BeginInvoke(New Action(Sub() Act(Top)))
        End Sub
        Driver.Start()
        Return Driver
    End Function

    Private Function MessageText(ByVal Box As Form) As String
        ' The text is read from the message box form's private msgbox_text field.
        Return Box.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)
    End Function

    <DllImport("libc")> Private Shared Function dup(ByVal Fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function dup2(ByVal Fd As Integer, ByVal Fd2 As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function close(ByVal Fd As Integer) As Integer
    End Function

    ''' <summary>Runs Body with the process's native standard error sent to a file; returns the mciSendString commands written.</summary>
    Private Function NativeStderr(ByVal Body As Action) As String()
        Dim TempFile As String = Path.GetTempFileName
        ' Descriptor 2 is native standard error; a copy is kept so it can be put back.
        Dim Saved As Integer = dup(2)
        Using Capture As New FileStream(TempFile, FileMode.Create)
            ' dup2 points descriptor 2 at the capture file, so native writes during Body go to
            ' that file.
            dup2(Capture.SafeFileHandle.DangerousGetHandle.ToInt32, 2)
            Try
                Body()
            Finally
                ' Standard error is restored and the saved copy closed, even when Body throws.
                dup2(Saved, 2)
                close(Saved)
            End Try
        End Using
        Dim Lines As String() = File.ReadAllLines(TempFile)
        File.Delete(TempFile)
        ' Only lines with the 15-character prefix "mciSendString: " are kept, and the prefix is
        ' cut off.
        Return Lines.Where(Function(L) L.StartsWith("mciSendString: ")).Select(Function(L) L.Substring(15)).ToArray
    End Function
End Class
