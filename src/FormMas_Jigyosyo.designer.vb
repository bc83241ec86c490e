Partial Class FormMas_Jigyosyo
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMas_Jigyosyo))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.buttonOk = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabKenkoHoken = New System.Windows.Forms.TabPage
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.LabelKenko_5 = New System.Windows.Forms.Label
        Me.TextBoxKenko_5_J = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.LabelKenko_4 = New System.Windows.Forms.Label
        Me.LabelKenko_3 = New System.Windows.Forms.Label
        Me.TextBoxKenko_4_J = New System.Windows.Forms.TextBox
        Me.TextBoxKenko_3_J = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TextBoxKenko_4_K = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.TextBoxKenko_3_K = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.LabelKenko_2 = New System.Windows.Forms.Label
        Me.LabelKenko_1 = New System.Windows.Forms.Label
        Me.TextBoxKenko_2_J = New System.Windows.Forms.TextBox
        Me.TextBoxKenko_1_J = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBoxKenko_2_K = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBoxKenko_1_K = New System.Windows.Forms.TextBox
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBoxKenkoMonth = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxKenkoYear = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ButtonKenkoAdd = New System.Windows.Forms.Button
        Me.ButtonKenkoDel = New System.Windows.Forms.Button
        Me.ButtonKenkoCancel = New System.Windows.Forms.Button
        Me.ButtonKenkoSave = New System.Windows.Forms.Button
        Me.gridKenkoHoken = New System.Windows.Forms.DataGridView
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxK_SeiriKigou_3 = New System.Windows.Forms.TextBox
        Me.TextBoxK_SeiriKigou_2 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBoxK_SeiriKigou_1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxK_JigyosyoNo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.tabKoseiNenkin = New System.Windows.Forms.TabPage
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.Panel21 = New System.Windows.Forms.Panel
        Me.ButtonKouseiAdd = New System.Windows.Forms.Button
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.LabelKousei_2 = New System.Windows.Forms.Label
        Me.LabelKousei_1 = New System.Windows.Forms.Label
        Me.TextBoxKousei_2_J = New System.Windows.Forms.TextBox
        Me.TextBoxKousei_1_J = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.TextBoxKousei_2_K = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.TextBoxKousei_1_K = New System.Windows.Forms.TextBox
        Me.Panel22 = New System.Windows.Forms.Panel
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBoxKouseiMonth = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TextBoxKouseiYear = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.ButtonKouseiDel = New System.Windows.Forms.Button
        Me.ButtonKouseiCancel = New System.Windows.Forms.Button
        Me.ButtonKouseiSave = New System.Windows.Forms.Button
        Me.gridKouseiNenkin = New System.Windows.Forms.DataGridView
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.TextBoxN_SeiriKigou_3 = New System.Windows.Forms.TextBox
        Me.TextBoxN_SeiriKigou_2 = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.TextBoxN_SeiriKigou_1 = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.TextBoxN_JigyosyoNo = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.tabRoudouHoken = New System.Windows.Forms.TabPage
        Me.Panel23 = New System.Windows.Forms.Panel
        Me.Panel24 = New System.Windows.Forms.Panel
        Me.ButtonRoudouAdd = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.LabelRoudou_3 = New System.Windows.Forms.Label
        Me.TextBoxRoudou_3_J = New System.Windows.Forms.TextBox
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.LabelRoudou_2 = New System.Windows.Forms.Label
        Me.TextBoxRoudou_2_J = New System.Windows.Forms.TextBox
        Me.TextBox39 = New System.Windows.Forms.TextBox
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.LabelRoudou_1 = New System.Windows.Forms.Label
        Me.TextBoxRoudou_1_J = New System.Windows.Forms.TextBox
        Me.TextBoxRoudou_1_K = New System.Windows.Forms.TextBox
        Me.Panel25 = New System.Windows.Forms.Panel
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Panel26 = New System.Windows.Forms.Panel
        Me.Label26 = New System.Windows.Forms.Label
        Me.TextBoxRoudouMonth = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextBoxRoudouYear = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.ButtonRoudouDel = New System.Windows.Forms.Button
        Me.ButtonRoudouCancel = New System.Windows.Forms.Button
        Me.ButtonRoudouSave = New System.Windows.Forms.Button
        Me.gridRoudouHoken = New System.Windows.Forms.DataGridView
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TextBoxR_No_5 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBoxR_No_4 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBoxR_No_3 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBoxR_No_2 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBoxR_No_1 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBoxKY_JigyosyoNo_3 = New System.Windows.Forms.TextBox
        Me.TextBoxKY_JigyosyoNo_2 = New System.Windows.Forms.TextBox
        Me.TextBoxKY_JigyosyoNo_1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.PanelJugyounushi = New System.Windows.Forms.Panel
        Me.TextBoxTelNo = New System.Windows.Forms.TextBox
        Me.TextBoxAddress = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.TextBoxJigyousyo = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.TextBoxPostNo = New System.Windows.Forms.TextBox
        Me.TextBoxJigyouNushiName = New System.Windows.Forms.TextBox
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.TextBox22 = New System.Windows.Forms.TextBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.TextBox23 = New System.Windows.Forms.TextBox
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.TextBox25 = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.TextBox26 = New System.Windows.Forms.TextBox
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.TextBox27 = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.TextBox28 = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.TextBox29 = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.TextBox30 = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.TextBox31 = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.TextBox32 = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabKenkoHoken.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.gridKenkoHoken, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabKoseiNenkin.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel19.SuspendLayout()
        CType(Me.gridKouseiNenkin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel18.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.tabRoudouHoken.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel26.SuspendLayout()
        CType(Me.gridRoudouHoken, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.PanelJugyounushi.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.Panel15.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(704, 40)
        Me.Panel2.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(42, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "事業所情報を登録します。"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.buttonOk)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 529)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(704, 42)
        Me.Panel1.TabIndex = 6
        '
        'buttonOk
        '
        Me.buttonOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buttonOk.Location = New System.Drawing.Point(509, 3)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(83, 29)
        Me.buttonOk.TabIndex = 2
        Me.buttonOk.Text = "完了(&F)"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(598, 3)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 29)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.Panel3.Size = New System.Drawing.Size(704, 489)
        Me.Panel3.TabIndex = 7
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TabControl1)
        Me.Panel5.Controls.Add(Me.PanelJugyounushi)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 8)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(24, 0, 24, 0)
        Me.Panel5.Size = New System.Drawing.Size(704, 481)
        Me.Panel5.TabIndex = 7
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabKenkoHoken)
        Me.TabControl1.Controls.Add(Me.tabKoseiNenkin)
        Me.TabControl1.Controls.Add(Me.tabRoudouHoken)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(150, 17)
        Me.TabControl1.Location = New System.Drawing.Point(24, 115)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(656, 366)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 7
        Me.TabControl1.TabStop = False
        '
        'tabKenkoHoken
        '
        Me.tabKenkoHoken.Controls.Add(Me.Panel10)
        Me.tabKenkoHoken.Controls.Add(Me.Panel6)
        Me.tabKenkoHoken.Location = New System.Drawing.Point(4, 21)
        Me.tabKenkoHoken.Name = "tabKenkoHoken"
        Me.tabKenkoHoken.Padding = New System.Windows.Forms.Padding(3)
        Me.tabKenkoHoken.Size = New System.Drawing.Size(648, 341)
        Me.tabKenkoHoken.TabIndex = 0
        Me.tabKenkoHoken.Text = "健康保険"
        Me.tabKenkoHoken.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.gridKenkoHoken)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(3, 122)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(642, 216)
        Me.Panel10.TabIndex = 4
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Honeydew
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.GroupBox2)
        Me.Panel11.Controls.Add(Me.Panel8)
        Me.Panel11.Controls.Add(Me.ButtonKenkoAdd)
        Me.Panel11.Controls.Add(Me.ButtonKenkoDel)
        Me.Panel11.Controls.Add(Me.ButtonKenkoCancel)
        Me.Panel11.Controls.Add(Me.ButtonKenkoSave)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(123, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Padding = New System.Windows.Forms.Padding(8)
        Me.Panel11.Size = New System.Drawing.Size(519, 216)
        Me.Panel11.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox9)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.Panel12)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox2.Location = New System.Drawing.Point(8, 30)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 16, 3, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(501, 136)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "保険料の負担率(1/1000)"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.TextBox12)
        Me.GroupBox9.Controls.Add(Me.LabelKenko_5)
        Me.GroupBox9.Controls.Add(Me.TextBoxKenko_5_J)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox9.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox9.Location = New System.Drawing.Point(344, 28)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(142, 105)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "児童手当"
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox12.Enabled = False
        Me.TextBox12.Location = New System.Drawing.Point(6, 39)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(54, 19)
        Me.TextBox12.TabIndex = 7
        Me.TextBox12.Text = "-----"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelKenko_5
        '
        Me.LabelKenko_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelKenko_5.Location = New System.Drawing.Point(6, 84)
        Me.LabelKenko_5.Name = "LabelKenko_5"
        Me.LabelKenko_5.Size = New System.Drawing.Size(54, 19)
        Me.LabelKenko_5.TabIndex = 6
        Me.LabelKenko_5.Text = "Label33"
        Me.LabelKenko_5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxKenko_5_J
        '
        Me.TextBoxKenko_5_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_5_J.Location = New System.Drawing.Point(6, 62)
        Me.TextBoxKenko_5_J.MaxLength = 6
        Me.TextBoxKenko_5_J.Name = "TextBoxKenko_5_J"
        Me.TextBoxKenko_5_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_5_J.TabIndex = 0
        Me.TextBoxKenko_5_J.Text = "47.400"
        Me.TextBoxKenko_5_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(6, 24)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(54, 15)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "拠出金"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.LabelKenko_4)
        Me.GroupBox7.Controls.Add(Me.LabelKenko_3)
        Me.GroupBox7.Controls.Add(Me.TextBoxKenko_4_J)
        Me.GroupBox7.Controls.Add(Me.TextBoxKenko_3_J)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.TextBoxKenko_4_K)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.TextBoxKenko_3_K)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox7.Location = New System.Drawing.Point(202, 28)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(142, 105)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "介護保険"
        '
        'LabelKenko_4
        '
        Me.LabelKenko_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelKenko_4.Location = New System.Drawing.Point(74, 84)
        Me.LabelKenko_4.Name = "LabelKenko_4"
        Me.LabelKenko_4.Size = New System.Drawing.Size(54, 19)
        Me.LabelKenko_4.TabIndex = 8
        Me.LabelKenko_4.Text = "Label28"
        Me.LabelKenko_4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelKenko_3
        '
        Me.LabelKenko_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelKenko_3.Location = New System.Drawing.Point(6, 84)
        Me.LabelKenko_3.Name = "LabelKenko_3"
        Me.LabelKenko_3.Size = New System.Drawing.Size(54, 19)
        Me.LabelKenko_3.TabIndex = 7
        Me.LabelKenko_3.Text = "Label27"
        Me.LabelKenko_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxKenko_4_J
        '
        Me.TextBoxKenko_4_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_4_J.Location = New System.Drawing.Point(76, 62)
        Me.TextBoxKenko_4_J.MaxLength = 6
        Me.TextBoxKenko_4_J.Name = "TextBoxKenko_4_J"
        Me.TextBoxKenko_4_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_4_J.TabIndex = 4
        Me.TextBoxKenko_4_J.Text = "47.400"
        Me.TextBoxKenko_4_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxKenko_3_J
        '
        Me.TextBoxKenko_3_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_3_J.Location = New System.Drawing.Point(6, 62)
        Me.TextBoxKenko_3_J.MaxLength = 6
        Me.TextBoxKenko_3_J.Name = "TextBoxKenko_3_J"
        Me.TextBoxKenko_3_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_3_J.TabIndex = 1
        Me.TextBoxKenko_3_J.Text = "47.400"
        Me.TextBoxKenko_3_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(76, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(54, 15)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "賞与"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKenko_4_K
        '
        Me.TextBoxKenko_4_K.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_4_K.Location = New System.Drawing.Point(76, 39)
        Me.TextBoxKenko_4_K.MaxLength = 6
        Me.TextBoxKenko_4_K.Name = "TextBoxKenko_4_K"
        Me.TextBoxKenko_4_K.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_4_K.TabIndex = 2
        Me.TextBoxKenko_4_K.Text = "47.400"
        Me.TextBoxKenko_4_K.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(6, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(54, 15)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "給与"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKenko_3_K
        '
        Me.TextBoxKenko_3_K.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_3_K.Location = New System.Drawing.Point(6, 39)
        Me.TextBoxKenko_3_K.MaxLength = 6
        Me.TextBoxKenko_3_K.Name = "TextBoxKenko_3_K"
        Me.TextBoxKenko_3_K.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_3_K.TabIndex = 0
        Me.TextBoxKenko_3_K.Text = "47.400"
        Me.TextBoxKenko_3_K.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.LabelKenko_2)
        Me.GroupBox6.Controls.Add(Me.LabelKenko_1)
        Me.GroupBox6.Controls.Add(Me.TextBoxKenko_2_J)
        Me.GroupBox6.Controls.Add(Me.TextBoxKenko_1_J)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.TextBoxKenko_2_K)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.TextBoxKenko_1_K)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox6.Location = New System.Drawing.Point(60, 28)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(142, 105)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "健康保険"
        '
        'LabelKenko_2
        '
        Me.LabelKenko_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelKenko_2.Location = New System.Drawing.Point(74, 84)
        Me.LabelKenko_2.Name = "LabelKenko_2"
        Me.LabelKenko_2.Size = New System.Drawing.Size(54, 19)
        Me.LabelKenko_2.TabIndex = 7
        Me.LabelKenko_2.Text = "Label26"
        Me.LabelKenko_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelKenko_1
        '
        Me.LabelKenko_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelKenko_1.Location = New System.Drawing.Point(6, 84)
        Me.LabelKenko_1.Name = "LabelKenko_1"
        Me.LabelKenko_1.Size = New System.Drawing.Size(54, 19)
        Me.LabelKenko_1.TabIndex = 6
        Me.LabelKenko_1.Text = "Label25"
        Me.LabelKenko_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxKenko_2_J
        '
        Me.TextBoxKenko_2_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_2_J.Location = New System.Drawing.Point(76, 62)
        Me.TextBoxKenko_2_J.MaxLength = 6
        Me.TextBoxKenko_2_J.Name = "TextBoxKenko_2_J"
        Me.TextBoxKenko_2_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_2_J.TabIndex = 3
        Me.TextBoxKenko_2_J.Text = "47.400"
        Me.TextBoxKenko_2_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxKenko_1_J
        '
        Me.TextBoxKenko_1_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_1_J.Location = New System.Drawing.Point(6, 62)
        Me.TextBoxKenko_1_J.MaxLength = 6
        Me.TextBoxKenko_1_J.Name = "TextBoxKenko_1_J"
        Me.TextBoxKenko_1_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_1_J.TabIndex = 1
        Me.TextBoxKenko_1_J.Text = "47.400"
        Me.TextBoxKenko_1_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(76, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 15)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "賞与"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKenko_2_K
        '
        Me.TextBoxKenko_2_K.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_2_K.Location = New System.Drawing.Point(76, 39)
        Me.TextBoxKenko_2_K.MaxLength = 6
        Me.TextBoxKenko_2_K.Name = "TextBoxKenko_2_K"
        Me.TextBoxKenko_2_K.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_2_K.TabIndex = 2
        Me.TextBoxKenko_2_K.Text = "47.400"
        Me.TextBoxKenko_2_K.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(6, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 15)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "給与"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKenko_1_K
        '
        Me.TextBoxKenko_1_K.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenko_1_K.Location = New System.Drawing.Point(6, 39)
        Me.TextBoxKenko_1_K.MaxLength = 6
        Me.TextBoxKenko_1_K.Name = "TextBoxKenko_1_K"
        Me.TextBoxKenko_1_K.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKenko_1_K.TabIndex = 0
        Me.TextBoxKenko_1_K.Text = "47.400"
        Me.TextBoxKenko_1_K.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Label31)
        Me.Panel12.Controls.Add(Me.Label13)
        Me.Panel12.Controls.Add(Me.Label12)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel12.Location = New System.Drawing.Point(3, 28)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(57, 105)
        Me.Panel12.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(25, 87)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(29, 12)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "合計"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(13, 65)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "事業主"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(1, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "被保険者"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label11)
        Me.Panel8.Controls.Add(Me.TextBoxKenkoMonth)
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Controls.Add(Me.TextBoxKenkoYear)
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(8, 8)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(501, 22)
        Me.Panel8.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label11.Location = New System.Drawing.Point(150, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 22)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "月"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKenkoMonth
        '
        Me.TextBoxKenkoMonth.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxKenkoMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenkoMonth.Location = New System.Drawing.Point(127, 0)
        Me.TextBoxKenkoMonth.MaxLength = 2
        Me.TextBoxKenkoMonth.Name = "TextBoxKenkoMonth"
        Me.TextBoxKenkoMonth.Size = New System.Drawing.Size(23, 19)
        Me.TextBoxKenkoMonth.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Location = New System.Drawing.Point(108, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 22)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "年"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKenkoYear
        '
        Me.TextBoxKenkoYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxKenkoYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenkoYear.Location = New System.Drawing.Point(60, 0)
        Me.TextBoxKenkoYear.MaxLength = 4
        Me.TextBoxKenkoYear.Name = "TextBoxKenkoYear"
        Me.TextBoxKenkoYear.Size = New System.Drawing.Size(48, 19)
        Me.TextBoxKenkoYear.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 22)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "開始年月"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonKenkoAdd
        '
        Me.ButtonKenkoAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKenkoAdd.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKenkoAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonKenkoAdd.Location = New System.Drawing.Point(426, 177)
        Me.ButtonKenkoAdd.Name = "ButtonKenkoAdd"
        Me.ButtonKenkoAdd.Size = New System.Drawing.Size(83, 29)
        Me.ButtonKenkoAdd.TabIndex = 5
        Me.ButtonKenkoAdd.TabStop = False
        Me.ButtonKenkoAdd.Text = "改定追加"
        Me.ButtonKenkoAdd.UseVisualStyleBackColor = True
        '
        'ButtonKenkoDel
        '
        Me.ButtonKenkoDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKenkoDel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKenkoDel.Location = New System.Drawing.Point(73, 177)
        Me.ButtonKenkoDel.Name = "ButtonKenkoDel"
        Me.ButtonKenkoDel.Size = New System.Drawing.Size(83, 29)
        Me.ButtonKenkoDel.TabIndex = 2
        Me.ButtonKenkoDel.TabStop = False
        Me.ButtonKenkoDel.Text = "削除(&F)"
        Me.ButtonKenkoDel.UseVisualStyleBackColor = True
        '
        'ButtonKenkoCancel
        '
        Me.ButtonKenkoCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKenkoCancel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKenkoCancel.Location = New System.Drawing.Point(162, 177)
        Me.ButtonKenkoCancel.Name = "ButtonKenkoCancel"
        Me.ButtonKenkoCancel.Size = New System.Drawing.Size(83, 29)
        Me.ButtonKenkoCancel.TabIndex = 3
        Me.ButtonKenkoCancel.TabStop = False
        Me.ButtonKenkoCancel.Text = "ｷｬﾝｾﾙ(&F)"
        Me.ButtonKenkoCancel.UseVisualStyleBackColor = True
        '
        'ButtonKenkoSave
        '
        Me.ButtonKenkoSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKenkoSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKenkoSave.Location = New System.Drawing.Point(251, 177)
        Me.ButtonKenkoSave.Name = "ButtonKenkoSave"
        Me.ButtonKenkoSave.Size = New System.Drawing.Size(83, 29)
        Me.ButtonKenkoSave.TabIndex = 4
        Me.ButtonKenkoSave.TabStop = False
        Me.ButtonKenkoSave.Text = "登録(&F)"
        Me.ButtonKenkoSave.UseVisualStyleBackColor = True
        '
        'gridKenkoHoken
        '
        Me.gridKenkoHoken.AllowUserToAddRows = False
        Me.gridKenkoHoken.AllowUserToDeleteRows = False
        Me.gridKenkoHoken.AllowUserToResizeColumns = False
        Me.gridKenkoHoken.AllowUserToResizeRows = False
        Me.gridKenkoHoken.ColumnHeadersHeight = 20
        Me.gridKenkoHoken.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridKenkoHoken.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column5, Me.Column1})
        Me.gridKenkoHoken.Dock = System.Windows.Forms.DockStyle.Left
        Me.gridKenkoHoken.Location = New System.Drawing.Point(0, 0)
        Me.gridKenkoHoken.MultiSelect = False
        Me.gridKenkoHoken.Name = "gridKenkoHoken"
        Me.gridKenkoHoken.ReadOnly = True
        Me.gridKenkoHoken.RowHeadersVisible = False
        Me.gridKenkoHoken.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridKenkoHoken.RowTemplate.Height = 21
        Me.gridKenkoHoken.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridKenkoHoken.Size = New System.Drawing.Size(123, 216)
        Me.gridKenkoHoken.TabIndex = 0
        '
        'Column2
        '
        Me.Column2.HeaderText = "ID"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Visible = False
        '
        'Column5
        '
        Me.Column5.HeaderText = "YYYYMM"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "健康保険改定"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GroupBox1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(16, 8, 16, 8)
        Me.Panel6.Size = New System.Drawing.Size(642, 119)
        Me.Panel6.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBoxK_SeiriKigou_3)
        Me.GroupBox1.Controls.Add(Me.TextBoxK_SeiriKigou_2)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TextBoxK_SeiriKigou_1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBoxK_JigyosyoNo)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(610, 75)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "健康保険"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label2.Location = New System.Drawing.Point(183, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(239, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "(例)広南 全角２文字で入力してください。"
        '
        'TextBoxK_SeiriKigou_3
        '
        Me.TextBoxK_SeiriKigou_3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxK_SeiriKigou_3.Location = New System.Drawing.Point(121, 45)
        Me.TextBoxK_SeiriKigou_3.MaxLength = 4
        Me.TextBoxK_SeiriKigou_3.Name = "TextBoxK_SeiriKigou_3"
        Me.TextBoxK_SeiriKigou_3.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxK_SeiriKigou_3.TabIndex = 18
        Me.TextBoxK_SeiriKigou_3.Text = "08"
        '
        'TextBoxK_SeiriKigou_2
        '
        Me.TextBoxK_SeiriKigou_2.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TextBoxK_SeiriKigou_2.Location = New System.Drawing.Point(192, 20)
        Me.TextBoxK_SeiriKigou_2.MaxLength = 6
        Me.TextBoxK_SeiriKigou_2.Name = "TextBoxK_SeiriKigou_2"
        Me.TextBoxK_SeiriKigou_2.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxK_SeiriKigou_2.TabIndex = 1
        Me.TextBoxK_SeiriKigou_2.Text = "ｱｲｳ"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(177, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 19)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "-"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxK_SeiriKigou_1
        '
        Me.TextBoxK_SeiriKigou_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxK_SeiriKigou_1.Location = New System.Drawing.Point(121, 20)
        Me.TextBoxK_SeiriKigou_1.MaxLength = 6
        Me.TextBoxK_SeiriKigou_1.Name = "TextBoxK_SeiriKigou_1"
        Me.TextBoxK_SeiriKigou_1.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxK_SeiriKigou_1.TabIndex = 0
        Me.TextBoxK_SeiriKigou_1.Text = "08"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 19)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "事業所整理記号"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxK_JigyosyoNo
        '
        Me.TextBoxK_JigyosyoNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxK_JigyosyoNo.Location = New System.Drawing.Point(375, 20)
        Me.TextBoxK_JigyosyoNo.MaxLength = 6
        Me.TextBoxK_JigyosyoNo.Name = "TextBoxK_JigyosyoNo"
        Me.TextBoxK_JigyosyoNo.Size = New System.Drawing.Size(48, 19)
        Me.TextBoxK_JigyosyoNo.TabIndex = 2
        Me.TextBoxK_JigyosyoNo.Text = "123456"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(296, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 19)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "事業所番号"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabKoseiNenkin
        '
        Me.tabKoseiNenkin.Controls.Add(Me.Panel20)
        Me.tabKoseiNenkin.Controls.Add(Me.Panel18)
        Me.tabKoseiNenkin.Location = New System.Drawing.Point(4, 21)
        Me.tabKoseiNenkin.Name = "tabKoseiNenkin"
        Me.tabKoseiNenkin.Padding = New System.Windows.Forms.Padding(3)
        Me.tabKoseiNenkin.Size = New System.Drawing.Size(648, 341)
        Me.tabKoseiNenkin.TabIndex = 2
        Me.tabKoseiNenkin.Text = "厚生年金"
        Me.tabKoseiNenkin.UseVisualStyleBackColor = True
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.Panel21)
        Me.Panel20.Controls.Add(Me.gridKouseiNenkin)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel20.Location = New System.Drawing.Point(3, 122)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(642, 216)
        Me.Panel20.TabIndex = 5
        '
        'Panel21
        '
        Me.Panel21.BackColor = System.Drawing.Color.Honeydew
        Me.Panel21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel21.Controls.Add(Me.ButtonKouseiAdd)
        Me.Panel21.Controls.Add(Me.GroupBox19)
        Me.Panel21.Controls.Add(Me.Panel19)
        Me.Panel21.Controls.Add(Me.ButtonKouseiDel)
        Me.Panel21.Controls.Add(Me.ButtonKouseiCancel)
        Me.Panel21.Controls.Add(Me.ButtonKouseiSave)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel21.Location = New System.Drawing.Point(123, 0)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Padding = New System.Windows.Forms.Padding(8)
        Me.Panel21.Size = New System.Drawing.Size(519, 216)
        Me.Panel21.TabIndex = 1
        '
        'ButtonKouseiAdd
        '
        Me.ButtonKouseiAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKouseiAdd.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKouseiAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonKouseiAdd.Location = New System.Drawing.Point(426, 177)
        Me.ButtonKouseiAdd.Name = "ButtonKouseiAdd"
        Me.ButtonKouseiAdd.Size = New System.Drawing.Size(83, 29)
        Me.ButtonKouseiAdd.TabIndex = 11
        Me.ButtonKouseiAdd.TabStop = False
        Me.ButtonKouseiAdd.Text = "改定追加"
        Me.ButtonKouseiAdd.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.GroupBox21)
        Me.GroupBox19.Controls.Add(Me.Panel22)
        Me.GroupBox19.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox19.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox19.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Padding = New System.Windows.Forms.Padding(3, 16, 3, 3)
        Me.GroupBox19.Size = New System.Drawing.Size(501, 136)
        Me.GroupBox19.TabIndex = 10
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "保険料の負担率(1/1000)"
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.LabelKousei_2)
        Me.GroupBox21.Controls.Add(Me.LabelKousei_1)
        Me.GroupBox21.Controls.Add(Me.TextBoxKousei_2_J)
        Me.GroupBox21.Controls.Add(Me.TextBoxKousei_1_J)
        Me.GroupBox21.Controls.Add(Me.Label67)
        Me.GroupBox21.Controls.Add(Me.TextBoxKousei_2_K)
        Me.GroupBox21.Controls.Add(Me.Label68)
        Me.GroupBox21.Controls.Add(Me.TextBoxKousei_1_K)
        Me.GroupBox21.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox21.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox21.Location = New System.Drawing.Point(60, 28)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(142, 105)
        Me.GroupBox21.TabIndex = 4
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "厚生年金"
        '
        'LabelKousei_2
        '
        Me.LabelKousei_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelKousei_2.Location = New System.Drawing.Point(74, 84)
        Me.LabelKousei_2.Name = "LabelKousei_2"
        Me.LabelKousei_2.Size = New System.Drawing.Size(54, 19)
        Me.LabelKousei_2.TabIndex = 8
        Me.LabelKousei_2.Text = "Label65"
        Me.LabelKousei_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelKousei_1
        '
        Me.LabelKousei_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelKousei_1.Location = New System.Drawing.Point(4, 84)
        Me.LabelKousei_1.Name = "LabelKousei_1"
        Me.LabelKousei_1.Size = New System.Drawing.Size(54, 19)
        Me.LabelKousei_1.TabIndex = 7
        Me.LabelKousei_1.Text = "Label66"
        Me.LabelKousei_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxKousei_2_J
        '
        Me.TextBoxKousei_2_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKousei_2_J.Location = New System.Drawing.Point(76, 62)
        Me.TextBoxKousei_2_J.MaxLength = 6
        Me.TextBoxKousei_2_J.Name = "TextBoxKousei_2_J"
        Me.TextBoxKousei_2_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKousei_2_J.TabIndex = 4
        Me.TextBoxKousei_2_J.Text = "47.400"
        Me.TextBoxKousei_2_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxKousei_1_J
        '
        Me.TextBoxKousei_1_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKousei_1_J.Location = New System.Drawing.Point(6, 62)
        Me.TextBoxKousei_1_J.MaxLength = 6
        Me.TextBoxKousei_1_J.Name = "TextBoxKousei_1_J"
        Me.TextBoxKousei_1_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKousei_1_J.TabIndex = 1
        Me.TextBoxKousei_1_J.Text = "47.400"
        Me.TextBoxKousei_1_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label67
        '
        Me.Label67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label67.Location = New System.Drawing.Point(76, 24)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(54, 15)
        Me.Label67.TabIndex = 3
        Me.Label67.Text = "賞与"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKousei_2_K
        '
        Me.TextBoxKousei_2_K.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKousei_2_K.Location = New System.Drawing.Point(76, 39)
        Me.TextBoxKousei_2_K.MaxLength = 6
        Me.TextBoxKousei_2_K.Name = "TextBoxKousei_2_K"
        Me.TextBoxKousei_2_K.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKousei_2_K.TabIndex = 2
        Me.TextBoxKousei_2_K.Text = "47.400"
        Me.TextBoxKousei_2_K.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label68
        '
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label68.Location = New System.Drawing.Point(6, 24)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(54, 15)
        Me.Label68.TabIndex = 1
        Me.Label68.Text = "給与"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKousei_1_K
        '
        Me.TextBoxKousei_1_K.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKousei_1_K.Location = New System.Drawing.Point(6, 39)
        Me.TextBoxKousei_1_K.MaxLength = 6
        Me.TextBoxKousei_1_K.Name = "TextBoxKousei_1_K"
        Me.TextBoxKousei_1_K.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKousei_1_K.TabIndex = 0
        Me.TextBoxKousei_1_K.Text = "47.400"
        Me.TextBoxKousei_1_K.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel22
        '
        Me.Panel22.Controls.Add(Me.Label77)
        Me.Panel22.Controls.Add(Me.Label78)
        Me.Panel22.Controls.Add(Me.Label79)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel22.Location = New System.Drawing.Point(3, 28)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(57, 105)
        Me.Panel22.TabIndex = 1
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label77.Location = New System.Drawing.Point(25, 87)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(29, 12)
        Me.Label77.TabIndex = 2
        Me.Label77.Text = "合計"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label78.Location = New System.Drawing.Point(13, 65)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(41, 12)
        Me.Label78.TabIndex = 1
        Me.Label78.Text = "事業主"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label79.Location = New System.Drawing.Point(1, 42)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(53, 12)
        Me.Label79.TabIndex = 0
        Me.Label79.Text = "被保険者"
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.Label23)
        Me.Panel19.Controls.Add(Me.TextBoxKouseiMonth)
        Me.Panel19.Controls.Add(Me.Label24)
        Me.Panel19.Controls.Add(Me.TextBoxKouseiYear)
        Me.Panel19.Controls.Add(Me.Label25)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(8, 8)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(501, 24)
        Me.Panel19.TabIndex = 9
        '
        'Label23
        '
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label23.Location = New System.Drawing.Point(156, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(19, 24)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "月"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKouseiMonth
        '
        Me.TextBoxKouseiMonth.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxKouseiMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKouseiMonth.Location = New System.Drawing.Point(133, 0)
        Me.TextBoxKouseiMonth.MaxLength = 2
        Me.TextBoxKouseiMonth.Name = "TextBoxKouseiMonth"
        Me.TextBoxKouseiMonth.Size = New System.Drawing.Size(23, 19)
        Me.TextBoxKouseiMonth.TabIndex = 3
        '
        'Label24
        '
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label24.Location = New System.Drawing.Point(114, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(19, 24)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "年"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKouseiYear
        '
        Me.TextBoxKouseiYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxKouseiYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKouseiYear.Location = New System.Drawing.Point(60, 0)
        Me.TextBoxKouseiYear.MaxLength = 4
        Me.TextBoxKouseiYear.Name = "TextBoxKouseiYear"
        Me.TextBoxKouseiYear.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxKouseiYear.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.Location = New System.Drawing.Point(0, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 24)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "開始年月"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonKouseiDel
        '
        Me.ButtonKouseiDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKouseiDel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKouseiDel.Location = New System.Drawing.Point(73, 177)
        Me.ButtonKouseiDel.Name = "ButtonKouseiDel"
        Me.ButtonKouseiDel.Size = New System.Drawing.Size(83, 29)
        Me.ButtonKouseiDel.TabIndex = 8
        Me.ButtonKouseiDel.TabStop = False
        Me.ButtonKouseiDel.Text = "削除(&F)"
        Me.ButtonKouseiDel.UseVisualStyleBackColor = True
        '
        'ButtonKouseiCancel
        '
        Me.ButtonKouseiCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKouseiCancel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKouseiCancel.Location = New System.Drawing.Point(162, 177)
        Me.ButtonKouseiCancel.Name = "ButtonKouseiCancel"
        Me.ButtonKouseiCancel.Size = New System.Drawing.Size(83, 29)
        Me.ButtonKouseiCancel.TabIndex = 7
        Me.ButtonKouseiCancel.TabStop = False
        Me.ButtonKouseiCancel.Text = "ｷｬﾝｾﾙ(&F)"
        Me.ButtonKouseiCancel.UseVisualStyleBackColor = True
        '
        'ButtonKouseiSave
        '
        Me.ButtonKouseiSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKouseiSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKouseiSave.Location = New System.Drawing.Point(251, 177)
        Me.ButtonKouseiSave.Name = "ButtonKouseiSave"
        Me.ButtonKouseiSave.Size = New System.Drawing.Size(83, 29)
        Me.ButtonKouseiSave.TabIndex = 6
        Me.ButtonKouseiSave.TabStop = False
        Me.ButtonKouseiSave.Text = "登録(&F)"
        Me.ButtonKouseiSave.UseVisualStyleBackColor = True
        '
        'gridKouseiNenkin
        '
        Me.gridKouseiNenkin.AllowUserToAddRows = False
        Me.gridKouseiNenkin.AllowUserToDeleteRows = False
        Me.gridKouseiNenkin.AllowUserToResizeColumns = False
        Me.gridKouseiNenkin.AllowUserToResizeRows = False
        Me.gridKouseiNenkin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridKouseiNenkin.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column6, Me.DataGridViewTextBoxColumn3})
        Me.gridKouseiNenkin.Dock = System.Windows.Forms.DockStyle.Left
        Me.gridKouseiNenkin.Location = New System.Drawing.Point(0, 0)
        Me.gridKouseiNenkin.Name = "gridKouseiNenkin"
        Me.gridKouseiNenkin.ReadOnly = True
        Me.gridKouseiNenkin.RowHeadersVisible = False
        Me.gridKouseiNenkin.RowTemplate.Height = 21
        Me.gridKouseiNenkin.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridKouseiNenkin.Size = New System.Drawing.Size(123, 216)
        Me.gridKouseiNenkin.TabIndex = 0
        Me.gridKouseiNenkin.TabStop = False
        '
        'Column3
        '
        Me.Column3.HeaderText = "ID"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        '
        'Column6
        '
        Me.Column6.HeaderText = "YYYYMM"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "厚生年金改定"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.GroupBox18)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Location = New System.Drawing.Point(3, 3)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Padding = New System.Windows.Forms.Padding(16, 8, 16, 8)
        Me.Panel18.Size = New System.Drawing.Size(642, 119)
        Me.Panel18.TabIndex = 3
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label33)
        Me.GroupBox18.Controls.Add(Me.TextBoxN_SeiriKigou_3)
        Me.GroupBox18.Controls.Add(Me.TextBoxN_SeiriKigou_2)
        Me.GroupBox18.Controls.Add(Me.Label60)
        Me.GroupBox18.Controls.Add(Me.TextBoxN_SeiriKigou_1)
        Me.GroupBox18.Controls.Add(Me.Label61)
        Me.GroupBox18.Controls.Add(Me.TextBoxN_JigyosyoNo)
        Me.GroupBox18.Controls.Add(Me.Label62)
        Me.GroupBox18.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox18.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox18.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(610, 74)
        Me.GroupBox18.TabIndex = 0
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "健康保険"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label33.Location = New System.Drawing.Point(179, 48)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(239, 12)
        Me.Label33.TabIndex = 20
        Me.Label33.Text = "(例)広南 全角２文字で入力してください。"
        '
        'TextBoxN_SeiriKigou_3
        '
        Me.TextBoxN_SeiriKigou_3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxN_SeiriKigou_3.Location = New System.Drawing.Point(121, 45)
        Me.TextBoxN_SeiriKigou_3.MaxLength = 4
        Me.TextBoxN_SeiriKigou_3.Name = "TextBoxN_SeiriKigou_3"
        Me.TextBoxN_SeiriKigou_3.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxN_SeiriKigou_3.TabIndex = 19
        Me.TextBoxN_SeiriKigou_3.Text = "08"
        '
        'TextBoxN_SeiriKigou_2
        '
        Me.TextBoxN_SeiriKigou_2.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TextBoxN_SeiriKigou_2.Location = New System.Drawing.Point(192, 20)
        Me.TextBoxN_SeiriKigou_2.MaxLength = 6
        Me.TextBoxN_SeiriKigou_2.Name = "TextBoxN_SeiriKigou_2"
        Me.TextBoxN_SeiriKigou_2.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxN_SeiriKigou_2.TabIndex = 2
        Me.TextBoxN_SeiriKigou_2.Text = "ｱｲｳ"
        '
        'Label60
        '
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label60.Location = New System.Drawing.Point(177, 20)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(14, 19)
        Me.Label60.TabIndex = 17
        Me.Label60.Text = "-"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxN_SeiriKigou_1
        '
        Me.TextBoxN_SeiriKigou_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxN_SeiriKigou_1.Location = New System.Drawing.Point(121, 20)
        Me.TextBoxN_SeiriKigou_1.MaxLength = 6
        Me.TextBoxN_SeiriKigou_1.Name = "TextBoxN_SeiriKigou_1"
        Me.TextBoxN_SeiriKigou_1.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxN_SeiriKigou_1.TabIndex = 1
        Me.TextBoxN_SeiriKigou_1.Text = "08"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label61.Location = New System.Drawing.Point(16, 20)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(100, 19)
        Me.Label61.TabIndex = 8
        Me.Label61.Text = "事業所整理記号"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxN_JigyosyoNo
        '
        Me.TextBoxN_JigyosyoNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxN_JigyosyoNo.Location = New System.Drawing.Point(375, 20)
        Me.TextBoxN_JigyosyoNo.MaxLength = 6
        Me.TextBoxN_JigyosyoNo.Name = "TextBoxN_JigyosyoNo"
        Me.TextBoxN_JigyosyoNo.Size = New System.Drawing.Size(50, 19)
        Me.TextBoxN_JigyosyoNo.TabIndex = 3
        Me.TextBoxN_JigyosyoNo.Text = "123456"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label62.Location = New System.Drawing.Point(296, 20)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(73, 19)
        Me.Label62.TabIndex = 4
        Me.Label62.Text = "事業所番号"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabRoudouHoken
        '
        Me.tabRoudouHoken.Controls.Add(Me.Panel23)
        Me.tabRoudouHoken.Controls.Add(Me.Panel7)
        Me.tabRoudouHoken.Location = New System.Drawing.Point(4, 21)
        Me.tabRoudouHoken.Name = "tabRoudouHoken"
        Me.tabRoudouHoken.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRoudouHoken.Size = New System.Drawing.Size(648, 341)
        Me.tabRoudouHoken.TabIndex = 1
        Me.tabRoudouHoken.Text = "労働保険"
        Me.tabRoudouHoken.UseVisualStyleBackColor = True
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.Panel24)
        Me.Panel23.Controls.Add(Me.gridRoudouHoken)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel23.Location = New System.Drawing.Point(3, 122)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(642, 216)
        Me.Panel23.TabIndex = 5
        '
        'Panel24
        '
        Me.Panel24.BackColor = System.Drawing.Color.Honeydew
        Me.Panel24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel24.Controls.Add(Me.ButtonRoudouAdd)
        Me.Panel24.Controls.Add(Me.GroupBox8)
        Me.Panel24.Controls.Add(Me.Panel26)
        Me.Panel24.Controls.Add(Me.ButtonRoudouDel)
        Me.Panel24.Controls.Add(Me.ButtonRoudouCancel)
        Me.Panel24.Controls.Add(Me.ButtonRoudouSave)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel24.Location = New System.Drawing.Point(123, 0)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Padding = New System.Windows.Forms.Padding(8)
        Me.Panel24.Size = New System.Drawing.Size(519, 216)
        Me.Panel24.TabIndex = 1
        '
        'ButtonRoudouAdd
        '
        Me.ButtonRoudouAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRoudouAdd.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRoudouAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonRoudouAdd.Location = New System.Drawing.Point(426, 177)
        Me.ButtonRoudouAdd.Name = "ButtonRoudouAdd"
        Me.ButtonRoudouAdd.Size = New System.Drawing.Size(83, 29)
        Me.ButtonRoudouAdd.TabIndex = 14
        Me.ButtonRoudouAdd.TabStop = False
        Me.ButtonRoudouAdd.Text = "改定追加"
        Me.ButtonRoudouAdd.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.GroupBox20)
        Me.GroupBox8.Controls.Add(Me.GroupBox22)
        Me.GroupBox8.Controls.Add(Me.GroupBox23)
        Me.GroupBox8.Controls.Add(Me.Panel25)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox8.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox8.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(3, 16, 3, 3)
        Me.GroupBox8.Size = New System.Drawing.Size(501, 136)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "保険料の負担率(1/1000)"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.TextBox10)
        Me.GroupBox20.Controls.Add(Me.LabelRoudou_3)
        Me.GroupBox20.Controls.Add(Me.TextBoxRoudou_3_J)
        Me.GroupBox20.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox20.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox20.Location = New System.Drawing.Point(344, 28)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(142, 105)
        Me.GroupBox20.TabIndex = 4
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "一般拠出金"
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox10.Enabled = False
        Me.TextBox10.Location = New System.Drawing.Point(6, 39)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(54, 19)
        Me.TextBox10.TabIndex = 7
        Me.TextBox10.Text = "-----"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelRoudou_3
        '
        Me.LabelRoudou_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRoudou_3.Location = New System.Drawing.Point(6, 84)
        Me.LabelRoudou_3.Name = "LabelRoudou_3"
        Me.LabelRoudou_3.Size = New System.Drawing.Size(54, 19)
        Me.LabelRoudou_3.TabIndex = 6
        Me.LabelRoudou_3.Text = "Label23"
        Me.LabelRoudou_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxRoudou_3_J
        '
        Me.TextBoxRoudou_3_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxRoudou_3_J.Location = New System.Drawing.Point(6, 62)
        Me.TextBoxRoudou_3_J.MaxLength = 6
        Me.TextBoxRoudou_3_J.Name = "TextBoxRoudou_3_J"
        Me.TextBoxRoudou_3_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxRoudou_3_J.TabIndex = 0
        Me.TextBoxRoudou_3_J.Text = "0.050"
        Me.TextBoxRoudou_3_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.LabelRoudou_2)
        Me.GroupBox22.Controls.Add(Me.TextBoxRoudou_2_J)
        Me.GroupBox22.Controls.Add(Me.TextBox39)
        Me.GroupBox22.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox22.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox22.Location = New System.Drawing.Point(202, 28)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(142, 105)
        Me.GroupBox22.TabIndex = 3
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "労災"
        '
        'LabelRoudou_2
        '
        Me.LabelRoudou_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRoudou_2.Location = New System.Drawing.Point(6, 84)
        Me.LabelRoudou_2.Name = "LabelRoudou_2"
        Me.LabelRoudou_2.Size = New System.Drawing.Size(54, 19)
        Me.LabelRoudou_2.TabIndex = 7
        Me.LabelRoudou_2.Text = "Label30"
        Me.LabelRoudou_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxRoudou_2_J
        '
        Me.TextBoxRoudou_2_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxRoudou_2_J.Location = New System.Drawing.Point(6, 62)
        Me.TextBoxRoudou_2_J.MaxLength = 6
        Me.TextBoxRoudou_2_J.Name = "TextBoxRoudou_2_J"
        Me.TextBoxRoudou_2_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxRoudou_2_J.TabIndex = 0
        Me.TextBoxRoudou_2_J.Text = "3.000"
        Me.TextBoxRoudou_2_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox39
        '
        Me.TextBox39.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox39.Enabled = False
        Me.TextBox39.Location = New System.Drawing.Point(6, 39)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(54, 19)
        Me.TextBox39.TabIndex = 0
        Me.TextBox39.Text = "-----"
        Me.TextBox39.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.LabelRoudou_1)
        Me.GroupBox23.Controls.Add(Me.TextBoxRoudou_1_J)
        Me.GroupBox23.Controls.Add(Me.TextBoxRoudou_1_K)
        Me.GroupBox23.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox23.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox23.Location = New System.Drawing.Point(60, 28)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(142, 105)
        Me.GroupBox23.TabIndex = 2
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "雇用保険"
        '
        'LabelRoudou_1
        '
        Me.LabelRoudou_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelRoudou_1.Location = New System.Drawing.Point(6, 84)
        Me.LabelRoudou_1.Name = "LabelRoudou_1"
        Me.LabelRoudou_1.Size = New System.Drawing.Size(54, 19)
        Me.LabelRoudou_1.TabIndex = 6
        Me.LabelRoudou_1.Text = "135.000"
        Me.LabelRoudou_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxRoudou_1_J
        '
        Me.TextBoxRoudou_1_J.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxRoudou_1_J.Location = New System.Drawing.Point(6, 62)
        Me.TextBoxRoudou_1_J.MaxLength = 6
        Me.TextBoxRoudou_1_J.Name = "TextBoxRoudou_1_J"
        Me.TextBoxRoudou_1_J.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxRoudou_1_J.TabIndex = 1
        Me.TextBoxRoudou_1_J.Text = "85.000"
        Me.TextBoxRoudou_1_J.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxRoudou_1_K
        '
        Me.TextBoxRoudou_1_K.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxRoudou_1_K.Location = New System.Drawing.Point(6, 39)
        Me.TextBoxRoudou_1_K.MaxLength = 6
        Me.TextBoxRoudou_1_K.Name = "TextBoxRoudou_1_K"
        Me.TextBoxRoudou_1_K.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxRoudou_1_K.TabIndex = 0
        Me.TextBoxRoudou_1_K.Text = "5.000"
        Me.TextBoxRoudou_1_K.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.Label73)
        Me.Panel25.Controls.Add(Me.Label74)
        Me.Panel25.Controls.Add(Me.Label75)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel25.Location = New System.Drawing.Point(3, 28)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(57, 105)
        Me.Panel25.TabIndex = 1
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label73.Location = New System.Drawing.Point(25, 87)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(29, 12)
        Me.Label73.TabIndex = 2
        Me.Label73.Text = "合計"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label74.Location = New System.Drawing.Point(13, 65)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(41, 12)
        Me.Label74.TabIndex = 1
        Me.Label74.Text = "事業主"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label75.Location = New System.Drawing.Point(1, 42)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(53, 12)
        Me.Label75.TabIndex = 0
        Me.Label75.Text = "被保険者"
        '
        'Panel26
        '
        Me.Panel26.Controls.Add(Me.Label26)
        Me.Panel26.Controls.Add(Me.TextBoxRoudouMonth)
        Me.Panel26.Controls.Add(Me.Label27)
        Me.Panel26.Controls.Add(Me.TextBoxRoudouYear)
        Me.Panel26.Controls.Add(Me.Label28)
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel26.Location = New System.Drawing.Point(8, 8)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(501, 24)
        Me.Panel26.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label26.Location = New System.Drawing.Point(156, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(19, 24)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "月"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxRoudouMonth
        '
        Me.TextBoxRoudouMonth.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxRoudouMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxRoudouMonth.Location = New System.Drawing.Point(133, 0)
        Me.TextBoxRoudouMonth.MaxLength = 2
        Me.TextBoxRoudouMonth.Name = "TextBoxRoudouMonth"
        Me.TextBoxRoudouMonth.Size = New System.Drawing.Size(23, 19)
        Me.TextBoxRoudouMonth.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label27.Location = New System.Drawing.Point(114, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(19, 24)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "年"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxRoudouYear
        '
        Me.TextBoxRoudouYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxRoudouYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxRoudouYear.Location = New System.Drawing.Point(60, 0)
        Me.TextBoxRoudouYear.MaxLength = 4
        Me.TextBoxRoudouYear.Name = "TextBoxRoudouYear"
        Me.TextBoxRoudouYear.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxRoudouYear.TabIndex = 0
        '
        'Label28
        '
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label28.Location = New System.Drawing.Point(0, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(60, 24)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "開始年月"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonRoudouDel
        '
        Me.ButtonRoudouDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRoudouDel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRoudouDel.Location = New System.Drawing.Point(73, 177)
        Me.ButtonRoudouDel.Name = "ButtonRoudouDel"
        Me.ButtonRoudouDel.Size = New System.Drawing.Size(83, 29)
        Me.ButtonRoudouDel.TabIndex = 11
        Me.ButtonRoudouDel.TabStop = False
        Me.ButtonRoudouDel.Text = "削除(&F)"
        Me.ButtonRoudouDel.UseVisualStyleBackColor = True
        '
        'ButtonRoudouCancel
        '
        Me.ButtonRoudouCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRoudouCancel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRoudouCancel.Location = New System.Drawing.Point(162, 177)
        Me.ButtonRoudouCancel.Name = "ButtonRoudouCancel"
        Me.ButtonRoudouCancel.Size = New System.Drawing.Size(83, 29)
        Me.ButtonRoudouCancel.TabIndex = 10
        Me.ButtonRoudouCancel.TabStop = False
        Me.ButtonRoudouCancel.Text = "ｷｬﾝｾﾙ(&F)"
        Me.ButtonRoudouCancel.UseVisualStyleBackColor = True
        '
        'ButtonRoudouSave
        '
        Me.ButtonRoudouSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRoudouSave.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRoudouSave.Location = New System.Drawing.Point(251, 177)
        Me.ButtonRoudouSave.Name = "ButtonRoudouSave"
        Me.ButtonRoudouSave.Size = New System.Drawing.Size(83, 29)
        Me.ButtonRoudouSave.TabIndex = 9
        Me.ButtonRoudouSave.TabStop = False
        Me.ButtonRoudouSave.Text = "登録(&F)"
        Me.ButtonRoudouSave.UseVisualStyleBackColor = True
        '
        'gridRoudouHoken
        '
        Me.gridRoudouHoken.AllowUserToAddRows = False
        Me.gridRoudouHoken.AllowUserToDeleteRows = False
        Me.gridRoudouHoken.AllowUserToResizeColumns = False
        Me.gridRoudouHoken.AllowUserToResizeRows = False
        Me.gridRoudouHoken.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridRoudouHoken.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column7, Me.DataGridViewTextBoxColumn4})
        Me.gridRoudouHoken.Dock = System.Windows.Forms.DockStyle.Left
        Me.gridRoudouHoken.Location = New System.Drawing.Point(0, 0)
        Me.gridRoudouHoken.Name = "gridRoudouHoken"
        Me.gridRoudouHoken.ReadOnly = True
        Me.gridRoudouHoken.RowHeadersVisible = False
        Me.gridRoudouHoken.RowTemplate.Height = 21
        Me.gridRoudouHoken.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridRoudouHoken.Size = New System.Drawing.Size(123, 216)
        Me.gridRoudouHoken.TabIndex = 0
        Me.gridRoudouHoken.TabStop = False
        '
        'Column4
        '
        Me.Column4.HeaderText = "ID"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Visible = False
        '
        'Column7
        '
        Me.Column7.HeaderText = "YYYYMM"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "労働保険改定"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.GroupBox4)
        Me.Panel7.Controls.Add(Me.Panel9)
        Me.Panel7.Controls.Add(Me.GroupBox3)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(16, 8, 16, 0)
        Me.Panel7.Size = New System.Drawing.Size(642, 119)
        Me.Panel7.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBoxR_No_5)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.TextBoxR_No_4)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.TextBoxR_No_3)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.TextBoxR_No_2)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.TextBoxR_No_1)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox4.Location = New System.Drawing.Point(16, 61)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(610, 45)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "労働保険"
        '
        'TextBoxR_No_5
        '
        Me.TextBoxR_No_5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxR_No_5.Location = New System.Drawing.Point(331, 20)
        Me.TextBoxR_No_5.MaxLength = 3
        Me.TextBoxR_No_5.Name = "TextBoxR_No_5"
        Me.TextBoxR_No_5.Size = New System.Drawing.Size(35, 19)
        Me.TextBoxR_No_5.TabIndex = 4
        Me.TextBoxR_No_5.Text = "123"
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(317, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(14, 19)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "-"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxR_No_4
        '
        Me.TextBoxR_No_4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxR_No_4.Location = New System.Drawing.Point(260, 20)
        Me.TextBoxR_No_4.MaxLength = 6
        Me.TextBoxR_No_4.Name = "TextBoxR_No_4"
        Me.TextBoxR_No_4.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxR_No_4.TabIndex = 3
        Me.TextBoxR_No_4.Text = "123456"
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(245, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(14, 19)
        Me.Label19.TabIndex = 31
        Me.Label19.Text = "-"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxR_No_3
        '
        Me.TextBoxR_No_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxR_No_3.Location = New System.Drawing.Point(215, 20)
        Me.TextBoxR_No_3.MaxLength = 4
        Me.TextBoxR_No_3.Name = "TextBoxR_No_3"
        Me.TextBoxR_No_3.Size = New System.Drawing.Size(28, 19)
        Me.TextBoxR_No_3.TabIndex = 2
        Me.TextBoxR_No_3.Text = "12"
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(200, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(14, 19)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "-"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxR_No_2
        '
        Me.TextBoxR_No_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxR_No_2.Location = New System.Drawing.Point(181, 20)
        Me.TextBoxR_No_2.MaxLength = 4
        Me.TextBoxR_No_2.Name = "TextBoxR_No_2"
        Me.TextBoxR_No_2.Size = New System.Drawing.Size(17, 19)
        Me.TextBoxR_No_2.TabIndex = 1
        Me.TextBoxR_No_2.Text = "3"
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(167, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(14, 19)
        Me.Label17.TabIndex = 27
        Me.Label17.Text = "-"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxR_No_1
        '
        Me.TextBoxR_No_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxR_No_1.Location = New System.Drawing.Point(122, 20)
        Me.TextBoxR_No_1.MaxLength = 4
        Me.TextBoxR_No_1.Name = "TextBoxR_No_1"
        Me.TextBoxR_No_1.Size = New System.Drawing.Size(42, 19)
        Me.TextBoxR_No_1.TabIndex = 0
        Me.TextBoxR_No_1.Text = "12"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(16, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 19)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "労働保険番号"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel9
        '
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(16, 53)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(610, 8)
        Me.Panel9.TabIndex = 30
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.TextBoxKY_JigyosyoNo_3)
        Me.GroupBox3.Controls.Add(Me.TextBoxKY_JigyosyoNo_2)
        Me.GroupBox3.Controls.Add(Me.TextBoxKY_JigyosyoNo_1)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox3.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(610, 45)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "雇用保険"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(237, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 19)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "-"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(166, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 19)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "-"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxKY_JigyosyoNo_3
        '
        Me.TextBoxKY_JigyosyoNo_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKY_JigyosyoNo_3.Location = New System.Drawing.Point(253, 20)
        Me.TextBoxKY_JigyosyoNo_3.MaxLength = 1
        Me.TextBoxKY_JigyosyoNo_3.Name = "TextBoxKY_JigyosyoNo_3"
        Me.TextBoxKY_JigyosyoNo_3.Size = New System.Drawing.Size(21, 19)
        Me.TextBoxKY_JigyosyoNo_3.TabIndex = 2
        Me.TextBoxKY_JigyosyoNo_3.Text = "0"
        '
        'TextBoxKY_JigyosyoNo_2
        '
        Me.TextBoxKY_JigyosyoNo_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKY_JigyosyoNo_2.Location = New System.Drawing.Point(181, 20)
        Me.TextBoxKY_JigyosyoNo_2.MaxLength = 6
        Me.TextBoxKY_JigyosyoNo_2.Name = "TextBoxKY_JigyosyoNo_2"
        Me.TextBoxKY_JigyosyoNo_2.Size = New System.Drawing.Size(55, 19)
        Me.TextBoxKY_JigyosyoNo_2.TabIndex = 1
        Me.TextBoxKY_JigyosyoNo_2.Text = "123456"
        '
        'TextBoxKY_JigyosyoNo_1
        '
        Me.TextBoxKY_JigyosyoNo_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKY_JigyosyoNo_1.Location = New System.Drawing.Point(122, 20)
        Me.TextBoxKY_JigyosyoNo_1.MaxLength = 4
        Me.TextBoxKY_JigyosyoNo_1.Name = "TextBoxKY_JigyosyoNo_1"
        Me.TextBoxKY_JigyosyoNo_1.Size = New System.Drawing.Size(42, 19)
        Me.TextBoxKY_JigyosyoNo_1.TabIndex = 0
        Me.TextBoxKY_JigyosyoNo_1.Text = "1234"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 19)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "事業所番号"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelJugyounushi
        '
        Me.PanelJugyounushi.Controls.Add(Me.TextBoxTelNo)
        Me.PanelJugyounushi.Controls.Add(Me.TextBoxAddress)
        Me.PanelJugyounushi.Controls.Add(Me.Label58)
        Me.PanelJugyounushi.Controls.Add(Me.Label57)
        Me.PanelJugyounushi.Controls.Add(Me.Label30)
        Me.PanelJugyounushi.Controls.Add(Me.TextBoxJigyousyo)
        Me.PanelJugyounushi.Controls.Add(Me.Label29)
        Me.PanelJugyounushi.Controls.Add(Me.TextBoxPostNo)
        Me.PanelJugyounushi.Controls.Add(Me.TextBoxJigyouNushiName)
        Me.PanelJugyounushi.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelJugyounushi.Location = New System.Drawing.Point(24, 0)
        Me.PanelJugyounushi.Name = "PanelJugyounushi"
        Me.PanelJugyounushi.Size = New System.Drawing.Size(656, 115)
        Me.PanelJugyounushi.TabIndex = 0
        '
        'TextBoxTelNo
        '
        Me.TextBoxTelNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxTelNo.Location = New System.Drawing.Point(97, 85)
        Me.TextBoxTelNo.MaxLength = 12
        Me.TextBoxTelNo.Name = "TextBoxTelNo"
        Me.TextBoxTelNo.Size = New System.Drawing.Size(102, 19)
        Me.TextBoxTelNo.TabIndex = 4
        Me.TextBoxTelNo.Text = "000-000-0000"
        '
        'TextBoxAddress
        '
        Me.TextBoxAddress.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxAddress.Location = New System.Drawing.Point(169, 59)
        Me.TextBoxAddress.MaxLength = 70
        Me.TextBoxAddress.Name = "TextBoxAddress"
        Me.TextBoxAddress.Size = New System.Drawing.Size(480, 19)
        Me.TextBoxAddress.TabIndex = 3
        Me.TextBoxAddress.Text = "０１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０１２３４５６７８９"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(21, 85)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(53, 12)
        Me.Label58.TabIndex = 9
        Me.Label58.Text = "電話番号"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(21, 62)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(41, 12)
        Me.Label57.TabIndex = 8
        Me.Label57.Text = "所在地"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(21, 37)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 12)
        Me.Label30.TabIndex = 7
        Me.Label30.Text = "事業主氏名"
        '
        'TextBoxJigyousyo
        '
        Me.TextBoxJigyousyo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxJigyousyo.Location = New System.Drawing.Point(97, 9)
        Me.TextBoxJigyousyo.MaxLength = 50
        Me.TextBoxJigyousyo.Name = "TextBoxJigyousyo"
        Me.TextBoxJigyousyo.Size = New System.Drawing.Size(319, 19)
        Me.TextBoxJigyousyo.TabIndex = 0
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(21, 12)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 12)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "事業所名称"
        '
        'TextBoxPostNo
        '
        Me.TextBoxPostNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxPostNo.Location = New System.Drawing.Point(97, 59)
        Me.TextBoxPostNo.MaxLength = 8
        Me.TextBoxPostNo.Name = "TextBoxPostNo"
        Me.TextBoxPostNo.Size = New System.Drawing.Size(68, 19)
        Me.TextBoxPostNo.TabIndex = 2
        Me.TextBoxPostNo.Text = "777-7777"
        '
        'TextBoxJigyouNushiName
        '
        Me.TextBoxJigyouNushiName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxJigyouNushiName.Location = New System.Drawing.Point(97, 34)
        Me.TextBoxJigyouNushiName.MaxLength = 50
        Me.TextBoxJigyouNushiName.Name = "TextBoxJigyouNushiName"
        Me.TextBoxJigyouNushiName.Size = New System.Drawing.Size(319, 19)
        Me.TextBoxJigyouNushiName.TabIndex = 1
        Me.TextBoxJigyouNushiName.Text = "０１２３４５６７８９０１２３４５６７８９０１２３４"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.Panel14)
        Me.Panel13.Controls.Add(Me.DataGridView2)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(3, 122)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(653, 262)
        Me.Panel13.TabIndex = 4
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.GroupBox10)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Location = New System.Drawing.Point(123, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Padding = New System.Windows.Forms.Padding(8)
        Me.Panel14.Size = New System.Drawing.Size(530, 262)
        Me.Panel14.TabIndex = 1
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.GroupBox11)
        Me.GroupBox10.Controls.Add(Me.GroupBox12)
        Me.GroupBox10.Controls.Add(Me.GroupBox13)
        Me.GroupBox10.Controls.Add(Me.GroupBox14)
        Me.GroupBox10.Controls.Add(Me.Panel15)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox10.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox10.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Padding = New System.Windows.Forms.Padding(3, 16, 3, 3)
        Me.GroupBox10.Size = New System.Drawing.Size(514, 154)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "保険料の負担率(1/1000)"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label32)
        Me.GroupBox11.Controls.Add(Me.TextBox13)
        Me.GroupBox11.Controls.Add(Me.Label34)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox11.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox11.Location = New System.Drawing.Point(441, 28)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(68, 123)
        Me.GroupBox11.TabIndex = 3
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "児童手当"
        '
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(6, 84)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(54, 19)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "Label32"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(6, 62)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(54, 19)
        Me.TextBox13.TabIndex = 4
        Me.TextBox13.Text = "47.400"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(6, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(54, 15)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "拠出金"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label36)
        Me.GroupBox12.Controls.Add(Me.Label37)
        Me.GroupBox12.Controls.Add(Me.TextBox15)
        Me.GroupBox12.Controls.Add(Me.TextBox16)
        Me.GroupBox12.Controls.Add(Me.Label38)
        Me.GroupBox12.Controls.Add(Me.TextBox17)
        Me.GroupBox12.Controls.Add(Me.Label39)
        Me.GroupBox12.Controls.Add(Me.TextBox18)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox12.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox12.Location = New System.Drawing.Point(314, 28)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(127, 123)
        Me.GroupBox12.TabIndex = 4
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "厚生年金"
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(64, 84)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(54, 19)
        Me.Label36.TabIndex = 8
        Me.Label36.Text = "Label36"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(4, 84)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(54, 19)
        Me.Label37.TabIndex = 7
        Me.Label37.Text = "Label37"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(66, 62)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(54, 19)
        Me.TextBox15.TabIndex = 5
        Me.TextBox15.Text = "47.400"
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(6, 62)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(54, 19)
        Me.TextBox16.TabIndex = 4
        Me.TextBox16.Text = "47.400"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(66, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 15)
        Me.Label38.TabIndex = 3
        Me.Label38.Text = "賞与"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(66, 39)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(54, 19)
        Me.TextBox17.TabIndex = 2
        Me.TextBox17.Text = "47.400"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(6, 24)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(54, 15)
        Me.Label39.TabIndex = 1
        Me.Label39.Text = "給与"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(6, 39)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(54, 19)
        Me.TextBox18.TabIndex = 0
        Me.TextBox18.Text = "47.400"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label40)
        Me.GroupBox13.Controls.Add(Me.Label41)
        Me.GroupBox13.Controls.Add(Me.TextBox19)
        Me.GroupBox13.Controls.Add(Me.TextBox20)
        Me.GroupBox13.Controls.Add(Me.Label42)
        Me.GroupBox13.Controls.Add(Me.TextBox21)
        Me.GroupBox13.Controls.Add(Me.Label43)
        Me.GroupBox13.Controls.Add(Me.TextBox22)
        Me.GroupBox13.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox13.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox13.Location = New System.Drawing.Point(187, 28)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(127, 123)
        Me.GroupBox13.TabIndex = 3
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "介護保険"
        '
        'Label40
        '
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(64, 84)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(54, 19)
        Me.Label40.TabIndex = 8
        Me.Label40.Text = "Label40"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label41.Location = New System.Drawing.Point(6, 84)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(54, 19)
        Me.Label41.TabIndex = 7
        Me.Label41.Text = "Label41"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(66, 62)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(54, 19)
        Me.TextBox19.TabIndex = 5
        Me.TextBox19.Text = "47.400"
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(6, 62)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(54, 19)
        Me.TextBox20.TabIndex = 4
        Me.TextBox20.Text = "47.400"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.Location = New System.Drawing.Point(66, 24)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(54, 15)
        Me.Label42.TabIndex = 3
        Me.Label42.Text = "賞与"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(66, 39)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(54, 19)
        Me.TextBox21.TabIndex = 2
        Me.TextBox21.Text = "47.400"
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(6, 24)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(54, 15)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "給与"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(6, 39)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(54, 19)
        Me.TextBox22.TabIndex = 0
        Me.TextBox22.Text = "47.400"
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label44)
        Me.GroupBox14.Controls.Add(Me.Label45)
        Me.GroupBox14.Controls.Add(Me.TextBox23)
        Me.GroupBox14.Controls.Add(Me.TextBox24)
        Me.GroupBox14.Controls.Add(Me.Label46)
        Me.GroupBox14.Controls.Add(Me.TextBox25)
        Me.GroupBox14.Controls.Add(Me.Label47)
        Me.GroupBox14.Controls.Add(Me.TextBox26)
        Me.GroupBox14.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox14.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox14.Location = New System.Drawing.Point(60, 28)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(127, 123)
        Me.GroupBox14.TabIndex = 2
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "健康保険"
        '
        'Label44
        '
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(67, 84)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(54, 19)
        Me.Label44.TabIndex = 7
        Me.Label44.Text = "Label44"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label45.Location = New System.Drawing.Point(6, 84)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(54, 19)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Label45"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(66, 62)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(54, 19)
        Me.TextBox23.TabIndex = 5
        Me.TextBox23.Text = "47.400"
        Me.TextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(6, 62)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(54, 19)
        Me.TextBox24.TabIndex = 4
        Me.TextBox24.Text = "47.400"
        Me.TextBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label46.Location = New System.Drawing.Point(66, 24)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(54, 15)
        Me.Label46.TabIndex = 3
        Me.Label46.Text = "賞与"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(66, 39)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(54, 19)
        Me.TextBox25.TabIndex = 2
        Me.TextBox25.Text = "47.400"
        Me.TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label47.Location = New System.Drawing.Point(6, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(54, 15)
        Me.Label47.TabIndex = 1
        Me.Label47.Text = "給与"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(6, 39)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(54, 19)
        Me.TextBox26.TabIndex = 0
        Me.TextBox26.Text = "47.400"
        Me.TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.Label48)
        Me.Panel15.Controls.Add(Me.Label49)
        Me.Panel15.Controls.Add(Me.Label50)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel15.Location = New System.Drawing.Point(3, 28)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(57, 123)
        Me.Panel15.TabIndex = 1
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(25, 87)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(29, 12)
        Me.Label48.TabIndex = 2
        Me.Label48.Text = "合計"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(13, 65)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(41, 12)
        Me.Label49.TabIndex = 1
        Me.Label49.Text = "事業主"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label50.Location = New System.Drawing.Point(1, 42)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 12)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "被保険者"
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2})
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Left
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.Size = New System.Drawing.Size(123, 262)
        Me.DataGridView2.TabIndex = 0
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "改定履歴"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.GroupBox15)
        Me.Panel16.Controls.Add(Me.Panel17)
        Me.Panel16.Controls.Add(Me.GroupBox16)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel16.Location = New System.Drawing.Point(3, 3)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Padding = New System.Windows.Forms.Padding(16, 8, 16, 8)
        Me.Panel16.Size = New System.Drawing.Size(653, 119)
        Me.Panel16.TabIndex = 2
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.TextBox27)
        Me.GroupBox15.Controls.Add(Me.Label51)
        Me.GroupBox15.Controls.Add(Me.TextBox28)
        Me.GroupBox15.Controls.Add(Me.Label52)
        Me.GroupBox15.Controls.Add(Me.TextBox29)
        Me.GroupBox15.Controls.Add(Me.Label53)
        Me.GroupBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox15.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox15.Location = New System.Drawing.Point(16, 61)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(621, 50)
        Me.GroupBox15.TabIndex = 6
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "厚生年金"
        '
        'TextBox27
        '
        Me.TextBox27.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox27.Location = New System.Drawing.Point(192, 20)
        Me.TextBox27.MaxLength = 6
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(54, 19)
        Me.TextBox27.TabIndex = 18
        Me.TextBox27.Text = "ｱｲｳ"
        '
        'Label51
        '
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label51.Location = New System.Drawing.Point(177, 20)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(14, 19)
        Me.Label51.TabIndex = 17
        Me.Label51.Text = "-"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox28
        '
        Me.TextBox28.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox28.Location = New System.Drawing.Point(121, 20)
        Me.TextBox28.MaxLength = 6
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(54, 19)
        Me.TextBox28.TabIndex = 3
        Me.TextBox28.Text = "08"
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label52.Location = New System.Drawing.Point(16, 20)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(100, 19)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "事業所整理記号"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox29
        '
        Me.TextBox29.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox29.Location = New System.Drawing.Point(375, 20)
        Me.TextBox29.MaxLength = 5
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(44, 19)
        Me.TextBox29.TabIndex = 1
        Me.TextBox29.Text = "12345"
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Location = New System.Drawing.Point(296, 20)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(73, 19)
        Me.Label53.TabIndex = 4
        Me.Label53.Text = "事業所番号"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel17
        '
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel17.Location = New System.Drawing.Point(16, 53)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(621, 8)
        Me.Panel17.TabIndex = 5
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.TextBox30)
        Me.GroupBox16.Controls.Add(Me.Label54)
        Me.GroupBox16.Controls.Add(Me.TextBox31)
        Me.GroupBox16.Controls.Add(Me.Label55)
        Me.GroupBox16.Controls.Add(Me.TextBox32)
        Me.GroupBox16.Controls.Add(Me.Label56)
        Me.GroupBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox16.ForeColor = System.Drawing.Color.RoyalBlue
        Me.GroupBox16.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(621, 45)
        Me.GroupBox16.TabIndex = 3
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "健康保険"
        '
        'TextBox30
        '
        Me.TextBox30.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox30.Location = New System.Drawing.Point(192, 20)
        Me.TextBox30.MaxLength = 6
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(54, 19)
        Me.TextBox30.TabIndex = 18
        Me.TextBox30.Text = "ｱｲｳ"
        '
        'Label54
        '
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Location = New System.Drawing.Point(177, 20)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(14, 19)
        Me.Label54.TabIndex = 17
        Me.Label54.Text = "-"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox31
        '
        Me.TextBox31.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox31.Location = New System.Drawing.Point(121, 20)
        Me.TextBox31.MaxLength = 6
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(54, 19)
        Me.TextBox31.TabIndex = 3
        Me.TextBox31.Text = "08"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Location = New System.Drawing.Point(16, 20)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(100, 19)
        Me.Label55.TabIndex = 8
        Me.Label55.Text = "事業所整理記号"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox32
        '
        Me.TextBox32.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox32.Location = New System.Drawing.Point(375, 20)
        Me.TextBox32.MaxLength = 5
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(44, 19)
        Me.TextBox32.TabIndex = 1
        Me.TextBox32.Text = "12345"
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label56.Location = New System.Drawing.Point(296, 20)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(73, 19)
        Me.Label56.TabIndex = 4
        Me.Label56.Text = "事業所番号"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "改定履歴"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "改定履歴"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "改定履歴"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn6.Visible = False
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "改定履歴"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "改定履歴"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "改定履歴"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Visible = False
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "改定履歴"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'FormMas_Jigyosyo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 571)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMas_Jigyosyo"
        Me.ShowInTaskbar = False
        Me.Text = "事業所情報"
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabKenkoHoken.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.gridKenkoHoken, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabKoseiNenkin.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        CType(Me.gridKouseiNenkin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel18.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.tabRoudouHoken.ResumeLayout(False)
        Me.Panel23.ResumeLayout(False)
        Me.Panel24.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel26.ResumeLayout(False)
        Me.Panel26.PerformLayout()
        CType(Me.gridRoudouHoken, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.PanelJugyounushi.ResumeLayout(False)
        Me.PanelJugyounushi.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel16.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
