' Turns two CSV files into the editable action grid and the read-only schedule grid of the form.
' One ODBC connection to the text driver, pointed at FilePath01 followed by data/System, serves
' two adapters. Their Fill calls write into the form-level ActionTable and ScheduleTable, which
' then become the DataSource of MyDataGridView1 and MyDataGridView2. All column work comes after
' binding, because each grid generates its columns from its table at that point. Before each phase
' the method stores a stage label in APPCorrect1, so its value names the last phase that was
' started.
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up both grids, loads click.csv into ActionTable and schedule.csv into ScheduleTable, then
    ''' styles columns, sets which are editable and visible, sorts, colours the schedule rows and
    ''' adds the help tooltips. Nearly every step indexes columns by position, so it depends on the
    ''' column order of the two CSV files.
    ''' </summary>
    Private Sub Cell_Formating()

        ' i is reused further down, first as the schedule row index and then as a column counter.
        ' X walks the first 30 columns in the blanking loop.
        Dim i As Integer = 0
        Dim X As Integer

        ' APPCorrect1 is overwritten at the start of every phase. If a step throws, the label left
        ' behind identifies which phase it was in.
        APPCorrect1 = "Table初期設定1"
        ' Items are appended, not replaced, so the list holds exactly these six entries only when
        ' this method runs once per form. The order runs from no delay up to 10 seconds, so index
        ' 0 means no delay.
        ComboBox1.Items.Add("遅延なし")
        ComboBox1.Items.Add("1秒")
        ComboBox1.Items.Add("2秒")
        ComboBox1.Items.Add("3秒")
        ComboBox1.Items.Add("5秒")
        ComboBox1.Items.Add("10秒")


        '■テーブル
        MyDataGridView1.EnableHeadersVisualStyles = False      'ヘッダーの色

        ' Unlike the schedule grid, this grid is not made read-only as a whole. Editability is
        ' decided per column in the loop further down.
        MyDataGridView1.AllowUserToDeleteRows = False          '行を削除するためのUIを非表示
        MyDataGridView1.AllowUserToResizeColumns = False       '列幅の変更を不可能にする
        MyDataGridView1.AllowUserToResizeRows = False          '行幅の変更を不可能にする
        MyDataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing     'ユーザーによる列ヘッダーの高さの変更を不可能にする
        MyDataGridView1.AllowUserToAddRows = False             '行を追加するためのUIを非表示
        MyDataGridView1.MultiSelect = False                    '一つのセルのみを選択可能にする
        MyDataGridView1.RowHeadersVisible = False              'レコードセレクタを非表示
        ' Header height 33 is paired with the header WrapMode set below, so longer header captions
        ' can break onto a second line inside that height.
        MyDataGridView1.ColumnHeadersHeight = 33               '列行の高さを指定
        MyDataGridView1.RowTemplate.Height = 30                '行の高さを指定
        MyDataGridView1.BorderStyle = BorderStyle.None         'DataGridViewの境界線
        ' The grid lines and the empty background share one grey, so the area below the last row
        ' blends with the cell borders.
        MyDataGridView1.GridColor = Color.FromArgb(224, 224, 224) 'DataGridView内の罫線の色
        MyDataGridView1.BackgroundColor = Color.FromArgb(224, 224, 224) 'DataGridViewの背景色を指定
        MyDataGridView1.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True    '折り返し表示
        ' These are grid-wide defaults. Individual columns below override ForeColor, Font,
        ' Alignment and Padding, and a column setting wins over these.
        MyDataGridView1.DefaultCellStyle.BackColor = Color.FromArgb(23, 130, 191) '行のセルの背景色を指定
        MyDataGridView1.DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255) '行のセルのテキストの色を指定
        MyDataGridView1.DefaultCellStyle.SelectionBackColor = Color.FromArgb(7, 55, 121)
        MyDataGridView1.DefaultCellStyle.SelectionForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(143, 217, 251)
        MyDataGridView1.ColumnHeadersDefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(7, 55, 121)
        MyDataGridView1.ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        ' Centre alignment is the default for every cell. Columns 2, 10, 11, 17 and 28 of this
        ' grid later switch to left or right alignment.
        MyDataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        MyDataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        MyDataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        MyDataGridView1.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single

        APPCorrect1 = "Table初期設定2"
        ' Visual styles must be off for a custom header BackColor to be painted. With them on, the
        ' header colours set here and the per-column header colours would be ignored.
        MyDataGridView2.EnableHeadersVisualStyles = False      'ヘッダーの色

        MyDataGridView2.AllowUserToDeleteRows = False          '行を削除するためのUIを非表示
        ' ReadOnly together with EditProgrammatically keeps the user from entering edit mode in
        ' the schedule grid. Code can still assign cell values directly.
        MyDataGridView2.ReadOnly = True                        ' 読み取り専用
        MyDataGridView2.EditMode = DataGridViewEditMode.EditProgrammatically  'テーブルの直接編集を無効
        MyDataGridView2.AllowUserToResizeColumns = False       '列幅の変更を不可能にする
        MyDataGridView2.AllowUserToResizeRows = False          '行幅の変更を不可能にする
        MyDataGridView2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing     'ユーザーによる列ヘッダーの高さの変更を不可能にする
        MyDataGridView2.AllowUserToAddRows = False             '行を追加するためのUIを非表示
        MyDataGridView2.MultiSelect = False                    '一つのセルのみを選択可能にする
        MyDataGridView2.RowHeadersVisible = False              'レコードセレクタを非表示
        ' The header height only matters until the headers of this grid are hidden once the
        ' schedule rows have been coloured.
        MyDataGridView2.ColumnHeadersHeight = 30               '列行の高さを指定
        MyDataGridView2.RowTemplate.Height = 30                '行の高さを指定
        MyDataGridView2.BorderStyle = BorderStyle.None         'DataGridViewの境界線
        MyDataGridView2.GridColor = Color.FromArgb(224, 224, 224) 'DataGridView内の罫線の色
        MyDataGridView2.BackgroundColor = Color.FromArgb(224, 224, 224) 'DataGridViewの背景色を指定
        MyDataGridView2.DefaultCellStyle.BackColor = Color.FromArgb(23, 130, 191) '行のセルの背景色を指定
        MyDataGridView2.DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255) '行のセルのテキストの色を指定
        MyDataGridView2.DefaultCellStyle.SelectionBackColor = Color.FromArgb(7, 55, 121)
        MyDataGridView2.DefaultCellStyle.SelectionForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView2.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(143, 217, 251)
        MyDataGridView2.ColumnHeadersDefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView2.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.FromArgb(7, 55, 121)
        MyDataGridView2.ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView2.DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView2.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        MyDataGridView2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        MyDataGridView2.CellBorderStyle = DataGridViewCellBorderStyle.Single
        MyDataGridView2.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single

        '■テーブルの書き込み
        MyDataGridView1.DefaultCellStyle.NullValue = "-"
        ' NullValue is the text shown for a DBNull cell, so empty CSV fields display as "-".
        ' DataSourceNullValue is what the grid writes back to ActionTable when a cell is set to
        ' the null value.
        MyDataGridView1.DefaultCellStyle.DataSourceNullValue = "-"
        APPCorrect1 = "Click.csv読込中"
        ' Fill adds rows to whatever the table already holds, so clearing first keeps a reload
        ' from showing each action twice. The existing columns are kept.
        ActionTable.Rows.Clear()
        ' The folder is built by plain concatenation, so FilePath01 must already end with a path
        ' separator for the result to be a valid folder.
        Dim appPath2 As String = FilePath01 & "data/System" 'フォルダパス
        ' With the text driver, Dbq names a folder rather than a file. Each file in it with an
        ' extension from the Extensions list can be queried as a table.
        Dim connStr2 As String = _
         "Driver={Microsoft Text Driver (*.txt; *.csv)};" & _
         "Dbq=" & appPath2 & ";" & _
         "Extensions=asc,csv,tab,txt;"

        ' The connection is never opened here. A DataAdapter opens a closed connection for the
        ' duration of each Fill and closes it again.
        Dim conn2 As New System.Data.Odbc.OdbcConnection(connStr2)

        Dim filename2 As String = "click.csv"   'ファイル名
        ' The brackets are needed because the table name is a file name containing a dot.
        Dim sql2 As String = "SELECT * FROM [" + filename2 + "]"
        Dim adapter2 As New System.Data.Odbc.OdbcDataAdapter(sql2, conn2)
        ' On the first Fill the adapter creates ActionTable's columns in the file's column order.
        ' Every Columns(n) index used below relies on that order.
        adapter2.Fill(ActionTable)
        ' Binding makes the grid generate one column per ActionTable column, in the same order.
        ' That is why the column styling further down can only run after this assignment.
        MyDataGridView1.DataSource = ActionTable

        APPCorrect1 = "Schedule.csv読込中"
        filename2 = "schedule.csv"   'ファイル名 
        sql2 = "SELECT * FROM [" + filename2 + "]"
        ' The same connection serves the second adapter. schedule.csv's columns become
        ' ScheduleTable's columns, and the schedule grid uses positions 0 to 5 of them.
        Dim adapterS As New System.Data.Odbc.OdbcDataAdapter(sql2, conn2)
        adapterS.Fill(ScheduleTable)
        MyDataGridView2.DataSource = ScheduleTable

        '■テーブル整形
        APPCorrect1 = "Table詳細設定1"
        ' Header colours mark groups of related columns: 0–5, then 6–11 with 13 and 15, 16–17,
        ' 19–21, 22–23, 24–25 and 27–28. Columns 12, 14, 18 and 26 get no colour because they are
        ' hidden later.
        MyDataGridView1.Columns(0).HeaderCell.Style.BackColor = Color.FromArgb(19, 97, 141)
        MyDataGridView1.Columns(1).HeaderCell.Style.BackColor = Color.FromArgb(19, 97, 141)
        MyDataGridView1.Columns(2).HeaderCell.Style.BackColor = Color.FromArgb(19, 97, 141)

        MyDataGridView1.Columns(3).HeaderCell.Style.BackColor = Color.FromArgb(19, 97, 141)
        MyDataGridView1.Columns(4).HeaderCell.Style.BackColor = Color.FromArgb(19, 97, 141)
        MyDataGridView1.Columns(5).HeaderCell.Style.BackColor = Color.FromArgb(19, 97, 141)

        MyDataGridView1.Columns(6).HeaderCell.Style.BackColor = Color.FromArgb(124, 124, 124)
        MyDataGridView1.Columns(7).HeaderCell.Style.BackColor = Color.FromArgb(124, 124, 124)
        MyDataGridView1.Columns(8).HeaderCell.Style.BackColor = Color.FromArgb(124, 124, 124)
        MyDataGridView1.Columns(9).HeaderCell.Style.BackColor = Color.FromArgb(124, 124, 124)
        MyDataGridView1.Columns(10).HeaderCell.Style.BackColor = Color.FromArgb(124, 124, 124)
        MyDataGridView1.Columns(11).HeaderCell.Style.BackColor = Color.FromArgb(124, 124, 124)
        MyDataGridView1.Columns(13).HeaderCell.Style.BackColor = Color.FromArgb(124, 124, 124)
        MyDataGridView1.Columns(15).HeaderCell.Style.BackColor = Color.FromArgb(124, 124, 124)

        MyDataGridView1.Columns(16).HeaderCell.Style.BackColor = Color.FromArgb(51, 63, 80)
        MyDataGridView1.Columns(17).HeaderCell.Style.BackColor = Color.FromArgb(51, 63, 80)

        MyDataGridView1.Columns(19).HeaderCell.Style.BackColor = Color.FromArgb(111, 168, 59)
        MyDataGridView1.Columns(20).HeaderCell.Style.BackColor = Color.FromArgb(111, 168, 59)
        MyDataGridView1.Columns(21).HeaderCell.Style.BackColor = Color.FromArgb(111, 168, 59)

        MyDataGridView1.Columns(22).HeaderCell.Style.BackColor = Color.FromArgb(191, 144, 0)
        MyDataGridView1.Columns(23).HeaderCell.Style.BackColor = Color.FromArgb(191, 144, 0)

        MyDataGridView1.Columns(24).HeaderCell.Style.BackColor = Color.FromArgb(127, 96, 0)
        MyDataGridView1.Columns(25).HeaderCell.Style.BackColor = Color.FromArgb(127, 96, 0)

        MyDataGridView1.Columns(27).HeaderCell.Style.BackColor = Color.FromArgb(127, 127, 127)
        MyDataGridView1.Columns(28).HeaderCell.Style.BackColor = Color.FromArgb(127, 127, 127)

        '■カラム詳細
        MyDataGridView1.Columns(0).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        ' Single-character columns such as this one get a large 15-point yellow font in a fixed
        ' 40-pixel width. Per its tooltip further down, column 0 holds the enable/disable setting.
        MyDataGridView1.Columns(0).DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Bold)
        MyDataGridView1.Columns(0).Width = 40

        '■カラム詳細
        MyDataGridView1.Columns(1).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(1).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(1).Width = 40
        '■カラム詳細
        MyDataGridView1.Columns(2).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(2).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        ' Column 2 is the only one aligned left with side padding. DisplayedCells sizes its width
        ' to the text of the rows currently on screen, so the width can change while scrolling.
        MyDataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        MyDataGridView1.Columns(2).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        MyDataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        '■カラム詳細
        MyDataGridView1.Columns(3).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(3).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        ' "#,0" adds thousands separators and drops decimals, so 12345 displays as 12,345. It
        ' takes effect only when the driver typed the column as a number; text values are shown
        ' unchanged.
        MyDataGridView1.Columns(3).DefaultCellStyle.Format = "#,0"
        MyDataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        '■カラム詳細
        MyDataGridView1.Columns(4).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(4).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(4).DefaultCellStyle.Format = "#,0"
        MyDataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        '■カラム詳細
        MyDataGridView1.Columns(5).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(5).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        ' "M/d H:mm" shows month, day, hour and minute without leading zeros on month, day and
        ' hour. Like the number formats, it applies only when the column holds date values.
        MyDataGridView1.Columns(5).DefaultCellStyle.Format = "M/d H:mm"
        MyDataGridView1.Columns(5).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        MyDataGridView1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        '■カラム詳細
        MyDataGridView1.Columns(7).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(7).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
        ' Column 7 uses a 10-point font where its neighbours use 15. Its tooltip says it holds Sub
        ' or Act, and those words would not fit the 40-pixel width at 15 points.
        MyDataGridView1.Columns(7).Width = 40
        '■カラム詳細
        MyDataGridView1.Columns(8).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(8).DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Bold)
        MyDataGridView1.Columns(8).Width = 40
        '■カラム詳細
        MyDataGridView1.Columns(13).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(13).DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Bold)
        MyDataGridView1.Columns(13).Width = 40

        '■カラム詳細
        MyDataGridView1.Columns(15).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(15).DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Bold)
        MyDataGridView1.Columns(15).Width = 40

        '■カラム詳細
        MyDataGridView1.Columns(25).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(25).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(25).Width = 40
        '■カラム詳細
        MyDataGridView1.Columns(24).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(24).DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Bold)
        ' Column 24 is 45 pixels wide, 5 more than the other single-character columns. Its tooltip
        ' lists the value T/P, which is wider than one letter.
        MyDataGridView1.Columns(24).Width = 45
        MyDataGridView1.Columns(19).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(19).DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Bold)
        MyDataGridView1.Columns(19).Width = 50
        MyDataGridView1.Columns(20).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(20).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(20).Width = 50
        MyDataGridView1.Columns(21).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(21).DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Bold)
        MyDataGridView1.Columns(21).Width = 50
        MyDataGridView1.Columns(17).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(17).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        ' The numeric columns 17, 10 and 11 are right-aligned with padding and "#,0", so digits
        ' line up on the right edge.
        MyDataGridView1.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        MyDataGridView1.Columns(17).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        MyDataGridView1.Columns(17).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        MyDataGridView1.Columns(17).DefaultCellStyle.Format = "#,0"

        MyDataGridView1.Columns(10).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(10).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        MyDataGridView1.Columns(10).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        MyDataGridView1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        MyDataGridView1.Columns(10).DefaultCellStyle.Format = "#,0"

        MyDataGridView1.Columns(11).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(11).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        MyDataGridView1.Columns(11).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        MyDataGridView1.Columns(11).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        MyDataGridView1.Columns(11).DefaultCellStyle.Format = "#,0"

        MyDataGridView1.Columns(16).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(16).DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Bold)
        MyDataGridView1.Columns(16).Width = 40

        MyDataGridView1.Columns(6).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(6).DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Bold)
        MyDataGridView1.Columns(6).Width = 40

        MyDataGridView1.Columns(27).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView1.Columns(27).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(27).Width = 40

        MyDataGridView1.Columns(22).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(22).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        ' Column 22 is set to 43 pixels wide. Its tooltip describes match percentages such as 100,
        ' 80 and 50.
        MyDataGridView1.Columns(22).Width = 43

        MyDataGridView1.Columns(23).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(23).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(23).Width = 40

        MyDataGridView1.Columns(28).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView1.Columns(28).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView1.Columns(28).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        MyDataGridView1.Columns(28).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        ' Column 28 gets right alignment and auto width but no Format. Its values are displayed
        ' exactly as read.
        MyDataGridView1.Columns(28).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells

        ' Column 0 of the schedule grid holds the marker that is compared with "●" in the
        ' colouring loop below.
        MyDataGridView2.Columns(0).DefaultCellStyle.ForeColor = Color.FromArgb(255, 211, 0)
        MyDataGridView2.Columns(0).DefaultCellStyle.Font = New Font("Arial", 15, FontStyle.Bold)
        MyDataGridView2.Columns(0).Width = 40

        '■カラム詳細
        MyDataGridView2.Columns(1).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView2.Columns(1).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        MyDataGridView2.Columns(1).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        MyDataGridView2.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        ' "00" pads numbers to two digits, so 7 shows as 07. This only applies when the driver
        ' read the column as a number.
        MyDataGridView2.Columns(1).DefaultCellStyle.Format = "00"
        '■カラム詳細
        MyDataGridView2.Columns(2).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView2.Columns(2).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView2.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        MyDataGridView2.Columns(2).DefaultCellStyle.Padding = New Padding(0, 0, 0, 0)
        ' Column 2 is a fixed 15-pixel column with zero padding, unlike the auto-sized columns 1
        ' and 3 on either side of it.
        MyDataGridView2.Columns(2).Width = 15
        '■カラム詳細
        MyDataGridView2.Columns(3).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView2.Columns(3).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        MyDataGridView2.Columns(3).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        MyDataGridView2.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        MyDataGridView2.Columns(3).DefaultCellStyle.Format = "00"
        '■カラム詳細
        MyDataGridView2.Columns(4).DefaultCellStyle.ForeColor = Color.FromArgb(255, 255, 255)
        MyDataGridView2.Columns(4).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MyDataGridView2.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        MyDataGridView2.Columns(4).DefaultCellStyle.Padding = New Padding(6, 0, 6, 0)
        ' Fill mode makes column 4 take whatever width is left after the other columns are laid
        ' out.
        MyDataGridView2.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        APPCorrect1 = "Table詳細設定2"
        Dim d As Integer
        '編集可能な列を設定する
        For d = 0 To MyDataGridView1.ColumnCount - 1
            Select Case d
                ' Columns 18 and 26 are writable but are hidden by the next loop, so only code can
                ' change their values.
                Case 2, 10, 11, 17, 18, 20, 22, 23, 26
                    MyDataGridView1.Columns(d).ReadOnly = False
                Case Else
                    MyDataGridView1.Columns(d).ReadOnly = True
            End Select
        Next
        '一部の列を見えなくする
        For d = 0 To MyDataGridView1.ColumnCount - 1
            Select Case d
                Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 13, 15, 16, 17, 19, 20, 21, 22, 23, 24, 25, 27, 28
                Case Else
                    MyDataGridView1.Columns(d).Visible = False
            End Select
        Next

        APPCorrect1 = "Table詳細設定3"
        ' RowCount equals the number of data rows here, because AllowUserToAddRows is off and
        ' there is no extra new-row line.
        For d = 0 To MyDataGridView1.RowCount - 1
            ' The fixed range 0 to 29 needs at least 30 columns in click.csv. It covers hidden
            ' columns as well as visible ones.
            For X = 0 To 29
                If X <> 100 Then
                    ' For a DBNull cell, ToString returns an empty string, so the "zCapc" test is
                    ' false and IsDBNull catches the cell. Cells blanked here show empty text, not
                    ' the "-" NullValue.
                    If MyDataGridView1.Item(X, d).Value.ToString = "zCapc" OrElse IsDBNull(MyDataGridView1.Item(X, d).Value) Then
                        ' Cells holding the literal "zCapc", or left empty in the file, are
                        ' blanked. The write goes through the binding into ActionTable, not only
                        ' into the display.
                        MyDataGridView1.Item(X, d).Value = ""
                    End If
                End If
            Next
        Next

        ' Sorting a bound grid sorts the table's view, not ActionTable.Rows, so grid row numbers
        ' can differ from table row numbers afterwards. Column 49 is hidden and requires at least
        ' 50 columns. If the driver reads it as text, "10" sorts before "9".
        MyDataGridView1.Sort(MyDataGridView1.Columns(49), System.ComponentModel.ListSortDirection.Ascending)
        ' Color_sorter is called after the sort, so it sees the rows in their sorted positions.
        Color_sorter()
        '一部の列を見えなくする
        APPCorrect1 = "Table詳細設定4"
        ' Column 5 is hidden but still serves as the sort key on the next line.
        MyDataGridView2.Columns(5).Visible = False

        ' This sort must come first: the loop below colours by grid row index i, so it has to see
        ' the final row order.
        MyDataGridView2.Sort(MyDataGridView2.Columns(5), System.ComponentModel.ListSortDirection.Ascending)
        For i = 0 To MyDataGridView2.RowCount - 1
            ' Example: a row with "●" in column 0 and "Start" in column 4 goes to
            ' Schdule_Start(i). A "●" row with any other text in column 4 gets no call and keeps
            ' the default colours. A row without "●" goes to Schdule_Gray(i).
            If MyDataGridView2.Item(0, i).Value = "●" Then
                If MyDataGridView2.Item(4, i).Value = "Start" Then
                    Schdule_Start(i)
                End If
                If MyDataGridView2.Item(4, i).Value = "Stop" Then
                    Schdule_Stop(i)
                End If
            Else
                Schdule_Gray(i)
            End If
        Next
        ' Headers are hidden only after colouring, so the schedule grid shows only its rows.
        MyDataGridView2.ColumnHeadersVisible = False

        ' NotSortable is set after the programmatic sorts above. Header clicks therefore cannot
        ' disturb the order set from column 49 and column 5.
        For Each c As DataGridViewColumn In MyDataGridView1.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable  'ユーザーは列ヘッダーをクリックしてもソートできない
        Next

        For Each c As DataGridViewColumn In MyDataGridView2.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable  'ユーザーは列ヘッダーをクリックしてもソートできない
        Next

        Dim X2 As Integer = 0
        i = 0
        Do
            X2 = X2 + MyDataGridView1.Columns(i).Width
            i = i + 1
        Loop Until i = 13
        APPCorrect1 = "Table詳細設定5"
        ' A column's ToolTipText appears when the pointer rests on its header. Hidden columns have
        ' none because they are never shown.
        MyDataGridView1.Columns(0).ToolTipText = "有効／無効の設定"
        MyDataGridView1.Columns(4).ToolTipText = "一度の画像判定でヒットした画像数"
        MyDataGridView1.Columns(5).ToolTipText = "最後にアクションした時間"
        MyDataGridView1.Columns(6).ToolTipText = "画像が表示されていれば必ずアクションするレコードの設定"
        MyDataGridView1.Columns(7).ToolTipText = "Sub: and条件設定。上のレコードのand条件が有効になります。" & vbCrLf & "Act: アクションの追加"
        MyDataGridView1.Columns(8).ToolTipText = "Not: Not条件。登録画像が表示されていないとアクションを実行します"
        MyDataGridView1.Columns(9).ToolTipText = "アクションタイプの設定"
        MyDataGridView1.Columns(10).ToolTipText = "アクション後の停止時間（秒）の設定"
        MyDataGridView1.Columns(11).ToolTipText = "同じアクションの連続回数の設定"
        MyDataGridView1.Columns(13).ToolTipText = "C: アクションエリアの真ん中をクリック" & vbCrLf & "R: アクションエリアのどこか一点をクリック" & vbCrLf & "A：アクションエリアを等間隔にクリック"
        MyDataGridView1.Columns(15).ToolTipText = "総クリック数が指定の上限に達すると自動で停止します。"
        MyDataGridView1.Columns(16).ToolTipText = "レコードの最大クリック数に達すると自動ですべて停止します。"
        MyDataGridView1.Columns(17).ToolTipText = "このレコードの最大アクション数の設定。指定のアクション数に達するとこのレコードは無視されます。"
        MyDataGridView1.Columns(19).ToolTipText = "指定範囲に画像があるか判定できるようになります。"
        MyDataGridView1.Columns(20).ToolTipText = "指定範囲に画像があった場合、何個まで検索するかを設定できます。"
        MyDataGridView1.Columns(21).ToolTipText = "指定範囲に画像があった場合、アクションする場所を固定する設定"
        MyDataGridView1.Columns(22).ToolTipText = "一致率の設定" & vbCrLf & "100: 完全一致" & vbCrLf & "80: 80%一致" & vbCrLf & "50: 50%一致"
        MyDataGridView1.Columns(23).ToolTipText = "色の許容値の設定" & vbCrLf & "0: 完全一致" & vbCrLf & "値が大きいと違う色でも同じ色として判定します。"
        MyDataGridView1.Columns(24).ToolTipText = "P: 履歴画像を保存できます。" & vbCrLf & "T: 履歴をテキストで残します。" & vbCrLf & "T/P: 履歴画像と履歴のログを残を残します。"
        MyDataGridView1.Columns(25).ToolTipText = "指定のサウンドが鳴ります"
        MyDataGridView1.Columns(27).ToolTipText = "テスト結果の表示"
        MyDataGridView1.Columns(28).ToolTipText = "テスト結果が完了した時間(秒)"

        ' Passing Me.components adds the tooltip to the form's component container, so it is
        ' disposed together with the form.
        ToolTip1 = New ToolTip(Me.components) 'この場所に、ToolTipのインスタンス作成
        ' Times are in milliseconds: a tooltip appears after 0.2 seconds, takes 1 second to move
        ' on to another control, and stays up for 10 seconds.
        ToolTip1.InitialDelay = 200
        ToolTip1.ReshowDelay = 1000
        ToolTip1.AutoPopDelay = 10000
        ' ShowAlways lets tooltips appear even when the form is not the active window.
        ToolTip1.ShowAlways = True
        ' Each label shares its explanation with the buttons or text boxes next to it, which only
        ' add which field is the minimum or the maximum.
        ToolTip1.SetToolTip(Me.Label20, "モニタリング範囲を限定することで 判定が早くなります。")
        ToolTip1.SetToolTip(Me.Button1, "選択：モニタリング範囲を限定することで 判定が早くなります。")
        ToolTip1.SetToolTip(Me.Button3, "チェック：モニタリング範囲を確認できます。")
        ToolTip1.SetToolTip(Me.Button2, "リセット：モニタリング範囲を全画面に戻します。")
        ToolTip1.SetToolTip(Me.Label24, "登録画像が表示されているかの判定する 間隔を設定できます。")
        ToolTip1.SetToolTip(Me.TextBox9, "最小値を入力してください。　登録画像が表示されているかの判定する 間隔を設定できます。")
        ToolTip1.SetToolTip(Me.TextBox10, "最大値を入力してください。　登録画像が表示されているかかの判定する 間隔を設定できます。")
        ToolTip1.SetToolTip(Me.Label26, "Sを表示させているレコードのクリック数をカウントし設定値になると一時停止します。")
        ToolTip1.SetToolTip(Me.TextBox13, "一時停止時間の最小値を入力してください。" & vbCrLf & "Sを表示させているレコードのクリック数をカウントし設定値になると一時停止します。")
        ToolTip1.SetToolTip(Me.TextBox14, "一時停止時間の最大値を入力してください。" & vbCrLf & "Sを表示させているレコードのクリック数をカウントし設定値になると一時停止します。")
        ToolTip1.SetToolTip(Me.Label25, "Sを表示させているレコードのクリック数をカウントし設定値になると一時停止します。")
        ToolTip1.SetToolTip(Me.TextBox11, "一時停止するまでの総クリックの最小値を入力してください。" & vbCrLf & "Sを表示させているレコードのクリック数をカウントし設定値になると一時停止します。")
        ToolTip1.SetToolTip(Me.TextBox12, "一時停止するまでの総クリックの最大値を入力してください。" & vbCrLf & "Sを表示させているレコードのクリック数をカウントし設定値になると一時停止します。")
        ToolTip1.SetToolTip(Me.Label8, "クリックタイプで A を表示させているエリアクリックの間隔設定")
        ToolTip1.SetToolTip(Me.TextBox15, "クリックタイプで A を表示させているエリアクリックの間隔設定")
        ToolTip1.SetToolTip(Me.Label60, "アクションが遅い場合は Off にしてください。 On: アクションしたレコードをオレンジにハイライトします。")
        ToolTip1.SetToolTip(Me.PictureBoxH, "アクションが遅い場合は Off にしてください。 On: アクションしたレコードをオレンジにハイライトします。")
        ToolTip1.SetToolTip(Me.Label_Schedule_chenge, "選択したスケジュールを左に入力した時間に変更します。")
        ToolTip1.SetToolTip(Me.Label_Schedule_Add, "左に入力した時間をスケジュールに追加します。")
        ' The PictureBox tooltips repeat the column header tooltips, prefixed with an English name
        ' such as Count or Hit.
        ToolTip1.SetToolTip(Me.PictureBox2a, "Count: クリック数の表示")
        ToolTip1.SetToolTip(Me.PictureBox13a, "Hit: 一度の画像判定でヒットした画像数")
        ToolTip1.SetToolTip(Me.PictureBox17a, "Last: 最後にアクションした時間")
        ToolTip1.SetToolTip(Me.PictureBox9a, "High: 画像が表示されていれば必ずアクションするレコードの設定")
        ToolTip1.SetToolTip(Me.PictureBox16a, "Sub: and条件設定。上のレコードのand条件が有効になります。" & vbCrLf & "Act: アクションの追加")
        ToolTip1.SetToolTip(Me.PictureBox1a, "Not: Not条件。登録画像が表示されていないとアクションを実行します")
        ToolTip1.SetToolTip(Me.PictureBox15a, "Action: アクションタイプの設定")
        ToolTip1.SetToolTip(Me.PictureBox7a, "Wait: アクション後の停止時間（秒）の設定")
        ToolTip1.SetToolTip(Me.PictureBox18a, "Repeat: 同じアクションの連続回数の設定")
        ToolTip1.SetToolTip(Me.PictureBox3a, "Click" & vbCrLf & "Type: C: アクションエリアの真ん中をクリック" & vbCrLf & "R: アクションエリアのどこか一点をクリック" & vbCrLf & "A：アクションエリアを等間隔にクリック")
        ToolTip1.SetToolTip(Me.PictureBox4a, "Stop: 総クリック数が指定の上限に達すると自動で停止します。")
        ToolTip1.SetToolTip(Me.PictureBox8a, "Limit Type: レコードの最大クリック数に達すると自動ですべて停止します。")
        ToolTip1.SetToolTip(Me.PictureBox12a, "Limit Count: このレコードの最大アクション数の設定。指定のアクション数に達するとこのレコードは無視されます。")
        ToolTip1.SetToolTip(Me.PictureBox14a, "Search: 指定範囲に画像があるか判定できるようになります。")
        ToolTip1.SetToolTip(Me.PictureBox19a, "Quality: 一致率の設定" & vbCrLf & "100: 完全一致" & vbCrLf & "80: 80%一致" & vbCrLf & "50: 50%一致")
        ToolTip1.SetToolTip(Me.PictureBox20a, "Color: 必ずマニュアルのcolorの部分をお読みください。" & vbCrLf & "色の許容値の設定" & vbCrLf & "0: 完全一致" & vbCrLf & "値が大きいと違う色でも同じ色として判定します。")
        ToolTip1.SetToolTip(Me.PictureBox6a, "Track Type: " & vbCrLf & "P: 履歴画像を保存できます。" & vbCrLf & "T: 履歴をテキストで残します。" & vbCrLf & "T/P: 履歴画像と履歴のログを残を残します。")
        ToolTip1.SetToolTip(Me.PictureBox5a, "Sound: 指定のサウンドが鳴ります")
        ToolTip1.SetToolTip(Me.PictureBox10a, "Test: テスト結果の表示")
        ToolTip1.SetToolTip(Me.PictureBox11a, "Time: テスト結果が完了した時間(秒)")
        ' Both radio buttons carry the same text, covering the JPEG and BMP choices for saved
        ' history images.
        ToolTip1.SetToolTip(Me.RadioButton1, "履歴画像のファイル形式　" & vbCrLf & "Jpeg: 低画質" & vbCrLf & "bmp: 高画質")
        ToolTip1.SetToolTip(Me.RadioButton2, "履歴画像のファイル形式　" & vbCrLf & "Jpeg: 低画質" & vbCrLf & "bmp: 高画質")
        ToolTip1.SetToolTip(Me.TextBox_Tracking, "フォルダに保存する履歴画像の最大の容量を設定できます。" & vbCrLf & "最大になった場合、古い履歴画像から削除されていきます。" & vbCrLf & "左の 履歴画像設定 をダブルクリックで保存されているファルダを表示できます。")
        ToolTip1.SetToolTip(Me.Label10, "履歴画像のファイル形式とフォルダに保存する履歴画像の最大の容量を設定できます。" & vbCrLf & "ここをダブルクリックで 保存されているファルダを表示できます。")


        ToolTip1.SetToolTip(Me.Label36, "画像の登録時の 確定してからの時間を設定できます。")
        ToolTip1.SetToolTip(Me.ComboBox1, "画像の登録時の 確定してからの時間を設定できます。")
        ' Go_up and Go_down swap the selected record with its neighbour, and the Label_ controls
        ' that follow add records, test, reset counters or stop sound.
        ToolTip1.SetToolTip(Me.Go_up, "上のレコードと入れ替えします。")
        ToolTip1.SetToolTip(Me.Go_down, "下ののレコードと入れ替えします。")
        ToolTip1.SetToolTip(Me.Label_Add, "新しいレコードを追加します。")
        ToolTip1.SetToolTip(Me.Label_sub_puls, "新しいレSubコードを追加します。")
        ToolTip1.SetToolTip(Me.Label_act_plus, "新しいレActコードを追加します。")
        ToolTip1.SetToolTip(Me.Label_Test, "画像が現在表示されているかテストします。")
        ToolTip1.SetToolTip(Me.Label_Counter_Reset, "カウンターをリセットします。")
        ToolTip1.SetToolTip(Me.Label_Sound, "サウンドを停止します。")

    End Sub

End Class
