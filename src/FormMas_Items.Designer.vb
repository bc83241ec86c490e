<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMas_Items
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer = Nothing

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMas_Items))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageHoukyu = New System.Windows.Forms.TabPage()
        Me.PanelItem = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabPageKimatuKinben = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TabPageSanteiKiso = New System.Windows.Forms.TabPage()
        Me.PanelSanteiKiso = New System.Windows.Forms.Panel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TabPageGetugakuHenkou = New System.Windows.Forms.TabPage()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.gridKyuyoItem = New AldaZo.DataGridViewEx()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridAldaZoItem = New AldaZo.DataGridViewEx()
        Me.ItemNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.itemName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.gridSyoyoItem = New AldaZo.DataGridViewEx()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridCoopSyoyoItem = New AldaZo.DataGridViewEx()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.gridSanteiKisoItem = New AldaZo.DataGridViewEx()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridCoopSanteiKisoItem = New AldaZo.DataGridViewEx()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn3 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.gridGetugakuHenkouItem = New AldaZo.DataGridViewEx()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridCoopGetugakuHenkouItem = New AldaZo.DataGridViewEx()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageHoukyu.SuspendLayout()
        Me.PanelItem.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.TabPageKimatuKinben.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPageSanteiKiso.SuspendLayout()
        Me.PanelSanteiKiso.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPageGetugakuHenkou.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.gridKyuyoItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAldaZoItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSyoyoItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCoopSyoyoItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSanteiKisoItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCoopSanteiKisoItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridGetugakuHenkouItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCoopGetugakuHenkouItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.buttonOk)
        Me.Panel1.Controls.Add(Me.buttonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 380)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(577, 46)
        Me.Panel1.TabIndex = 3
        '
        'buttonOk
        '
        Me.buttonOk.Location = New System.Drawing.Point(388, 7)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(83, 29)
        Me.buttonOk.TabIndex = 11
        Me.buttonOk.Text = "完了(&F)"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'buttonClose
        '
        Me.buttonClose.Location = New System.Drawing.Point(477, 7)
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.Size = New System.Drawing.Size(83, 29)
        Me.buttonClose.TabIndex = 10
        Me.buttonClose.Text = "キャンセル"
        Me.buttonClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(577, 40)
        Me.Panel2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(42, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(298, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "連携システムと給与明細項目を関連付けます。"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageHoukyu)
        Me.TabControl1.Controls.Add(Me.TabPageKimatuKinben)
        Me.TabControl1.Controls.Add(Me.TabPageSanteiKiso)
        Me.TabControl1.Controls.Add(Me.TabPageGetugakuHenkou)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(130, 17)
        Me.TabControl1.Location = New System.Drawing.Point(0, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(577, 340)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 5
        '
        'TabPageHoukyu
        '
        Me.TabPageHoukyu.Controls.Add(Me.PanelItem)
        Me.TabPageHoukyu.Location = New System.Drawing.Point(4, 21)
        Me.TabPageHoukyu.Name = "TabPageHoukyu"
        Me.TabPageHoukyu.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageHoukyu.Size = New System.Drawing.Size(569, 315)
        Me.TabPageHoukyu.TabIndex = 0
        Me.TabPageHoukyu.Text = "俸給項目"
        Me.TabPageHoukyu.UseVisualStyleBackColor = True
        '
        'PanelItem
        '
        Me.PanelItem.Controls.Add(Me.Panel5)
        Me.PanelItem.Controls.Add(Me.Panel6)
        Me.PanelItem.Controls.Add(Me.Panel4)
        Me.PanelItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelItem.Location = New System.Drawing.Point(3, 3)
        Me.PanelItem.Name = "PanelItem"
        Me.PanelItem.Size = New System.Drawing.Size(563, 309)
        Me.PanelItem.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(394, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(0, 8, 12, 0)
        Me.Panel5.Size = New System.Drawing.Size(169, 309)
        Me.Panel5.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.gridKyuyoItem)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.ForeColor = System.Drawing.Color.Green
        Me.GroupBox2.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(8)
        Me.GroupBox2.Size = New System.Drawing.Size(157, 301)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "給与項目"
        '
        'Panel6
        '
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(356, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(38, 309)
        Me.Panel6.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.groupBox1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(12, 8, 8, 0)
        Me.Panel4.Size = New System.Drawing.Size(356, 309)
        Me.Panel4.TabIndex = 0
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.gridAldaZoItem)
        Me.groupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.groupBox1.ForeColor = System.Drawing.Color.Blue
        Me.groupBox1.Location = New System.Drawing.Point(12, 8)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Padding = New System.Windows.Forms.Padding(8)
        Me.groupBox1.Size = New System.Drawing.Size(336, 301)
        Me.groupBox1.TabIndex = 4
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "設定項目"
        '
        'TabPageKimatuKinben
        '
        Me.TabPageKimatuKinben.Controls.Add(Me.Panel3)
        Me.TabPageKimatuKinben.Location = New System.Drawing.Point(4, 21)
        Me.TabPageKimatuKinben.Name = "TabPageKimatuKinben"
        Me.TabPageKimatuKinben.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageKimatuKinben.Size = New System.Drawing.Size(569, 315)
        Me.TabPageKimatuKinben.TabIndex = 1
        Me.TabPageKimatuKinben.Text = "期末勤勉項目"
        Me.TabPageKimatuKinben.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel8)
        Me.Panel3.Controls.Add(Me.Panel7)
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(563, 309)
        Me.Panel3.TabIndex = 7
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.GroupBox3)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel8.Location = New System.Drawing.Point(394, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(0, 8, 12, 0)
        Me.Panel8.Size = New System.Drawing.Size(169, 309)
        Me.Panel8.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.gridSyoyoItem)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.ForeColor = System.Drawing.Color.Green
        Me.GroupBox3.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(8)
        Me.GroupBox3.Size = New System.Drawing.Size(157, 301)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "賞与項目"
        '
        'Panel7
        '
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(356, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(38, 309)
        Me.Panel7.TabIndex = 2
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.GroupBox4)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(12, 8, 8, 0)
        Me.Panel9.Size = New System.Drawing.Size(356, 309)
        Me.Panel9.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.gridCoopSyoyoItem)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox4.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(8)
        Me.GroupBox4.Size = New System.Drawing.Size(336, 301)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "設定項目"
        '
        'TabPageSanteiKiso
        '
        Me.TabPageSanteiKiso.Controls.Add(Me.PanelSanteiKiso)
        Me.TabPageSanteiKiso.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPageSanteiKiso.Location = New System.Drawing.Point(4, 21)
        Me.TabPageSanteiKiso.Name = "TabPageSanteiKiso"
        Me.TabPageSanteiKiso.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSanteiKiso.Size = New System.Drawing.Size(569, 315)
        Me.TabPageSanteiKiso.TabIndex = 3
        Me.TabPageSanteiKiso.Text = "算定基礎(算定外)"
        Me.TabPageSanteiKiso.UseVisualStyleBackColor = True
        '
        'PanelSanteiKiso
        '
        Me.PanelSanteiKiso.Controls.Add(Me.Panel15)
        Me.PanelSanteiKiso.Controls.Add(Me.Panel16)
        Me.PanelSanteiKiso.Controls.Add(Me.Panel17)
        Me.PanelSanteiKiso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSanteiKiso.Location = New System.Drawing.Point(3, 3)
        Me.PanelSanteiKiso.Name = "PanelSanteiKiso"
        Me.PanelSanteiKiso.Size = New System.Drawing.Size(563, 309)
        Me.PanelSanteiKiso.TabIndex = 7
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.GroupBox7)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel15.Location = New System.Drawing.Point(394, 0)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Padding = New System.Windows.Forms.Padding(0, 8, 12, 0)
        Me.Panel15.Size = New System.Drawing.Size(169, 309)
        Me.Panel15.TabIndex = 3
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.gridSanteiKisoItem)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.ForeColor = System.Drawing.Color.Green
        Me.GroupBox7.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(8)
        Me.GroupBox7.Size = New System.Drawing.Size(157, 301)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "給与支給項目"
        '
        'Panel16
        '
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel16.Location = New System.Drawing.Point(356, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(38, 309)
        Me.Panel16.TabIndex = 2
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.GroupBox8)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel17.Location = New System.Drawing.Point(0, 0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Padding = New System.Windows.Forms.Padding(12, 8, 8, 0)
        Me.Panel17.Size = New System.Drawing.Size(356, 309)
        Me.Panel17.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.gridCoopSanteiKisoItem)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox8.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(8)
        Me.GroupBox8.Size = New System.Drawing.Size(336, 301)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "設定項目"
        '
        'TabPageGetugakuHenkou
        '
        Me.TabPageGetugakuHenkou.Controls.Add(Me.Panel10)
        Me.TabPageGetugakuHenkou.Location = New System.Drawing.Point(4, 21)
        Me.TabPageGetugakuHenkou.Name = "TabPageGetugakuHenkou"
        Me.TabPageGetugakuHenkou.Size = New System.Drawing.Size(569, 315)
        Me.TabPageGetugakuHenkou.TabIndex = 2
        Me.TabPageGetugakuHenkou.Text = "月額変更項目"
        Me.TabPageGetugakuHenkou.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel12)
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.Panel13)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel10.Size = New System.Drawing.Size(569, 315)
        Me.Panel10.TabIndex = 0
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.GroupBox6)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(397, 3)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(0, 8, 12, 0)
        Me.Panel12.Size = New System.Drawing.Size(169, 309)
        Me.Panel12.TabIndex = 7
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.gridGetugakuHenkouItem)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.ForeColor = System.Drawing.Color.Green
        Me.GroupBox6.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(8)
        Me.GroupBox6.Size = New System.Drawing.Size(157, 301)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "給与支給項目"
        '
        'Panel11
        '
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel11.Location = New System.Drawing.Point(359, 3)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(38, 309)
        Me.Panel11.TabIndex = 6
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.GroupBox5)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel13.Location = New System.Drawing.Point(3, 3)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Padding = New System.Windows.Forms.Padding(12, 8, 8, 0)
        Me.Panel13.Size = New System.Drawing.Size(356, 309)
        Me.Panel13.TabIndex = 5
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.gridCoopGetugakuHenkouItem)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox5.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(8)
        Me.GroupBox5.Size = New System.Drawing.Size(336, 301)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "設定項目"
        '
        'gridKyuyoItem
        '
        Me.gridKyuyoItem.AllowUserToAddRows = False
        Me.gridKyuyoItem.AllowUserToDeleteRows = False
        Me.gridKyuyoItem.AllowUserToResizeColumns = False
        Me.gridKyuyoItem.AllowUserToResizeRows = False
        Me.gridKyuyoItem.ColumnHeadersHeight = 22
        Me.gridKyuyoItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridKyuyoItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4, Me.Column5})
        Me.gridKyuyoItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridKyuyoItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridKyuyoItem.Location = New System.Drawing.Point(8, 20)
        Me.gridKyuyoItem.MultiSelect = False
        Me.gridKyuyoItem.Name = "gridKyuyoItem"
        Me.gridKyuyoItem.ReadOnly = True
        Me.gridKyuyoItem.RowHeadersWidth = 20
        Me.gridKyuyoItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridKyuyoItem.RowTemplate.Height = 21
        Me.gridKyuyoItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridKyuyoItem.Size = New System.Drawing.Size(141, 273)
        Me.gridKyuyoItem.TabIndex = 0
        '
        'Column4
        '
        Me.Column4.HeaderText = "項目番号"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Visible = False
        Me.Column4.Width = 120
        '
        'Column5
        '
        Me.Column5.HeaderText = "項目名"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gridAldaZoItem
        '
        Me.gridAldaZoItem.AllowUserToAddRows = False
        Me.gridAldaZoItem.AllowUserToDeleteRows = False
        Me.gridAldaZoItem.AllowUserToResizeColumns = False
        Me.gridAldaZoItem.AllowUserToResizeRows = False
        Me.gridAldaZoItem.ColumnHeadersHeight = 22
        Me.gridAldaZoItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridAldaZoItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ItemNo, Me.itemName, Me.Column2, Me.Column1, Me.Column3})
        Me.gridAldaZoItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridAldaZoItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridAldaZoItem.Location = New System.Drawing.Point(8, 20)
        Me.gridAldaZoItem.MultiSelect = False
        Me.gridAldaZoItem.Name = "gridAldaZoItem"
        Me.gridAldaZoItem.RowHeadersWidth = 20
        Me.gridAldaZoItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridAldaZoItem.RowTemplate.Height = 21
        Me.gridAldaZoItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridAldaZoItem.Size = New System.Drawing.Size(320, 273)
        Me.gridAldaZoItem.TabIndex = 0
        '
        'ItemNo
        '
        Me.ItemNo.HeaderText = "項目番号"
        Me.ItemNo.Name = "ItemNo"
        Me.ItemNo.ReadOnly = True
        Me.ItemNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ItemNo.Visible = False
        '
        'itemName
        '
        Me.itemName.HeaderText = "項目名"
        Me.itemName.Name = "itemName"
        Me.itemName.ReadOnly = True
        Me.itemName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.itemName.Width = 120
        '
        'Column2
        '
        Me.Column2.HeaderText = "給与項目番号"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "給与項目名"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 120
        '
        'Column3
        '
        Me.Column3.HeaderText = "クリア"
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.Text = "クリア"
        Me.Column3.UseColumnTextForButtonValue = True
        Me.Column3.Width = 40
        '
        'gridSyoyoItem
        '
        Me.gridSyoyoItem.AllowUserToAddRows = False
        Me.gridSyoyoItem.AllowUserToDeleteRows = False
        Me.gridSyoyoItem.AllowUserToResizeColumns = False
        Me.gridSyoyoItem.AllowUserToResizeRows = False
        Me.gridSyoyoItem.ColumnHeadersHeight = 22
        Me.gridSyoyoItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSyoyoItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.gridSyoyoItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSyoyoItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridSyoyoItem.Location = New System.Drawing.Point(8, 20)
        Me.gridSyoyoItem.MultiSelect = False
        Me.gridSyoyoItem.Name = "gridSyoyoItem"
        Me.gridSyoyoItem.ReadOnly = True
        Me.gridSyoyoItem.RowHeadersWidth = 20
        Me.gridSyoyoItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridSyoyoItem.RowTemplate.Height = 21
        Me.gridSyoyoItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridSyoyoItem.Size = New System.Drawing.Size(141, 273)
        Me.gridSyoyoItem.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "項目番号"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 120
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "項目名"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gridCoopSyoyoItem
        '
        Me.gridCoopSyoyoItem.AllowUserToAddRows = False
        Me.gridCoopSyoyoItem.AllowUserToDeleteRows = False
        Me.gridCoopSyoyoItem.AllowUserToResizeColumns = False
        Me.gridCoopSyoyoItem.AllowUserToResizeRows = False
        Me.gridCoopSyoyoItem.ColumnHeadersHeight = 22
        Me.gridCoopSyoyoItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridCoopSyoyoItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewButtonColumn1})
        Me.gridCoopSyoyoItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCoopSyoyoItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridCoopSyoyoItem.Location = New System.Drawing.Point(8, 20)
        Me.gridCoopSyoyoItem.MultiSelect = False
        Me.gridCoopSyoyoItem.Name = "gridCoopSyoyoItem"
        Me.gridCoopSyoyoItem.ReadOnly = True
        Me.gridCoopSyoyoItem.RowHeadersWidth = 20
        Me.gridCoopSyoyoItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridCoopSyoyoItem.RowTemplate.Height = 21
        Me.gridCoopSyoyoItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridCoopSyoyoItem.Size = New System.Drawing.Size(320, 273)
        Me.gridCoopSyoyoItem.TabIndex = 0
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "項目番号"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "項目名"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 120
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "給与項目番号"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "給与項目名"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 120
        '
        'DataGridViewButtonColumn1
        '
        Me.DataGridViewButtonColumn1.HeaderText = "クリア"
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewButtonColumn1.ReadOnly = True
        Me.DataGridViewButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewButtonColumn1.Text = "クリア"
        Me.DataGridViewButtonColumn1.UseColumnTextForButtonValue = True
        Me.DataGridViewButtonColumn1.Width = 40
        '
        'gridSanteiKisoItem
        '
        Me.gridSanteiKisoItem.AllowUserToAddRows = False
        Me.gridSanteiKisoItem.AllowUserToDeleteRows = False
        Me.gridSanteiKisoItem.AllowUserToResizeColumns = False
        Me.gridSanteiKisoItem.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridSanteiKisoItem.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridSanteiKisoItem.ColumnHeadersHeight = 22
        Me.gridSanteiKisoItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSanteiKisoItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Green
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSanteiKisoItem.DefaultCellStyle = DataGridViewCellStyle2
        Me.gridSanteiKisoItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSanteiKisoItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridSanteiKisoItem.Location = New System.Drawing.Point(8, 20)
        Me.gridSanteiKisoItem.MultiSelect = False
        Me.gridSanteiKisoItem.Name = "gridSanteiKisoItem"
        Me.gridSanteiKisoItem.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridSanteiKisoItem.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.gridSanteiKisoItem.RowHeadersWidth = 20
        Me.gridSanteiKisoItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridSanteiKisoItem.RowTemplate.Height = 21
        Me.gridSanteiKisoItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridSanteiKisoItem.Size = New System.Drawing.Size(141, 273)
        Me.gridSanteiKisoItem.TabIndex = 0
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "項目番号"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.Visible = False
        Me.DataGridViewTextBoxColumn13.Width = 120
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "項目名"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gridCoopSanteiKisoItem
        '
        Me.gridCoopSanteiKisoItem.AllowUserToAddRows = False
        Me.gridCoopSanteiKisoItem.AllowUserToDeleteRows = False
        Me.gridCoopSanteiKisoItem.AllowUserToResizeColumns = False
        Me.gridCoopSanteiKisoItem.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridCoopSanteiKisoItem.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridCoopSanteiKisoItem.ColumnHeadersHeight = 22
        Me.gridCoopSanteiKisoItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridCoopSanteiKisoItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewButtonColumn3})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Blue
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridCoopSanteiKisoItem.DefaultCellStyle = DataGridViewCellStyle5
        Me.gridCoopSanteiKisoItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCoopSanteiKisoItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridCoopSanteiKisoItem.Location = New System.Drawing.Point(8, 20)
        Me.gridCoopSanteiKisoItem.MultiSelect = False
        Me.gridCoopSanteiKisoItem.Name = "gridCoopSanteiKisoItem"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridCoopSanteiKisoItem.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.gridCoopSanteiKisoItem.RowHeadersWidth = 20
        Me.gridCoopSanteiKisoItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridCoopSanteiKisoItem.RowTemplate.Height = 21
        Me.gridCoopSanteiKisoItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridCoopSanteiKisoItem.Size = New System.Drawing.Size(320, 273)
        Me.gridCoopSanteiKisoItem.TabIndex = 0
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "項目番号"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "項目名"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.Width = 120
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "給与項目番号"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.Visible = False
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "給与項目名"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.Width = 120
        '
        'DataGridViewButtonColumn3
        '
        Me.DataGridViewButtonColumn3.HeaderText = "クリア"
        Me.DataGridViewButtonColumn3.Name = "DataGridViewButtonColumn3"
        Me.DataGridViewButtonColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewButtonColumn3.Text = "クリア"
        Me.DataGridViewButtonColumn3.UseColumnTextForButtonValue = True
        Me.DataGridViewButtonColumn3.Width = 40
        '
        'gridGetugakuHenkouItem
        '
        Me.gridGetugakuHenkouItem.AllowUserToAddRows = False
        Me.gridGetugakuHenkouItem.AllowUserToDeleteRows = False
        Me.gridGetugakuHenkouItem.AllowUserToResizeColumns = False
        Me.gridGetugakuHenkouItem.AllowUserToResizeRows = False
        Me.gridGetugakuHenkouItem.ColumnHeadersHeight = 22
        Me.gridGetugakuHenkouItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridGetugakuHenkouItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12})
        Me.gridGetugakuHenkouItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridGetugakuHenkouItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridGetugakuHenkouItem.Location = New System.Drawing.Point(8, 20)
        Me.gridGetugakuHenkouItem.MultiSelect = False
        Me.gridGetugakuHenkouItem.Name = "gridGetugakuHenkouItem"
        Me.gridGetugakuHenkouItem.ReadOnly = True
        Me.gridGetugakuHenkouItem.RowHeadersWidth = 20
        Me.gridGetugakuHenkouItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridGetugakuHenkouItem.RowTemplate.Height = 21
        Me.gridGetugakuHenkouItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridGetugakuHenkouItem.Size = New System.Drawing.Size(141, 273)
        Me.gridGetugakuHenkouItem.TabIndex = 0
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "項目番号"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.Visible = False
        Me.DataGridViewTextBoxColumn11.Width = 120
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "項目名"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gridCoopGetugakuHenkouItem
        '
        Me.gridCoopGetugakuHenkouItem.AllowUserToAddRows = False
        Me.gridCoopGetugakuHenkouItem.AllowUserToDeleteRows = False
        Me.gridCoopGetugakuHenkouItem.AllowUserToResizeColumns = False
        Me.gridCoopGetugakuHenkouItem.AllowUserToResizeRows = False
        Me.gridCoopGetugakuHenkouItem.ColumnHeadersHeight = 22
        Me.gridCoopGetugakuHenkouItem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridCoopGetugakuHenkouItem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewButtonColumn2})
        Me.gridCoopGetugakuHenkouItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCoopGetugakuHenkouItem.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridCoopGetugakuHenkouItem.Location = New System.Drawing.Point(8, 20)
        Me.gridCoopGetugakuHenkouItem.MultiSelect = False
        Me.gridCoopGetugakuHenkouItem.Name = "gridCoopGetugakuHenkouItem"
        Me.gridCoopGetugakuHenkouItem.ReadOnly = True
        Me.gridCoopGetugakuHenkouItem.RowHeadersWidth = 20
        Me.gridCoopGetugakuHenkouItem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridCoopGetugakuHenkouItem.RowTemplate.Height = 21
        Me.gridCoopGetugakuHenkouItem.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridCoopGetugakuHenkouItem.Size = New System.Drawing.Size(320, 273)
        Me.gridCoopGetugakuHenkouItem.TabIndex = 0
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "項目番号"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Visible = False
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "項目名"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 120
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "給与項目番号"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Visible = False
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "給与項目名"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.Width = 120
        '
        'DataGridViewButtonColumn2
        '
        Me.DataGridViewButtonColumn2.HeaderText = "クリア"
        Me.DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        Me.DataGridViewButtonColumn2.ReadOnly = True
        Me.DataGridViewButtonColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewButtonColumn2.Text = "クリア"
        Me.DataGridViewButtonColumn2.UseColumnTextForButtonValue = True
        Me.DataGridViewButtonColumn2.Width = 40
        '
        'FormMas_Items
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 426)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMas_Items"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "給与明細項目情報"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageHoukyu.ResumeLayout(False)
        Me.PanelItem.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.groupBox1.ResumeLayout(False)
        Me.TabPageKimatuKinben.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPageSanteiKiso.ResumeLayout(False)
        Me.PanelSanteiKiso.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabPageGetugakuHenkou.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.gridKyuyoItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAldaZoItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridSyoyoItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCoopSyoyoItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridSanteiKisoItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCoopSanteiKisoItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridGetugakuHenkouItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCoopGetugakuHenkouItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents buttonOk As System.Windows.Forms.Button
    Private WithEvents buttonClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageHoukyu As System.Windows.Forms.TabPage
    Friend WithEvents PanelItem As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gridAldaZoItem As AldaZo.DataGridViewEx
    Friend WithEvents TabPageKimatuKinben As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Private WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents gridCoopSyoyoItem As AldaZo.DataGridViewEx
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents gridKyuyoItem As AldaZo.DataGridViewEx
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents gridSyoyoItem As AldaZo.DataGridViewEx
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPageGetugakuHenkou As System.Windows.Forms.TabPage
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents gridGetugakuHenkouItem As AldaZo.DataGridViewEx
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Private WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents gridCoopGetugakuHenkouItem As AldaZo.DataGridViewEx
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewButtonColumn1 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewButtonColumn2 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ItemNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents itemName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents TabPageSanteiKiso As System.Windows.Forms.TabPage
    Friend WithEvents PanelSanteiKiso As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents gridSanteiKisoItem As AldaZo.DataGridViewEx
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Private WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents gridCoopSanteiKisoItem As AldaZo.DataGridViewEx
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewButtonColumn3 As System.Windows.Forms.DataGridViewButtonColumn

End Class
