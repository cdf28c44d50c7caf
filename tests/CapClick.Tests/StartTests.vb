''' <summary>The start and the settings kept, through Form1 as the program runs it.</summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartWritesDataAsksAgreementAndShowsOneFreeRecord()
        ' Each test resets the data folder first, so every start begins from an empty store and
        ' the tests do not depend on each other's order.
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 Try
                     Assert.Equal(New String() {"Form3"}, Seen.ToArray)
                     ' The start must create all six files, including the sound file under its
                     ' spelling "Defult.mp3".
                     For Each Name As String In {"System/click.csv", "System/schedule.csv", "System/schema.ini", "System/personal_settings", "System/default.bmp", "Sound/Defult.mp3"}
                         Assert.True(File.Exists(DataPath(Name)), Name)
                     Next
                     Assert.False(F.IsDisposed)
                     Assert.Equal("CapClick5.0", F.Text)
                     Assert.Equal(51, F.MyDataGridView1.ColumnCount)
                     Assert.Equal(1, F.MyDataGridView1.RowCount)
                     ' The one record row carries "●" in column 0, and column 29 gives the file
                     ' name of its target image, checked just below.
                     Assert.Equal("●", F.MyDataGridView1.Item(0, 0).Value)
                     Assert.True(File.Exists(DataPath("System/Target/" & F.MyDataGridView1.Item(29, 0).Value & ".bmp")))
                     Assert.Equal(6, F.MyDataGridView2.ColumnCount)
                     Assert.Equal(0, F.MyDataGridView2.RowCount)
                 Finally
                     CloseApp(F)
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub DecliningTheAgreementClosesWithoutSaving()
        OnUi(Sub()
                 ResetData()
                 ' Declining the agreement disposes the form before StartApp returns.
                 Dim F As CapClick.Form1 = StartApp(Agree:=False)
                 Assert.Equal(New String() {"Form3"}, Seen.ToArray)
                 Assert.True(F.IsDisposed)
                 Assert.Equal("", File.ReadAllLines(DataPath("System/personal_settings"))(0))
             End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAndScheduleAreKeptForTheNextStart()
        OnUi(Sub()
                 ResetData()
                 Dim F As CapClick.Form1 = StartApp()
                 F.TextBox9.Text = "3"
                 F.TextBox1.Text = "7"
                 F.TextBox2.Text = "5"
                 ' With 7 in TextBox1 and 5 in TextBox2, the left mouse-up on the add label makes
                 ' a schedule row holding 7 in column 1 and 5 in column 3.
                 Raise(F.Label_Schedule_Add, "OnMouseUp", LeftUp())
                 Assert.Equal(1, F.MyDataGridView2.RowCount)
                 CloseApp(F)
                 ' The settings are read as Shift_JIS and kept as one
                 ' "name_____@CapClick@_____value" line per setting.
                 Dim Saved As String() = File.ReadAllLines(DataPath("System/personal_settings"), Text.Encoding.GetEncoding("shift_jis"))
                 Assert.NotEqual("", Saved(0))
                 Assert.Contains("Scan_Interval_Min_____@CapClick@_____3", Saved)
                 ' A field left empty in the record table loads as an empty cell.
                 Dim Table As String() = File.ReadAllLines(DataPath("System/click.csv"), Text.Encoding.GetEncoding("shift_jis"))
                 ' Table(1) is the first line after the header, the single record row; replacing
                 ' ",zCapc," with ",," blanks that one field.
                 Table(1) = Table(1).Replace(",zCapc,", ",,")
                 File.WriteAllLines(DataPath("System/click.csv"), Table, Text.Encoding.GetEncoding("shift_jis"))

                 F = StartApp()
                 Try
                     Assert.Empty(Seen)
                     Assert.False(F.IsDisposed)
                     Assert.Equal("3", F.TextBox9.Text)
                     Assert.Equal(1, F.MyDataGridView2.RowCount)
                     Assert.Equal(7, CInt(F.MyDataGridView2.Item(1, 0).Value))
                     Assert.Equal(5, CInt(F.MyDataGridView2.Item(3, 0).Value))
                     Assert.Equal("Start", F.MyDataGridView2.Item(4, 0).Value)
                     ' The schedule time is shown zero-padded, so hour 7 and minute 5 become
                     ' "07:05".
                     Assert.Equal("07:05", F.Label15.Text)
                     Assert.Equal(1, F.MyDataGridView1.RowCount)
                 Finally
                     CloseApp(F)
                 End Try
                 ' The free edition starts each run with one fresh record, and that is what is saved.
                 Assert.Equal(2, File.ReadAllLines(DataPath("System/click.csv")).Length)
             End Sub)
    End Sub
End Class
