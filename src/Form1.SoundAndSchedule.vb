Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Declare Function mciSendString Lib "winmm" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer

    ''' <summary>
    ''' Plays the row's sound, data/Sound/(column 50), under aliasName. A sound still open under
    ''' the alias is closed first, so only one plays at a time.
    ''' </summary>
    Private Sub Go_Music(ByVal RowNo As Integer)
        Dim fileName As String = FilePath01 & "data/Sound/" & MyDataGridView1.Item(50, RowNo).Value

        mciSendString("close " & aliasName, "", 0, 0)
        mciSendString("open """ & fileName & """ alias " & aliasName, "", 0, 0)
        mciSendString("play " & aliasName, "", 0, 0)
    End Sub

    Private Sub Label_Sound_MouseUp(sender As Object, e As MouseEventArgs) Handles Label_Sound.MouseUp
        'サウンドを停止
        mciSendString("stop " & aliasName, "", 0, 0)
        mciSendString("close " & aliasName, "", 0, 0)
    End Sub

    ''' <summary>
    ''' Every 500 ms from the start. Taiken_Count counts the ticks, so a PRO run with a due date
    ''' closes once it passes Taiken_Time2_Max (0 when there is no due date). When the next
    ''' schedule time has come, its Start or Stop works as the Start label does, and Schedule_Set
    ''' moves on to the next one.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Taiken_Count = Taiken_Count + 1
        If Taiken_Time2_Max > 0 AndAlso Taiken_Count > Taiken_Time2_Max Then
            Timer3.Stop()
            Taiken_Close = True
            MsgBox("CapClick PROの使用期限が過ぎました。プログラムを終了します。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "CapClick5.0")
            Me.Close()
            Exit Sub
        End If

        ' The next time is found before acting, so a message shown while starting does not let
        ' the same time fire again on the following ticks.
        If Schedule_Exist = True AndAlso DateTime.Compare(Next_Schedule_Time, DateTime.Now) <= 0 Then
            Dim Schedule_Action As String = Next_Schedule_Status
            Schedule_Set()
            Select Case Schedule_Action
                Case "Start"
                    If StopStatus = True Then
                        Label_Start_Click(Label_Start, Nothing)
                    End If
                Case "Stop"
                    If StopStatus = False Then
                        Label_Start_Click(Label_Start, Nothing)
                    End If
            End Select
        End If
    End Sub
End Class
