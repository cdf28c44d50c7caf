''' <summary>
''' The software agreement asked for on the first start. Agreeing sets Form1.SoftwareAgreement;
''' declining leaves it False, and FirstChecking2 then ends the start.
''' </summary>
Public Class Form3

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = "CapClick ソフトウェア使用許諾契約" & vbCrLf & vbCrLf &
            "本ソフトウェアを使用する前に、この契約をお読みください。" & vbCrLf &
            "「同意する」を押すと、この契約に同意したものとみなします。" & vbCrLf &
            "本ソフトウェアは現状のまま提供され、使用により生じた損害について作者は責任を負いません。" & vbCrLf &
            "無料版は4個までのレコードを使用できます。それ以上はPRO版の認証コードが必要です。"
    End Sub

    Private Sub Button_Agree_Click(sender As Object, e As EventArgs) Handles Button_Agree.Click
        Form1.SoftwareAgreement = True
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub Button_Disagree_Click(sender As Object, e As EventArgs) Handles Button_Disagree.Click
        Form1.SoftwareAgreement = False
    End Sub
End Class
