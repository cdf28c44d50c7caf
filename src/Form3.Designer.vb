<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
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
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button_Agree = New System.Windows.Forms.Button()
        Me.Button_Disagree = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(460, 260)
        Me.TextBox1.TabIndex = 2
        '
        'Button_Agree
        '
        Me.Button_Agree.Location = New System.Drawing.Point(236, 284)
        Me.Button_Agree.Name = "Button_Agree"
        Me.Button_Agree.Size = New System.Drawing.Size(115, 30)
        Me.Button_Agree.TabIndex = 0
        Me.Button_Agree.Text = "同意する"
        '
        'Button_Disagree
        '
        Me.Button_Disagree.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Disagree.Location = New System.Drawing.Point(357, 284)
        Me.Button_Disagree.Name = "Button_Disagree"
        Me.Button_Disagree.Size = New System.Drawing.Size(115, 30)
        Me.Button_Disagree.TabIndex = 1
        Me.Button_Disagree.Text = "同意しない"
        '
        'Form3
        '
        Me.CancelButton = Me.Button_Disagree
        Me.ClientSize = New System.Drawing.Size(484, 326)
        Me.Controls.Add(Me.Button_Disagree)
        Me.Controls.Add(Me.Button_Agree)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ソフトウェア使用許諾契約"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button_Agree As System.Windows.Forms.Button
    Friend WithEvents Button_Disagree As System.Windows.Forms.Button
End Class
