' Finds where registered reference bitmaps appear on screen and uses the found position to shift
' the coordinates stored in the grid rows. The menu handler captures the whole virtual screen into
' ScreenShot_img2, loads one reference bitmap per grid row into ImageStock, and calls
' Buf_Engine_Area. Buf_Engine_Area scans the capture within a pixel and color tolerance and
' records hits in HitList. The handler then adds the offset between the first hit and the row's
' stored position to the coordinate columns. image_Engine2 tests one row's stored rectangle for an
' exact match by hashing, and AccuTestCheck reports the share of matching pixels at a row's stored
' position. The search routines read ScreenShot_img2 and ImageStock, so both must be filled first,
' and ScanA_X and ScanA_Y turn capture pixel positions back into screen coordinates.
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions.Regex
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Capture that the search routines read; pixel (0,0) corresponds to screen point (ScanA_X,
    ''' ScanA_Y).
    ''' </summary>
    Private ScreenShot_img2 As Bitmap
    ''' <summary>
    ''' One reference bitmap per grid row, indexed by row number, so ImageStock(T_No) and
    ''' ImageStock(RNo1) pair each row with its image.
    ''' </summary>
    Private ImageStock() As Bitmap


    ''' <summary>
    ''' Runs one search for the current row's image over the whole virtual screen, lets the user
    ''' choose which rows receive the resulting offset, then releases all images and sets StopStatus
    ''' back to True.
    ''' </summary>
    Private Sub SerchPicturesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SerchPicturesToolStripMenuItem.Click

        StopStatus = False

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        MonitorW = SystemInformation.VirtualScreen.Width
        MonitorH = SystemInformation.VirtualScreen.Height

        Dim SearchX0 As Integer '検索エリアX座標を定義
        Dim SearchY0 As Integer '検索エリアY座標を定義
        Dim W0 As Integer '検索エリア横幅を定義
        Dim H0 As Integer '検索エリア高さを定義

        Dim myBitmap As Bitmap
        Dim myGraphics As Graphics

        Dim HeadRow As Integer

        ' Takes the smallest left and top edge among all monitors, which can be negative when a
        ' monitor sits left of or above the primary; the values are only lowered here, never
        ' reset, so an earlier lower value survives.
        For i = 0 To Screen.AllScreens.Length - 1
            If ScreenOriginX > Screen.AllScreens(i).Bounds.X Then ScreenOriginX = Screen.AllScreens(i).Bounds.X
            If ScreenOriginY > Screen.AllScreens(i).Bounds.Y Then ScreenOriginY = Screen.AllScreens(i).Bounds.Y
        Next i
        ScanA_X = ScreenOriginX
        ScanA_Y = ScreenOriginY
        ScanA_W = MonitorW
        ScanA_H = MonitorH


        myBitmap = New Bitmap(MonitorW, MonitorH)
        myGraphics = Graphics.FromImage(myBitmap)
        ' Copying from the virtual-screen origin maps capture pixel (0,0) to that origin, which is
        ' why hits are later converted by adding ScanA_X and ScanA_Y.
        myGraphics.CopyFromScreen(New Point(ScreenOriginX, ScreenOriginY), New Point(0, 0), myBitmap.Size)

        myGraphics.Dispose()

        ScreenShot_img2 = myBitmap

        ' Every row's image is loaded, not just the current one, because the searches index
        ' ImageStock by row number; a missing file for any row makes FromFile throw before the
        ' search starts.
        ReDim ImageStock(MyDataGridView1.RowCount - 1)
        For i = 0 To MyDataGridView1.RowCount - 1
            ImageStock(i) = Bitmap.FromFile(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, i).Value & ".bmp")
        Next i

        SearchX0 = 0
        SearchY0 = 0
        W0 = ScreenShot_img2.Width
        H0 = ScreenShot_img2.Height

        ' The area is the full capture, so W1 is never 0 here; column 22 sets the required share
        ' of matching pixels and column 23 the per-pixel color tolerance, and the result is 1 for
        ' found, 0 for not found, 2 for cancelled.
        Select Case Buf_Engine_Area(MyDataGridView1.CurrentCell.RowIndex, SearchX0, SearchY0, W0, H0, Integer.Parse(MyDataGridView1.Item(22, MyDataGridView1.CurrentCell.RowIndex).Value), Integer.Parse(MyDataGridView1.Item(23, MyDataGridView1.CurrentCell.RowIndex).Value))
            Case 1
                System.Windows.Forms.Cursor.Current = Cursors.Default
                ' Offset between the first hit and the stored position; with column 33 at 500 and
                ' a hit at x = 520, ChngX is 20 and each shifted X column gains 20.
                Dim ChngX As Integer = HitList(1, 0) - MyDataGridView1.Item(33, MyDataGridView1.CurrentCell.RowIndex).Value
                Dim ChngY As Integer = HitList(2, 0) - MyDataGridView1.Item(34, MyDataGridView1.CurrentCell.RowIndex).Value
                FormPicSearch.StartPosition = FormStartPosition.CenterScreen
                Select Case FormPicSearch.ShowDialog(Me)
                    Case DialogResult.Yes '検索結果を全行適用
                        Dim IndexNo As Integer
                        ' In every row, columns 33/34 and 37/38 always move; 41/42 move only when
                        ' columns 39 and 40 do not sum to zero; 45/46 move only when they
                        ' themselves are not both zero.
                        For IndexNo = 0 To MyDataGridView1.RowCount - 1
                            MyDataGridView1.Item(33, IndexNo).Value = MyDataGridView1.Item(33, IndexNo).Value + ChngX
                            MyDataGridView1.Item(34, IndexNo).Value = MyDataGridView1.Item(34, IndexNo).Value + ChngY
                            MyDataGridView1.Item(37, IndexNo).Value = MyDataGridView1.Item(37, IndexNo).Value + ChngX
                            MyDataGridView1.Item(38, IndexNo).Value = MyDataGridView1.Item(38, IndexNo).Value + ChngY
                            If MyDataGridView1.Item(39, IndexNo).Value + MyDataGridView1.Item(40, IndexNo).Value <> 0 Then
                                MyDataGridView1.Item(41, IndexNo).Value = MyDataGridView1.Item(41, IndexNo).Value + ChngX
                                MyDataGridView1.Item(42, IndexNo).Value = MyDataGridView1.Item(42, IndexNo).Value + ChngY
                            End If

                            If MyDataGridView1.Item(45, IndexNo).Value + MyDataGridView1.Item(46, IndexNo).Value <> 0 Then
                                MyDataGridView1.Item(45, IndexNo).Value = MyDataGridView1.Item(45, IndexNo).Value + ChngX
                                MyDataGridView1.Item(46, IndexNo).Value = MyDataGridView1.Item(46, IndexNo).Value + ChngY
                            End If
                        Next
                    ' The same column rules as above, applied only to the current row.
                    Case DialogResult.No '検索結果を現在の行に適用
                        Dim IndexNo As Integer = MyDataGridView1.CurrentCell.RowIndex
                        MyDataGridView1.Item(33, IndexNo).Value = MyDataGridView1.Item(33, IndexNo).Value + ChngX
                        MyDataGridView1.Item(34, IndexNo).Value = MyDataGridView1.Item(34, IndexNo).Value + ChngY
                        MyDataGridView1.Item(37, IndexNo).Value = MyDataGridView1.Item(37, IndexNo).Value + ChngX
                        MyDataGridView1.Item(38, IndexNo).Value = MyDataGridView1.Item(38, IndexNo).Value + ChngY
                        If MyDataGridView1.Item(39, IndexNo).Value + MyDataGridView1.Item(40, IndexNo).Value <> 0 Then
                            MyDataGridView1.Item(41, IndexNo).Value = MyDataGridView1.Item(41, IndexNo).Value + ChngX
                            MyDataGridView1.Item(42, IndexNo).Value = MyDataGridView1.Item(42, IndexNo).Value + ChngY
                        End If

                        If MyDataGridView1.Item(45, IndexNo).Value + MyDataGridView1.Item(46, IndexNo).Value <> 0 Then
                            MyDataGridView1.Item(45, IndexNo).Value = MyDataGridView1.Item(45, IndexNo).Value + ChngX
                            MyDataGridView1.Item(46, IndexNo).Value = MyDataGridView1.Item(46, IndexNo).Value + ChngY
                        End If
                    ' The same column rules, applied to the contiguous block of rows that holds
                    ' the current row.
                    Case DialogResult.OK '検索結果を次の移動位置のない行まで適用
                        Dim IndexNo As Integer
                        ' Walks up to the nearest row with an empty column 7. The shift then runs
                        ' from that row down to, but not including, the next such row. If none is
                        ' found above, the loop leaves HeadRow at -1, which is clamped to the first
                        ' row.
                        For HeadRow = MyDataGridView1.CurrentCell.RowIndex To 0 Step -1
                            If MyDataGridView1.Item(7, HeadRow).Value = "" Then Exit For
                        Next HeadRow
                        If HeadRow < 0 Then HeadRow = 0
                        For IndexNo = HeadRow To MyDataGridView1.RowCount - 1
                            If IndexNo <> HeadRow Then
                                If MyDataGridView1.Item(7, IndexNo).Value = "" Then
                                    Exit For
                                End If
                            End If
                            MyDataGridView1.Item(33, IndexNo).Value = MyDataGridView1.Item(33, IndexNo).Value + ChngX
                            MyDataGridView1.Item(34, IndexNo).Value = MyDataGridView1.Item(34, IndexNo).Value + ChngY
                            MyDataGridView1.Item(37, IndexNo).Value = MyDataGridView1.Item(37, IndexNo).Value + ChngX
                            MyDataGridView1.Item(38, IndexNo).Value = MyDataGridView1.Item(38, IndexNo).Value + ChngY
                            If MyDataGridView1.Item(39, IndexNo).Value + MyDataGridView1.Item(40, IndexNo).Value <> 0 Then
                                MyDataGridView1.Item(41, IndexNo).Value = MyDataGridView1.Item(41, IndexNo).Value + ChngX
                                MyDataGridView1.Item(42, IndexNo).Value = MyDataGridView1.Item(42, IndexNo).Value + ChngY
                            End If

                            If MyDataGridView1.Item(45, IndexNo).Value + MyDataGridView1.Item(46, IndexNo).Value <> 0 Then
                                MyDataGridView1.Item(45, IndexNo).Value = MyDataGridView1.Item(45, IndexNo).Value + ChngX
                                MyDataGridView1.Item(46, IndexNo).Value = MyDataGridView1.Item(46, IndexNo).Value + ChngY
                            End If
                        Next
                End Select
            Case 0
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MessageBox.Show("登録画像がみつかりませんでした。", "検索結果", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2, MessageBoxOptions.ServiceNotification)
            Case 2
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MessageBox.Show("検索がキャンセルされました。", "キャンセルされました。", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2, MessageBoxOptions.ServiceNotification)
        End Select

        ' Runs after every outcome, including cancel and not found, so the file-backed bitmaps are
        ' released each time.
        For i = 0 To MyDataGridView1.RowCount - 1
            ImageStock(i).Dispose()
        Next i

        myBitmap.Dispose()
        ScreenShot_img2.Dispose()
        StopStatus = True

    End Sub

    Private Sub AccuTestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AccuTestToolStripMenuItem.Click
        AccuTestCheck()
    End Sub

    ''' <summary>
    ''' Measures how closely the screen at the current row's stored rectangle matches its reference
    ''' image and writes the percentage of matching pixels to column 27.
    ''' </summary>
    Private Sub AccuTestCheck()
        'テストボタンを押された画像の設定値を変数に入れる
        Dim R1 = MyDataGridView1.CurrentRow.Index 'テストする行
        ' These are absolute screen coordinates, used directly with CopyFromScreen without the
        ' ScanA offset.
        Dim DX = Integer.Parse(MyDataGridView1.Item(33, R1).Value)  '検索する位置のX値を変数に入れていく
        Dim DY = Integer.Parse(MyDataGridView1.Item(34, R1).Value)  '検索する位置のY値を変数に入れていく
        Dim DW = Integer.Parse(MyDataGridView1.Item(31, R1).Value)  '検索する位置の幅値を変数に入れていく
        Dim DH = Integer.Parse(MyDataGridView1.Item(32, R1).Value)  '検索する位置の高さ値を変数に入れていく
        Dim htv As Integer = 0
        Dim PixcelCheck As Boolean = True
        ' Column 23 is the color tolerance; 0 means only exact pixel matches count.
        Dim ClickAccu As Integer = Integer.Parse(MyDataGridView1.Item(23, R1).Value)

        'テストデータの比較画像を取得
        Dim BMPd2 As New Bitmap(CStr(FilePath01 & "data/System/Target/" & MyDataGridView1.Item(29, R1).Value & ".bmp"))

        'テストデータから指定された場所から取得した画像を取得
        Dim myBitmap As New Bitmap(DW, DH)
        Dim myGraphics As Graphics = Graphics.FromImage(myBitmap)
        myGraphics.CopyFromScreen(New Point(DX, DY), New Point(0, 0), myBitmap.Size)
        myGraphics.Dispose()
        ScreenShot_img2 = myBitmap

        'ピクセル抽出
        Dim myBitmapData1 As BitmapData = ScreenShot_img2.LockBits(New Rectangle(0, 0, DW, DH), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        ' The length DW*DH*4 assumes rows with no padding, which holds for 32-bit pixel formats
        ' where the stride equals width times 4.
        Dim Pixcel1(DW * DH * 4 - 1) As Byte
        System.Runtime.InteropServices.Marshal.Copy(myBitmapData1.Scan0, Pixcel1, 0, Pixcel1.Length)

        ' The reference bitmap must be at least DW by DH, or LockBits throws for the out-of-range
        ' rectangle.
        Dim myBitmapData2 As BitmapData = BMPd2.LockBits(New Rectangle(0, 0, DW, DH), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Dim Pixcel2(DW * DH * 4 - 1) As Byte
        System.Runtime.InteropServices.Marshal.Copy(myBitmapData2.Scan0, Pixcel2, 0, Pixcel2.Length)
        ' Bytes are in blue, green, red, alpha order, and Color_diffrence takes red first. Only the
        ' first three are compared, so alpha never matters.
        For dht = 0 To Pixcel2.Length - 1 Step 4
            If Pixcel1(dht) <> Pixcel2(dht) Then
                PixcelCheck = False
            End If
            If Pixcel1(dht + 1) <> Pixcel2(dht + 1) Then
                PixcelCheck = False
            End If
            If Pixcel1(dht + 2) <> Pixcel2(dht + 2) Then
                PixcelCheck = False
            End If
            ' A pixel that differs in any channel is still accepted when the tolerance is nonzero
            ' and Color_diffrence is within it.
            If PixcelCheck = False And ClickAccu <> 0 Then
                If Color_diffrence(Pixcel1(dht + 2), Pixcel1(dht + 1), Pixcel1(dht + 0), Pixcel2(dht + 2), Pixcel2(dht + 1), Pixcel2(dht + 0)) <= ClickAccu Then
                    PixcelCheck = True
                End If
            End If
            If PixcelCheck = False Then
                htv = htv + 1
            End If
            ' Reset for the next pixel, so each mismatch is counted on its own.
            PixcelCheck = True
        Next

        ' For a 100 by 50 area (5000 pixels) with 25 mismatches this gives 100 - 25/5000*100 =
        ' 99.5.
        MyDataGridView1.Item(27, R1).Value = Math.Round(100 - htv / (Pixcel2.Length / 4) * 100, 1)
        ScreenShot_img2.UnlockBits(myBitmapData1)
        BMPd2.UnlockBits(myBitmapData2)
        BMPd2.Dispose()
        myBitmap.Dispose()
        ScreenShot_img2.Dispose()
    End Sub

    ''' <summary>
    ''' Checks the current screenshot for an exact copy of row RNo1's image at the row's stored
    ''' rectangle; it sets Exact_Match and, unless column 7 is "Sub", rebuilds HitList with that
    ''' position as its only entry.
    ''' </summary>
    Public Sub image_Engine2(ByRef RNo1 As Integer)
        ' Subtracting ScanA_X and ScanA_Y converts stored screen coordinates into pixel positions
        ' inside ScreenShot_img2.
        Dim SBX_X As Integer = MyDataGridView1.Item(33, RNo1).Value - ScanA_X  '検索する位置のX値を変数に入れていく
        Dim SBX_Y As Integer = MyDataGridView1.Item(34, RNo1).Value - ScanA_Y  '検索する位置のY値を変数に入れていく
        Dim SBX_W As Integer = MyDataGridView1.Item(31, RNo1).Value  '検索する位置の幅値を変数に入れていく
        Dim SBX_H As Integer = MyDataGridView1.Item(32, RNo1).Value  '検索する位置の高さ値を変数に入れていく
        Dim CUT_R As Rectangle = New Rectangle(SBX_X, SBX_Y, SBX_W, SBX_H)  '取得元、取得開始座標、取得幅、取得高さ
        Dim STO_R As Rectangle = New Rectangle(0, 0, SBX_W, SBX_H) '取得先の座標と幅、高さ
        Dim format As PixelFormat = PixelFormat.Format32bppRgb

        ' For "Sub" rows HitList is left as an earlier search set it, so those rows never
        ' overwrite the recorded hit.
        If MyDataGridView1.Item(7, RNo1).Value <> "Sub" Then
            ReDim HitList(2, 0)
            HitList(0, 0) = 0
            HitList(1, 0) = 0
            HitList(2, 0) = 0
        End If
        ' Crops the stored rectangle out of the capture so it has the same size as the reference
        ' image.
        Dim BMPd2 As New Bitmap(SBX_W, SBX_H)
        Dim g As Graphics = Graphics.FromImage(BMPd2)
        g.DrawImage(ScreenShot_img2, STO_R, CUT_R, GraphicsUnit.Pixel)
        g.Dispose()

        ' Both bitmaps are locked in the same format with the same width, so their strides match
        ' and one byte count serves both copies.
        Dim bmp1_d As BitmapData = ImageStock(RNo1).LockBits(New Rectangle(0, 0, SBX_W, SBX_H), ImageLockMode.ReadWrite, format)
        Dim bmp2_d As BitmapData = BMPd2.LockBits(New Rectangle(0, 0, SBX_W, SBX_H), ImageLockMode.ReadWrite, format)
        Dim size As Integer = bmp1_d.Stride * SBX_H
        ' A VB array bound is the last index, so each array holds size + 1 bytes; the extra
        ' trailing byte stays zero in both and does not affect the comparison.
        Dim byte1(size) As Byte
        Dim byte2(size) As Byte

        Marshal.Copy(bmp1_d.Scan0, byte1, 0, size)
        Marshal.Copy(bmp2_d.Scan0, byte2, 0, size)

        ImageStock(RNo1).UnlockBits(bmp1_d)
        BMPd2.UnlockBits(bmp2_d)

        ' Equal MD5 digests are taken as equal pixel data, so any difference of a single byte
        ' makes the match fail.
        Dim hash As System.Security.Cryptography.MD5CryptoServiceProvider = New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim hashValue1 As Byte() = hash.ComputeHash(byte1)
        Dim hashValue2 As Byte() = hash.ComputeHash(byte2)

        If hashValue1.SequenceEqual(hashValue2) Then
            Exact_Match = True
            If MyDataGridView1.Item(7, RNo1).Value <> "Sub" Then
                HitList(0, 0) = 1
                ' A hit records the stored position itself, since the comparison only tests that
                ' exact place.
                HitList(1, 0) = MyDataGridView1.Item(33, RNo1).Value
                HitList(2, 0) = MyDataGridView1.Item(34, RNo1).Value
            End If
        Else
            Exact_Match = False
        End If
        BMPd2.Dispose()

    End Sub

    ''' <summary>
    ''' Slides row T_No's reference image over the area (X1, Y1, W1, H1) of the capture, counting a
    ''' position as a match when mismatching pixels stay under the limit set by AccuRate1 and
    ''' ColorRate1. It returns 1 if any match was found, 0 if none, and 2 if StopStatus turned True
    ''' mid-scan.
    ''' </summary>
    Private Function Buf_Engine_Area(T_No As Integer, X1 As Integer, Y1 As Integer, W1 As Integer, H1 As Integer, AccuRate1 As Integer, ColorRate1 As Integer) As Integer
        ' A width of 0 means the whole monitor area.
        If W1 = 0 Then
            W1 = MonitorW
            H1 = MonitorH
        End If

        'スクリーンショット画像をLockBits
        Dim WW0 As Integer = ScreenShot_img2.Width  '画像の横幅と縦幅を変数に代入
        Dim HH0 As Integer = ScreenShot_img2.Height

        Dim myBitmapData1 As BitmapData = ScreenShot_img2.LockBits(New Rectangle(0, 0, WW0, HH0), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        ' Whole capture as bytes in blue, green, red, alpha order, indexed as (y * WW0 + x) * 4.
        Dim ScreenShot_bytes(WW0 * HH0 * 4 - 1) As Byte
        System.Runtime.InteropServices.Marshal.Copy(myBitmapData1.Scan0, ScreenShot_bytes, 0, ScreenShot_bytes.Length)  'Pixel-byte()

        'サーチ画像をLockBits
        Dim WW1 As Integer = ImageStock(T_No).Width  '画像の横幅と縦幅を変数に代入
        Dim HH1 As Integer = ImageStock(T_No).Height

        Dim myBitmapData2 As BitmapData = ImageStock(T_No).LockBits(New Rectangle(0, 0, WW1, HH1), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        Dim StockTarget_bytes(WW1 * HH1 * 4 - 1) As Byte
        System.Runtime.InteropServices.Marshal.Copy(myBitmapData2.Scan0, StockTarget_bytes, 0, StockTarget_bytes.Length) 'Pixel-byte()

        Dim AccuCount As Integer = 0
        Dim HitCount As Integer = 0
        Dim MatchJudge1 As Boolean = False
        Dim PixcelCheck As Boolean = True

        ' For "Sub" rows matches still set the result, but no positions are recorded in HitList.
        If MyDataGridView1.Item(7, T_No).Value <> "Sub" Then
            ReDim HitList(2, 0)
            HitList(0, 0) = 0
            HitList(1, 0) = 0
            HitList(2, 0) = 0
        End If
        Dim rand1 As New Random()

        ' Holds every reference pixel index, then is shuffled so the pixels of each candidate
        ' position are visited in random order instead of row by row.
        Dim array1 As Integer() = New Integer(0 To (WW1 * HH1) - 1) {}
        'ランダムスタートチェックポイントを無作為に並び直し
        Dim n As Integer = array1.Length
        Dim i1 As Integer
        Dim j As Integer
        Dim temp As Integer
        For i1 = 0 To array1.Length - 1
            array1(i1) = i1
        Next

        ' Fisher-Yates shuffle: each step swaps the last unshuffled slot with a random slot at or
        ' below it, giving a uniform permutation.
        While n > 1
            n -= 1
            j = rand1.Next(n + 1)
            temp = array1(j)
            array1(j) = array1(n)
            array1(n) = temp
        End While

        Dim z As Integer

        Dim a As Integer
        Dim a4 As Integer
        Dim i2 As Integer

        Dim fin_check = ScreenShot_bytes.Length - 1
        ' Mismatches allowed per position; with AccuRate1 = 95 and 10000 reference pixels AccMax
        ' is 500, and since the limit test is AccuCount < AccMax, the 500th mismatch rejects the
        ' position.
        Dim AccMax As Integer = Integer.Parse(Math.Floor(((100 - AccuRate1) / 100) * array1.Length))
        ' Byte offset of the area's top-left pixel, the first candidate top-left corner.
        Dim GetStart As Integer = ((Y1 * WW0) + X1) * 4
        ' Byte offset of the last corner where the reference still fits inside the area: row Y1 +
        ' H1 - HH1, column X1 + W1 - WW1.
        Dim GetEnd As Integer = (((Y1 + H1 - HH1) * WW0) + (X1 + W1 - WW1)) * 4
        ' HReset is the byte column past which the reference would overrun the right edge of the
        ' search area. OneLineSkip, less how far z has gone past HReset, carries z to the area's
        ' first column on the next row, also after a match's skip. With X1 = 0, W1 = WW0 = 1920
        ' and WW1 = 100, HReset is 7280 and OneLineSkip 400, so byte column 7284 jumps to byte 0
        ' of the next row.
        Dim HReset As Integer = ((X1 + W1 - WW1) * 4)
        Dim OneLineSkip As Integer = ((WW0 - W1) + WW1) * 4
        ' Each z is a candidate top-left corner; the body may add to z, which moves the loop
        ' forward by the extra amount as well as its own step of 4.
        For z = GetStart To GetEnd Step 4 'インスタンスを回す
            If ((z Mod (WW0 * 4)) > HReset) Then
                z += OneLineSkip - ((z Mod (WW0 * 4)) - HReset) 'ヨコに検索範囲外まで行っていたらスキップ
            End If
            ' With exact matching required, a corner whose first byte (the blue of the top-left
            ' pixel) differs is rejected before any full check.
            If ((AccuRate1 = 100) And (ColorRate1 = 0)) Then
                If ScreenShot_bytes(z) <> StockTarget_bytes(0) Then 'Pixelの先頭データが一致しているか
                    Continue For 'いない場合は全ピクセルチェックを行わない
                End If
            End If
            ' Pixel index of the candidate corner, used both to locate reference pixels and to
            ' derive the hit's screen position.
            i1 = z \ 4  'ピクセル位置を保存
            PixcelCheck = True
            AccuCount = 0
            For a = 0 To array1.Length - 1 '１ロジック明確な全ピクセルチェック
                a4 = array1(a) * 4
                ' Maps reference pixel k to its screen pixel by row k \ WW1 and column k Mod WW1;
                ' with WW1 = 100, k = 250 lands 2 capture rows down and 50 pixels across from the
                ' corner.
                i2 = (i1 + ((array1(a) \ WW1) * WW0) + (array1(a) Mod WW1)) * 4
                ' A reference pixel past the end of the capture ends the check, and the test after
                ' the loop then ends the whole scan.
                If fin_check < i2 + 2 Then
                    Exit For
                End If
                ' With tolerance 0 the blue, green and red bytes must all be equal; otherwise one
                ' Color_diffrence value above the tolerance marks the pixel as a mismatch.
                If ColorRate1 = 0 Then
                    If ScreenShot_bytes(i2) <> StockTarget_bytes(a4) Then
                        PixcelCheck = False
                    End If
                    If ScreenShot_bytes(i2 + 1) <> StockTarget_bytes(a4 + 1) Then
                        PixcelCheck = False
                    End If
                    If ScreenShot_bytes(i2 + 2) <> StockTarget_bytes(a4 + 2) Then
                        PixcelCheck = False
                    End If
                Else
                    If Color_diffrence(ScreenShot_bytes(i2 + 2), ScreenShot_bytes(i2 + 1), ScreenShot_bytes(i2), StockTarget_bytes(a4 + 2), StockTarget_bytes(a4 + 1), StockTarget_bytes(a4)) > ColorRate1 Then
                        PixcelCheck = False
                    End If
                End If

                ' Each mismatch is counted, and the position survives until the count reaches
                ' AccMax.
                If PixcelCheck = False Then
                    AccuCount = AccuCount + 1
                    If AccuCount < AccMax Then
                        PixcelCheck = True
                    End If
                End If
                If PixcelCheck = False Then Exit For
                ' Checked once per compared pixel, so cancelling takes effect within the current
                ' position; both bitmaps are unlocked before returning 2.
                If StopStatus Then '処理中止が呼ばれたら
                    ScreenShot_img2.UnlockBits(myBitmapData1)
                    ImageStock(T_No).UnlockBits(myBitmapData2)
                    Return (2)
                End If
            Next
            If fin_check < i2 + 2 Then Exit For
            ' The inner For leaves a equal to array1.Length only when it ran through every pixel
            ' without an Exit, which means the position matched.
            If a = array1.Length Then '検索完了したら
                MatchJudge1 = True 'トリガー 判定成立
                If MyDataGridView1.Item(7, T_No).Value <> "Sub" Then
                    Dim AlreadyHit = False
                    If HitCount > 0 Then
                        For I8 = 0 To HitCount - 1
                            ' Mod binds tighter than +, so this is ScanA_X + (i1 Mod WW0); a match
                            ' whose corner lies within an earlier hit's box, edges included, is
                            ' ignored as a duplicate.
                            If (ScanA_X + i1 Mod WW0) >= HitList(1, I8) And (ScanA_X + i1 Mod WW0) <= HitList(1, I8) + WW1 And (ScanA_Y + i1 \ WW0) >= HitList(2, I8) And (ScanA_Y + i1 \ WW0) <= HitList(2, I8) + HH1 Then
                                AlreadyHit = True
                            End If
                        Next I8
                    End If

                    If AlreadyHit = False Then
                        ' ReDim Preserve can only grow the last dimension, which is why hits are
                        ' stored as columns of a 3-row array: flag, X, Y.
                        ReDim Preserve HitList(2, HitCount)
                        HitList(0, HitCount) = 1
                        HitList(1, HitCount) = ScanA_X + (i1 Mod WW0)
                        HitList(2, HitCount) = ScanA_Y + (i1 \ WW0)
                        HitCount = HitCount + 1
                    End If
                End If
                ' An empty column 20 stops at the first match; otherwise the scan stops once
                ' HitCount equals that number.
                If MyDataGridView1.Item(20, T_No).Value = "" OrElse HitCount = MyDataGridView1.Item(20, T_No).Value Then Exit For
                ' Skips the width of the matched image on this row so the next corners do not
                ' start inside it.
                z += (WW1 * 4)
            End If
        Next

        ScreenShot_img2.UnlockBits(myBitmapData1)
        ImageStock(T_No).UnlockBits(myBitmapData2)
        ' A match sets the result even when it was not recorded as a hit, for "Sub" rows or
        ' duplicates.
        If MatchJudge1 Then
            Buf_Engine_Area = 1
        Else
            Buf_Engine_Area = 0
        End If
    End Function

End Class
