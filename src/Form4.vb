''' <summary>
''' The PRO upgrade opened from Label7. It shows the serial number the activation code is bought
''' for, and checks the code typed with its due date (or None) by Form1.check_picture2. A match is
''' kept in Form1 (Password1, Expire1, Due_date1) and the dialog returns OK; a wrong code is
''' refused and nothing is set. Cancel leaves everything as it was.
''' </summary>
Public Class Form4

    Private Sub Form4_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox_Serial.Text = Form1.SerialT(2)
        DateTimePicker1.Enabled = Not CheckBox_None.Checked
    End Sub

    Private Sub CheckBox_None_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_None.CheckedChanged
        DateTimePicker1.Enabled = Not CheckBox_None.Checked
    End Sub

    Private Sub Button_OK_Click(sender As Object, e As EventArgs) Handles Button_OK.Click
        Dim Expire As String
        Dim Due_date As String
        ' Stored and checked as SavedataOpen reads them back: "None" is checked as 3456/7/8.
        If CheckBox_None.Checked Then
            Expire = "None"
            Due_date = "3456/7/8"
        Else
            Expire = DateTimePicker1.Value.ToString("yyyy/M/d", Globalization.CultureInfo.InvariantCulture)
            Due_date = Expire
        End If

        If Form1.check_picture2(Form1.SerialT(2), Due_date) = TextBox_Code.Text Then
            Form1.Password1 = TextBox_Code.Text
            Form1.Expire1 = Expire
            Form1.Due_date1 = Due_date
            MsgBox("認証しました。CapClickを終了します。次回の起動からCapClick PROになります。", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "CapClick5.0")
            Me.DialogResult = DialogResult.OK
        Else
            MsgBox("認証コードが間違っています。正しい認証コードを入力してください。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Caputure and Click")
        End If
    End Sub
End Class
