' Checks this install's activation record at startup and decides whether to run in PRO mode. It
' also handles a label click that opens a dialog and, on OK, saves and backs up the settings
' before closing the form. FirstChecking2 builds the packed record dpower3 on first run or on a
' machine mismatch. It then unpacks dpower3 into dpower1 and dpower2, checks the serial and the
' machine matching code, and finally checks Password1 and Due_date1. APPCorrect1 is set to a
' progress marker at each stage, to "Serial Error" on a serial mismatch, and to an empty string
' when the agreement is refused.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' dpower3 is the packed record; dpower1 and dpower2 are the serial string and the matching
    ''' code that are packed into it and unpacked from it.
    ''' </summary>
    Dim dpower1, dpower2, dpower3 As String
    ''' <summary>
    ''' Set only when Password1 matches and the due date is before year 3000: twice the seconds left
    ''' until the day after Due_date1, which is negative once that point has passed.
    ''' </summary>
    Public Taiken_Time2_Max As Double
    Private Sub FirstChecking2()
        AA()
        SavedataOpen()
        '初期確認を行う。―――――

        ' Serial1,Serial2,CPU番号(OSに含まれているもので、書き換えできないもの),
        'シリアル、マッチングコード、CPU番号どれとも異なる番号（ハッキングからの防御用）
        'で組み合わせた文字列である。

        If dpower3 = "" Then
            ' An empty packed record means first run, so the agreement dialog must set
            ' SoftwareAgreement to True; a refusal clears APPCorrect1 and leaves without building
            ' anything.
            Form3.ShowDialog(Me)
            If SoftwareAgreement = False Then
                APPCorrect1 = ""
                Exit Sub
            Else
                SoftwareAgreement = True
                APPCorrect1 = "初期確認1"
                ' Order matters: the new serial in SerialT(2) feeds both the matching code and the
                ' serial string, and Serial_No1 keeps it for the round-trip check further down.
                SerialT(2) = New_secial() '新しいシリアル（1）を発行
                SerialT(1) = CPU_Gen(Check_CPU, SerialT(2)) 'マッチングコード（）を作成
                SerialT(0) = Serial_Gen(SerialT(2)) 'シリアル（）を作成
                dpower1 = SerialT(0)

                dpower2 = SerialT(1)
                Serial_No1 = SerialT(2)
                Dim num1, num2 As Integer
                num1 = dpower1.Length
                num2 = dpower2.Length
                Dim numlen1, numlen2 As Integer
                numlen1 = num1.ToString.Length
                numlen2 = num2.ToString.Length
                ' The record is packed as the digit count of length1, length1, the digit count of
                ' length2, length2, then both strings; for example, a 12-char dpower1 and an
                ' 8-char dpower2 give the prefix "21218".
                dpower3 = numlen1 & num1 & numlen2 & num2 & dpower1 & dpower2
            End If
        End If

        APPCorrect1 = "初期確認2"

        Dim num11, num22 As Integer
        Dim numlen11, numlen22 As Integer


        ' This reverses the packing. With the prefix "21218", numlen11=2, num11=12, numlen22=1 and
        ' num22=8, so dpower1 starts at index 5 and dpower2 at index 17. A short or malformed
        ' record throws from Parse or Substring, and nothing here catches it.
        numlen11 = Integer.Parse(dpower3.Substring(0, 1))
        num11 = Integer.Parse(dpower3.Substring(1, numlen11))
        numlen22 = Integer.Parse(dpower3.Substring(numlen11 + 1, 1))
        num22 = Integer.Parse(dpower3.Substring(numlen11 + 2, numlen22))

        dpower1 = dpower3.Substring(numlen11 + numlen22 + 2, num11)
        dpower2 = dpower3.Substring(num11 + numlen11 + numlen22 + 2, num22)

        APPCorrect1 = "初期確認3"

        SerialT(0) = dpower1
        SerialT(1) = dpower2
        SerialT(2) = Serial_Gen_Back(SerialT(0))
        ' The serial decoded from SerialT(0) must equal Serial_No1; if it does not, an error
        ' message is shown and the routine exits.
        If SerialT(2) <> Serial_No1 Then

            MsgBox("内部エラーが発生しました。プログラムを終了しまます。（E10 Serial Error）", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "CapClick5.0")
            APPCorrect1 = "Serial Error"
            Exit Sub
        End If

        ' The matching code is recomputed from Check_CPU and the serial, so a record made on
        ' another machine fails here and takes the Else branch.
        If CPU_Gen(Check_CPU, SerialT(2)) = SerialT(1) Then
            SoftwareAgreement = True
            ' An empty Password1 means there is no PRO activation, so the routine ends here in the
            ' normal mode.
            If Not Password1 = "" Then
                APPCorrect1 = "初期確認4"
                ' The activation code is recomputed from the serial and the due date and compared
                ' with the stored Password1.
                If check_picture2(SerialT(2), Due_date1) = Password1 Then '認証している
                    ' A due date later than year 3000 is treated as an activation with no expiry.
                    If Date.Parse("3000/1/1") < Date.Parse(Due_date1) Then
                        CPRO1 = True
                        Me.Text = "CapClick5.0 PRO"
                        Me.Label7.Text = "CapClick5.0 PRO"
                    Else
                        Dim NOW_TIME1 As DateTime
                        Dim Due_date_max As DateTime
                        Dim Time_SP As System.TimeSpan
                        APPCorrect1 = "初期確認5"
                        NOW_TIME1 = Microsoft_Now()
                        ' One day is added so the whole due day still counts; for example, with
                        ' 1.5 days left until that point, Taiken_Time2_Max becomes 2 × 129600 =
                        ' 259200.
                        Due_date_max = Date.Parse(Due_date1).AddDays(1)
                        Time_SP = Due_date_max - NOW_TIME1
                        Taiken_Time2_Max = Time_SP.TotalSeconds * 2 '体験版禁止用の時間を設定する。（使用期限内のみ。）

                        APPCorrect1 = "初期確認6"
                        If NOW_TIME1 <= Due_date_max Then
                            Me.Text = "CapClick5.0 PRO"
                            Me.Label7.Text = "CapClick5.0 PRO"
                            CPRO1 = True
                        Else
                            MsgBox("CapClick PROの使用期限が過ぎています。CapClickを起動します。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Caputure and Click")
                            ' Clearing the activation fields after expiry makes the program run in
                            ' the normal mode.
                            Password1 = ""
                            Due_date1 = ""
                            Expire1 = ""
                        End If
                    End If
                Else '認証コードが一致しない場合

                    ' On a wrong code, two messages are shown and the activation fields are
                    ' cleared, so the program starts in the normal mode.
                    APPCorrect1 = "初期確認7"
                    MsgBox("認証コードが間違っています。正しい認証コードを入力してください。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Caputure and Click")
                    MsgBox("CapClickを起動します", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "CapClick5.0")
                    Password1 = ""
                    Due_date1 = ""
                    Expire1 = ""
                End If
            End If

        Else  'シリアル1と２が一致しない場合

            APPCorrect1 = "初期確認8"
            ' On a different machine with no activation, the record is rebuilt after the agreement
            ' dialog, using the same steps as on first run.
            If Password1 = "" Then
                Due_date1 = ""
                Expire1 = ""
                Form3.ShowDialog(Me)
                If SoftwareAgreement = False Then
                    APPCorrect1 = ""
                    Exit Sub
                Else
                    APPCorrect1 = "初期確認9"
                    SoftwareAgreement = True
                    SerialT(2) = New_secial() '新しいシリアル（1）を発行
                    Serial_No1 = SerialT(2)
                    SerialT(1) = CPU_Gen(Check_CPU, SerialT(2)) 'マッチングコード（）を作成
                    SerialT(0) = Serial_Gen(SerialT(2)) 'シリアル（）を作成
                    dpower1 = SerialT(0)
                    dpower2 = SerialT(1)
                    APPCorrect1 = "初期確認10"
                    Dim num1, num2 As Integer
                    num1 = dpower1.Length
                    num2 = dpower2.Length
                    Dim numlen1, numlen2 As Integer
                    numlen1 = num1.ToString.Length
                    numlen2 = num2.ToString.Length
                    dpower3 = numlen1 & num1 & numlen2 & num2 & dpower1 & dpower2
                End If
            Else

                ' Because an activation exists, the user must confirm; the default button is No.
                ' Yes discards the old serial and the activation, while No sets SoftwareAgreement
                ' to False and clears APPCorrect1.
                Dim SPver As DialogResult = MessageBox.Show("認証済みのPCが違っています。このPCで起動しますか？" + vbCrLf + _
                               "OKの場合、現在のシリアル番号は破棄され、新しいシリアル番号が発行されます。" + vbCrLf + _
                               "PROバージョンを使用するためには、新しい認証コードを購入する必要があります。" + vbCrLf + _
                               "この動作は取り消しができません。", "質問", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                APPCorrect1 = "初期確認11"
                If SPver = DialogResult.Yes Then
                    APPCorrect1 = "初期確認12"
                    SerialT(2) = New_secial() '新しいシリアル（1）を発行
                    Serial_No1 = SerialT(2)
                    SerialT(1) = CPU_Gen(Check_CPU, SerialT(2)) 'マッチングコード（）を作成
                    SerialT(0) = Serial_Gen(SerialT(2)) 'シリアル（）を作成
                    dpower1 = SerialT(0)
                    dpower2 = SerialT(1)
                    APPCorrect1 = "初期確認13"
                    Dim num1, num2 As Integer
                    num1 = dpower1.Length
                    num2 = dpower2.Length
                    Dim numlen1, numlen2 As Integer
                    numlen1 = num1.ToString.Length
                    numlen2 = num2.ToString.Length
                    dpower3 = numlen1 & num1 & numlen2 & num2 & dpower1 & dpower2
                    Due_date1 = ""
                    Expire1 = ""
                    Password1 = ""
                    SoftwareAgreement = True
                    MsgBox("新しいシリアル番号が発行されました。新しい認証コードを取得してください。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "CapClick5.0")
                ElseIf SPver = DialogResult.No Then
                    APPCorrect1 = "初期確認14"
                    MsgBox("プログラムを終了します。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "CapClick5.0")
                    SoftwareAgreement = False
                    APPCorrect1 = ""
                End If


            End If
        End If

    End Sub
    '初期確認を行うため、シリアルNo.や、認証コードを作成する時に使用す
    'Serialストリングス＝ソフトウェアのアクティベーションに使用する。
    Public Due_date1 As String


    ''' <summary>
    ''' When StopStatus is False this only calls NotStopStatus. Otherwise Timer3 is paused while
    ''' Form4 is shown modally and restarted once Form4 is disposed.
    ''' </summary>
    Private Sub Label7_MouseUp(sender As Object, e As MouseEventArgs) Handles Label7.MouseUp
        If StopStatus = False Then
            NotStopStatus()
        Else

            Timer3.Stop()

            Dim f4 As New Form4
            f4.StartPosition = FormStartPosition.CenterScreen
            f4.ShowDialog(Me)
            Select Case f4.DialogResult
                Case DialogResult.OK

                    ' On OK, the data is saved, the backup folder is created if needed, and
                    ' personal_settings is copied over any earlier backup. Any exception shows a
                    ' message that activation succeeded but the backup failed, and the form still
                    ' closes.
                    SaveDataSave()
                    Try
                        System.Threading.Thread.Sleep(300)
                        If Not System.IO.Directory.Exists(FilePath01 & "data/System/backup") Then
                            System.IO.Directory.CreateDirectory(FilePath01 & "data/System/backup")
                        End If
                        System.Threading.Thread.Sleep(300)
                        System.IO.File.Copy(FilePath01 & "data/System/personal_settings", FilePath01 & "data/System/backup/personal_settings", True)
                        System.Threading.Thread.Sleep(300)
                        Do While Not System.IO.File.Exists(FilePath01 & "data/System/personal_settings")
                            '何もしない
                        Loop
                        System.Threading.Thread.Sleep(2000)

                    Catch ex As Exception
                        MsgBox("認証しました。" + vbCrLf + _
                               "BackUp作成中にエラーが発生しました。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Caputure and Click")
                    End Try

                    Me.Close()

                ' No closes the form without saving; Cancel leaves the form open.
                Case DialogResult.No
                    Me.Close()
                Case DialogResult.Cancel
            End Select

            f4.Dispose()
            Timer3.Start()

        End If


    End Sub
End Class
