<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeyDe
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KeyDe))
        Me.Label_Key = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_hide = New System.Windows.Forms.Label()
        Me.Label_sub = New System.Windows.Forms.Label()
        Me.Label_Click = New System.Windows.Forms.Label()
        Me.Label_Double = New System.Windows.Forms.Label()
        Me.Label_Right = New System.Windows.Forms.Label()
        Me.Label_Drag = New System.Windows.Forms.Label()
        Me.Label_Drop = New System.Windows.Forms.Label()
        Me.Label_Text = New System.Windows.Forms.Label()
        Me.Label_Ctrl = New System.Windows.Forms.Label()
        Me.Label_Shift = New System.Windows.Forms.Label()
        Me.Label_Alt = New System.Windows.Forms.Label()
        Me.Label_Win = New System.Windows.Forms.Label()
        Me.Label_Move = New System.Windows.Forms.Label()
        Me.Label_Reset = New System.Windows.Forms.Label()
        Me.Label_S_Reset = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_Key
        '
        Me.Label_Key.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Key.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Key.Location = New System.Drawing.Point(4, 82)
        Me.Label_Key.Name = "Label_Key"
        Me.Label_Key.Size = New System.Drawing.Size(201, 52)
        Me.Label_Key.TabIndex = 7
        Me.Label_Key.Text = "Keys"
        Me.Label_Key.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label_hide)
        Me.Panel1.Controls.Add(Me.Label_sub)
        Me.Panel1.Controls.Add(Me.Label_Key)
        Me.Panel1.Location = New System.Drawing.Point(104, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(211, 197)
        Me.Panel1.TabIndex = 9
        Me.Panel1.TabStop = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 174)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(205, 22)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Label2"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(205, 22)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'Label_hide
        '
        Me.Label_hide.Location = New System.Drawing.Point(3, 130)
        Me.Label_hide.Name = "Label_hide"
        Me.Label_hide.Size = New System.Drawing.Size(205, 22)
        Me.Label_hide.TabIndex = 9
        Me.Label_hide.Text = "Label1"
        Me.Label_hide.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_hide.Visible = False
        '
        'Label_sub
        '
        Me.Label_sub.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_sub.ForeColor = System.Drawing.Color.DimGray
        Me.Label_sub.Location = New System.Drawing.Point(4, 59)
        Me.Label_sub.Name = "Label_sub"
        Me.Label_sub.Size = New System.Drawing.Size(201, 27)
        Me.Label_sub.TabIndex = 8
        Me.Label_sub.Text = "Cntl+ "
        Me.Label_sub.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Click
        '
        Me.Label_Click.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Click.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Click.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Click.Location = New System.Drawing.Point(12, 9)
        Me.Label_Click.Name = "Label_Click"
        Me.Label_Click.Size = New System.Drawing.Size(86, 24)
        Me.Label_Click.TabIndex = 10
        Me.Label_Click.Text = "Click"
        Me.Label_Click.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Double
        '
        Me.Label_Double.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Double.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Double.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Double.Location = New System.Drawing.Point(12, 37)
        Me.Label_Double.Name = "Label_Double"
        Me.Label_Double.Size = New System.Drawing.Size(86, 24)
        Me.Label_Double.TabIndex = 11
        Me.Label_Double.Text = "Double Click"
        Me.Label_Double.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Right
        '
        Me.Label_Right.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Right.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Right.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Right.Location = New System.Drawing.Point(12, 65)
        Me.Label_Right.Name = "Label_Right"
        Me.Label_Right.Size = New System.Drawing.Size(86, 24)
        Me.Label_Right.TabIndex = 12
        Me.Label_Right.Text = "Right Click"
        Me.Label_Right.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Drag
        '
        Me.Label_Drag.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Drag.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Drag.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Drag.Location = New System.Drawing.Point(12, 93)
        Me.Label_Drag.Name = "Label_Drag"
        Me.Label_Drag.Size = New System.Drawing.Size(86, 24)
        Me.Label_Drag.TabIndex = 13
        Me.Label_Drag.Text = "Drag"
        Me.Label_Drag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Drop
        '
        Me.Label_Drop.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Drop.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Drop.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Drop.Location = New System.Drawing.Point(12, 211)
        Me.Label_Drop.Name = "Label_Drop"
        Me.Label_Drop.Size = New System.Drawing.Size(86, 26)
        Me.Label_Drop.TabIndex = 14
        Me.Label_Drop.Text = "Drop"
        Me.Label_Drop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label_Drop.Visible = False
        '
        'Label_Text
        '
        Me.Label_Text.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Text.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Text.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Text.Location = New System.Drawing.Point(12, 149)
        Me.Label_Text.Name = "Label_Text"
        Me.Label_Text.Size = New System.Drawing.Size(86, 24)
        Me.Label_Text.TabIndex = 16
        Me.Label_Text.Text = "Text"
        Me.Label_Text.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Ctrl
        '
        Me.Label_Ctrl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Ctrl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Ctrl.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Ctrl.Location = New System.Drawing.Point(104, 211)
        Me.Label_Ctrl.Name = "Label_Ctrl"
        Me.Label_Ctrl.Size = New System.Drawing.Size(48, 26)
        Me.Label_Ctrl.TabIndex = 17
        Me.Label_Ctrl.Text = "Ctrl"
        Me.Label_Ctrl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Shift
        '
        Me.Label_Shift.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Shift.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Shift.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Shift.Location = New System.Drawing.Point(158, 211)
        Me.Label_Shift.Name = "Label_Shift"
        Me.Label_Shift.Size = New System.Drawing.Size(48, 26)
        Me.Label_Shift.TabIndex = 18
        Me.Label_Shift.Text = "shift"
        Me.Label_Shift.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Alt
        '
        Me.Label_Alt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Alt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Alt.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Alt.Location = New System.Drawing.Point(212, 211)
        Me.Label_Alt.Name = "Label_Alt"
        Me.Label_Alt.Size = New System.Drawing.Size(48, 26)
        Me.Label_Alt.TabIndex = 19
        Me.Label_Alt.Text = "Alt"
        Me.Label_Alt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Win
        '
        Me.Label_Win.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Win.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Win.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Win.Location = New System.Drawing.Point(266, 211)
        Me.Label_Win.Name = "Label_Win"
        Me.Label_Win.Size = New System.Drawing.Size(48, 26)
        Me.Label_Win.TabIndex = 20
        Me.Label_Win.Text = "Win"
        Me.Label_Win.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Move
        '
        Me.Label_Move.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Move.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Move.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Move.Location = New System.Drawing.Point(12, 121)
        Me.Label_Move.Name = "Label_Move"
        Me.Label_Move.Size = New System.Drawing.Size(86, 24)
        Me.Label_Move.TabIndex = 21
        Me.Label_Move.Text = "Move"
        Me.Label_Move.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Reset
        '
        Me.Label_Reset.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_Reset.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Reset.ForeColor = System.Drawing.Color.DimGray
        Me.Label_Reset.Location = New System.Drawing.Point(12, 177)
        Me.Label_Reset.Name = "Label_Reset"
        Me.Label_Reset.Size = New System.Drawing.Size(86, 24)
        Me.Label_Reset.TabIndex = 22
        Me.Label_Reset.Text = "Reset"
        Me.Label_Reset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_S_Reset
        '
        Me.Label_S_Reset.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label_S_Reset.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_S_Reset.ForeColor = System.Drawing.Color.DimGray
        Me.Label_S_Reset.Location = New System.Drawing.Point(12, 205)
        Me.Label_S_Reset.Name = "Label_S_Reset"
        Me.Label_S_Reset.Size = New System.Drawing.Size(86, 33)
        Me.Label_S_Reset.TabIndex = 23
        Me.Label_S_Reset.Text = "Reset Stop Counter"
        Me.Label_S_Reset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'KeyDe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.ClientSize = New System.Drawing.Size(327, 249)
        Me.Controls.Add(Me.Label_S_Reset)
        Me.Controls.Add(Me.Label_Reset)
        Me.Controls.Add(Me.Label_Move)
        Me.Controls.Add(Me.Label_Win)
        Me.Controls.Add(Me.Label_Alt)
        Me.Controls.Add(Me.Label_Shift)
        Me.Controls.Add(Me.Label_Ctrl)
        Me.Controls.Add(Me.Label_Text)
        Me.Controls.Add(Me.Label_Drop)
        Me.Controls.Add(Me.Label_Drag)
        Me.Controls.Add(Me.Label_Right)
        Me.Controls.Add(Me.Label_Double)
        Me.Controls.Add(Me.Label_Click)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "KeyDe"
        Me.Text = "KeyDe"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Key As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label_Click As System.Windows.Forms.Label
    Friend WithEvents Label_Double As System.Windows.Forms.Label
    Friend WithEvents Label_Right As System.Windows.Forms.Label
    Friend WithEvents Label_Drag As System.Windows.Forms.Label
    Friend WithEvents Label_Drop As System.Windows.Forms.Label
    Friend WithEvents Label_Text As System.Windows.Forms.Label
    Friend WithEvents Label_sub As System.Windows.Forms.Label
    Friend WithEvents Label_Ctrl As System.Windows.Forms.Label
    Friend WithEvents Label_Shift As System.Windows.Forms.Label
    Friend WithEvents Label_Alt As System.Windows.Forms.Label
    Friend WithEvents Label_Win As System.Windows.Forms.Label
    Friend WithEvents Label_hide As System.Windows.Forms.Label
    Friend WithEvents Label_Move As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_Reset As System.Windows.Forms.Label
    Friend WithEvents Label_S_Reset As System.Windows.Forms.Label
End Class
