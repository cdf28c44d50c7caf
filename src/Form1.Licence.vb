' Builds and checks licence keys for the form: New_secial makes a dash-grouped serial, Check_CPU
' reads processor IDs through WMI, CPU_Gen turns those IDs and a serial into a digit key, and
' check_picture2 turns a 26-digit string and a date into a 26-character code. check_picture2 calls
' GetPermutation three times to pick orderings of 0 to 25, and it reads PictureP(70) to
' PictureP(95), which AA must have filled first. On failure, most routines show a numbered message
' box and close the form.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '写真情報の保管
    ''중요 옵션 상수 설정
    Const MOUSEEVENTF_MIDDLEUP As Integer = &H40


    ''' <summary>
    ''' Neither ByRef argument is changed; any parse or index failure below lands in the Catch, so
    ''' the result is either a 26-character code or "error".
    ''' </summary>
    Public Function check_picture2(ByRef PicSel1 As String, ByRef ddstr1 As String) As String
        '画像チェックソフト
        Try
            'CAPTURE と　CLIC の　合成
            Dim a_tmp As String = "" 'CAPTUE
            'データバッファ
            Dim A(150) As Integer ''0-25 CNT 26-29 LD 30-55取得用　60～75　計算用データ　80から　チェックデータ(Integer)--計算用データ　96 - 97　取得用データ
            ' Parsed with the current culture; a text that cannot be read as a date throws into
            ' the Catch.
            Dim aaa3 As Date = DateTime.Parse(ddstr1)
            '計算
            Dim P1(), P2(), P3() As String
            'データを計算用に変換
            A(26) = 0
            For Lop As Integer = 0 To 25
                ' Dashes are removed before indexing, so PicSel1 needs at least 26 digits after
                ' that; a non-digit character makes CInt throw.
                A(Lop) = CInt(PicSel1.Replace("-", "").Substring(Lop, 1))
                A(26) = A(26) + A(Lop)
            Next Lop
            '主キー取得
            P1 = GetPermutation(A(26)).Split(CChar(",")) '主キー　26バイトを生成にて置き換え
            '描画用主キー取得
            For Lop As Integer = 0 To 25
                A(30 + Lop) = A(Integer.Parse(P1(Lop)))
            Next Lop
            '色用日付キー設定
            For Lop As Integer = 0 To 4
                ' Each of the first five characters of the OLE Automation date text must be a
                ' digit, which holds only while the whole day count has five or more digits;
                ' otherwise CInt or Substring throws.
                A(60 + Lop) = CInt(aaa3.ToOADate.ToString.Substring(Lop, 1))
            Next Lop
            '描画用　プラス　日付パス
            A(70) = Integer.Parse(A(30) & A(31) & A(32)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(71) = Integer.Parse(A(33) & A(34) & A(35)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(72) = Integer.Parse(A(36) & A(37) & A(38)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(73) = Integer.Parse(A(39) & A(40) & A(41)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(74) = Integer.Parse(A(42) & A(43) & A(44)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(75) = Integer.Parse(A(45) & A(46) & A(47)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(76) = Integer.Parse(A(48) & A(49) & A(50)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(77) = Integer.Parse(A(51) & A(52) & A(53)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            ' The three-digit windows run past A(55) and continue from A(30), so all 26 slots
            ' A(70) to A(95) are filled.
            A(78) = Integer.Parse(A(54) & A(55) & A(30)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(79) = Integer.Parse(A(31) & A(32) & A(33)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(80) = Integer.Parse(A(34) & A(35) & A(36)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(81) = Integer.Parse(A(37) & A(38) & A(39)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(82) = Integer.Parse(A(40) & A(41) & A(42)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(83) = Integer.Parse(A(43) & A(44) & A(45)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(84) = Integer.Parse(A(46) & A(47) & A(48)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(85) = Integer.Parse(A(49) & A(50) & A(51)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(86) = Integer.Parse(A(52) & A(53) & A(54)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(87) = Integer.Parse(A(55) & A(31) & A(30)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(88) = Integer.Parse(A(32) & A(33) & A(34)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(89) = Integer.Parse(A(35) & A(36) & A(37)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(90) = Integer.Parse(A(38) & A(39) & A(40)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(91) = Integer.Parse(A(41) & A(42) & A(43)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(92) = Integer.Parse(A(44) & A(45) & A(46)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(93) = Integer.Parse(A(47) & A(48) & A(49)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(94) = Integer.Parse(A(50) & A(51) & A(52)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            A(95) = Integer.Parse(A(53) & A(54) & A(55)) + Integer.Parse(CStr(A(64))) + Integer.Parse(A(63) & A(62)) + Integer.Parse(A(60) & A(61))
            'ファイナル
            For Lop As Integer = 0 To 25
                ' The largest possible value is 999 + 9 + 99 + 99 = 1206, so one subtraction of
                ' 1000 keeps every slot within 0 to 999.
                If A(70 + Lop) >= 1000 Then
                    A(70 + Lop) = A(70 + Lop) - 1000
                End If
            Next Lop

            A(96) = 0
            A(97) = 0
            ' Each sum has 11 terms, A(70) to A(80) and A(80) to A(90), so A(80) counts in both.
            For Lop As Integer = 0 To 10
                A(96) = A(96) + A(70 + Lop)
                A(97) = A(97) + A(80 + Lop)
            Next Lop
            '１００以下になった場合１００を足す
            If A(96) < 100 Then
                A(96) = A(96) + 100
            End If
            If A(97) < 100 Then
                A(97) = A(97) + 100
            End If
            ' Only the last two digits are kept, giving 0 to 99, e.g. 1234 becomes 34 and 7 (107
            ' after the step above) becomes 7.
            A(96) = Integer.Parse(Microsoft.VisualBasic.Right(CStr(A(96)), 2))
            A(97) = Integer.Parse(Microsoft.VisualBasic.Right(CStr(A(97)), 2))


            P2 = GetPermutation(A(96)).Split(CChar(",")) '主キー　26バイトを生成にて置き換え
            ' The first 13 entries of the ordering choose 13 of the 26 fragments, each index being
            ' 0 to 25.
            For Lop As Integer = 0 To 12
                'CAPTURE 得
                a_tmp = a_tmp & PictureP(70 + Integer.Parse(P2(Lop)))
            Next Lop
            P3 = GetPermutation(A(97)).Split(CChar(",")) '主キー　26バイトを生成にて置き換え
            Dim a_cc As String = ""
            ' Every index from 0 to 25 is read, so a_tmp needs at least 26 characters; 13
            ' two-character fragments from AA give exactly 26.
            For Lop As Integer = 0 To 25
                'CAPTURE 貼
                a_cc = a_cc & a_tmp.Substring(Integer.Parse(P3(Lop)), 1)
            Next Lop

            Return (a_cc)
        Catch ex As Exception
            ' The message, the Close call and the "error" result follow each other, so a caller
            ' can test for the text "error".
            MsgBox("プログラムに不都合が発生しました。強制終了します。（E-01）", MsgBoxStyle.Exclamation, "Caputure and Click")
            Me.Close()
            Return "error"
        End Try
    End Function
    ''' <summary>
    ''' Returns the ProcessorId of each processor joined with ", ".
    ''' </summary>
    Public Function Check_CPU() As String
        'CPU CHECK
        Try
            Dim targetService = "."
            Dim objWinMgmt As Object
            Dim winMgmt As Object
            ' "." targets the local machine; the calls on these Object variables are late-bound
            ' and resolved at run time.
            objWinMgmt = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & targetService & "\root\cimv2")
            winMgmt = objWinMgmt.ExecQuery("Select * from Win32_Processor")
            Dim win32Proc As Object
            Dim strWin32Proc As String = ""
            For Each win32Proc In winMgmt
                strWin32Proc = strWin32Proc & ", " & win32Proc.ProcessorId
            Next

            '先頭の2文字を含めてしまうため
            If strWin32Proc.Length > 0 Then
                ' Removes the leading ", ", e.g. ", AB, CD" becomes "AB, CD"; with no processors
                ' the result stays empty.
                strWin32Proc = strWin32Proc.Substring(2)
            End If
            Return strWin32Proc

        Catch ex As Exception
            MsgBox("プログラムに不都合が発生しました。強制終了します。（E-02）", MsgBoxStyle.Exclamation, "Caputure and Click")
            Me.Close()
        End Try

    End Function
    ''' <summary>
    ''' Turns each character of CPU_S into a number and joins them as decimal text, scaled by a sum
    ''' taken from serial_no.
    ''' </summary>
    Public Function CPU_Gen(ByRef CPU_S As String, ByRef serial_no As String) As String
        Dim SSL As Integer
        Try
            'キーの計算
            SSL = CPU_S.Length
            If SSL = 0 Then
                MsgBox("プログラムに不都合が発生しました。強制終了します。（E-03.1）", MsgBoxStyle.Exclamation, "Caputure and Click")
                Me.Close()
            End If
            ' The extra slot CPU_SS(SSL) starts as Nothing and accumulates the result text.
            Dim CPU_SS(SSL) As String
            Dim SKEY, SKEY1 As Integer
            ' Reads six four-digit groups at offsets 0, 5, 10, 15, 20 and 25, the layout
            ' New_secial produces; a shorter or non-numeric serial throws into the Catch.
            SKEY = Integer.Parse(serial_no.Substring(0, 4)) + Integer.Parse(serial_no.Substring(5, 4)) + Integer.Parse(serial_no.Substring(10, 4)) + Integer.Parse(serial_no.Substring(15, 4)) + Integer.Parse(serial_no.Substring(20, 4)) + Integer.Parse(serial_no.Substring(25, 4))
            For i = 0 To SSL - 1
                SKEY1 = SKEY * (i + 1)
                CPU_SS(i) = CPU_S.Substring(i, 1)
                Dim strChar As Char
                strChar = CChar(CPU_SS(i))
                ' Adds 2 × character code − 1 + SKEY × position, e.g. SKEY 10000 and "BF" give
                ' 10131 then 20139, so the text becomes "1013120139".
                CPU_SS(SSL) = CPU_SS(SSL) & (Asc(strChar) + Asc(strChar) - 1 + SKEY1)

            Next i
            Return (CPU_SS(SSL))

        Catch ex As Exception
            MsgBox("プログラムに不都合が発生しました。強制終了します。（E-03）", MsgBoxStyle.Exclamation, "Caputure and Click")
            Me.Close()
        End Try

    End Function

    ''' <summary>
    ''' Produces 24 shuffled digits as six dash-separated groups of four, followed by "50".
    ''' </summary>
    Public Function New_secial() As String
        Dim ran As Integer
        Dim strChar_All As String = ""
        ' The last nine digits of sw_Serial's tick count always fit in an Integer and seed the
        ' generator.
        ran = Integer.Parse(Microsoft.VisualBasic.Right(CStr(Decimal.Parse(CStr(sw_Serial.ElapsedTicks))), 9))
        Dim seed As New Random(ran)
        If ran = 0 Then
            Me.Close()
        End If
        ' Next(1111, 9999) returns 1111 to 9998, so each number has four digits and the string has
        ' 24.
        strChar_All = seed.Next(1111, 9999) & seed.Next(1111, 9999) & seed.Next(1111, 9999) & Rand.Next(1111, 9999) & seed.Next(1111, 9999) & seed.Next(1111, 9999)
        Dim strChar_All_S(strChar_All.Length - 1) As String
        For i = 0 To strChar_All_S.Length - 1
            strChar_All_S(i) = strChar_All.Substring(i, 1)

        Next
        Dim rnd As New Random
        Dim sl As Integer = strChar_All_S.Length

        Dim d As Integer, dd As Integer
        ' Fisher–Yates shuffle: each step swaps the last unshuffled position with a random one at
        ' or before it.
        While sl > 1
            sl -= 1
            d = rnd.Next(sl + 1)
            dd = CInt(strChar_All_S(d))
            strChar_All_S(d) = strChar_All_S(sl)
            strChar_All_S(sl) = CStr(dd)
        End While

        strChar_All = ""
        For i = 0 To strChar_All_S.Length - 1
            Select Case i
                ' These are the first digits of the four-digit groups, so a group never starts
                ' with 0.
                Case 0, 4, 8, 12, 16, 20
                    If strChar_All_S(i) = "0" Then
                        strChar_All_S(i) = "3"
                    End If
                Case Else
            End Select
            strChar_All = strChar_All & strChar_All_S(i)
        Next
        ' Each insert shifts later text by one, so the offsets 4, 9, 14, 19, 24 place a dash after
        ' every fourth digit.
        strChar_All = strChar_All.Insert(4, "-")
        strChar_All = strChar_All.Insert(9, "-")
        strChar_All = strChar_All.Insert(14, "-")
        strChar_All = strChar_All.Insert(19, "-")
        strChar_All = strChar_All.Insert(24, "-")
        strChar_All = strChar_All & "50"
        Return strChar_All

    End Function
    ''' <summary>
    ''' Returns the n-th ordering of 0 to 25 as "a,b,c,...": n is read as a mixed-radix number whose
    ''' digits pick, one after another, from the values not yet taken.
    ''' </summary>
    Public Function GetPermutation(ByVal n As Integer) As String
        Dim Rest As New List(Of Integer)(Enumerable.Range(0, 26))
        Dim Order(25) As String
        For Lop As Integer = 0 To 25
            ' The remainder picks from the values still free, e.g. n = 27 takes 1, leaves n = 1,
            ' then takes 2, then the rest in order: 1,2,0,3,...
            Order(Lop) = Rest(n Mod Rest.Count).ToString
            Rest.RemoveAt(n Mod Rest.Count)
            ' 26 − Lop equals the list size before this pick, so each step uses the next
            ' mixed-radix digit.
            n = n \ (26 - Lop)
        Next Lop
        Return String.Join(",", Order)
    End Function

    ''' <summary>
    ''' Fills PictureP(70) to PictureP(95), the two-character fragments check_picture2 builds its code from.
    ''' </summary>
    Private Sub AA()
        Dim Fragments() As String = {"Q7", "M2", "X9", "B4", "K8", "T3", "W6", "H1", "R5", "Z2", "C7", "P4", "F9",
                                     "L3", "D8", "Y1", "N6", "G5", "V2", "J7", "S4", "E9", "U3", "A8", "O1", "I6"}
        ' Each fragment has two characters, which check_picture2 relies on to get 26 characters
        ' from 13 picks.
        For Lop As Integer = 0 To 25
            PictureP(70 + Lop) = Fragments(Lop)
        Next Lop
    End Sub
End Class
