' Startup for the main form. Form1_Load shows the Form5 splash, stops if another process with the
' same name is running, builds the data folder tree and default files under the executable's
' directory, then runs the loading, licence and scheduling steps and fills the GrayScale table.
' Each stage writes its name into APPCorrect1, so a failure leaves a non-empty marker that
' Form1_Shown reports before closing the form. When CPRO1 is False, Form1_Shown also takes the
' named mutex, clears the rows and applies the row limit; it then deletes bitmaps that no grid row
' refers to. The file also holds a reversible serial-number encoding pair and an NTP clock query.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Threading
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 29 holds each row's bitmap base name under data/System/Target, column 7 is compared
    ''' with "Sub", and column 0 receives the "○" mark.
    ''' </summary>
    Friend WithEvents MyDataGridView1 As MyDataGridView

    ''' <summary>
    ''' Turns six four-digit groups into one digit string, with each transformed group preceded by
    ''' its own character count; Serial_Gen_Back undoes it.
    ''' </summary>
    Public Function Serial_Gen(ByRef SerialA As String) As Object
        Try
            Dim i As Integer
            Dim j As Integer
            Dim Kouho6 As String = ""
            Dim Buff6(5) As Double
            Dim BuffE6(5) As String

            ' The groups must start at offsets 0, 5, 10, 15, 20 and 25, so one separator character
            ' sits between them and the input needs at least 29 characters; anything shorter or
            ' non-numeric throws and reaches the E-04 handler.
            Buff6(0) = Double.Parse(SerialA.Substring(0, 4))
            Buff6(1) = Double.Parse(SerialA.Substring(5, 4))
            Buff6(2) = Double.Parse(SerialA.Substring(10, 4))
            Buff6(3) = Double.Parse(SerialA.Substring(15, 4))
            Buff6(4) = Double.Parse(SerialA.Substring(20, 4))
            Buff6(5) = Double.Parse(SerialA.Substring(25, 4))

            For i = 0 To 5
                ' Example: group "0001" gives (1*4913 - 1243334)*4913 + 53 = -6084362320.
                Buff6(i) = (Buff6(i) * 4913 - 1243334) * 4913 + 53
            Next

            For i = 0 To 5
                j = Buff6(i).ToString.Length
                ' The length counts the minus sign, so -6084362320 is written as "11-6084362320".
                BuffE6(i) = j & Buff6(i).ToString
                Kouho6 = Kouho6 & BuffE6(i)
            Next
            Return (Kouho6)

        Catch ex As Exception
            ' On any failure the form is closed and Nothing is returned, so callers must handle a
            ' Nothing result.
            MsgBox("プログラムに不都合が発生しました。強制終了します。（E-04）", vbExclamation, "Caputure and Click")
            Me.Close()
            Return (Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Reverses Serial_Gen. It reads a two-digit length, then that many characters of number, six
    ''' times in a row.
    ''' </summary>
    Public Function Serial_Gen_Back(ByRef SerialB As String) As Object
        Try
            Dim i As Integer
            Dim Kouho6 As String = ""
            Dim Buff6(5) As Double
            Dim BuffE6(4) As String
            Dim BuffD6(5) As Integer
            Dim BuffPlace6(5) As Integer

            BuffD6(0) = Integer.Parse(SerialB.Substring(0, 2))
            ' Each length field starts right after the previous number, which is 2 + that number's
            ' length past the previous length field.
            BuffD6(1) = Integer.Parse(SerialB.Substring(2 + BuffD6(0), 2))
            BuffD6(2) = Integer.Parse(SerialB.Substring(2 + BuffD6(0) + 2 + BuffD6(1), 2))
            BuffD6(3) = Integer.Parse(SerialB.Substring(2 + BuffD6(0) + 2 + BuffD6(1) + 2 + BuffD6(2), 2))
            BuffD6(4) = Integer.Parse(SerialB.Substring(2 + BuffD6(0) + 2 + BuffD6(1) + 2 + BuffD6(2) + 2 + BuffD6(3), 2))
            BuffD6(5) = Integer.Parse(SerialB.Substring(2 + BuffD6(0) + 2 + BuffD6(1) + 2 + BuffD6(2) + 2 + BuffD6(3) + 2 + BuffD6(4), 2))

            ' BuffPlace6 holds where each number begins: two characters past the start of its own
            ' length field.
            BuffPlace6(0) = 2
            For i = 1 To 5
                BuffPlace6(i) = BuffPlace6(i - 1) + 2 + BuffD6(i - 1)
            Next

            For i = 0 To 5
                Buff6(i) = Double.Parse(SerialB.Substring(BuffPlace6(i), BuffD6(i)))
                ' Inverse of Serial_Gen's arithmetic: for example, (-6084362320 - 53)/4913 =
                ' -1238421, plus 1243334 gives 4913, and 4913/4913 gives 1.
                Buff6(i) = ((Buff6(i) - 53) / 4913 + 1243334) / 4913
                Kouho6 = Kouho6 & Buff6(i).ToString & "-"
            Next

            ' Drops the trailing hyphen and appends "50". Values come from Double.ToString, so
            ' "0001" comes back as "1".
            Return (Kouho6.Substring(0, Kouho6.Length - 1) & "50")

        Catch ex As Exception
            MsgBox("プログラムに不都合が発生しました。強制終了します。（E-05）", vbExclamation, "Caputure and Click")
            Me.Close()
            Return (Nothing)
        End Try
    End Function

    Public FilePath01 As String

#Region " ★フォームのロード"
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' APPCorrect1 records the current stage; Form1_Shown treats any non-empty value as a
            ' load failure.
            APPCorrect1 = "初期設定"
            sw_Serial.Start()

            Form5.StartPosition = FormStartPosition.CenterScreen
            Form5.Show()

            Dim fo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
            Form5.Label1.Text = "CapClick " & fo.ProductVersion
            Form5.Refresh()

            ' UBound above zero means at least two processes share this name. The early exit
            ' leaves the error text in APPCorrect1, so Form1_Shown closes the form.
            If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
                APPCorrect1 = "二重起動エラー"
                Exit Sub
            End If

            Dim FullPath As String = System.Reflection.Assembly.GetExecutingAssembly.Location
            Dim FileName As String = System.IO.Path.GetFileName(FullPath)
            ' Removing the file name leaves the folder with its trailing separator, so the later
            ' "data/..." paths can simply be appended.
            FilePath01 = Replace(FullPath, FileName, "")

            '◆　必須ファイルの存在チェックと作成
            APPCorrect1 = "Directory Check"
            ' Needs FilePath01, so it must run after the line above and before anything that reads
            ' the data folder.
            Check_Files_Directry()

            APPCorrect1 = "Click.csc Loading"
            '◆　スケジューリング時のセル配列化とキャプチャ／クリック
            Cell_Formating()

            APPCorrect1 = "初期設定"
            'ライセンスチェック（最初）
            FirstChecking2()

            APPCorrect1 = "最終設定"
            ' Clearing APPCorrect1 first means Form1_Shown closes the form through its
            ' SoftwareAgreement check without showing an error.
            If SoftwareAgreement = False Then
                APPCorrect1 = ""
                Exit Sub
            End If
            Panel1.Dock = DockStyle.Fill

            Taiken_Count = 0

            ' ★スケジューリング
            Schedule_Set()

            ' ★タイマー呼出間隔をセット
            Timer3.Start()
            Me.ActiveControl = Label_Advance
            ' The stopwatch is stopped before the table fill, so its time excludes the loop below.
            sw_Serial.Stop()
            Dim R As Integer
            Dim G As Integer
            Dim B As Integer
            ' The loop precomputes a weighted gray value for all 16,777,216 RGB combinations. The
            ' weights add up to 1.000001, so (255,255,255) gives 255.000255, which rounds to 255.
            For R = 0 To 255
                For G = 0 To 255
                    For B = 0 To 255
                        GrayScale(R, G, B) = (Math.Round(R * 0.298912 + G * 0.586611 + B * 0.114478, 0, MidpointRounding.AwayFromZero))
                    Next B
                Next G
            Next R
            APPCorrect1 = ""
        Catch ex As Exception
            ' The exception text is appended to the stage name, so the message shows where loading
            ' stopped.
            APPCorrect1 &= " , " & ex.Message
        End Try
    End Sub
#End Region

#Region " ★処理終了、リソース破棄"
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        '----------------ここまで--------------------
        Form5.Close()
        '----------------ここまで--------------------
        If APPCorrect1 <> "" Then
            MessageBox.Show("ロード中にエラーが発生しました。アプリケーションを終了します。" & vbCrLf & "Error = " & APPCorrect1)
            Me.Close()
            Exit Sub
        End If
        If SoftwareAgreement = False Then
            Me.Close()
            Exit Sub
        End If

        ' Rows are cleared and limited only when CPRO1 is False. If the mutex is already held, the
        ' form closes before anything is deleted.
        If CPRO1 = False Then
            APPCorrect1 = "二重起動"
            If Stop_Duplicate_Run() = False Then
                Me.Close()
                Exit Sub
            End If

            Taiken_sakujo()
            Taiken_Limit()
        End If
        ' Taiken_Limit runs before this flag is cleared here, so whether it shows its message
        ' depends on the flag's earlier value.
        Form1loading = False

        'ライセンス未入力で操作したランダム表示ターゲットを抹消する
        Try
            Dim info As New System.IO.DirectoryInfo(FilePath01 & "data/System/Target")
            Dim fi As System.IO.FileInfo() = info.GetFiles("*.bmp", System.IO.SearchOption.AllDirectories)
            Dim i As Integer
            Dim j As Integer
            For i = 0 To fi.Length - 1
                For j = 0 To MyDataGridView1.RowCount - 1
                    ' Bitmaps are matched by file name without ".bmp" against column 29 of every
                    ' grid row.
                    If fi(i).Name.Replace(".bmp", "") = MyDataGridView1.Item(29, j).Value Then
                        Exit For
                    End If
                Next
                ' When the inner For finishes without Exit For, VB leaves j equal to RowCount,
                ' which marks the bitmap as unused and gets it deleted.
                If j = MyDataGridView1.RowCount Then
                    System.IO.File.Delete(fi(i).FullName)
                End If
            Next

        Catch ex As Exception
        End Try


    End Sub
#End Region

#Region " ★フォルダとファイルの存在チェック"
    ''' <summary>
    ''' Creates only what is missing, so existing user files are never overwritten.
    ''' </summary>
    Private Sub Check_Files_Directry()
        If System.IO.Directory.Exists(FilePath01 & "data") = False Then
            System.IO.Directory.CreateDirectory(FilePath01 & "data")
        End If
        If System.IO.Directory.Exists(FilePath01 & "data/Sound") = False Then
            System.IO.Directory.CreateDirectory(FilePath01 & "data/Sound")
        End If
        If System.IO.Directory.Exists(FilePath01 & "data/Tracking") = False Then
            System.IO.Directory.CreateDirectory(FilePath01 & "data/Tracking")
        End If
        ' Creating Target also creates data/System. The default target bitmap is written only when
        ' this folder is new.
        If System.IO.Directory.Exists(FilePath01 & "data/System/Target") = False Then
            System.IO.Directory.CreateDirectory(FilePath01 & "data/System/Target")
            My.Resources.defaultA.Save(FilePath01 & "data/System/Target/CapClick2018010100000000.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        End If
        If System.IO.File.Exists(FilePath01 & "data/Sound/Defult.mp3") = False Then
            My.Computer.FileSystem.WriteAllBytes(IO.Path.Combine(FilePath01 & "data/Sound", "Defult.mp3"), CType(My.Resources.ResourceManager.GetObject("defult_m"), Byte()), False)
        End If
        If System.IO.File.Exists(FilePath01 & "data/System/default.bmp") = False Then
            My.Resources.defaultA.Save(FilePath01 & "data/System/default.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        End If
        If System.IO.File.Exists(FilePath01 & "data/System/schema.ini") = False Then
            Dim sw As New System.IO.StreamWriter(FilePath01 & "data/System/schema.ini", False, System.Text.Encoding.GetEncoding("shift_jis"))
            sw.WriteLine(My.Resources.schema)
            sw.Close()
            ' The loop spins until the file can be seen on disk; the text files are written in
            ' Shift_JIS.
            Do
            Loop Until System.IO.File.Exists(FilePath01 & "data/System/schema.ini") = True
        End If
        If System.IO.File.Exists(FilePath01 & "data/System/click.csv") = False Then
            Dim sw2 As New System.IO.StreamWriter(FilePath01 & "data/System/click.csv", False, System.Text.Encoding.GetEncoding("shift_jis"))
            sw2.WriteLine(My.Resources.click)
            sw2.Close()
            Do
            Loop Until System.IO.File.Exists(FilePath01 & "data/System/click.csv") = True
        End If
        If System.IO.File.Exists(FilePath01 & "data/System/schedule.csv") = False Then
            Dim sw3 As New System.IO.StreamWriter(FilePath01 & "data/System/schedule.csv", False, System.Text.Encoding.GetEncoding("shift_jis"))
            sw3.WriteLine(My.Resources.schedule)
            sw3.Close()
            Do
            Loop Until System.IO.File.Exists(FilePath01 & "data/System/schedule.csv") = True
            ' A fixed five-second pause follows the first creation of schedule.csv, and another
            ' follows personal_settings.
            Thread.Sleep(5000)
        End If
        If System.IO.File.Exists(FilePath01 & "data/System/personal_settings") = False Then
            ' A copy in data/System/backup is restored if one exists; otherwise the embedded
            ' default is written.
            If System.IO.Directory.Exists(FilePath01 & "data/System/backup") = True Then
                If System.IO.File.Exists(FilePath01 & "data/System/backup/personal_settings") = True Then
                    System.IO.File.Copy(FilePath01 & "data/System/backup/personal_settings", FilePath01 & "data/System/personal_settings", True)
                Else
                    Dim sw4 As New System.IO.StreamWriter(FilePath01 & "data/System/personal_settings", False, System.Text.Encoding.GetEncoding("shift_jis"))
                    sw4.WriteLine(My.Resources.personal_settings)
                    sw4.Close()
                End If
            Else
                Dim sw4 As New System.IO.StreamWriter(FilePath01 & "data/System/personal_settings", False, System.Text.Encoding.GetEncoding("shift_jis"))
                sw4.WriteLine(My.Resources.personal_settings)
                sw4.Close()
            End If
            Do
            Loop Until System.IO.File.Exists(FilePath01 & "data/System/personal_settings") = True
            Thread.Sleep(5000)
        End If
    End Sub
#End Region
#Region " ★UDP時間取得共通サブルーチン"
    ''' <summary>
    ''' Asks time.windows.com over NTP for the current time. It returns 1900/01/01 if any step
    ''' fails, including a receive timeout after 5000 ms.
    ''' </summary>
    Public Function Microsoft_Now() As Date
        Dim getDate As Date = "1900/01/01"
        Try
            Dim Destination As Net.IPEndPoint
            Dim UDP As Net.Sockets.UdpClient
            Destination = New Net.IPEndPoint(Net.IPAddress.Any, 0)
            UDP = New Net.Sockets.UdpClient(Destination)

            Dim Sending(47) As Byte
            ' In the 48-byte NTP request, 0x0B sets leap indicator 0, version 1 and mode 3
            ' (client).
            Sending(0) = &HB

            Dim timeout As Integer = 5000
            UDP.Client.ReceiveTimeout = timeout
            UDP.Send(Sending, Sending.GetLength(0), "time.windows.com", 123)

            Dim Receive As Byte() = UDP.Receive(Destination)
            '時刻サーバーから取得した秒数データ取得。小数点以下は四捨五入してから使用
            Dim secondsSinceEpoch As Long
            'The seconds fraction is not used here but could be extracted from indexes 44-47.
            secondsSinceEpoch = Receive(40) * (2 ^ 24) + Receive(41) * (2 ^ 16) + Receive(42) * (2 ^ 8) + Receive(43)

            '基準日時 1900/1/1 からの日数、時間(Hour)、分(Minute)、秒(Second)単位。
            Dim days, hours, minutes, seconds As Int64
            ' Example: 90061 seconds since 1900-01-01 gives 1 day, leaving 3661 seconds, which is
            ' 1 hour, 1 minute and 1 second.
            days = secondsSinceEpoch \ (60 * 60 * 24)
            secondsSinceEpoch = secondsSinceEpoch Mod (60 * 60 * 24)
            hours = secondsSinceEpoch \ 3600
            secondsSinceEpoch = secondsSinceEpoch Mod 3600
            minutes = secondsSinceEpoch \ 60
            secondsSinceEpoch = secondsSinceEpoch Mod 60
            seconds = secondsSinceEpoch

            getDate = getDate.AddDays(days)
            getDate = getDate.AddHours(hours)
            getDate = getDate.AddMinutes(minutes)
            getDate = getDate.AddSeconds(seconds)
            ' A fixed nine-hour offset is added to the UTC value.
            getDate = getDate.AddHours(9)
        Catch ex As Exception
        End Try
        Return (getDate)
    End Function
#End Region

    ''' <summary>
    ''' Deletes every row's bitmap and data row except the last one. The loop starts at RowCount - 2
    ''' and counts down, so rows not yet visited keep their indexes.
    ''' </summary>
    Private Sub Taiken_sakujo()
        If CPRO1 = False Then
            Add_Rows(MyDataGridView1.RowCount, "", 0, 0, 0, 0)
            For i As Integer = MyDataGridView1.RowCount - 2 To 0 Step -1
                System.IO.File.Delete(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, i).Value & ".bmp")
                MyDataGridView1.Rows(i).DataBoundItem.Delete()
            Next
            ' Commits the deletions to the table before renumbering and saving.
            ActionTable.AcceptChanges()
            Re_Numbering3()
            MyDataGridView1.Refresh()
            SaveTableData()
        End If
    End Sub
    Private Sub Taiken_Limit()
        ' When there are more than three rows, renumbering and the message always happen. The
        ' marking loop only reaches rows from index 5 on, and "Sub" rows are skipped.
        If MyDataGridView1.RowCount > 3 Then
            For i As Integer = 5 To MyDataGridView1.RowCount - 1
                If MyDataGridView1.Item(7, i).Value <> "Sub" Then
                    MyDataGridView1.Item(0, i).Value = "○"
                End If
            Next
            Re_Numbering3()
            If Form1loading = False Then
                MessageBox.Show("5個以上使用するためには、バージョンをPROにアップグレードする必要があります。")
            End If
        End If
    End Sub
    Private Function Stop_Duplicate_Run() As Boolean
        Dim result As Boolean = False
        Dim runMutex As New Mutex(False, "CapCli_PRO")
        Try
            ' A zero timeout makes this a non-blocking attempt to own the named mutex
            ' "CapCli_PRO".
            result = runMutex.WaitOne(0, False)
        Catch ex As AbandonedMutexException
            ' If the previous owner exited without releasing the mutex, ownership still passes to
            ' this process.
            result = True
        End Try
        If result = True Then
            ' Returns True when this process owns the mutex; otherwise the handle is closed and
            ' False is returned.
            GC.KeepAlive(runMutex)
            Return True
        Else
            runMutex.Close()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Set to zero in Form1_Load, after the agreement check passes.
    ''' </summary>
    Private Taiken_Count As Integer

End Class
