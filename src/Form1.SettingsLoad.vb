Imports System.IO


Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Text
Imports Microsoft.Win32.SafeHandles
Imports Microsoft.VisualBasic.FileIO


Imports CapClick.Form1

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the personal settings file under FilePath01 into the form's settings fields, then
    ''' applies those values to the text boxes, the delay combo box, the switch images and the
    ''' grid's column visibility. The file is decoded as Shift_JIS. Its first line is kept whole in
    ''' dpower3, and every later line is a key and a value joined by a marker string, dispatched by
    ''' key in one Select Case. The fields are normalised after the loop and only then pushed to the
    ''' controls, so the controls show the final values whatever order the lines came in. An
    ''' exception inside the Try, such as a line with no marker, a bad Boolean, a bad delay index or
    ''' a missing grid column, shows a reset prompt: No closes the form, Yes writes built-in
    ''' defaults and applies them to the same controls.
    ''' </summary>
    Private Sub SavedataOpen()


        ' The path is built by plain concatenation, so FilePath01 must already end with a
        ' separator for the data folder to be found; the file name has no extension.
        Dim FILE_NAME11 As String = FilePath01 + "data/System/personal_settings"            '設定ファイル名
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")   ' 文字コード
        ' The read and the first-line access below sit outside the Try, so a missing, locked or
        ' empty file throws to the caller instead of reaching the reset prompt.
        Dim all_streams() As String = CType(File.ReadAllLines(FILE_NAME11, enc), String())    ' 行毎のファイル内容を配列に取得
        Dim dd2() As String
        ' The first line is not a key/value pair; it is stored verbatim, and because the loop
        ' starts at index 1 it is never matched against the keys below.
        dpower3 = all_streams(0)
        Try
            ' A file with only its first line runs this loop zero times, and every field keeps
            ' whatever value it held before the call.
            For i As Integer = 1 To all_streams.Length - 1
                ' With a limit of 2 only the first marker splits, so a value may itself contain
                ' the marker: "Key" + marker + "a" + marker + "b" gives dd2(0) = "Key" and dd2(1)
                ' = "a" + marker + "b". A line with no marker gives a one-element array.
                dd2 = (Split(all_streams(i), "_____@CapClick@_____", 2))

                ' Keys that match no case are skipped silently, and a key repeated in the file is
                ' overwritten by its last occurrence. A known key on a line without the marker
                ' fails on dd2(1) with an index exception, which sends control to the reset
                ' prompt.
                Select Case dd2(0)
                    Case "Serial No"
                        Serial_No1 = dd2(1)
                    Case "Password"
                        Password1 = dd2(1)
                    Case "Expire"
                        Expire1 = dd2(1)
                        ' The literal "None" stands for no expiry and puts a fixed date string
                        ' into Due_date1; any other text is copied to Due_date1 as it is, with no
                        ' date check here.
                        If Expire1 = "None" Then
                            Due_date1 = "3456/7/8"
                        Else
                            Due_date1 = Expire1
                        End If
                    Case "Scan_Interval_Max"
                        ' Values are kept as the text read; this loop does no number or range
                        ' check, and of the numeric settings only DelayTime1 is parsed in this
                        ' method.
                        Scan_Interval_Max1 = dd2(1)
                    Case "Scan_Interval_Min"
                        Scan_Interval_Min1 = dd2(1)

                    Case "Counter_Max"
                        Counter_Max1 = dd2(1)
                    Case "Counter_Min"
                        Counter_Min1 = dd2(1)
                    Case "S_Stop_Max"
                        S_Stop_Max1 = dd2(1)
                    Case "S_Stop_Min"
                        S_Stop_Min1 = dd2(1)
                    Case "DelayTime"
                        DelayTime1 = dd2(1)
                    Case "Tracking_Max_Size"
                        Tracking_Max_Size1 = dd2(1)
                    Case "AreaClickPixcels"
                        AreaClickPixcels1 = dd2(1)
                    Case "Scan_AreaX"
                        Scan_AreaX1 = dd2(1)
                    Case "Scan_AreaY"
                        Scan_AreaY1 = dd2(1)
                    Case "Scan_AreaW"
                        Scan_AreaW1 = dd2(1)
                    Case "Scan_AreaH"
                        Scan_AreaH1 = dd2(1)
                    Case "Active_Highlight"
                        ' Boolean.Parse accepts "True" or "False" in any letter case, with
                        ' surrounding white space; any other text raises FormatException and leads
                        ' to the reset prompt.
                        Active_Highlight1 = Boolean.Parse(dd2(1))
                    Case "Track_Pic"
                        Track_Pic1 = Boolean.Parse(dd2(1))
                    Case "D_Name"
                        ' The D_ values are stored as plain strings with no checks; the four
                        ' search-area and four track-area values are checked together after the
                        ' loop.
                        D_Name1 = dd2(1)
                    Case "D_High"
                        D_High1 = dd2(1)
                    Case "D_Not"
                        D_Not1 = dd2(1)
                    Case "D_Key"
                        D_Key1 = dd2(1)
                    Case "D_Wait"
                        D_Wait1 = dd2(1)
                    Case "D_Repeat"
                        D_Repeat1 = dd2(1)
                    Case "D_ClickType"
                        D_ClickType1 = dd2(1)
                    Case "D_SearchType"
                        D_SearchType1 = dd2(1)
                    Case "D_Stop"
                        D_Stop1 = dd2(1)
                    Case "D_LimitType"
                        D_LimitType1 = dd2(1)
                    Case "D_L_Count"
                        D_L_Count1 = dd2(1)
                    Case "D_Sound"
                        D_Sound1 = dd2(1)
                    Case "D_Keys_int"
                        D_Keys_int1 = dd2(1)
                    Case "D_SoundFile"
                        D_SoundFile1 = dd2(1)
                    Case "D_TrackType"
                        D_TrackType1 = dd2(1)
                    Case "D_AreaSearch"
                        D_AreaSearch1 = dd2(1)
                    Case "D_AreaTimes"
                        D_AreaTimes1 = dd2(1)
                    Case "D_PinAction"
                        D_PinAction1 = dd2(1)
                    Case "D_Search_AreaX"
                        D_Search_AreaX1 = dd2(1)
                    Case "D_Search_AreaY"
                        D_Search_AreaY1 = dd2(1)
                    Case "D_Search_AreaW"
                        D_Search_AreaW1 = dd2(1)
                    Case "D_Search_AreaH"
                        D_Search_AreaH1 = dd2(1)
                    Case "D_Track_AreaX"
                        D_Track_AreaX1 = dd2(1)
                    Case "D_Track_AreaY"
                        D_Track_AreaY1 = dd2(1)
                    Case "D_Track_AreaW"
                        D_Track_AreaW1 = dd2(1)
                    Case "D_Track_AreaH"
                        D_Track_AreaH1 = dd2(1)
                    Case "D_Quality"
                        D_Quality1 = dd2(1)
                    Case "D_Color"
                        D_Color1 = dd2(1)
                    Case "ShowHIde_High"
                        ' Each ShowHIde flag drives one switch image and one or more grid columns
                        ' after the loop.
                        ShowHIde_High1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Hit"
                        ShowHIde_Hit1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Count"
                        ShowHIde_Count1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Last"
                        ShowHIde_Last1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Sub"
                        ShowHIde_Sub1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Not"
                        ShowHIde_Not1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Key"
                        ShowHIde_Key1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Wait"
                        ShowHIde_Wait1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_ClickType"
                        ShowHIde_ClickType1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Search"
                        ShowHIde_Search1 = Boolean.Parse(dd2(1))
                    ' The key the file must carry is "ShowHIde_Stope", although the field it fills
                    ' is ShowHIde_Stop1; a line written as "ShowHIde_Stop" is skipped.
                    Case "ShowHIde_Stope"
                        ShowHIde_Stop1 = Boolean.Parse(dd2(1))
                    ' Likewise the file key is "ShowHIde_LimitCounte" for ShowHIde_LimitCount1.
                    Case "ShowHIde_LimitCounte"
                        ShowHIde_LimitCount1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_LimitType"
                        ShowHIde_LimitType1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_TrackType"
                        ShowHIde_TrackType1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Sound"
                        ShowHIde_Sound1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Test"
                        ShowHIde_Test1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Time"
                        ShowHIde_Time1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Repeat"
                        ShowHIde_Repeat1 = Boolean.Parse(dd2(1))
                    ' The key "ShowHIde_SearchType" fills ShowHIde_SerchType1, which controls
                    ' three grid columns below.
                    Case "ShowHIde_SearchType"
                        ShowHIde_SerchType1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Quality"
                        ShowHIde_Quality1 = Boolean.Parse(dd2(1))
                    Case "ShowHIde_Color"
                        ShowHIde_Color1 = Boolean.Parse(dd2(1))
                End Select
            Next
            ' Done after the loop, so an empty password clears Expire1 whichever line came first;
            ' Due_date1 keeps the value set in the loop.
            If Password1 = "" Then Expire1 = ""
            ' Comparing the string with 0 converts it to a number, so an empty or non-numeric
            ' width or height raises and goes to the reset prompt. If either size is zero the
            ' whole rectangle becomes zeros: X=10, Y=20, W=50, H=0 ends as 0, 0, 0, 0.
            If D_Search_AreaW1 = 0 Or D_Search_AreaH1 = 0 Then
                D_Search_AreaX1 = "0"
                D_Search_AreaY1 = "0"
                D_Search_AreaW1 = "0"
                D_Search_AreaH1 = "0"
            End If
            ' The track rectangle follows the same rule as the search rectangle, checked
            ' independently of it.
            If D_Track_AreaW1 = 0 Or D_Track_AreaH1 = 0 Then
                D_Track_AreaX1 = "0"
                D_Track_AreaY1 = "0"
                D_Track_AreaW1 = "0"
                D_Track_AreaH1 = "0"
            End If
            ' Minimum and maximum pairs go into neighbouring boxes: interval in 9 and 10, counter
            ' in 11 and 12, stop in 13 and 14.
            TextBox9.Text = Scan_Interval_Min1
            TextBox10.Text = Scan_Interval_Max1
            TextBox11.Text = Counter_Min1
            TextBox12.Text = Counter_Max1
            TextBox13.Text = S_Stop_Min1
            TextBox14.Text = S_Stop_Max1
            TextBox15.Text = AreaClickPixcels1
            ' The delay is stored as a list index: "2" selects the third item. Non-numeric text
            ' raises FormatException and an index outside the list raises
            ' ArgumentOutOfRangeException, and both lead to the reset prompt after the boxes above
            ' are already filled.
            ComboBox1.SelectedIndex = Integer.Parse(DelayTime1)
            ' Shows the counter as zero out of the maximum, for example "0 / 200" when
            ' Counter_Max1 is "200".
            Label34.Text = "0 / " + Counter_Max1
            ' Only the off image is ever assigned here; a True value leaves the image as it
            ' already is.
            If Active_Highlight1 = False Then
                PictureBoxH.Image = My.Resources.SwitchOFF
            End If

            ' Only a False value changes the radio buttons; True leaves the current selection
            ' alone.
            If Track_Pic1 = False Then
                RadioButton2.Checked = True
            End If
            ' Each flag turns its own switch image off; as with the highlight switch, a True flag
            ' leaves the existing image in place.
            If ShowHIde_Not1 = False Then
                PictureBox1a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Count1 = False Then
                PictureBox2a.Image = My.Resources.SwitchOFF

            End If
            If ShowHIde_ClickType1 = False Then
                PictureBox3a.Image = My.Resources.SwitchOFF

            End If
            If ShowHIde_Stop1 = False Then
                PictureBox4a.Image = My.Resources.SwitchOFF
            End If

            If ShowHIde_Sound1 = False Then
                PictureBox5a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_TrackType1 = False Then
                PictureBox6a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Wait1 = False Then
                PictureBox7a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_LimitType1 = False Then
                PictureBox8a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_High1 = False Then
                PictureBox9a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Test1 = False Then
                PictureBox10a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Time1 = False Then
                PictureBox11a.Image = My.Resources.SwitchOFF
            End If


            If ShowHIde_LimitCount1 = False Then
                PictureBox12a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Hit1 = False Then
                PictureBox13a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Key1 = False Then
                PictureBox15a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Sub1 = False Then
                PictureBox16a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Last1 = False Then
                PictureBox17a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Repeat1 = False Then
                PictureBox18a.Image = My.Resources.SwitchOFF
            End If
            ' The search-type flag uses PictureBox14a, out of the numeric order of the other
            ' switch images.
            If ShowHIde_SerchType1 = False Then
                PictureBox14a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Quality1 = False Then
                PictureBox19a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Color1 = False Then
                PictureBox20a.Image = My.Resources.SwitchOFF

            End If
            ' Each flag hides grid columns by fixed index, with the highest index at 28, so the
            ' grid must have at least 29 columns or the lookup raises and leads to the reset
            ' prompt. Columns are only hidden here, never made visible again.
            If ShowHIde_Not1 = False Then
                MyDataGridView1.Columns.Item(8).Visible = False
            End If
            If ShowHIde_Count1 = False Then
                MyDataGridView1.Columns.Item(3).Visible = False
            End If
            If ShowHIde_ClickType1 = False Then
                MyDataGridView1.Columns.Item(13).Visible = False
            End If
            If ShowHIde_Stop1 = False Then
                MyDataGridView1.Columns.Item(15).Visible = False
            End If
            If ShowHIde_Sound1 = False Then
                MyDataGridView1.Columns.Item(25).Visible = False
            End If
            If ShowHIde_TrackType1 = False Then
                MyDataGridView1.Columns.Item(24).Visible = False
            End If
            If ShowHIde_Wait1 = False Then
                MyDataGridView1.Columns.Item(10).Visible = False
            End If
            If ShowHIde_LimitType1 = False Then
                MyDataGridView1.Columns.Item(16).Visible = False
            End If
            If ShowHIde_High1 = False Then
                MyDataGridView1.Columns.Item(6).Visible = False
            End If
            If ShowHIde_Test1 = False Then
                MyDataGridView1.Columns.Item(27).Visible = False
            End If
            If ShowHIde_Time1 = False Then
                MyDataGridView1.Columns.Item(28).Visible = False
            End If


            If ShowHIde_LimitCount1 = False Then
                MyDataGridView1.Columns.Item(17).Visible = False
            End If
            If ShowHIde_Hit1 = False Then
                MyDataGridView1.Columns.Item(4).Visible = False
            End If
            If ShowHIde_Key1 = False Then
                MyDataGridView1.Columns.Item(9).Visible = False
            End If
            If ShowHIde_Sub1 = False Then
                MyDataGridView1.Columns.Item(7).Visible = False
            End If
            If ShowHIde_Last1 = False Then
                MyDataGridView1.Columns.Item(5).Visible = False
            End If
            If ShowHIde_Repeat1 = False Then
                MyDataGridView1.Columns.Item(11).Visible = False
            End If

            ' One flag, the search type, hides three neighbouring columns, 19, 20 and 21, in three
            ' separate checks.
            If ShowHIde_SerchType1 = False Then
                MyDataGridView1.Columns.Item(19).Visible = False

            End If
            If ShowHIde_SerchType1 = False Then
                MyDataGridView1.Columns.Item(20).Visible = False

            End If
            If ShowHIde_SerchType1 = False Then
                MyDataGridView1.Columns.Item(21).Visible = False

            End If
            If ShowHIde_Quality1 = False Then
                MyDataGridView1.Columns.Item(22).Visible = False
            End If
            If ShowHIde_Color1 = False Then
                MyDataGridView1.Columns.Item(23).Visible = False
            End If
            ' Set last in the Try, so a failure anywhere earlier leaves this box unfilled until
            ' the Catch fills it.
            TextBox_Tracking.Text = Tracking_Max_Size1
        Catch ex As Exception
            ' Button2 makes No the default, so pressing Enter declines the reset and leads to
            ' closing.
            If MessageBox.Show("個人設定の読込でエラーが発生しました。" + vbCrLf + "個人設定を初期化しますか？", "個人設定エラー", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                MsgBox("Caplickを終了します。", MsgBoxStyle.Exclamation, "CapClick5.0")
                ' The form is asked to close, and the Return keeps the defaults below from being
                ' written on that path.
                Me.Close()
                Return
            End If
            ' Only the values listed from here on are reset. Serial_No1, Password1, Expire1,
            ' Due_date1, Track_Pic1 and dpower3 keep whatever was read before the failure.
            Scan_Interval_Max1 = "1"
            Scan_Interval_Min1 = "1"
            Counter_Max1 = "200"
            Counter_Min1 = "100"
            S_Stop_Max1 = "10"
            S_Stop_Min1 = "5"
            DelayTime1 = "0"
            Tracking_Max_Size1 = "100"
            AreaClickPixcels1 = "10"
            Scan_AreaX1 = "0"
            Scan_AreaY1 = "0"
            Scan_AreaW1 = "0"
            Scan_AreaH1 = "0"
            ' The highlight flag is set back to True, but its switch image is not touched here, so
            ' an off image set in the Try stays off.
            Active_Highlight1 = True
            ' The boxes show the defaults, as SaveDataSave reads them back from there.
            TextBox9.Text = Scan_Interval_Min1
            TextBox10.Text = Scan_Interval_Max1
            TextBox11.Text = Counter_Min1
            TextBox12.Text = Counter_Max1
            TextBox13.Text = S_Stop_Min1
            TextBox14.Text = S_Stop_Max1
            TextBox15.Text = AreaClickPixcels1
            ' DelayTime1 is "0" here, which selects the first item, so the combo box needs at
            ' least one item.
            ComboBox1.SelectedIndex = Integer.Parse(DelayTime1)
            ' With the default maximum this reads "0 / 200".
            Label34.Text = "0 / " + Counter_Max1
            TextBox_Tracking.Text = Tracking_Max_Size1

            'リストの初期化
            D_Name1 = "Name"
            ' Most D_ defaults are empty strings. Name, key, click type, sound file, quality and
            ' color get fixed texts.
            D_High1 = ""
            D_Not1 = ""
            D_Key1 = "Click"
            D_Wait1 = ""
            D_Repeat1 = ""
            D_ClickType1 = "C"
            D_SearchType1 = ""
            D_Stop1 = ""
            D_LimitType1 = ""
            D_L_Count1 = ""
            D_Sound1 = ""

            D_Keys_int1 = "Click"
            D_SoundFile1 = "Defult.mp3"
            D_TrackType1 = ""
            D_AreaSearch1 = ""
            D_AreaTimes1 = ""
            D_PinAction1 = ""

            ' All-zero rectangles already meet the rule that a zero width or height zeroes the
            ' whole area.
            D_Search_AreaX1 = "0"
            D_Search_AreaY1 = "0"
            D_Search_AreaW1 = "0"
            D_Search_AreaH1 = "0"
            D_Track_AreaX1 = "0"
            D_Track_AreaY1 = "0"
            D_Track_AreaW1 = "0"
            D_Track_AreaH1 = "0"
            D_Quality1 = "100"
            D_Color1 = "0"

            ' Only the count and last flags default to True; every other flag defaults to False,
            ' so its switch and columns are turned off below.
            ShowHIde_High1 = False
            ShowHIde_Hit1 = False
            ShowHIde_Count1 = True
            ShowHIde_Last1 = True
            ShowHIde_Sub1 = False
            ShowHIde_Not1 = False
            ShowHIde_Key1 = False
            ShowHIde_Wait1 = False
            ShowHIde_ClickType1 = False

            ShowHIde_Stop1 = False
            ShowHIde_LimitCount1 = False
            ShowHIde_LimitType1 = False
            ShowHIde_TrackType1 = False
            ShowHIde_Sound1 = False
            ShowHIde_Test1 = False
            ShowHIde_Time1 = False
            ShowHIde_Repeat1 = False
            ShowHIde_SerchType1 = False
            ShowHIde_Quality1 = False
            ShowHIde_Color1 = False

            ' These repeat the checks from the Try with the default flags. Because they only ever
            ' turn things off, any switch or column hidden in the Try before the failure stays
            ' hidden, including the count and last ones that default to True.
            If ShowHIde_Not1 = False Then
                PictureBox1a.Image = My.Resources.SwitchOFF
            End If
            ' With the defaults this check and the one for ShowHIde_Last1 do nothing, so
            ' PictureBox2a and PictureBox17a keep their current images.
            If ShowHIde_Count1 = False Then
                PictureBox2a.Image = My.Resources.SwitchOFF

            End If
            If ShowHIde_ClickType1 = False Then
                PictureBox3a.Image = My.Resources.SwitchOFF

            End If
            If ShowHIde_Stop1 = False Then
                PictureBox4a.Image = My.Resources.SwitchOFF
            End If

            If ShowHIde_Sound1 = False Then
                PictureBox5a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_TrackType1 = False Then
                PictureBox6a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Wait1 = False Then
                PictureBox7a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_LimitType1 = False Then
                PictureBox8a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_High1 = False Then
                PictureBox9a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Test1 = False Then
                PictureBox10a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Time1 = False Then
                PictureBox11a.Image = My.Resources.SwitchOFF
            End If


            If ShowHIde_LimitCount1 = False Then
                PictureBox12a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Hit1 = False Then
                PictureBox13a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Key1 = False Then
                PictureBox15a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Sub1 = False Then
                PictureBox16a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Last1 = False Then
                PictureBox17a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Repeat1 = False Then
                PictureBox18a.Image = My.Resources.SwitchOFF

            End If
            If ShowHIde_SerchType1 = False Then
                PictureBox14a.Image = My.Resources.SwitchOFF

            End If
            If ShowHIde_Quality1 = False Then
                PictureBox19a.Image = My.Resources.SwitchOFF
            End If
            If ShowHIde_Color1 = False Then
                PictureBox20a.Image = My.Resources.SwitchOFF

            End If
            ' The same index mapping as in the Try is used, so the 29-column requirement also
            ' holds here; an exception raised in the Catch is not handled by this method.
            If ShowHIde_Not1 = False Then
                MyDataGridView1.Columns.Item(8).Visible = False
            End If
            ' Columns 3 and 5, for count and last, are left as they were, since those flags
            ' default to True.
            If ShowHIde_Count1 = False Then
                MyDataGridView1.Columns.Item(3).Visible = False
            End If
            If ShowHIde_ClickType1 = False Then
                MyDataGridView1.Columns.Item(13).Visible = False

            End If
            If ShowHIde_Stop1 = False Then
                MyDataGridView1.Columns.Item(15).Visible = False
            End If
            If ShowHIde_Sound1 = False Then
                MyDataGridView1.Columns.Item(25).Visible = False
            End If
            If ShowHIde_TrackType1 = False Then
                MyDataGridView1.Columns.Item(24).Visible = False
            End If
            If ShowHIde_Wait1 = False Then
                MyDataGridView1.Columns.Item(10).Visible = False
            End If
            If ShowHIde_LimitType1 = False Then
                MyDataGridView1.Columns.Item(16).Visible = False
            End If
            If ShowHIde_High1 = False Then
                MyDataGridView1.Columns.Item(6).Visible = False
            End If
            If ShowHIde_Test1 = False Then
                MyDataGridView1.Columns.Item(27).Visible = False
            End If
            If ShowHIde_Time1 = False Then
                MyDataGridView1.Columns.Item(28).Visible = False
            End If

            If ShowHIde_LimitCount1 = False Then
                MyDataGridView1.Columns.Item(17).Visible = False
            End If
            If ShowHIde_Hit1 = False Then
                MyDataGridView1.Columns.Item(4).Visible = False
            End If
            If ShowHIde_Key1 = False Then
                MyDataGridView1.Columns.Item(9).Visible = False
            End If
            If ShowHIde_Sub1 = False Then
                MyDataGridView1.Columns.Item(7).Visible = False
            End If
            If ShowHIde_Last1 = False Then
                MyDataGridView1.Columns.Item(5).Visible = False
            End If
            If ShowHIde_Repeat1 = False Then
                MyDataGridView1.Columns.Item(11).Visible = False
            End If

            ' As in the Try, the search-type flag hides the three columns 19, 20 and 21.
            If ShowHIde_SerchType1 = False Then
                MyDataGridView1.Columns.Item(19).Visible = False

            End If
            If ShowHIde_SerchType1 = False Then
                MyDataGridView1.Columns.Item(20).Visible = False

            End If
            If ShowHIde_SerchType1 = False Then
                MyDataGridView1.Columns.Item(21).Visible = False

            End If
            If ShowHIde_Quality1 = False Then
                MyDataGridView1.Columns.Item(22).Visible = False
            End If
            ' The method ends without writing the file, so the defaults exist only in memory and
            ' on the form after this call.
            If ShowHIde_Color1 = False Then
                MyDataGridView1.Columns.Item(23).Visible = False
            End If

        End Try
    End Sub

End Class
