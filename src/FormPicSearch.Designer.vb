<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPicSearch
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonAll = New System.Windows.Forms.Button()
        Me.ButtonRecord = New System.Windows.Forms.Button()
        Me.ButtonGroup = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(460, 36)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "登録画像が見つかりました。位置のズレを修正するレコードを選んでください。"
        '
        'ButtonAll
        '
        Me.ButtonAll.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.ButtonAll.Location = New System.Drawing.Point(12, 56)
        Me.ButtonAll.Name = "ButtonAll"
        Me.ButtonAll.Size = New System.Drawing.Size(109, 30)
        Me.ButtonAll.TabIndex = 0
        Me.ButtonAll.Text = "全てのレコード"
        '
        'ButtonRecord
        '
        Me.ButtonRecord.DialogResult = System.Windows.Forms.DialogResult.No
        Me.ButtonRecord.Location = New System.Drawing.Point(129, 56)
        Me.ButtonRecord.Name = "ButtonRecord"
        Me.ButtonRecord.Size = New System.Drawing.Size(109, 30)
        Me.ButtonRecord.TabIndex = 1
        Me.ButtonRecord.Text = "このレコード"
        '
        'ButtonGroup
        '
        Me.ButtonGroup.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonGroup.Location = New System.Drawing.Point(246, 56)
        Me.ButtonGroup.Name = "ButtonGroup"
        Me.ButtonGroup.Size = New System.Drawing.Size(109, 30)
        Me.ButtonGroup.TabIndex = 2
        Me.ButtonGroup.Text = "このグループ"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(363, 56)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(109, 30)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "キャンセル"
        '
        'FormPicSearch
        '
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(484, 98)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonGroup)
        Me.Controls.Add(Me.ButtonRecord)
        Me.Controls.Add(Me.ButtonAll)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormPicSearch"
        Me.ShowInTaskbar = False
        Me.Text = "レコードの位置のズレを修正"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonAll As System.Windows.Forms.Button
    Friend WithEvents ButtonRecord As System.Windows.Forms.Button
    Friend WithEvents ButtonGroup As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
