' Saves the form's state when it closes and colours the rows of the action grid by row type. On
' closing, the grid-backed tables are written to CSV first, and then the settings are copied from
' the text boxes and written to a Shift_JIS file with one "key_____@...@_____value" line per
' setting. Colouring walks the grid in groups. A group is a parent row marked "●" or "○" in column
' 0, followed by child rows marked "Sub" or "Act" in column 7, and it ends at the first row whose
' column 7 is empty. Re_Numbering3 makes column 48 a gapless 0..n-1 order, rewrites the visible
' numbers in column 1 and then recolours the grid.
Imports System.ComponentModel
Imports System.IO

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

	'2015.09.04 Reset

	'2016.02.05 日付チェックに終了していたらプログラム終了 直接入力で日付を戻される対策で

	'2016.06.21 Settingにスケジュールの最大ー最小の整理

	'2016.07.16
	'2016.11.20

	'2016.09.25

	'2016.04.16 Pinボタン

	'変数作成

	Sub SaveDataSave()
		'2016.06.21 Settingにスケジュールの最大ー最小の整理
		Scan_Interval_Min1 = TextBox9.Text
		Scan_Interval_Max1 = TextBox10.Text
		Counter_Min1 = TextBox11.Text
		Counter_Max1 = TextBox12.Text
		S_Stop_Min1 = TextBox13.Text
		S_Stop_Max1 = TextBox14.Text
		' This stores the combo box's selected index as text, not the item's text, so "-1" is
		' saved when nothing is selected.
		DelayTime1 = CStr(ComboBox1.SelectedIndex)

		'2016.11.20
		AreaClickPixcels1 = TextBox15.Text
		'2016.07.16
		Tracking_Max_Size1 = TextBox_Tracking.Text

		' The path is built by plain string concatenation, so FilePath01 must already end with a
		' path separator for this to land inside its data folder.
		Const PrefInfo1 As String = "data/System/personal_settings"

		Dim sw As StreamWriter
		' Passing False overwrites the whole file on every save. The writer is opened before the
		' Try, so a failure to open the file does not reach the Catch below.
		sw = New StreamWriter(FilePath01 + PrefInfo1, False, System.Text.Encoding.GetEncoding("shift_jis"))

		Try

			' The first line holds only the value of dpower3, with no key prefix. All keyed lines
			' follow in a fixed order.
			sw.Write(dpower3 & sw.NewLine)

			' Every keyed line joins the key, the "_____@CapClick@_____" marker and the value, and
			' ends with the writer's NewLine.
			sw.Write("Serial No_____@CapClick@_____" & Serial_No1 & sw.NewLine)
			sw.Write("Password_____@CapClick@_____" & Password1 & sw.NewLine)
			sw.Write("Expire_____@CapClick@_____" & Expire1 & sw.NewLine)

			'2016.06.21 Settingにスケジュールの最大ー最小の整理
			sw.Write("Scan_Interval_Max_____@CapClick@_____" & Scan_Interval_Max1 & sw.NewLine)
			sw.Write("Scan_Interval_Min_____@CapClick@_____" & Scan_Interval_Min1 & sw.NewLine)
			sw.Write("Counter_Max_____@CapClick@_____" & Counter_Max1 & sw.NewLine)
			sw.Write("Counter_Min_____@CapClick@_____" & Counter_Min1 & sw.NewLine)
			sw.Write("S_Stop_Max_____@CapClick@_____" & S_Stop_Max1 & sw.NewLine)
			sw.Write("S_Stop_Min_____@CapClick@_____" & S_Stop_Min1 & sw.NewLine)
			sw.Write("DelayTime_____@CapClick@_____" & DelayTime1 & sw.NewLine)

			'2016.07.16
			sw.Write("Tracking_Max_Size_____@CapClick@_____" & Tracking_Max_Size1 & sw.NewLine)
			'2016.11.20
			sw.Write("AreaClickPixcels_____@CapClick@_____" & AreaClickPixcels1 & sw.NewLine)

			sw.Write("Scan_AreaX_____@CapClick@_____" & Scan_AreaX1 & sw.NewLine)
			sw.Write("Scan_AreaY_____@CapClick@_____" & Scan_AreaY1 & sw.NewLine)
			sw.Write("Scan_AreaW_____@CapClick@_____" & Scan_AreaW1 & sw.NewLine)
			sw.Write("Scan_AreaH_____@CapClick@_____" & Scan_AreaH1 & sw.NewLine)

			sw.Write("Active_Highlight_____@CapClick@_____" & Active_Highlight1.ToString & sw.NewLine)

			sw.Write("Track_Pic_____@CapClick@_____" & Track_Pic1.ToString & sw.NewLine)


			sw.Write("D_Name_____@CapClick@_____" & D_Name1 & sw.NewLine)
			sw.Write("D_High_____@CapClick@_____" & D_High1 & sw.NewLine)
			sw.Write("D_Not_____@CapClick@_____" & D_Not1 & sw.NewLine)
			sw.Write("D_Key_____@CapClick@_____" & D_Key1 & sw.NewLine)
			sw.Write("D_Wait_____@CapClick@_____" & D_Wait1 & sw.NewLine)
			sw.Write("D_Repeat_____@CapClick@_____" & D_Repeat1 & sw.NewLine)
			sw.Write("D_ClickType_____@CapClick@_____" & D_ClickType1 & sw.NewLine)
			sw.Write("D_SearchType_____@CapClick@_____" & D_SearchType1 & sw.NewLine)
			sw.Write("D_Stop_____@CapClick@_____" & D_Stop1 & sw.NewLine)
			sw.Write("D_LimitType_____@CapClick@_____" & D_LimitType1 & sw.NewLine)
			sw.Write("D_L_Count_____@CapClick@_____" & D_L_Count1 & sw.NewLine)
			sw.Write("D_Sound_____@CapClick@_____" & D_Sound1 & sw.NewLine)
			sw.Write("D_Keys_int_____@CapClick@_____" & D_Keys_int1 & sw.NewLine)
			sw.Write("D_SoundFile_____@CapClick@_____" & D_SoundFile1 & sw.NewLine)
			sw.Write("D_TrackType_____@CapClick@_____" & D_TrackType1 & sw.NewLine)
			'2016.03.28
			sw.Write("D_AreaSearch_____@CapClick@_____" & D_AreaSearch1 & sw.NewLine)
			sw.Write("D_AreaTimes_____@CapClick@_____" & D_AreaTimes1 & sw.NewLine)
			'2016.04.16 Pinボタン
			sw.Write("D_PinAction_____@CapClick@_____" & D_PinAction1 & sw.NewLine)
			'2016.09.25
			sw.Write("D_Search_AreaX_____@CapClick@_____" & D_Search_AreaX1 & sw.NewLine)
			sw.Write("D_Search_AreaY_____@CapClick@_____" & D_Search_AreaY1 & sw.NewLine)
			sw.Write("D_Search_AreaW_____@CapClick@_____" & D_Search_AreaW1 & sw.NewLine)
			sw.Write("D_Search_AreaH_____@CapClick@_____" & D_Search_AreaH1 & sw.NewLine)
			sw.Write("D_Track_AreaX_____@CapClick@_____" & D_Track_AreaX1 & sw.NewLine)
			sw.Write("D_Track_AreaY_____@CapClick@_____" & D_Track_AreaY1 & sw.NewLine)
			sw.Write("D_Track_AreaW_____@CapClick@_____" & D_Track_AreaW1 & sw.NewLine)
			sw.Write("D_Track_AreaH_____@CapClick@_____" & D_Track_AreaH1 & sw.NewLine)
			'2016.07.10
			sw.Write("D_Quality_____@CapClick@_____" & D_Quality1 & sw.NewLine)
			sw.Write("D_Color_____@CapClick@_____" & D_Color1 & sw.NewLine)

			'保存
			sw.Write("ShowHIde_High_____@CapClick@_____" & ShowHIde_High1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Hit_____@CapClick@_____" & ShowHIde_Hit1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Count_____@CapClick@_____" & ShowHIde_Count1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Last_____@CapClick@_____" & ShowHIde_Last1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Sub_____@CapClick@_____" & ShowHIde_Sub1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Not_____@CapClick@_____" & ShowHIde_Not1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Key_____@CapClick@_____" & ShowHIde_Key1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Wait_____@CapClick@_____" & ShowHIde_Wait1.ToString & sw.NewLine)
			sw.Write("ShowHIde_ClickType_____@CapClick@_____" & ShowHIde_ClickType1.ToString & sw.NewLine)
			' The key text is what lands in the file, and here it is spelled "ShowHIde_Stope" and
			' "ShowHIde_LimitCounte" while the variables are named differently. Renaming a key
			' changes the file format.
			sw.Write("ShowHIde_Stope_____@CapClick@_____" & ShowHIde_Stop1.ToString & sw.NewLine)
			sw.Write("ShowHIde_LimitCounte_____@CapClick@_____" & ShowHIde_LimitCount1.ToString & sw.NewLine)
			sw.Write("ShowHIde_LimitType_____@CapClick@_____" & ShowHIde_LimitType1.ToString & sw.NewLine)
			sw.Write("ShowHIde_TrackType_____@CapClick@_____" & ShowHIde_TrackType1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Sound_____@CapClick@_____" & ShowHIde_Sound1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Test_____@CapClick@_____" & ShowHIde_Test1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Time_____@CapClick@_____" & ShowHIde_Time1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Repeat_____@CapClick@_____" & ShowHIde_Repeat1.ToString & sw.NewLine)
			' The key reads "SearchType" even though the variable is ShowHIde_SerchType1.
			sw.Write("ShowHIde_SearchType_____@CapClick@_____" & ShowHIde_SerchType1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Quality_____@CapClick@_____" & ShowHIde_Quality1.ToString & sw.NewLine)
			sw.Write("ShowHIde_Color_____@CapClick@_____" & ShowHIde_Color1.ToString & sw.NewLine)

			' Closing flushes the buffered lines to disk. Both the success path and the failure
			' path close the writer.
			sw.Close()

		Catch ex As Exception
			' On a write error the file has already been truncated, so it may hold only the lines
			' written before the failure. The user is warned and the form is closed.
			sw.Close()
			MsgBox("エラー" & vbCrLf & "SaveData作成中にエラーが発生しました。", MsgBoxStyle.Exclamation, "Caputure and Click")
			Me.Close()
		End Try

	End Sub

	''' <summary>
	''' Blank cells in grid columns 0 to 29 are filled with the placeholder "zCapc" before
	''' ActionTable is written, and cleared back afterwards. ScheduleTable is written without this
	''' step.
	''' </summary>
	Sub SaveTableData()

		For m As Integer = 0 To MyDataGridView1.RowCount - 1

			For n As Integer = 0 To 29
				If n <> 100 Then
					' In VB comparison, a cell holding Nothing equals "". Such a cell therefore
					' also gets the placeholder, and it ends as an empty string rather than
					' Nothing after the restore loop.
					If MyDataGridView1.Item(n, m).Value = "" Then
						MyDataGridView1.Item(n, m).Value = "zCapc"
					End If
				End If
			Next
		Next

		' Passing True writes a header line of the column names before the rows.
		ConvertDataTableToCsv(ActionTable, FilePath01 + "data/System/click.csv", True)

		For m As Integer = 0 To MyDataGridView1.RowCount - 1

			For n As Integer = 0 To 29
				If n <> 100 Then
					' The restore clears every cell equal to the placeholder, including one where
					' "zCapc" was typed as real data.
					If MyDataGridView1.Item(n, m).Value = "zCapc" Then
						MyDataGridView1.Item(n, m).Value = ""
					End If
				End If
			Next
		Next

		ConvertDataTableToCsv(ScheduleTable, FilePath01 + "data/System/schedule.csv", True)
	End Sub

	''' <summary>
	''' Saving happens only when SoftwareAgreement is True. Tables are saved before settings, so a
	''' settings failure (which closes the form) still leaves the CSV files written.
	''' </summary>
	Private Sub Form1_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
		If SoftwareAgreement = True Then

			SaveTableData()

			SaveDataSave()

		End If
	End Sub


	''' <summary>
	''' Colours each group according to its parent row. For a "●" parent, an empty column 17 gives
	''' blue. Otherwise, if column 3 is numerically at least column 17, the row turns red when
	''' column 16 is "L" and orange when it is not; if it is less, or either value does not parse,
	''' the row is blue. Example: column 3 "5", column 17 "5", column 16 "L" gives 5 ≥ 5, so the row
	''' is red. Rows whose column 0 is neither symbol are skipped.
	''' </summary>
	Private Sub Color_sorter()
		Dim m2 As Integer

		For m As Integer = 0 To MyDataGridView1.RowCount - 1
			Select Case MyDataGridView1.Item(0, m).Value
				Case "●"
					If MyDataGridView1.Item(17, m).Value = "" Then
						Cell_Blue(m)
					Else
						Try
							If Double.Parse(MyDataGridView1.Item(3, m).Value) >= Double.Parse(MyDataGridView1.Item(17, m).Value) Then
								If MyDataGridView1.Item(16, m).Value = "L" Then
									Cell_Red(m)
								Else
									Cell_Orange(m)
								End If
							Else
								Cell_Blue(m)
							End If
						Catch ex As Exception
							Cell_Blue(m)
						End Try
					End If
					' The child scan stops at the first empty column 7. Children with other values
					' in column 7 are left uncoloured but do not end the group.
					For m2 = m + 1 To MyDataGridView1.RowCount - 1
						Select Case MyDataGridView1.Item(7, m2).Value
							Case ""
								Exit For
							Case "Sub"
								Cell_Light_Blue(m2)
							Case "Act"
								Cell_Act(m2)
						End Select
					Next
					' Setting m to m2 - 1 makes the outer loop resume at m2 so child rows are not
					' rechecked as parents. Example: parent at row 2, children at rows 3 and 4,
					' and row 5 with column 7 "". Then m2 is 5, m becomes 4, and row 5 is checked
					' next. If no empty row is found, m2 is RowCount and the outer loop ends.
					m = m2 - 1
				Case "○"
					Cell_Gray(m)
					' A disabled "○" parent greys its whole group, whether the children are Sub or
					' Act rows.
					For m2 = m + 1 To MyDataGridView1.RowCount - 1
						Select Case MyDataGridView1.Item(7, m2).Value
							Case ""
								Exit For
							Case "Sub"
								Cell_Gray(m2)
							Case "Act"
								Cell_Gray(m2)
						End Select
					Next
					m = m2 - 1
			End Select
		Next

	End Sub

	''' <summary>
	''' Sets the row background, then sets per-cell text colours that override it. Columns 3 and 4
	''' get white text; columns 0, 7, 8, 13, 15, 24 and 25 get yellow.
	''' </summary>
	Private Sub Cell_Blue(ByVal Y_Posi As Integer)
		MyDataGridView1.Rows(Y_Posi).DefaultCellStyle.BackColor = Color.FromArgb(23, 130, 191)
		MyDataGridView1.Item(3, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(4, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(0, Y_Posi).Style.ForeColor = Color.FromArgb(255, 211, 0)
		MyDataGridView1.Item(7, Y_Posi).Style.ForeColor = Color.FromArgb(255, 211, 0)
		MyDataGridView1.Item(8, Y_Posi).Style.ForeColor = Color.FromArgb(255, 211, 0)
		MyDataGridView1.Item(13, Y_Posi).Style.ForeColor = Color.FromArgb(255, 211, 0)
		MyDataGridView1.Item(15, Y_Posi).Style.ForeColor = Color.FromArgb(255, 211, 0)
		MyDataGridView1.Item(25, Y_Posi).Style.ForeColor = Color.FromArgb(255, 211, 0)
		MyDataGridView1.Item(24, Y_Posi).Style.ForeColor = Color.FromArgb(255, 211, 0)

	End Sub
	Private Sub Cell_Light_Blue(ByVal Y_Posi As Integer)
		' Columns 3, 4, 10 and 11 get a text colour equal to the background, which hides their
		' text on Sub rows.
		MyDataGridView1.Rows(Y_Posi).DefaultCellStyle.BackColor = Color.FromArgb(0, 166, 233)
		MyDataGridView1.Item(3, Y_Posi).Style.ForeColor = Color.FromArgb(0, 166, 233)
		MyDataGridView1.Item(10, Y_Posi).Style.ForeColor = Color.FromArgb(0, 166, 233)
		MyDataGridView1.Item(11, Y_Posi).Style.ForeColor = Color.FromArgb(0, 166, 233)
		MyDataGridView1.Item(4, Y_Posi).Style.ForeColor = Color.FromArgb(0, 166, 233)
		MyDataGridView1.Item(0, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(7, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(8, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(13, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(15, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(25, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(24, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
	End Sub
	Private Sub Cell_Act(ByVal Y_Posi As Integer)
		' Columns 3, 4 and 28 get a text colour equal to the background, which hides their text on
		' Act rows.
		MyDataGridView1.Rows(Y_Posi).DefaultCellStyle.BackColor = Color.FromArgb(96, 185, 236)
		MyDataGridView1.Item(3, Y_Posi).Style.ForeColor = Color.FromArgb(96, 185, 236)
		MyDataGridView1.Item(4, Y_Posi).Style.ForeColor = Color.FromArgb(96, 185, 236)
		MyDataGridView1.Item(28, Y_Posi).Style.ForeColor = Color.FromArgb(96, 185, 236)

		MyDataGridView1.Item(0, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(7, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(8, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(13, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(15, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(25, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(24, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
	End Sub
	Private Sub Cell_Gray(ByVal Y_Posi As Integer)
		MyDataGridView1.Rows(Y_Posi).DefaultCellStyle.BackColor = Color.FromArgb(191, 191, 191)
		MyDataGridView1.Item(3, Y_Posi).Style.ForeColor = Color.FromArgb(191, 191, 191)
		MyDataGridView1.Item(4, Y_Posi).Style.ForeColor = Color.FromArgb(191, 191, 191)

		MyDataGridView1.Item(0, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(7, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(8, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(13, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(15, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(25, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(24, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		' Column 28 is hidden only on Act rows, matching Cell_Act. Column 28 on other rows keeps
		' its colour.
		If MyDataGridView1.Item(7, Y_Posi).Value = "Act" Then
			MyDataGridView1.Item(28, Y_Posi).Style.ForeColor = Color.FromArgb(191, 191, 191)
		End If
	End Sub

	''' <summary>
	''' Columns 3 and 4 are not set here, so they keep whatever text colour an earlier call gave
	''' them, for example white from Cell_Blue.
	''' </summary>
	Private Sub Cell_Red(ByVal Y_Posi As Integer)
		MyDataGridView1.Rows(Y_Posi).DefaultCellStyle.BackColor = Color.FromArgb(153, 0, 0)
		MyDataGridView1.Item(0, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(7, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(8, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(13, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(15, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(25, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(24, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
	End Sub

	''' <summary>
	''' Like Cell_Red, this leaves the text colour of columns 3 and 4 untouched.
	''' </summary>
	Private Sub Cell_Orange(ByVal Y_Posi As Integer)
		MyDataGridView1.Rows(Y_Posi).DefaultCellStyle.BackColor = Color.FromArgb(220, 104, 15)
		MyDataGridView1.Item(0, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(7, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(8, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(13, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(15, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(25, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
		MyDataGridView1.Item(24, Y_Posi).Style.ForeColor = Color.FromArgb(255, 255, 255)
	End Sub

	'Subも含めて番号再生成 2014.06.09
	Private Sub Re_Numbering3()
		Dim PosiNum_int As Integer = 0
		Dim Nu As Integer = 1

		' After sorting by column 48, each row's current position is written into column 49.
		MyDataGridView1.Sort(MyDataGridView1.Columns(48), System.ComponentModel.ListSortDirection.Ascending) '左端基準にソート

		For PosiNum_int = 0 To MyDataGridView1.RowCount - 1
			MyDataGridView1.Item(49, PosiNum_int).Value = PosiNum_int
		Next

		' Re-sorting by column 49 keeps that order. Column 48 is then rewritten as 0..n-1,
		' removing gaps or duplicates left by earlier edits.
		MyDataGridView1.Sort(MyDataGridView1.Columns(49), System.ComponentModel.ListSortDirection.Ascending) '左端基準にソート
		For PosiNum_int = 0 To MyDataGridView1.RowCount - 1
			MyDataGridView1.Item(48, PosiNum_int).Value = PosiNum_int

			' Sub and Act rows get a blank number, and other rows are numbered from 1. Example:
			' rows of type parent, Sub, Act, parent get 1, "", "", 2 in column 1.
			If MyDataGridView1.Item(7, PosiNum_int).Value = "Sub" Or MyDataGridView1.Item(7, PosiNum_int).Value = "Act" Then
				MyDataGridView1.Item(1, PosiNum_int).Value = ""
			Else
				MyDataGridView1.Item(1, PosiNum_int).Value = Nu
				Nu = Nu + 1
			End If
		Next

		' Recolouring follows renumbering because the sort moves rows, and row styles must be
		' reapplied to the rows' new positions.
		Color_sorter()
		MyDataGridView1.Refresh()
	End Sub

	''' <summary>
	''' Writes the table back in the form the text driver reads it: a header line of the column names
	''' when Header is True, then one line a row, in Shift_JIS. DBNull gives an empty field; a field
	''' holding a comma, a quote or a line break is quoted.
	''' </summary>
	Sub ConvertDataTableToCsv(ByVal dt As DataTable, ByVal csvPath As String, ByVal Header As Boolean)
		Dim sw As New StreamWriter(csvPath, False, System.Text.Encoding.GetEncoding("shift_jis"))
		Try
			If Header = True Then
				sw.WriteLine(String.Join(",", dt.Columns.Cast(Of DataColumn).Select(Function(c) CsvField(c.ColumnName))))
			End If
			For Each dr As DataRow In dt.Rows
				' Deleted rows are skipped because reading the values of a deleted DataRow throws.
				If dr.RowState <> DataRowState.Deleted Then
					' InvariantCulture keeps numbers and dates independent of the user's locale,
					' so 1.5 is written as "1.5" and not "1,5".
					sw.WriteLine(String.Join(",", dr.ItemArray.Select(Function(v) CsvField(Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture)))))
				End If
			Next
		Finally
			' Finally closes the file even when a write throws. The exception still reaches the
			' caller, and SaveTableData does not catch it.
			sw.Close()
		End Try
	End Sub

	Private Function CsvField(ByVal Field As String) As String
		' A field containing a comma, quote, CR or LF is wrapped in quotes, with inner quotes
		' doubled. Example: a"b,c becomes "a""b,c". Other fields are returned unchanged.
		If Field.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
			Return """" & Field.Replace("""", """""") & """"
		End If
		Return Field
	End Function

	''' <summary>
	''' Tells the user that scanning must be stopped before the edit they tried.
	''' </summary>
	Sub NotStopStatus()
		MessageBox.Show("スキャン中は操作できません。Stopを押してから操作してください。", "CapClick", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

End Class
