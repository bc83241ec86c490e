Partial Class FormMas_SyokuinEdit
    Inherits System.Windows.Forms.Form

    'メモ:
    '以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelSyoriNendo = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label43 = New System.Windows.Forms.Label
        Me.TextBoxKenpoToukyu = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.TextBoxKounenTopukyu = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.TextBoxKaiteiMonth = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.TextBoxKounenGetugaku = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBoxKenpoGetugaku = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBoxNenkinSousituDate = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBoxNenkinSyutokuDate = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBoxSeiriNo = New System.Windows.Forms.TextBox
        Me.TextBoxNenkinNo = New System.Windows.Forms.TextBox
        Me.TextBoxSaiyouDate = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.ComboBoxJuminZeiNoufu = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TextBoxFuyoDays = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TextBoxYukyuKurikosi = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBoxYukyuFuyo = New System.Windows.Forms.TextBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label24 = New System.Windows.Forms.Label
        Me.TextBoxJoukinKanzan = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.ComboBoxBusyo = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.PanelShikaku = New System.Windows.Forms.Panel
        Me.Label31 = New System.Windows.Forms.Label
        Me.TextBoxShikakuSyutoku_6 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.TextBoxShikakuSyutoku_4 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.TextBoxShikakuSyutoku_2 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TextBoxShikakuSyutoku_5 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextBoxShikakuSyutoku_3 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.TextBoxShikakuSyutoku_1 = New System.Windows.Forms.TextBox
        Me.CheckBoxShikaku_6 = New System.Windows.Forms.CheckBox
        Me.CheckBoxShikaku_4 = New System.Windows.Forms.CheckBox
        Me.CheckBoxShikaku_2 = New System.Windows.Forms.CheckBox
        Me.CheckBoxShikaku_5 = New System.Windows.Forms.CheckBox
        Me.CheckBoxShikaku_3 = New System.Windows.Forms.CheckBox
        Me.CheckBoxShikaku_1 = New System.Windows.Forms.CheckBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.PanelSyoguKaizen = New System.Windows.Forms.Panel
        Me.ComboBoxHoukyu = New System.Windows.Forms.ComboBox
        Me.ComboBoxSyokuinKubun = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.TextBoxHoukyu_3 = New System.Windows.Forms.TextBox
        Me.TextBoxHoukyu_2 = New System.Windows.Forms.TextBox
        Me.TextBoxHoukyu_1 = New System.Windows.Forms.TextBox
        Me.PanelSyoguKaizenGrid = New System.Windows.Forms.Panel
        Me.PanelHijoukin = New System.Windows.Forms.Panel
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.TextBoxBiko = New System.Windows.Forms.TextBox
        Me.LabelBikou = New System.Windows.Forms.Label
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.LabelHijoukin = New System.Windows.Forms.Label
        Me.PanelJoukin = New System.Windows.Forms.Panel
        Me.LabelJoukin = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.gridHijoukin_2 = New AldaZo.DataGridViewEx
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gridHijoukin_1 = New AldaZo.DataGridViewEx
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gridJoukin_2 = New AldaZo.DataGridViewEx
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gridJoukin_1 = New AldaZo.DataGridViewEx
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TextBoxJuminZei7 = New AldaZo.TextBoxEnabled
        Me.TextBoxJuminZei6 = New AldaZo.TextBoxEnabled
        Me.TextBoxTaisyokuDate = New AldaZo.TextBoxEnabled
        Me.TextBoxSyusyokuDate = New AldaZo.TextBoxEnabled
        Me.TextBoxHaizoku = New AldaZo.TextBoxEnabled
        Me.TextBoxSyozoku = New AldaZo.TextBoxEnabled
        Me.TextBoxName = New AldaZo.TextBoxEnabled
        Me.TextBoxSyokuinID = New AldaZo.TextBoxEnabled
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelShikaku.SuspendLayout()
        Me.PanelSyoguKaizen.SuspendLayout()
        Me.PanelSyoguKaizenGrid.SuspendLayout()
        Me.PanelHijoukin.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.PanelJoukin.SuspendLayout()
        CType(Me.gridHijoukin_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridHijoukin_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridJoukin_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridJoukin_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelSyoriNendo)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TextBoxTaisyokuDate)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TextBoxSyusyokuDate)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBoxHaizoku)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TextBoxSyozoku)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TextBoxName)
        Me.Panel1.Controls.Add(Me.TextBoxSyokuinID)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(822, 145)
        Me.Panel1.TabIndex = 0
        '
        'LabelSyoriNendo
        '
        Me.LabelSyoriNendo.BackColor = System.Drawing.Color.DarkOrange
        Me.LabelSyoriNendo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSyoriNendo.ForeColor = System.Drawing.Color.White
        Me.LabelSyoriNendo.Location = New System.Drawing.Point(715, 9)
        Me.LabelSyoriNendo.Name = "LabelSyoriNendo"
        Me.LabelSyoriNendo.Size = New System.Drawing.Size(93, 42)
        Me.LabelSyoriNendo.TabIndex = 12
        Me.LabelSyoriNendo.Text = "平成２５年度"
        Me.LabelSyoriNendo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Teal
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(10, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 19)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "退職年月日"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Teal
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(10, 101)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 19)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "就職年月日"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Teal
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(10, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 19)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "配属名"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Teal
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(10, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "所属名"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Teal
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(10, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "氏名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Teal
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "職員ID"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonPrint)
        Me.Panel2.Controls.Add(Me.ButtonOk)
        Me.Panel2.Controls.Add(Me.ButtonCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 566)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(822, 42)
        Me.Panel2.TabIndex = 7
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(630, 6)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(83, 29)
        Me.ButtonOk.TabIndex = 17
        Me.ButtonOk.Text = "登録(&S)"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(725, 6)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(83, 29)
        Me.ButtonCancel.TabIndex = 16
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label43)
        Me.Panel3.Controls.Add(Me.TextBoxKenpoToukyu)
        Me.Panel3.Controls.Add(Me.Label42)
        Me.Panel3.Controls.Add(Me.Label41)
        Me.Panel3.Controls.Add(Me.TextBoxKounenTopukyu)
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Controls.Add(Me.TextBoxKaiteiMonth)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Controls.Add(Me.TextBoxKounenGetugaku)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.TextBoxKenpoGetugaku)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.TextBoxNenkinSousituDate)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.TextBoxNenkinSyutokuDate)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.TextBoxSeiriNo)
        Me.Panel3.Controls.Add(Me.TextBoxNenkinNo)
        Me.Panel3.Controls.Add(Me.TextBoxSaiyouDate)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 145)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(822, 92)
        Me.Panel3.TabIndex = 1
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(468, 71)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(35, 19)
        Me.Label43.TabIndex = 41
        Me.Label43.Text = "千円"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxKenpoToukyu
        '
        Me.TextBoxKenpoToukyu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenpoToukyu.Location = New System.Drawing.Point(265, 71)
        Me.TextBoxKenpoToukyu.MaxLength = 2
        Me.TextBoxKenpoToukyu.Name = "TextBoxKenpoToukyu"
        Me.TextBoxKenpoToukyu.Size = New System.Drawing.Size(31, 19)
        Me.TextBoxKenpoToukyu.TabIndex = 6
        Me.TextBoxKenpoToukyu.TabStop = False
        Me.TextBoxKenpoToukyu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Location = New System.Drawing.Point(231, 71)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(35, 19)
        Me.Label42.TabIndex = 40
        Me.Label42.Text = "千円"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(536, 71)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(35, 19)
        Me.Label41.TabIndex = 39
        Me.Label41.Text = "等級"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxKounenTopukyu
        '
        Me.TextBoxKounenTopukyu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKounenTopukyu.Location = New System.Drawing.Point(504, 71)
        Me.TextBoxKounenTopukyu.MaxLength = 2
        Me.TextBoxKounenTopukyu.Name = "TextBoxKounenTopukyu"
        Me.TextBoxKounenTopukyu.Size = New System.Drawing.Size(31, 19)
        Me.TextBoxKounenTopukyu.TabIndex = 8
        Me.TextBoxKounenTopukyu.TabStop = False
        Me.TextBoxKounenTopukyu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(300, 71)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(35, 19)
        Me.Label40.TabIndex = 37
        Me.Label40.Text = "等級"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxKaiteiMonth
        '
        Me.TextBoxKaiteiMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKaiteiMonth.Location = New System.Drawing.Point(661, 71)
        Me.TextBoxKaiteiMonth.MaxLength = 7
        Me.TextBoxKaiteiMonth.Name = "TextBoxKaiteiMonth"
        Me.TextBoxKaiteiMonth.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxKaiteiMonth.TabIndex = 9
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(570, 71)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(89, 19)
        Me.Label34.TabIndex = 35
        Me.Label34.Text = "改定年月"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxKounenGetugaku
        '
        Me.TextBoxKounenGetugaku.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKounenGetugaku.Location = New System.Drawing.Point(419, 71)
        Me.TextBoxKounenGetugaku.MaxLength = 6
        Me.TextBoxKounenGetugaku.Name = "TextBoxKounenGetugaku"
        Me.TextBoxKounenGetugaku.Size = New System.Drawing.Size(47, 19)
        Me.TextBoxKounenGetugaku.TabIndex = 7
        Me.TextBoxKounenGetugaku.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(328, 71)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(89, 19)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "厚年月額"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxKenpoGetugaku
        '
        Me.TextBoxKenpoGetugaku.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenpoGetugaku.Location = New System.Drawing.Point(181, 71)
        Me.TextBoxKenpoGetugaku.MaxLength = 6
        Me.TextBoxKenpoGetugaku.Name = "TextBoxKenpoGetugaku"
        Me.TextBoxKenpoGetugaku.Size = New System.Drawing.Size(47, 19)
        Me.TextBoxKenpoGetugaku.TabIndex = 5
        Me.TextBoxKenpoGetugaku.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(91, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(89, 19)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "健保月額"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxNenkinSousituDate
        '
        Me.TextBoxNenkinSousituDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxNenkinSousituDate.Location = New System.Drawing.Point(419, 48)
        Me.TextBoxNenkinSousituDate.MaxLength = 10
        Me.TextBoxNenkinSousituDate.Name = "TextBoxNenkinSousituDate"
        Me.TextBoxNenkinSousituDate.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxNenkinSousituDate.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(328, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(89, 19)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "資格喪失年月日"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(91, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(89, 19)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "資格取得年月日"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxNenkinSyutokuDate
        '
        Me.TextBoxNenkinSyutokuDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxNenkinSyutokuDate.Location = New System.Drawing.Point(181, 48)
        Me.TextBoxNenkinSyutokuDate.MaxLength = 10
        Me.TextBoxNenkinSyutokuDate.Name = "TextBoxNenkinSyutokuDate"
        Me.TextBoxNenkinSyutokuDate.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxNenkinSyutokuDate.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(328, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 19)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "整理番号"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(91, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 19)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "基礎年金番号"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(10, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 19)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "年金・保険"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxSeiriNo
        '
        Me.TextBoxSeiriNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxSeiriNo.Location = New System.Drawing.Point(418, 25)
        Me.TextBoxSeiriNo.MaxLength = 15
        Me.TextBoxSeiriNo.Name = "TextBoxSeiriNo"
        Me.TextBoxSeiriNo.Size = New System.Drawing.Size(100, 19)
        Me.TextBoxSeiriNo.TabIndex = 2
        '
        'TextBoxNenkinNo
        '
        Me.TextBoxNenkinNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxNenkinNo.Location = New System.Drawing.Point(181, 25)
        Me.TextBoxNenkinNo.MaxLength = 15
        Me.TextBoxNenkinNo.Name = "TextBoxNenkinNo"
        Me.TextBoxNenkinNo.Size = New System.Drawing.Size(100, 19)
        Me.TextBoxNenkinNo.TabIndex = 1
        '
        'TextBoxSaiyouDate
        '
        Me.TextBoxSaiyouDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxSaiyouDate.Location = New System.Drawing.Point(91, 2)
        Me.TextBoxSaiyouDate.MaxLength = 10
        Me.TextBoxSaiyouDate.Name = "TextBoxSaiyouDate"
        Me.TextBoxSaiyouDate.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxSaiyouDate.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(10, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 19)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "採用年月日"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.ComboBoxJuminZeiNoufu)
        Me.Panel4.Controls.Add(Me.Label38)
        Me.Panel4.Controls.Add(Me.Label17)
        Me.Panel4.Controls.Add(Me.TextBoxJuminZei7)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.TextBoxJuminZei6)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 237)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(822, 23)
        Me.Panel4.TabIndex = 2
        '
        'ComboBoxJuminZeiNoufu
        '
        Me.ComboBoxJuminZeiNoufu.FormattingEnabled = True
        Me.ComboBoxJuminZeiNoufu.Location = New System.Drawing.Point(594, 2)
        Me.ComboBoxJuminZeiNoufu.Name = "ComboBoxJuminZeiNoufu"
        Me.ComboBoxJuminZeiNoufu.Size = New System.Drawing.Size(214, 20)
        Me.ComboBoxJuminZeiNoufu.TabIndex = 31
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(536, 2)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(52, 19)
        Me.Label38.TabIndex = 30
        Me.Label38.Text = "納付先"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(328, 2)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(89, 19)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "７月～"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(91, 2)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 19)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "６月"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Location = New System.Drawing.Point(10, 2)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 19)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "住民税"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TextBoxFuyoDays)
        Me.Panel5.Controls.Add(Me.Label21)
        Me.Panel5.Controls.Add(Me.TextBoxYukyuKurikosi)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.TextBoxYukyuFuyo)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 260)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(822, 23)
        Me.Panel5.TabIndex = 3
        '
        'TextBoxFuyoDays
        '
        Me.TextBoxFuyoDays.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxFuyoDays.Location = New System.Drawing.Point(661, 2)
        Me.TextBoxFuyoDays.MaxLength = 6
        Me.TextBoxFuyoDays.Name = "TextBoxFuyoDays"
        Me.TextBoxFuyoDays.Size = New System.Drawing.Size(47, 19)
        Me.TextBoxFuyoDays.TabIndex = 31
        Me.TextBoxFuyoDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(570, 2)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(89, 19)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "付与日数"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxYukyuKurikosi
        '
        Me.TextBoxYukyuKurikosi.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxYukyuKurikosi.Location = New System.Drawing.Point(419, 2)
        Me.TextBoxYukyuKurikosi.MaxLength = 6
        Me.TextBoxYukyuKurikosi.Name = "TextBoxYukyuKurikosi"
        Me.TextBoxYukyuKurikosi.Size = New System.Drawing.Size(47, 19)
        Me.TextBoxYukyuKurikosi.TabIndex = 1
        Me.TextBoxYukyuKurikosi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(328, 2)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(89, 19)
        Me.Label20.TabIndex = 28
        Me.Label20.Text = "前年度繰越"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(91, 2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(84, 19)
        Me.Label19.TabIndex = 27
        Me.Label19.Text = "本年付与"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Location = New System.Drawing.Point(10, 2)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 19)
        Me.Label18.TabIndex = 26
        Me.Label18.Text = "有休付与"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxYukyuFuyo
        '
        Me.TextBoxYukyuFuyo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxYukyuFuyo.Location = New System.Drawing.Point(181, 2)
        Me.TextBoxYukyuFuyo.MaxLength = 6
        Me.TextBoxYukyuFuyo.Name = "TextBoxYukyuFuyo"
        Me.TextBoxYukyuFuyo.Size = New System.Drawing.Size(47, 19)
        Me.TextBoxYukyuFuyo.TabIndex = 0
        Me.TextBoxYukyuFuyo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label24)
        Me.Panel6.Controls.Add(Me.TextBoxJoukinKanzan)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Controls.Add(Me.ComboBoxBusyo)
        Me.Panel6.Controls.Add(Me.Label22)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 283)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(822, 23)
        Me.Panel6.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(470, 2)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(29, 19)
        Me.Label24.TabIndex = 31
        Me.Label24.Text = "人役"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxJoukinKanzan
        '
        Me.TextBoxJoukinKanzan.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxJoukinKanzan.Location = New System.Drawing.Point(419, 2)
        Me.TextBoxJoukinKanzan.MaxLength = 3
        Me.TextBoxJoukinKanzan.Name = "TextBoxJoukinKanzan"
        Me.TextBoxJoukinKanzan.Size = New System.Drawing.Size(47, 19)
        Me.TextBoxJoukinKanzan.TabIndex = 1
        Me.TextBoxJoukinKanzan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(328, 2)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(89, 19)
        Me.Label23.TabIndex = 29
        Me.Label23.Text = "常勤換算"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxBusyo
        '
        Me.ComboBoxBusyo.FormattingEnabled = True
        Me.ComboBoxBusyo.Location = New System.Drawing.Point(91, 2)
        Me.ComboBoxBusyo.Name = "ComboBoxBusyo"
        Me.ComboBoxBusyo.Size = New System.Drawing.Size(197, 20)
        Me.ComboBoxBusyo.TabIndex = 0
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Location = New System.Drawing.Point(10, 2)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(75, 20)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "部署"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelShikaku
        '
        Me.PanelShikaku.Controls.Add(Me.Label31)
        Me.PanelShikaku.Controls.Add(Me.TextBoxShikakuSyutoku_6)
        Me.PanelShikaku.Controls.Add(Me.Label30)
        Me.PanelShikaku.Controls.Add(Me.TextBoxShikakuSyutoku_4)
        Me.PanelShikaku.Controls.Add(Me.Label29)
        Me.PanelShikaku.Controls.Add(Me.TextBoxShikakuSyutoku_2)
        Me.PanelShikaku.Controls.Add(Me.Label28)
        Me.PanelShikaku.Controls.Add(Me.TextBoxShikakuSyutoku_5)
        Me.PanelShikaku.Controls.Add(Me.Label27)
        Me.PanelShikaku.Controls.Add(Me.TextBoxShikakuSyutoku_3)
        Me.PanelShikaku.Controls.Add(Me.Label26)
        Me.PanelShikaku.Controls.Add(Me.TextBoxShikakuSyutoku_1)
        Me.PanelShikaku.Controls.Add(Me.CheckBoxShikaku_6)
        Me.PanelShikaku.Controls.Add(Me.CheckBoxShikaku_4)
        Me.PanelShikaku.Controls.Add(Me.CheckBoxShikaku_2)
        Me.PanelShikaku.Controls.Add(Me.CheckBoxShikaku_5)
        Me.PanelShikaku.Controls.Add(Me.CheckBoxShikaku_3)
        Me.PanelShikaku.Controls.Add(Me.CheckBoxShikaku_1)
        Me.PanelShikaku.Controls.Add(Me.Label25)
        Me.PanelShikaku.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelShikaku.Location = New System.Drawing.Point(0, 306)
        Me.PanelShikaku.Name = "PanelShikaku"
        Me.PanelShikaku.Size = New System.Drawing.Size(822, 69)
        Me.PanelShikaku.TabIndex = 5
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(535, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 19)
        Me.Label31.TabIndex = 46
        Me.Label31.Text = "資格年月"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxShikakuSyutoku_6
        '
        Me.TextBoxShikakuSyutoku_6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxShikakuSyutoku_6.Location = New System.Drawing.Point(594, 48)
        Me.TextBoxShikakuSyutoku_6.MaxLength = 7
        Me.TextBoxShikakuSyutoku_6.Name = "TextBoxShikakuSyutoku_6"
        Me.TextBoxShikakuSyutoku_6.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxShikakuSyutoku_6.TabIndex = 12
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(535, 25)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 19)
        Me.Label30.TabIndex = 44
        Me.Label30.Text = "資格年月"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxShikakuSyutoku_4
        '
        Me.TextBoxShikakuSyutoku_4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxShikakuSyutoku_4.Location = New System.Drawing.Point(594, 25)
        Me.TextBoxShikakuSyutoku_4.MaxLength = 7
        Me.TextBoxShikakuSyutoku_4.Name = "TextBoxShikakuSyutoku_4"
        Me.TextBoxShikakuSyutoku_4.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxShikakuSyutoku_4.TabIndex = 8
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(535, 2)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 19)
        Me.Label29.TabIndex = 42
        Me.Label29.Text = "資格年月"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxShikakuSyutoku_2
        '
        Me.TextBoxShikakuSyutoku_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxShikakuSyutoku_2.Location = New System.Drawing.Point(594, 2)
        Me.TextBoxShikakuSyutoku_2.MaxLength = 7
        Me.TextBoxShikakuSyutoku_2.Name = "TextBoxShikakuSyutoku_2"
        Me.TextBoxShikakuSyutoku_2.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxShikakuSyutoku_2.TabIndex = 4
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(187, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 19)
        Me.Label28.TabIndex = 40
        Me.Label28.Text = "資格年月"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxShikakuSyutoku_5
        '
        Me.TextBoxShikakuSyutoku_5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxShikakuSyutoku_5.Location = New System.Drawing.Point(247, 48)
        Me.TextBoxShikakuSyutoku_5.MaxLength = 7
        Me.TextBoxShikakuSyutoku_5.Name = "TextBoxShikakuSyutoku_5"
        Me.TextBoxShikakuSyutoku_5.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxShikakuSyutoku_5.TabIndex = 10
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(187, 25)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(59, 19)
        Me.Label27.TabIndex = 38
        Me.Label27.Text = "資格年月"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxShikakuSyutoku_3
        '
        Me.TextBoxShikakuSyutoku_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxShikakuSyutoku_3.Location = New System.Drawing.Point(247, 25)
        Me.TextBoxShikakuSyutoku_3.MaxLength = 7
        Me.TextBoxShikakuSyutoku_3.Name = "TextBoxShikakuSyutoku_3"
        Me.TextBoxShikakuSyutoku_3.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxShikakuSyutoku_3.TabIndex = 6
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(187, 2)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(59, 18)
        Me.Label26.TabIndex = 36
        Me.Label26.Text = "資格年月"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxShikakuSyutoku_1
        '
        Me.TextBoxShikakuSyutoku_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxShikakuSyutoku_1.Location = New System.Drawing.Point(247, 2)
        Me.TextBoxShikakuSyutoku_1.MaxLength = 7
        Me.TextBoxShikakuSyutoku_1.Name = "TextBoxShikakuSyutoku_1"
        Me.TextBoxShikakuSyutoku_1.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxShikakuSyutoku_1.TabIndex = 1
        '
        'CheckBoxShikaku_6
        '
        Me.CheckBoxShikaku_6.Location = New System.Drawing.Point(419, 48)
        Me.CheckBoxShikaku_6.Name = "CheckBoxShikaku_6"
        Me.CheckBoxShikaku_6.Size = New System.Drawing.Size(108, 19)
        Me.CheckBoxShikaku_6.TabIndex = 11
        Me.CheckBoxShikaku_6.Text = "精神保健福祉士"
        Me.CheckBoxShikaku_6.UseVisualStyleBackColor = True
        '
        'CheckBoxShikaku_4
        '
        Me.CheckBoxShikaku_4.Location = New System.Drawing.Point(419, 25)
        Me.CheckBoxShikaku_4.Name = "CheckBoxShikaku_4"
        Me.CheckBoxShikaku_4.Size = New System.Drawing.Size(110, 19)
        Me.CheckBoxShikaku_4.TabIndex = 7
        Me.CheckBoxShikaku_4.Text = "介護支援専門員"
        Me.CheckBoxShikaku_4.UseVisualStyleBackColor = True
        '
        'CheckBoxShikaku_2
        '
        Me.CheckBoxShikaku_2.Location = New System.Drawing.Point(419, 2)
        Me.CheckBoxShikaku_2.Name = "CheckBoxShikaku_2"
        Me.CheckBoxShikaku_2.Size = New System.Drawing.Size(84, 19)
        Me.CheckBoxShikaku_2.TabIndex = 2
        Me.CheckBoxShikaku_2.Text = "准看護師"
        Me.CheckBoxShikaku_2.UseVisualStyleBackColor = True
        '
        'CheckBoxShikaku_5
        '
        Me.CheckBoxShikaku_5.Location = New System.Drawing.Point(91, 48)
        Me.CheckBoxShikaku_5.Name = "CheckBoxShikaku_5"
        Me.CheckBoxShikaku_5.Size = New System.Drawing.Size(98, 19)
        Me.CheckBoxShikaku_5.TabIndex = 9
        Me.CheckBoxShikaku_5.Text = "社会福祉士"
        Me.CheckBoxShikaku_5.UseVisualStyleBackColor = True
        '
        'CheckBoxShikaku_3
        '
        Me.CheckBoxShikaku_3.Location = New System.Drawing.Point(91, 25)
        Me.CheckBoxShikaku_3.Name = "CheckBoxShikaku_3"
        Me.CheckBoxShikaku_3.Size = New System.Drawing.Size(92, 19)
        Me.CheckBoxShikaku_3.TabIndex = 5
        Me.CheckBoxShikaku_3.Text = "介護福祉士"
        Me.CheckBoxShikaku_3.UseVisualStyleBackColor = True
        '
        'CheckBoxShikaku_1
        '
        Me.CheckBoxShikaku_1.Location = New System.Drawing.Point(91, 2)
        Me.CheckBoxShikaku_1.Name = "CheckBoxShikaku_1"
        Me.CheckBoxShikaku_1.Size = New System.Drawing.Size(86, 19)
        Me.CheckBoxShikaku_1.TabIndex = 0
        Me.CheckBoxShikaku_1.Text = "看護師"
        Me.CheckBoxShikaku_1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.Location = New System.Drawing.Point(10, 2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(75, 19)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "資格"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelSyoguKaizen
        '
        Me.PanelSyoguKaizen.Controls.Add(Me.ComboBoxHoukyu)
        Me.PanelSyoguKaizen.Controls.Add(Me.ComboBoxSyokuinKubun)
        Me.PanelSyoguKaizen.Controls.Add(Me.Label39)
        Me.PanelSyoguKaizen.Controls.Add(Me.Label37)
        Me.PanelSyoguKaizen.Controls.Add(Me.Label36)
        Me.PanelSyoguKaizen.Controls.Add(Me.Label35)
        Me.PanelSyoguKaizen.Controls.Add(Me.TextBoxHoukyu_3)
        Me.PanelSyoguKaizen.Controls.Add(Me.TextBoxHoukyu_2)
        Me.PanelSyoguKaizen.Controls.Add(Me.TextBoxHoukyu_1)
        Me.PanelSyoguKaizen.Controls.Add(Me.PanelSyoguKaizenGrid)
        Me.PanelSyoguKaizen.Controls.Add(Me.Label33)
        Me.PanelSyoguKaizen.Controls.Add(Me.Label32)
        Me.PanelSyoguKaizen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSyoguKaizen.Location = New System.Drawing.Point(0, 375)
        Me.PanelSyoguKaizen.Name = "PanelSyoguKaizen"
        Me.PanelSyoguKaizen.Size = New System.Drawing.Size(822, 191)
        Me.PanelSyoguKaizen.TabIndex = 6
        '
        'ComboBoxHoukyu
        '
        Me.ComboBoxHoukyu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHoukyu.FormattingEnabled = True
        Me.ComboBoxHoukyu.Location = New System.Drawing.Point(247, 2)
        Me.ComboBoxHoukyu.Name = "ComboBoxHoukyu"
        Me.ComboBoxHoukyu.Size = New System.Drawing.Size(98, 20)
        Me.ComboBoxHoukyu.TabIndex = 0
        '
        'ComboBoxSyokuinKubun
        '
        Me.ComboBoxSyokuinKubun.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyokuinKubun.FormattingEnabled = True
        Me.ComboBoxSyokuinKubun.Location = New System.Drawing.Point(559, 2)
        Me.ComboBoxSyokuinKubun.Name = "ComboBoxSyokuinKubun"
        Me.ComboBoxSyokuinKubun.Size = New System.Drawing.Size(113, 20)
        Me.ComboBoxSyokuinKubun.TabIndex = 4
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(520, 2)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(33, 19)
        Me.Label39.TabIndex = 39
        Me.Label39.Text = "区分"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.DarkGreen
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label37.ForeColor = System.Drawing.Color.White
        Me.Label37.Location = New System.Drawing.Point(91, 2)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(78, 19)
        Me.Label37.TabIndex = 38
        Me.Label37.Text = "平成２０年"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(435, 2)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(19, 19)
        Me.Label36.TabIndex = 37
        Me.Label36.Text = "－"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(384, 2)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(19, 19)
        Me.Label35.TabIndex = 36
        Me.Label35.Text = "－"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxHoukyu_3
        '
        Me.TextBoxHoukyu_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxHoukyu_3.Location = New System.Drawing.Point(455, 2)
        Me.TextBoxHoukyu_3.MaxLength = 3
        Me.TextBoxHoukyu_3.Name = "TextBoxHoukyu_3"
        Me.TextBoxHoukyu_3.Size = New System.Drawing.Size(32, 19)
        Me.TextBoxHoukyu_3.TabIndex = 3
        '
        'TextBoxHoukyu_2
        '
        Me.TextBoxHoukyu_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxHoukyu_2.Location = New System.Drawing.Point(403, 2)
        Me.TextBoxHoukyu_2.MaxLength = 1
        Me.TextBoxHoukyu_2.Name = "TextBoxHoukyu_2"
        Me.TextBoxHoukyu_2.Size = New System.Drawing.Size(32, 19)
        Me.TextBoxHoukyu_2.TabIndex = 1
        '
        'TextBoxHoukyu_1
        '
        Me.TextBoxHoukyu_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxHoukyu_1.Location = New System.Drawing.Point(351, 2)
        Me.TextBoxHoukyu_1.MaxLength = 1
        Me.TextBoxHoukyu_1.Name = "TextBoxHoukyu_1"
        Me.TextBoxHoukyu_1.Size = New System.Drawing.Size(32, 19)
        Me.TextBoxHoukyu_1.TabIndex = 0
        '
        'PanelSyoguKaizenGrid
        '
        Me.PanelSyoguKaizenGrid.Controls.Add(Me.PanelHijoukin)
        Me.PanelSyoguKaizenGrid.Controls.Add(Me.PanelJoukin)
        Me.PanelSyoguKaizenGrid.Location = New System.Drawing.Point(91, 27)
        Me.PanelSyoguKaizenGrid.Name = "PanelSyoguKaizenGrid"
        Me.PanelSyoguKaizenGrid.Size = New System.Drawing.Size(717, 160)
        Me.PanelSyoguKaizenGrid.TabIndex = 5
        '
        'PanelHijoukin
        '
        Me.PanelHijoukin.Controls.Add(Me.Panel16)
        Me.PanelHijoukin.Controls.Add(Me.LabelHijoukin)
        Me.PanelHijoukin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHijoukin.Location = New System.Drawing.Point(0, 80)
        Me.PanelHijoukin.Name = "PanelHijoukin"
        Me.PanelHijoukin.Size = New System.Drawing.Size(717, 80)
        Me.PanelHijoukin.TabIndex = 33
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.TextBoxBiko)
        Me.Panel16.Controls.Add(Me.LabelBikou)
        Me.Panel16.Controls.Add(Me.Panel15)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel16.Location = New System.Drawing.Point(25, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(692, 80)
        Me.Panel16.TabIndex = 3
        '
        'TextBoxBiko
        '
        Me.TextBoxBiko.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxBiko.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxBiko.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxBiko.Location = New System.Drawing.Point(258, 19)
        Me.TextBoxBiko.MaxLength = 255
        Me.TextBoxBiko.Multiline = True
        Me.TextBoxBiko.Name = "TextBoxBiko"
        Me.TextBoxBiko.Size = New System.Drawing.Size(434, 61)
        Me.TextBoxBiko.TabIndex = 3
        '
        'LabelBikou
        '
        Me.LabelBikou.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LabelBikou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelBikou.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelBikou.Location = New System.Drawing.Point(258, 0)
        Me.LabelBikou.Name = "LabelBikou"
        Me.LabelBikou.Size = New System.Drawing.Size(434, 19)
        Me.LabelBikou.TabIndex = 2
        Me.LabelBikou.Text = "（備考）"
        Me.LabelBikou.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.gridHijoukin_2)
        Me.Panel15.Controls.Add(Me.gridHijoukin_1)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel15.Location = New System.Drawing.Point(0, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(258, 80)
        Me.Panel15.TabIndex = 0
        '
        'LabelHijoukin
        '
        Me.LabelHijoukin.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LabelHijoukin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelHijoukin.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelHijoukin.Location = New System.Drawing.Point(0, 0)
        Me.LabelHijoukin.Name = "LabelHijoukin"
        Me.LabelHijoukin.Size = New System.Drawing.Size(25, 80)
        Me.LabelHijoukin.TabIndex = 1
        Me.LabelHijoukin.Text = "非常勤"
        Me.LabelHijoukin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelJoukin
        '
        Me.PanelJoukin.Controls.Add(Me.gridJoukin_2)
        Me.PanelJoukin.Controls.Add(Me.gridJoukin_1)
        Me.PanelJoukin.Controls.Add(Me.LabelJoukin)
        Me.PanelJoukin.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelJoukin.Location = New System.Drawing.Point(0, 0)
        Me.PanelJoukin.Name = "PanelJoukin"
        Me.PanelJoukin.Size = New System.Drawing.Size(717, 80)
        Me.PanelJoukin.TabIndex = 32
        '
        'LabelJoukin
        '
        Me.LabelJoukin.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LabelJoukin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelJoukin.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelJoukin.Location = New System.Drawing.Point(0, 0)
        Me.LabelJoukin.Name = "LabelJoukin"
        Me.LabelJoukin.Size = New System.Drawing.Size(25, 80)
        Me.LabelJoukin.TabIndex = 0
        Me.LabelJoukin.Text = "常勤"
        Me.LabelJoukin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(187, 2)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(57, 19)
        Me.Label33.TabIndex = 30
        Me.Label33.Text = "俸給ｺｰﾄﾞ"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.PaleTurquoise
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label32.Location = New System.Drawing.Point(10, 2)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(75, 19)
        Me.Label32.TabIndex = 29
        Me.Label32.Text = "処遇改善"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridHijoukin_2
        '
        Me.gridHijoukin_2.AllowUserToAddRows = False
        Me.gridHijoukin_2.AllowUserToDeleteRows = False
        Me.gridHijoukin_2.AllowUserToResizeColumns = False
        Me.gridHijoukin_2.AllowUserToResizeRows = False
        Me.gridHijoukin_2.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.PaleTurquoise
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridHijoukin_2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridHijoukin_2.ColumnHeadersHeight = 20
        Me.gridHijoukin_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridHijoukin_2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13})
        Me.gridHijoukin_2.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridHijoukin_2.EnableHeadersVisualStyles = False
        Me.gridHijoukin_2.Location = New System.Drawing.Point(0, 40)
        Me.gridHijoukin_2.MultiSelect = False
        Me.gridHijoukin_2.Name = "gridHijoukin_2"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle34.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridHijoukin_2.RowHeadersDefaultCellStyle = DataGridViewCellStyle34
        Me.gridHijoukin_2.RowHeadersVisible = False
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.gridHijoukin_2.RowsDefaultCellStyle = DataGridViewCellStyle35
        Me.gridHijoukin_2.RowTemplate.Height = 21
        Me.gridHijoukin_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.gridHijoukin_2.Size = New System.Drawing.Size(258, 40)
        Me.gridHijoukin_2.TabIndex = 7
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn13.HeaderText = "日額単価"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 86
        '
        'gridHijoukin_1
        '
        Me.gridHijoukin_1.AllowUserToAddRows = False
        Me.gridHijoukin_1.AllowUserToDeleteRows = False
        Me.gridHijoukin_1.AllowUserToResizeColumns = False
        Me.gridHijoukin_1.AllowUserToResizeRows = False
        Me.gridHijoukin_1.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.PaleTurquoise
        DataGridViewCellStyle33.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridHijoukin_1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.gridHijoukin_1.ColumnHeadersHeight = 20
        Me.gridHijoukin_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridHijoukin_1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn12})
        Me.gridHijoukin_1.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridHijoukin_1.EnableHeadersVisualStyles = False
        Me.gridHijoukin_1.Location = New System.Drawing.Point(0, 0)
        Me.gridHijoukin_1.MultiSelect = False
        Me.gridHijoukin_1.Name = "gridHijoukin_1"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridHijoukin_1.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.gridHijoukin_1.RowHeadersVisible = False
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.gridHijoukin_1.RowsDefaultCellStyle = DataGridViewCellStyle31
        Me.gridHijoukin_1.RowTemplate.Height = 21
        Me.gridHijoukin_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.gridHijoukin_1.Size = New System.Drawing.Size(258, 40)
        Me.gridHijoukin_1.TabIndex = 6
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn12.HeaderText = "時間給単価"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 86
        '
        'gridJoukin_2
        '
        Me.gridJoukin_2.AllowUserToAddRows = False
        Me.gridJoukin_2.AllowUserToDeleteRows = False
        Me.gridJoukin_2.AllowUserToResizeColumns = False
        Me.gridJoukin_2.AllowUserToResizeRows = False
        Me.gridJoukin_2.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.PaleTurquoise
        DataGridViewCellStyle10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridJoukin_2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.gridJoukin_2.ColumnHeadersHeight = 20
        Me.gridJoukin_2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridJoukin_2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11})
        Me.gridJoukin_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridJoukin_2.EnableHeadersVisualStyles = False
        Me.gridJoukin_2.Location = New System.Drawing.Point(25, 40)
        Me.gridJoukin_2.MultiSelect = False
        Me.gridJoukin_2.Name = "gridJoukin_2"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridJoukin_2.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.gridJoukin_2.RowHeadersVisible = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.gridJoukin_2.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.gridJoukin_2.RowTemplate.Height = 21
        Me.gridJoukin_2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.gridJoukin_2.Size = New System.Drawing.Size(692, 40)
        Me.gridJoukin_2.TabIndex = 5
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn9.HeaderText = "広域異動手当"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 86
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn10.HeaderText = "6月賞与月数"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 86
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn11.HeaderText = "12月賞与月数"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 86
        '
        'gridJoukin_1
        '
        Me.gridJoukin_1.AllowUserToAddRows = False
        Me.gridJoukin_1.AllowUserToDeleteRows = False
        Me.gridJoukin_1.AllowUserToResizeColumns = False
        Me.gridJoukin_1.AllowUserToResizeRows = False
        Me.gridJoukin_1.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.PaleTurquoise
        DataGridViewCellStyle6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridJoukin_1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.gridJoukin_1.ColumnHeadersHeight = 20
        Me.gridJoukin_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridJoukin_1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8})
        Me.gridJoukin_1.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridJoukin_1.EnableHeadersVisualStyles = False
        Me.gridJoukin_1.Location = New System.Drawing.Point(25, 0)
        Me.gridJoukin_1.MultiSelect = False
        Me.gridJoukin_1.Name = "gridJoukin_1"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridJoukin_1.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.gridJoukin_1.RowHeadersVisible = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.gridJoukin_1.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.gridJoukin_1.RowTemplate.Height = 21
        Me.gridJoukin_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.gridJoukin_1.Size = New System.Drawing.Size(692, 40)
        Me.gridJoukin_1.TabIndex = 4
        '
        'Column1
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle12
        Me.Column1.HeaderText = "本給"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 86
        '
        'Column2
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle13
        Me.Column2.HeaderText = "資格給"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 86
        '
        'Column3
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle14
        Me.Column3.HeaderText = "職務手当①"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 86
        '
        'Column4
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle15
        Me.Column4.HeaderText = "職務手当②"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 86
        '
        'Column5
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle19
        Me.Column5.HeaderText = "住宅手当"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 86
        '
        'Column6
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle16
        Me.Column6.HeaderText = "地域調整手当"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 86
        '
        'Column7
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle20
        Me.Column7.HeaderText = "重心経験手当"
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 86
        '
        'Column8
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle21
        Me.Column8.HeaderText = "給与改善手当"
        Me.Column8.Name = "Column8"
        Me.Column8.Width = 86
        '
        'TextBoxJuminZei7
        '
        Me.TextBoxJuminZei7.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxJuminZei7.Enabled = False
        Me.TextBoxJuminZei7.Location = New System.Drawing.Point(419, 2)
        Me.TextBoxJuminZei7.Name = "TextBoxJuminZei7"
        Me.TextBoxJuminZei7.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxJuminZei7.TabIndex = 1
        Me.TextBoxJuminZei7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxJuminZei6
        '
        Me.TextBoxJuminZei6.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxJuminZei6.Enabled = False
        Me.TextBoxJuminZei6.Location = New System.Drawing.Point(181, 2)
        Me.TextBoxJuminZei6.Name = "TextBoxJuminZei6"
        Me.TextBoxJuminZei6.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxJuminZei6.TabIndex = 0
        Me.TextBoxJuminZei6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxTaisyokuDate
        '
        Me.TextBoxTaisyokuDate.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxTaisyokuDate.Enabled = False
        Me.TextBoxTaisyokuDate.Location = New System.Drawing.Point(91, 124)
        Me.TextBoxTaisyokuDate.Name = "TextBoxTaisyokuDate"
        Me.TextBoxTaisyokuDate.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxTaisyokuDate.TabIndex = 10
        '
        'TextBoxSyusyokuDate
        '
        Me.TextBoxSyusyokuDate.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxSyusyokuDate.Enabled = False
        Me.TextBoxSyusyokuDate.Location = New System.Drawing.Point(91, 101)
        Me.TextBoxSyusyokuDate.Name = "TextBoxSyusyokuDate"
        Me.TextBoxSyusyokuDate.Size = New System.Drawing.Size(78, 19)
        Me.TextBoxSyusyokuDate.TabIndex = 8
        '
        'TextBoxHaizoku
        '
        Me.TextBoxHaizoku.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxHaizoku.Enabled = False
        Me.TextBoxHaizoku.Location = New System.Drawing.Point(91, 78)
        Me.TextBoxHaizoku.Name = "TextBoxHaizoku"
        Me.TextBoxHaizoku.Size = New System.Drawing.Size(227, 19)
        Me.TextBoxHaizoku.TabIndex = 6
        '
        'TextBoxSyozoku
        '
        Me.TextBoxSyozoku.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxSyozoku.Enabled = False
        Me.TextBoxSyozoku.Location = New System.Drawing.Point(91, 55)
        Me.TextBoxSyozoku.Name = "TextBoxSyozoku"
        Me.TextBoxSyozoku.Size = New System.Drawing.Size(227, 19)
        Me.TextBoxSyozoku.TabIndex = 4
        '
        'TextBoxName
        '
        Me.TextBoxName.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxName.Enabled = False
        Me.TextBoxName.Location = New System.Drawing.Point(91, 32)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(137, 19)
        Me.TextBoxName.TabIndex = 2
        '
        'TextBoxSyokuinID
        '
        Me.TextBoxSyokuinID.BackColor = System.Drawing.Color.Gainsboro
        Me.TextBoxSyokuinID.Enabled = False
        Me.TextBoxSyokuinID.Location = New System.Drawing.Point(91, 9)
        Me.TextBoxSyokuinID.Name = "TextBoxSyokuinID"
        Me.TextBoxSyokuinID.Size = New System.Drawing.Size(66, 19)
        Me.TextBoxSyokuinID.TabIndex = 1
        Me.TextBoxSyokuinID.Text = "12345678"
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn1.HeaderText = "本給"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 86
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn2.HeaderText = "資格給"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 86
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "職務手当①"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 86
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "職務手当②"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 86
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "住宅手当"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 86
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "地域調整手当"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 86
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "重心経験手当"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 86
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "給与改善手当"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 86
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Location = New System.Drawing.Point(21, 6)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(83, 29)
        Me.ButtonPrint.TabIndex = 18
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'FormMas_SyokuinEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 608)
        Me.Controls.Add(Me.PanelSyoguKaizen)
        Me.Controls.Add(Me.PanelShikaku)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "FormMas_SyokuinEdit"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "職員情報"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.PanelShikaku.ResumeLayout(False)
        Me.PanelShikaku.PerformLayout()
        Me.PanelSyoguKaizen.ResumeLayout(False)
        Me.PanelSyoguKaizen.PerformLayout()
        Me.PanelSyoguKaizenGrid.ResumeLayout(False)
        Me.PanelHijoukin.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.PanelJoukin.ResumeLayout(False)
        CType(Me.gridHijoukin_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridHijoukin_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridJoukin_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridJoukin_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
