Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuPictureSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuPositionSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuSearchArea = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuSearchAreaDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemALLSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TrackPictureAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteTrackPictureAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuSound = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuSoundTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.DefultRowSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerchPicturesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAllRowDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddSubToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddActToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AccuTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Go_up = New System.Windows.Forms.Label()
        Me.Go_down = New System.Windows.Forms.Label()
        Me.Label_Add = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label_Start = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label_Test = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label_Counter_Reset = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label_Advance = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBoxH = New System.Windows.Forms.PictureBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PictureBox19a = New System.Windows.Forms.PictureBox()
        Me.PictureBox20a = New System.Windows.Forms.PictureBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.PictureBox18a = New System.Windows.Forms.PictureBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Last = New System.Windows.Forms.Label()
        Me.PictureBox17a = New System.Windows.Forms.PictureBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.PictureBox16a = New System.Windows.Forms.PictureBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.PictureBox6a = New System.Windows.Forms.PictureBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox_Tracking = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.削除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox15a = New System.Windows.Forms.PictureBox()
        Me.PictureBox14a = New System.Windows.Forms.PictureBox()
        Me.PictureBox13a = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureBox12a = New System.Windows.Forms.PictureBox()
        Me.PictureBox11a = New System.Windows.Forms.PictureBox()
        Me.PictureBox10a = New System.Windows.Forms.PictureBox()
        Me.PictureBox9a = New System.Windows.Forms.PictureBox()
        Me.PictureBox8a = New System.Windows.Forms.PictureBox()
        Me.PictureBox7a = New System.Windows.Forms.PictureBox()
        Me.PictureBox5a = New System.Windows.Forms.PictureBox()
        Me.PictureBox4a = New System.Windows.Forms.PictureBox()
        Me.PictureBox3a = New System.Windows.Forms.PictureBox()
        Me.PictureBox2a = New System.Windows.Forms.PictureBox()
        Me.PictureBox1a = New System.Windows.Forms.PictureBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label_Schedule_chenge = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label_Schedule_Add = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label_Sound = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label_act_plus = New System.Windows.Forms.Label()
        Me.Label_sub_puls = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.MyDataGridView1 = New CapClick.MyDataGridView()
        Me.MyDataGridView2 = New CapClick.MyDataGridView()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.PictureBox15a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.MyDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MyDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 500
        '
        'Timer3
        '
        Me.Timer3.Interval = 500
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(548, -23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 12)
        Me.Label6.TabIndex = 86
        Me.Label6.Text = "Label6"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContextMenuTest, Me.ToolStripMenuItem1, Me.ContextMenuPictureSelect, Me.ContextMenuPositionSelect, Me.ToolStripMenuItem5, Me.ContextMenuSearchArea, Me.ContextMenuSearchAreaDelete, Me.ToolStripMenuItemALLSearch, Me.ToolStripMenuItem2, Me.TrackPictureAreaToolStripMenuItem, Me.DeleteTrackPictureAreaToolStripMenuItem, Me.ToolStripMenuItem3, Me.ContextMenuSound, Me.ContextMenuSoundTest, Me.ToolStripMenuItem7, Me.DefultRowSettings, Me.SerchPicturesToolStripMenuItem, Me.ToolStripMenuItem4, Me.ContextMenuDelete, Me.ToolStripMenuItemAllRowDelete, Me.ToolStripMenuItem6, Me.AddSubToolStripMenuItem, Me.AddActToolStripMenuItem, Me.ToolStripMenuItem8, Me.AccuTestToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(295, 426)
        '
        'ContextMenuTest
        '
        Me.ContextMenuTest.Image = CType(resources.GetObject("ContextMenuTest.Image"), System.Drawing.Image)
        Me.ContextMenuTest.Name = "ContextMenuTest"
        Me.ContextMenuTest.Size = New System.Drawing.Size(294, 22)
        Me.ContextMenuTest.Text = "レコードの確認(&R)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(291, 6)
        '
        'ContextMenuPictureSelect
        '
        Me.ContextMenuPictureSelect.Image = CType(resources.GetObject("ContextMenuPictureSelect.Image"), System.Drawing.Image)
        Me.ContextMenuPictureSelect.Name = "ContextMenuPictureSelect"
        Me.ContextMenuPictureSelect.Size = New System.Drawing.Size(294, 22)
        Me.ContextMenuPictureSelect.Text = "画像を選択(&S)"
        '
        'ContextMenuPositionSelect
        '
        Me.ContextMenuPositionSelect.Image = CType(resources.GetObject("ContextMenuPositionSelect.Image"), System.Drawing.Image)
        Me.ContextMenuPositionSelect.Name = "ContextMenuPositionSelect"
        Me.ContextMenuPositionSelect.Size = New System.Drawing.Size(294, 22)
        Me.ContextMenuPositionSelect.Text = "アクション範囲を選択(&C)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(291, 6)
        '
        'ContextMenuSearchArea
        '
        Me.ContextMenuSearchArea.Image = CType(resources.GetObject("ContextMenuSearchArea.Image"), System.Drawing.Image)
        Me.ContextMenuSearchArea.Name = "ContextMenuSearchArea"
        Me.ContextMenuSearchArea.Size = New System.Drawing.Size(294, 22)
        Me.ContextMenuSearchArea.Text = "検索範囲を選択(&D)"
        '
        'ContextMenuSearchAreaDelete
        '
        Me.ContextMenuSearchAreaDelete.Name = "ContextMenuSearchAreaDelete"
        Me.ContextMenuSearchAreaDelete.Size = New System.Drawing.Size(294, 22)
        Me.ContextMenuSearchAreaDelete.Text = "検索範囲を全画面に変更(&X)"
        '
        'ToolStripMenuItemALLSearch
        '
        Me.ToolStripMenuItemALLSearch.Name = "ToolStripMenuItemALLSearch"
        Me.ToolStripMenuItemALLSearch.Size = New System.Drawing.Size(294, 22)
        Me.ToolStripMenuItemALLSearch.Text = "すべてのレコードの検索範囲を合わせる"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(291, 6)
        '
        'TrackPictureAreaToolStripMenuItem
        '
        Me.TrackPictureAreaToolStripMenuItem.Image = CType(resources.GetObject("TrackPictureAreaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TrackPictureAreaToolStripMenuItem.Name = "TrackPictureAreaToolStripMenuItem"
        Me.TrackPictureAreaToolStripMenuItem.Size = New System.Drawing.Size(294, 22)
        Me.TrackPictureAreaToolStripMenuItem.Text = "履歴スナップショットの範囲を選択(&T)"
        '
        'DeleteTrackPictureAreaToolStripMenuItem
        '
        Me.DeleteTrackPictureAreaToolStripMenuItem.Name = "DeleteTrackPictureAreaToolStripMenuItem"
        Me.DeleteTrackPictureAreaToolStripMenuItem.Size = New System.Drawing.Size(294, 22)
        Me.DeleteTrackPictureAreaToolStripMenuItem.Text = "履歴スナップショットの範囲を全画面に変更(&U)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(291, 6)
        '
        'ContextMenuSound
        '
        Me.ContextMenuSound.Image = CType(resources.GetObject("ContextMenuSound.Image"), System.Drawing.Image)
        Me.ContextMenuSound.Name = "ContextMenuSound"
        Me.ContextMenuSound.Size = New System.Drawing.Size(294, 22)
        Me.ContextMenuSound.Text = "サウンドを選択(&M)"
        '
        'ContextMenuSoundTest
        '
        Me.ContextMenuSoundTest.Name = "ContextMenuSoundTest"
        Me.ContextMenuSoundTest.Size = New System.Drawing.Size(294, 22)
        Me.ContextMenuSoundTest.Text = "サウンドテスト(&K)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(291, 6)
        '
        'DefultRowSettings
        '
        Me.DefultRowSettings.Name = "DefultRowSettings"
        Me.DefultRowSettings.Size = New System.Drawing.Size(294, 22)
        Me.DefultRowSettings.Text = "このレコードを既定のレコードに設定"
        '
        'SerchPicturesToolStripMenuItem
        '
        Me.SerchPicturesToolStripMenuItem.Name = "SerchPicturesToolStripMenuItem"
        Me.SerchPicturesToolStripMenuItem.Size = New System.Drawing.Size(294, 22)
        Me.SerchPicturesToolStripMenuItem.Text = "レコードの位置のズレを修正"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(291, 6)
        '
        'ContextMenuDelete
        '
        Me.ContextMenuDelete.Image = CType(resources.GetObject("ContextMenuDelete.Image"), System.Drawing.Image)
        Me.ContextMenuDelete.Name = "ContextMenuDelete"
        Me.ContextMenuDelete.Size = New System.Drawing.Size(294, 22)
        Me.ContextMenuDelete.Text = "削除"
        '
        'ToolStripMenuItemAllRowDelete
        '
        Me.ToolStripMenuItemAllRowDelete.Name = "ToolStripMenuItemAllRowDelete"
        Me.ToolStripMenuItemAllRowDelete.Size = New System.Drawing.Size(294, 22)
        Me.ToolStripMenuItemAllRowDelete.Text = "すべてのレコードを削除"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(291, 6)
        '
        'AddSubToolStripMenuItem
        '
        Me.AddSubToolStripMenuItem.Image = CType(resources.GetObject("AddSubToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddSubToolStripMenuItem.Name = "AddSubToolStripMenuItem"
        Me.AddSubToolStripMenuItem.Size = New System.Drawing.Size(294, 22)
        Me.AddSubToolStripMenuItem.Text = "Sub を追加(&G)"
        '
        'AddActToolStripMenuItem
        '
        Me.AddActToolStripMenuItem.Image = CType(resources.GetObject("AddActToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddActToolStripMenuItem.Name = "AddActToolStripMenuItem"
        Me.AddActToolStripMenuItem.Size = New System.Drawing.Size(294, 22)
        Me.AddActToolStripMenuItem.Text = "Act を追加(&A)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(291, 6)
        '
        'AccuTestToolStripMenuItem
        '
        Me.AccuTestToolStripMenuItem.Name = "AccuTestToolStripMenuItem"
        Me.AccuTestToolStripMenuItem.Size = New System.Drawing.Size(294, 22)
        Me.AccuTestToolStripMenuItem.Text = "一致の割合をテスト(&Q)"
        '
        'Go_up
        '
        Me.Go_up.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Go_up.BackColor = System.Drawing.Color.CadetBlue
        Me.Go_up.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Go_up.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Go_up.ForeColor = System.Drawing.Color.White
        Me.Go_up.Location = New System.Drawing.Point(4, 612)
        Me.Go_up.Margin = New System.Windows.Forms.Padding(3)
        Me.Go_up.MinimumSize = New System.Drawing.Size(26, 30)
        Me.Go_up.Name = "Go_up"
        Me.Go_up.Size = New System.Drawing.Size(26, 41)
        Me.Go_up.TabIndex = 93
        Me.Go_up.Text = "▲"
        Me.Go_up.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Go_down
        '
        Me.Go_down.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Go_down.BackColor = System.Drawing.Color.CadetBlue
        Me.Go_down.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Go_down.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Go_down.ForeColor = System.Drawing.Color.White
        Me.Go_down.Location = New System.Drawing.Point(36, 612)
        Me.Go_down.Margin = New System.Windows.Forms.Padding(3)
        Me.Go_down.MinimumSize = New System.Drawing.Size(26, 30)
        Me.Go_down.Name = "Go_down"
        Me.Go_down.Size = New System.Drawing.Size(26, 41)
        Me.Go_down.TabIndex = 94
        Me.Go_down.Text = "▼"
        Me.Go_down.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Add
        '
        Me.Label_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Add.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_Add.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Add.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Add.ForeColor = System.Drawing.Color.White
        Me.Label_Add.Location = New System.Drawing.Point(68, 612)
        Me.Label_Add.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_Add.Name = "Label_Add"
        Me.Label_Add.Size = New System.Drawing.Size(43, 41)
        Me.Label_Add.TabIndex = 95
        Me.Label_Add.Text = "+"
        Me.Label_Add.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox9
        '
        Me.TextBox9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(113, 29)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(46, 21)
        Me.TextBox9.TabIndex = 1
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox10
        '
        Me.TextBox10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(174, 30)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(46, 21)
        Me.TextBox10.TabIndex = 2
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox11
        '
        Me.TextBox11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(113, 78)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(46, 21)
        Me.TextBox11.TabIndex = 3
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox12
        '
        Me.TextBox12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(174, 78)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(46, 21)
        Me.TextBox12.TabIndex = 4
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox13
        '
        Me.TextBox13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(113, 55)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(46, 21)
        Me.TextBox13.TabIndex = 5
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox14
        '
        Me.TextBox14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(174, 55)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(46, 21)
        Me.TextBox14.TabIndex = 6
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(11, 30)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(82, 15)
        Me.Label24.TabIndex = 104
        Me.Label24.Text = "モニタリング間隔"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(11, 82)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(100, 15)
        Me.Label25.TabIndex = 105
        Me.Label25.Text = "一時停止カウンター"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(11, 59)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(79, 15)
        Me.Label26.TabIndex = 106
        Me.Label26.Text = "一時停止時間"
        '
        'Label_Start
        '
        Me.Label_Start.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_Start.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Start.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Start.ForeColor = System.Drawing.Color.White
        Me.Label_Start.Location = New System.Drawing.Point(9, 6)
        Me.Label_Start.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_Start.MinimumSize = New System.Drawing.Size(60, 50)
        Me.Label_Start.Name = "Label_Start"
        Me.Label_Start.Size = New System.Drawing.Size(65, 51)
        Me.Label_Start.TabIndex = 107
        Me.Label_Start.Text = "Start"
        Me.Label_Start.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(10, 327)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(0, 15)
        Me.Label30.TabIndex = 110
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(77, 58)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(110, 15)
        Me.Label31.TabIndex = 111
        Me.Label31.Text = "一時停止 - カウンター"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label32.Location = New System.Drawing.Point(136, 73)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(51, 15)
        Me.Label32.TabIndex = 112
        Me.Label32.Text = "残り時間"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(205, 73)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(38, 15)
        Me.Label33.TabIndex = 113
        Me.Label33.Text = "00:00"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(205, 58)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(44, 15)
        Me.Label34.TabIndex = 114
        Me.Label34.Text = "15 / 20"
        '
        'Label_Test
        '
        Me.Label_Test.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Test.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_Test.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Test.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Test.ForeColor = System.Drawing.Color.White
        Me.Label_Test.Location = New System.Drawing.Point(176, 612)
        Me.Label_Test.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_Test.Name = "Label_Test"
        Me.Label_Test.Size = New System.Drawing.Size(43, 41)
        Me.Label_Test.TabIndex = 117
        Me.Label_Test.Text = "Test"
        Me.Label_Test.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(77, 11)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 15)
        Me.Label39.TabIndex = 120
        Me.Label39.Text = "Last Hit Time"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label40.Location = New System.Drawing.Point(77, 27)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(68, 15)
        Me.Label40.TabIndex = 121
        Me.Label40.Text = "Last Hit No"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(205, 11)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(38, 15)
        Me.Label41.TabIndex = 122
        Me.Label41.Text = "00:00"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label42.Location = New System.Drawing.Point(205, 27)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(36, 15)
        Me.Label42.TabIndex = 123
        Me.Label42.Text = "No. 1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(11, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 15)
        Me.Label8.TabIndex = 127
        Me.Label8.Text = "エリアクリック"
        '
        'TextBox15
        '
        Me.TextBox15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(113, 104)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(46, 21)
        Me.TextBox15.TabIndex = 7
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_Counter_Reset
        '
        Me.Label_Counter_Reset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Counter_Reset.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_Counter_Reset.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Counter_Reset.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Counter_Reset.ForeColor = System.Drawing.Color.White
        Me.Label_Counter_Reset.Location = New System.Drawing.Point(225, 612)
        Me.Label_Counter_Reset.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_Counter_Reset.Name = "Label_Counter_Reset"
        Me.Label_Counter_Reset.Size = New System.Drawing.Size(58, 41)
        Me.Label_Counter_Reset.TabIndex = 129
        Me.Label_Counter_Reset.Text = "Counter Reset"
        Me.Label_Counter_Reset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(223, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 14)
        Me.Label1.TabIndex = 130
        Me.Label1.Text = "分"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(161, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 15)
        Me.Label2.TabIndex = 131
        Me.Label2.Text = "pixels"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(161, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 15)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "-"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(162, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 15)
        Me.Label4.TabIndex = 133
        Me.Label4.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(162, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 15)
        Me.Label5.TabIndex = 134
        Me.Label5.Text = "-"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(224, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 14)
        Me.Label9.TabIndex = 135
        Me.Label9.Text = "秒"
        '
        'Label_Advance
        '
        Me.Label_Advance.BackColor = System.Drawing.Color.Gray
        Me.Label_Advance.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Advance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Advance.ForeColor = System.Drawing.Color.White
        Me.Label_Advance.Location = New System.Drawing.Point(9, 60)
        Me.Label_Advance.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_Advance.MinimumSize = New System.Drawing.Size(30, 30)
        Me.Label_Advance.Name = "Label_Advance"
        Me.Label_Advance.Size = New System.Drawing.Size(65, 30)
        Me.Label_Advance.TabIndex = 136
        Me.Label_Advance.Text = "オプション"
        Me.Label_Advance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.PictureBoxH)
        Me.Panel1.Controls.Add(Me.Label60)
        Me.Panel1.Controls.Add(Me.Label58)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.PictureBox19a)
        Me.Panel1.Controls.Add(Me.PictureBox20a)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.PictureBox18a)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Last)
        Me.Panel1.Controls.Add(Me.PictureBox17a)
        Me.Panel1.Controls.Add(Me.Label57)
        Me.Panel1.Controls.Add(Me.PictureBox16a)
        Me.Panel1.Controls.Add(Me.Label56)
        Me.Panel1.Controls.Add(Me.PictureBox6a)
        Me.Panel1.Controls.Add(Me.Label48)
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Controls.Add(Me.Label43)
        Me.Panel1.Controls.Add(Me.TextBox_Tracking)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.MyDataGridView2)
        Me.Panel1.Controls.Add(Me.PictureBox15a)
        Me.Panel1.Controls.Add(Me.PictureBox14a)
        Me.Panel1.Controls.Add(Me.PictureBox13a)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.PictureBox12a)
        Me.Panel1.Controls.Add(Me.PictureBox11a)
        Me.Panel1.Controls.Add(Me.PictureBox10a)
        Me.Panel1.Controls.Add(Me.PictureBox9a)
        Me.Panel1.Controls.Add(Me.PictureBox8a)
        Me.Panel1.Controls.Add(Me.PictureBox7a)
        Me.Panel1.Controls.Add(Me.PictureBox5a)
        Me.Panel1.Controls.Add(Me.PictureBox4a)
        Me.Panel1.Controls.Add(Me.PictureBox3a)
        Me.Panel1.Controls.Add(Me.PictureBox2a)
        Me.Panel1.Controls.Add(Me.PictureBox1a)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TextBox15)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.TextBox9)
        Me.Panel1.Controls.Add(Me.TextBox10)
        Me.Panel1.Controls.Add(Me.TextBox12)
        Me.Panel1.Controls.Add(Me.TextBox11)
        Me.Panel1.Controls.Add(Me.TextBox14)
        Me.Panel1.Controls.Add(Me.TextBox13)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label_Schedule_chenge)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label_Schedule_Add)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.Label47)
        Me.Panel1.Controls.Add(Me.Label46)
        Me.Panel1.Controls.Add(Me.Label45)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Controls.Add(Me.Label53)
        Me.Panel1.Controls.Add(Me.Label52)
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Controls.Add(Me.Label50)
        Me.Panel1.Controls.Add(Me.Label49)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label59)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(354, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(246, 665)
        Me.Panel1.TabIndex = 138
        '
        'PictureBoxH
        '
        Me.PictureBoxH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxH.Image = CType(resources.GetObject("PictureBoxH.Image"), System.Drawing.Image)
        Me.PictureBoxH.Location = New System.Drawing.Point(113, 131)
        Me.PictureBoxH.Name = "PictureBoxH"
        Me.PictureBoxH.Size = New System.Drawing.Size(41, 22)
        Me.PictureBoxH.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxH.TabIndex = 222
        Me.PictureBoxH.TabStop = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label60.Location = New System.Drawing.Point(11, 134)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(93, 15)
        Me.Label60.TabIndex = 221
        Me.Label60.Text = "アクションハイライト"
        '
        'Label58
        '
        Me.Label58.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label58.Location = New System.Drawing.Point(121, 436)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(37, 15)
        Me.Label58.TabIndex = 219
        Me.Label58.Text = "Color"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(121, 417)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 15)
        Me.Label19.TabIndex = 218
        Me.Label19.Text = "Quality"
        '
        'PictureBox19a
        '
        Me.PictureBox19a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox19a.Image = CType(resources.GetObject("PictureBox19a.Image"), System.Drawing.Image)
        Me.PictureBox19a.Location = New System.Drawing.Point(200, 415)
        Me.PictureBox19a.Name = "PictureBox19a"
        Me.PictureBox19a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox19a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox19a.TabIndex = 217
        Me.PictureBox19a.TabStop = False
        '
        'PictureBox20a
        '
        Me.PictureBox20a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox20a.Image = CType(resources.GetObject("PictureBox20a.Image"), System.Drawing.Image)
        Me.PictureBox20a.Location = New System.Drawing.Point(200, 434)
        Me.PictureBox20a.Name = "PictureBox20a"
        Me.PictureBox20a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox20a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox20a.TabIndex = 216
        Me.PictureBox20a.TabStop = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(144, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 23)
        Me.Button3.TabIndex = 215
        Me.Button3.Text = "チェック"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(193, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(48, 23)
        Me.Button2.TabIndex = 214
        Me.Button2.Text = "リセット"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(94, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 23)
        Me.Button1.TabIndex = 213
        Me.Button1.Text = "選択"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(11, 6)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(82, 15)
        Me.Label20.TabIndex = 212
        Me.Label20.Text = "モニタリング範囲"
        '
        'RadioButton2
        '
        Me.RadioButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RadioButton2.Location = New System.Drawing.Point(68, 560)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(44, 16)
        Me.RadioButton2.TabIndex = 211
        Me.RadioButton2.Text = "bmp"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RadioButton1.Location = New System.Drawing.Point(15, 560)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(48, 16)
        Me.RadioButton1.TabIndex = 210
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Jpeg"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'PictureBox18a
        '
        Me.PictureBox18a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox18a.Image = CType(resources.GetObject("PictureBox18a.Image"), System.Drawing.Image)
        Me.PictureBox18a.Location = New System.Drawing.Point(80, 491)
        Me.PictureBox18a.Name = "PictureBox18a"
        Me.PictureBox18a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox18a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox18a.TabIndex = 208
        Me.PictureBox18a.TabStop = False
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(15, 493)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 15)
        Me.Label18.TabIndex = 209
        Me.Label18.Text = "Repeat"
        '
        'Last
        '
        Me.Last.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Last.AutoSize = True
        Me.Last.BackColor = System.Drawing.Color.Transparent
        Me.Last.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Last.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Last.Location = New System.Drawing.Point(15, 379)
        Me.Last.Name = "Last"
        Me.Last.Size = New System.Drawing.Size(32, 15)
        Me.Last.TabIndex = 207
        Me.Last.Text = "Last"
        '
        'PictureBox17a
        '
        Me.PictureBox17a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox17a.Image = CType(resources.GetObject("PictureBox17a.Image"), System.Drawing.Image)
        Me.PictureBox17a.Location = New System.Drawing.Point(80, 377)
        Me.PictureBox17a.Name = "PictureBox17a"
        Me.PictureBox17a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox17a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox17a.TabIndex = 206
        Me.PictureBox17a.TabStop = False
        '
        'Label57
        '
        Me.Label57.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label57.Location = New System.Drawing.Point(15, 417)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(57, 15)
        Me.Label57.TabIndex = 205
        Me.Label57.Text = "Sub / Act"
        '
        'PictureBox16a
        '
        Me.PictureBox16a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox16a.Image = CType(resources.GetObject("PictureBox16a.Image"), System.Drawing.Image)
        Me.PictureBox16a.Location = New System.Drawing.Point(80, 415)
        Me.PictureBox16a.Name = "PictureBox16a"
        Me.PictureBox16a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox16a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox16a.TabIndex = 204
        Me.PictureBox16a.TabStop = False
        '
        'Label56
        '
        Me.Label56.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label56.Location = New System.Drawing.Point(15, 360)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(22, 15)
        Me.Label56.TabIndex = 203
        Me.Label56.Text = "Hit"
        '
        'PictureBox6a
        '
        Me.PictureBox6a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox6a.Image = CType(resources.GetObject("PictureBox6a.Image"), System.Drawing.Image)
        Me.PictureBox6a.Location = New System.Drawing.Point(200, 454)
        Me.PictureBox6a.Name = "PictureBox6a"
        Me.PictureBox6a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox6a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6a.TabIndex = 177
        Me.PictureBox6a.TabStop = False
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label48.Location = New System.Drawing.Point(121, 456)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(68, 15)
        Me.Label48.TabIndex = 193
        Me.Label48.Text = "Track Type"
        '
        'Label55
        '
        Me.Label55.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label55.Location = New System.Drawing.Point(15, 513)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(64, 15)
        Me.Label55.TabIndex = 202
        Me.Label55.Text = "Click Type"
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(15, 474)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 15)
        Me.Label23.TabIndex = 201
        Me.Label23.Text = "Wait"
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label44.Location = New System.Drawing.Point(132, 539)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(105, 15)
        Me.Label44.TabIndex = 170
        Me.Label44.Text = "フォルダの最大サイズ"
        '
        'Label43
        '
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(212, 563)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(24, 15)
        Me.Label43.TabIndex = 152
        Me.Label43.Text = "MB"
        '
        'TextBox_Tracking
        '
        Me.TextBox_Tracking.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox_Tracking.BackColor = System.Drawing.Color.White
        Me.TextBox_Tracking.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Tracking.Location = New System.Drawing.Point(132, 557)
        Me.TextBox_Tracking.Name = "TextBox_Tracking"
        Me.TextBox_Tracking.Size = New System.Drawing.Size(80, 21)
        Me.TextBox_Tracking.TabIndex = 10
        Me.TextBox_Tracking.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(12, 541)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 15)
        Me.Label10.TabIndex = 119
        Me.Label10.Text = "履歴画像 設定"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.削除ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(99, 26)
        '
        '削除ToolStripMenuItem
        '
        Me.削除ToolStripMenuItem.Name = "削除ToolStripMenuItem"
        Me.削除ToolStripMenuItem.Size = New System.Drawing.Size(98, 22)
        Me.削除ToolStripMenuItem.Text = "削除"
        '
        'PictureBox15a
        '
        Me.PictureBox15a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox15a.Image = CType(resources.GetObject("PictureBox15a.Image"), System.Drawing.Image)
        Me.PictureBox15a.Location = New System.Drawing.Point(80, 453)
        Me.PictureBox15a.Name = "PictureBox15a"
        Me.PictureBox15a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox15a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox15a.TabIndex = 187
        Me.PictureBox15a.TabStop = False
        '
        'PictureBox14a
        '
        Me.PictureBox14a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox14a.Image = CType(resources.GetObject("PictureBox14a.Image"), System.Drawing.Image)
        Me.PictureBox14a.Location = New System.Drawing.Point(200, 396)
        Me.PictureBox14a.Name = "PictureBox14a"
        Me.PictureBox14a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox14a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox14a.TabIndex = 186
        Me.PictureBox14a.TabStop = False
        '
        'PictureBox13a
        '
        Me.PictureBox13a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox13a.Image = CType(resources.GetObject("PictureBox13a.Image"), System.Drawing.Image)
        Me.PictureBox13a.Location = New System.Drawing.Point(80, 358)
        Me.PictureBox13a.Name = "PictureBox13a"
        Me.PictureBox13a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox13a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox13a.TabIndex = 185
        Me.PictureBox13a.TabStop = False
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(11, 320)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 15)
        Me.Label13.TabIndex = 184
        Me.Label13.Text = "表示・非表示 設定"
        '
        'PictureBox12a
        '
        Me.PictureBox12a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox12a.Image = CType(resources.GetObject("PictureBox12a.Image"), System.Drawing.Image)
        Me.PictureBox12a.Location = New System.Drawing.Point(200, 377)
        Me.PictureBox12a.Name = "PictureBox12a"
        Me.PictureBox12a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox12a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox12a.TabIndex = 183
        Me.PictureBox12a.TabStop = False
        '
        'PictureBox11a
        '
        Me.PictureBox11a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox11a.Image = CType(resources.GetObject("PictureBox11a.Image"), System.Drawing.Image)
        Me.PictureBox11a.Location = New System.Drawing.Point(200, 511)
        Me.PictureBox11a.Name = "PictureBox11a"
        Me.PictureBox11a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox11a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox11a.TabIndex = 182
        Me.PictureBox11a.TabStop = False
        '
        'PictureBox10a
        '
        Me.PictureBox10a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox10a.Image = CType(resources.GetObject("PictureBox10a.Image"), System.Drawing.Image)
        Me.PictureBox10a.Location = New System.Drawing.Point(200, 492)
        Me.PictureBox10a.Name = "PictureBox10a"
        Me.PictureBox10a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox10a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox10a.TabIndex = 181
        Me.PictureBox10a.TabStop = False
        '
        'PictureBox9a
        '
        Me.PictureBox9a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox9a.Image = CType(resources.GetObject("PictureBox9a.Image"), System.Drawing.Image)
        Me.PictureBox9a.Location = New System.Drawing.Point(80, 396)
        Me.PictureBox9a.Name = "PictureBox9a"
        Me.PictureBox9a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox9a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox9a.TabIndex = 180
        Me.PictureBox9a.TabStop = False
        '
        'PictureBox8a
        '
        Me.PictureBox8a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox8a.Image = CType(resources.GetObject("PictureBox8a.Image"), System.Drawing.Image)
        Me.PictureBox8a.Location = New System.Drawing.Point(200, 358)
        Me.PictureBox8a.Name = "PictureBox8a"
        Me.PictureBox8a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox8a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox8a.TabIndex = 179
        Me.PictureBox8a.TabStop = False
        '
        'PictureBox7a
        '
        Me.PictureBox7a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox7a.Image = CType(resources.GetObject("PictureBox7a.Image"), System.Drawing.Image)
        Me.PictureBox7a.Location = New System.Drawing.Point(80, 472)
        Me.PictureBox7a.Name = "PictureBox7a"
        Me.PictureBox7a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox7a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7a.TabIndex = 178
        Me.PictureBox7a.TabStop = False
        '
        'PictureBox5a
        '
        Me.PictureBox5a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox5a.Image = CType(resources.GetObject("PictureBox5a.Image"), System.Drawing.Image)
        Me.PictureBox5a.Location = New System.Drawing.Point(200, 473)
        Me.PictureBox5a.Name = "PictureBox5a"
        Me.PictureBox5a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox5a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5a.TabIndex = 176
        Me.PictureBox5a.TabStop = False
        '
        'PictureBox4a
        '
        Me.PictureBox4a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4a.Image = CType(resources.GetObject("PictureBox4a.Image"), System.Drawing.Image)
        Me.PictureBox4a.Location = New System.Drawing.Point(200, 339)
        Me.PictureBox4a.Name = "PictureBox4a"
        Me.PictureBox4a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox4a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4a.TabIndex = 175
        Me.PictureBox4a.TabStop = False
        '
        'PictureBox3a
        '
        Me.PictureBox3a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3a.Image = CType(resources.GetObject("PictureBox3a.Image"), System.Drawing.Image)
        Me.PictureBox3a.Location = New System.Drawing.Point(80, 511)
        Me.PictureBox3a.Name = "PictureBox3a"
        Me.PictureBox3a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox3a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3a.TabIndex = 174
        Me.PictureBox3a.TabStop = False
        '
        'PictureBox2a
        '
        Me.PictureBox2a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2a.Image = CType(resources.GetObject("PictureBox2a.Image"), System.Drawing.Image)
        Me.PictureBox2a.Location = New System.Drawing.Point(80, 339)
        Me.PictureBox2a.Name = "PictureBox2a"
        Me.PictureBox2a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox2a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2a.TabIndex = 173
        Me.PictureBox2a.TabStop = False
        '
        'PictureBox1a
        '
        Me.PictureBox1a.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1a.Image = CType(resources.GetObject("PictureBox1a.Image"), System.Drawing.Image)
        Me.PictureBox1a.Location = New System.Drawing.Point(80, 434)
        Me.PictureBox1a.Name = "PictureBox1a"
        Me.PictureBox1a.Size = New System.Drawing.Size(35, 20)
        Me.PictureBox1a.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1a.TabIndex = 172
        Me.PictureBox1a.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(89, 585)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(150, 20)
        Me.ComboBox1.TabIndex = 171
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(12, 587)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(59, 15)
        Me.Label36.TabIndex = 169
        Me.Label36.Text = "遅延時間"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(10, 159)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(69, 15)
        Me.Label17.TabIndex = 161
        Me.Label17.Text = "スケジュール"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Silver
        Me.Label21.Location = New System.Drawing.Point(11, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(231, 15)
        Me.Label21.TabIndex = 167
        Me.Label21.Text = "--------------------------------------------------------"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(10, 665)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 162
        Me.PictureBox1.TabStop = False
        '
        'Label_Schedule_chenge
        '
        Me.Label_Schedule_chenge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Schedule_chenge.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_Schedule_chenge.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Schedule_chenge.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Schedule_chenge.ForeColor = System.Drawing.Color.White
        Me.Label_Schedule_chenge.Image = CType(resources.GetObject("Label_Schedule_chenge.Image"), System.Drawing.Image)
        Me.Label_Schedule_chenge.Location = New System.Drawing.Point(174, 292)
        Me.Label_Schedule_chenge.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_Schedule_chenge.Name = "Label_Schedule_chenge"
        Me.Label_Schedule_chenge.Size = New System.Drawing.Size(33, 21)
        Me.Label_Schedule_chenge.TabIndex = 155
        Me.Label_Schedule_chenge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.DimGray
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(15, 616)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 41)
        Me.Label7.TabIndex = 154
        Me.Label7.Text = "CapClick PROにアップグレード "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(195, 161)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 15)
        Me.Label16.TabIndex = 148
        Me.Label16.Text = ": Stop"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(104, 159)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 15)
        Me.Label14.TabIndex = 146
        Me.Label14.Text = "次の予定 -"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(161, 161)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 15)
        Me.Label15.TabIndex = 147
        Me.Label15.Text = "00:00"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(101, 292)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(45, 21)
        Me.TextBox2.TabIndex = 9
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(42, 292)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(45, 21)
        Me.TextBox1.TabIndex = 8
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(89, 295)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(10, 15)
        Me.Label12.TabIndex = 142
        Me.Label12.Text = ":"
        '
        'Label_Schedule_Add
        '
        Me.Label_Schedule_Add.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Schedule_Add.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_Schedule_Add.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Schedule_Add.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Schedule_Add.ForeColor = System.Drawing.Color.White
        Me.Label_Schedule_Add.Location = New System.Drawing.Point(211, 292)
        Me.Label_Schedule_Add.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_Schedule_Add.Name = "Label_Schedule_Add"
        Me.Label_Schedule_Add.Size = New System.Drawing.Size(26, 21)
        Me.Label_Schedule_Add.TabIndex = 139
        Me.Label_Schedule_Add.Text = "+"
        Me.Label_Schedule_Add.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Silver
        Me.Label35.Location = New System.Drawing.Point(9, 572)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(231, 15)
        Me.Label35.TabIndex = 168
        Me.Label35.Text = "--------------------------------------------------------"
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Silver
        Me.Label27.Location = New System.Drawing.Point(12, 307)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(231, 15)
        Me.Label27.TabIndex = 167
        Me.Label27.Text = "--------------------------------------------------------"
        '
        'Label28
        '
        Me.Label28.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label28.Location = New System.Drawing.Point(11, 600)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(231, 15)
        Me.Label28.TabIndex = 167
        Me.Label28.Text = "--------------------------------------------------------"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Silver
        Me.Label29.Location = New System.Drawing.Point(10, 93)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(231, 15)
        Me.Label29.TabIndex = 167
        Me.Label29.Text = "--------------------------------------------------------"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Silver
        Me.Label22.Location = New System.Drawing.Point(10, 147)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(231, 15)
        Me.Label22.TabIndex = 167
        Me.Label22.Text = "--------------------------------------------------------"
        '
        'Label47
        '
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(121, 475)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(43, 15)
        Me.Label47.TabIndex = 192
        Me.Label47.Text = "Sound"
        '
        'Label46
        '
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(121, 341)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(33, 15)
        Me.Label46.TabIndex = 191
        Me.Label46.Text = "Stop"
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(121, 398)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(48, 15)
        Me.Label45.TabIndex = 190
        Me.Label45.Text = "Search"
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(15, 341)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(40, 15)
        Me.Label38.TabIndex = 189
        Me.Label38.Text = "Count"
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label37.Location = New System.Drawing.Point(15, 436)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(26, 15)
        Me.Label37.TabIndex = 188
        Me.Label37.Text = "Not"
        '
        'Label54
        '
        Me.Label54.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label54.Location = New System.Drawing.Point(121, 379)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(71, 15)
        Me.Label54.TabIndex = 199
        Me.Label54.Text = "Limit Count"
        '
        'Label53
        '
        Me.Label53.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label53.Location = New System.Drawing.Point(121, 513)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(35, 15)
        Me.Label53.TabIndex = 198
        Me.Label53.Text = "Time"
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label52.Location = New System.Drawing.Point(121, 494)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(31, 15)
        Me.Label52.TabIndex = 197
        Me.Label52.Text = "Test"
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label51.Location = New System.Drawing.Point(15, 398)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(32, 15)
        Me.Label51.TabIndex = 196
        Me.Label51.Text = "High"
        '
        'Label50
        '
        Me.Label50.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(121, 360)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(64, 15)
        Me.Label50.TabIndex = 195
        Me.Label50.Text = "Limit Type"
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label49.Location = New System.Drawing.Point(15, 455)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(43, 15)
        Me.Label49.TabIndex = 194
        Me.Label49.Text = "Action"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Silver
        Me.Label11.Location = New System.Drawing.Point(8, 530)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(231, 15)
        Me.Label11.TabIndex = 167
        Me.Label11.Text = "--------------------------------------------------------"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Silver
        Me.Label59.Location = New System.Drawing.Point(10, 120)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(231, 15)
        Me.Label59.TabIndex = 220
        Me.Label59.Text = "--------------------------------------------------------"
        '
        'Label_Sound
        '
        Me.Label_Sound.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_Sound.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_Sound.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_Sound.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Sound.ForeColor = System.Drawing.Color.White
        Me.Label_Sound.Location = New System.Drawing.Point(289, 612)
        Me.Label_Sound.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_Sound.Name = "Label_Sound"
        Me.Label_Sound.Size = New System.Drawing.Size(56, 41)
        Me.Label_Sound.TabIndex = 153
        Me.Label_Sound.Text = "Sound Stop"
        Me.Label_Sound.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label_act_plus)
        Me.Panel2.Controls.Add(Me.Label_sub_puls)
        Me.Panel2.Controls.Add(Me.MyDataGridView1)
        Me.Panel2.Controls.Add(Me.Label_Sound)
        Me.Panel2.Controls.Add(Me.Label_Advance)
        Me.Panel2.Controls.Add(Me.Label42)
        Me.Panel2.Controls.Add(Me.Label_Start)
        Me.Panel2.Controls.Add(Me.Label_Counter_Reset)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.Label_Test)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.Label33)
        Me.Panel2.Controls.Add(Me.Label40)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Go_up)
        Me.Panel2.Controls.Add(Me.Go_down)
        Me.Panel2.Controls.Add(Me.Label_Add)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(354, 665)
        Me.Panel2.TabIndex = 139
        '
        'Label_act_plus
        '
        Me.Label_act_plus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_act_plus.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_act_plus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_act_plus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_act_plus.ForeColor = System.Drawing.Color.White
        Me.Label_act_plus.Location = New System.Drawing.Point(117, 634)
        Me.Label_act_plus.Margin = New System.Windows.Forms.Padding(3)
        Me.Label_act_plus.Name = "Label_act_plus"
        Me.Label_act_plus.Size = New System.Drawing.Size(53, 19)
        Me.Label_act_plus.TabIndex = 156
        Me.Label_act_plus.Text = "+Act"
        Me.Label_act_plus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_sub_puls
        '
        Me.Label_sub_puls.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label_sub_puls.BackColor = System.Drawing.Color.CadetBlue
        Me.Label_sub_puls.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label_sub_puls.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_sub_puls.ForeColor = System.Drawing.Color.White
        Me.Label_sub_puls.Location = New System.Drawing.Point(117, 612)
        Me.Label_sub_puls.Margin = New System.Windows.Forms.Padding(0)
        Me.Label_sub_puls.Name = "Label_sub_puls"
        Me.Label_sub_puls.Size = New System.Drawing.Size(53, 19)
        Me.Label_sub_puls.TabIndex = 155
        Me.Label_sub_puls.Text = "+Sub"
        Me.Label_sub_puls.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MyDataGridView1
        '
        Me.MyDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MyDataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.MyDataGridView1.Location = New System.Drawing.Point(0, 96)
        Me.MyDataGridView1.Name = "MyDataGridView1"
        Me.MyDataGridView1.RowTemplate.Height = 21
        Me.MyDataGridView1.Size = New System.Drawing.Size(355, 510)
        Me.MyDataGridView1.TabIndex = 154
        '
        'MyDataGridView2
        '
        Me.MyDataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MyDataGridView2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.MyDataGridView2.Location = New System.Drawing.Point(10, 178)
        Me.MyDataGridView2.Name = "MyDataGridView2"
        Me.MyDataGridView2.RowTemplate.Height = 21
        Me.MyDataGridView2.Size = New System.Drawing.Size(228, 110)
        Me.MyDataGridView2.TabIndex = 200
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 665)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "CapClick5.0"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBoxH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.PictureBox15a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.MyDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MyDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
