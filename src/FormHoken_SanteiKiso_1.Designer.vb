Partial Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormHoken_SanteiKiso_1))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ComboBoxKinmuSyubetu = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.LabelSanteiCount = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelSanteiStart = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.ButtonSortOrder = New System.Windows.Forms.Button
        Me.ButtonAllSelect = New System.Windows.Forms.Button
        Me.ButtonSet = New System.Windows.Forms.Button
        Me.ButtonDisplay = New System.Windows.Forms.Button
        Me.ButtonSyuukei = New System.Windows.Forms.Button
        Me.ButtonCsv = New System.Windows.Forms.Button
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.gridSantei = New AldaZo.DataGridViewEx
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column38 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column35 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column36 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column37 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column30 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column31 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column32 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column39 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column40 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.gridSantei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Panel2.Controls.Add(Me.ComboBoxKinmuSyubetu)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.ComboBoxHaizoku)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.ComboBoxSyozoku)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.LabelSanteiStart)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(970, 40)
        Me.Panel2.TabIndex = 5
        '
        'ComboBoxKinmuSyubetu
        '
        Me.ComboBoxKinmuSyubetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKinmuSyubetu.FormattingEnabled = True
        Me.ComboBoxKinmuSyubetu.Location = New System.Drawing.Point(628, 11)
        Me.ComboBoxKinmuSyubetu.Name = "ComboBoxKinmuSyubetu"
        Me.ComboBoxKinmuSyubetu.Size = New System.Drawing.Size(114, 20)
        Me.ComboBoxKinmuSyubetu.TabIndex = 21
        Me.ComboBoxKinmuSyubetu.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(560, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 20)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "勤務種別"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.LabelSanteiCount)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Location = New System.Drawing.Point(806, 9)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(156, 24)
        Me.Panel5.TabIndex = 8
        '
        'LabelSanteiCount
        '
        Me.LabelSanteiCount.BackColor = System.Drawing.Color.GhostWhite
        Me.LabelSanteiCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSanteiCount.Location = New System.Drawing.Point(67, 0)
        Me.LabelSanteiCount.Name = "LabelSanteiCount"
        Me.LabelSanteiCount.Size = New System.Drawing.Size(87, 22)
        Me.LabelSanteiCount.TabIndex = 1
        Me.LabelSanteiCount.Text = "合計 300名"
        Me.LabelSanteiCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Olive
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(0, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(67, 22)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "算定基礎"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(399, 10)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(155, 20)
        Me.ComboBoxHaizoku.TabIndex = 7
        Me.ComboBoxHaizoku.TabStop = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(366, 11)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(38, 18)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "配属"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(205, 10)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(155, 20)
        Me.ComboBoxSyozoku.TabIndex = 5
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(171, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "所属"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSanteiStart
        '
        Me.LabelSanteiStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSanteiStart.Location = New System.Drawing.Point(72, 9)
        Me.LabelSanteiStart.Name = "LabelSanteiStart"
        Me.LabelSanteiStart.Size = New System.Drawing.Size(93, 20)
        Me.LabelSanteiStart.TabIndex = 3
        Me.LabelSanteiStart.Text = "平成23年4月"
        Me.LabelSanteiStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "対象開始月"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonSearch)
        Me.Panel1.Controls.Add(Me.ButtonSortOrder)
        Me.Panel1.Controls.Add(Me.ButtonAllSelect)
        Me.Panel1.Controls.Add(Me.ButtonSet)
        Me.Panel1.Controls.Add(Me.ButtonDisplay)
        Me.Panel1.Controls.Add(Me.ButtonSyuukei)
        Me.Panel1.Controls.Add(Me.ButtonCsv)
        Me.Panel1.Controls.Add(Me.ButtonPrint)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 584)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(970, 46)
        Me.Panel1.TabIndex = 6
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Image = CType(resources.GetObject("ButtonSearch.Image"), System.Drawing.Image)
        Me.ButtonSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSearch.Location = New System.Drawing.Point(562, 7)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.ButtonSearch.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSearch.TabIndex = 17
        Me.ButtonSearch.Text = "絞込(F3)"
        Me.ButtonSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSearch.UseVisualStyleBackColor = True
        '
        'ButtonSortOrder
        '
        Me.ButtonSortOrder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSortOrder.Location = New System.Drawing.Point(657, 7)
        Me.ButtonSortOrder.Name = "ButtonSortOrder"
        Me.ButtonSortOrder.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSortOrder.TabIndex = 16
        Me.ButtonSortOrder.TabStop = False
        Me.ButtonSortOrder.Text = "表示順番(&S)"
        Me.ButtonSortOrder.UseVisualStyleBackColor = True
        '
        'ButtonAllSelect
        '
        Me.ButtonAllSelect.BackColor = System.Drawing.Color.Aquamarine
        Me.ButtonAllSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAllSelect.Location = New System.Drawing.Point(469, 7)
        Me.ButtonAllSelect.Name = "ButtonAllSelect"
        Me.ButtonAllSelect.Size = New System.Drawing.Size(85, 32)
        Me.ButtonAllSelect.TabIndex = 15
        Me.ButtonAllSelect.Text = "確定全解除(&S)"
        Me.ButtonAllSelect.UseVisualStyleBackColor = False
        '
        'ButtonSet
        '
        Me.ButtonSet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSet.Location = New System.Drawing.Point(287, 7)
        Me.ButtonSet.Name = "ButtonSet"
        Me.ButtonSet.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSet.TabIndex = 14
        Me.ButtonSet.TabStop = False
        Me.ButtonSet.Text = "確定(&S)"
        Me.ButtonSet.UseVisualStyleBackColor = True
        '
        'ButtonDisplay
        '
        Me.ButtonDisplay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDisplay.Location = New System.Drawing.Point(378, 7)
        Me.ButtonDisplay.Name = "ButtonDisplay"
        Me.ButtonDisplay.Size = New System.Drawing.Size(85, 32)
        Me.ButtonDisplay.TabIndex = 13
        Me.ButtonDisplay.TabStop = False
        Me.ButtonDisplay.Text = "表示(&V)"
        Me.ButtonDisplay.UseVisualStyleBackColor = True
        Me.ButtonDisplay.Visible = False
        '
        'ButtonSyuukei
        '
        Me.ButtonSyuukei.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSyuukei.Location = New System.Drawing.Point(105, 7)
        Me.ButtonSyuukei.Name = "ButtonSyuukei"
        Me.ButtonSyuukei.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSyuukei.TabIndex = 12
        Me.ButtonSyuukei.TabStop = False
        Me.ButtonSyuukei.Text = "再集計(&V)"
        Me.ButtonSyuukei.UseVisualStyleBackColor = True
        '
        'ButtonCsv
        '
        Me.ButtonCsv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCsv.Location = New System.Drawing.Point(196, 7)
        Me.ButtonCsv.Name = "ButtonCsv"
        Me.ButtonCsv.Size = New System.Drawing.Size(85, 32)
        Me.ButtonCsv.TabIndex = 11
        Me.ButtonCsv.TabStop = False
        Me.ButtonCsv.Text = "CSV出力(&C)"
        Me.ButtonCsv.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPrint.Location = New System.Drawing.Point(14, 7)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 10
        Me.ButtonPrint.TabStop = False
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(873, 7)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.Panel19)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel17.Location = New System.Drawing.Point(8, 0)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(954, 544)
        Me.Panel17.TabIndex = 6
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.gridSantei)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel19.Location = New System.Drawing.Point(0, 0)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(954, 544)
        Me.Panel19.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel17)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Panel3.Size = New System.Drawing.Size(970, 544)
        Me.Panel3.TabIndex = 7
        '
        'gridSantei
        '
        Me.gridSantei.AllowUserToAddRows = False
        Me.gridSantei.AllowUserToDeleteRows = False
        Me.gridSantei.AllowUserToResizeColumns = False
        Me.gridSantei.AllowUserToResizeRows = False
        Me.gridSantei.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSantei.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridSantei.ColumnHeadersHeight = 40
        Me.gridSantei.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSantei.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column38, Me.Column2, Me.Column10, Me.Column11, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column13, Me.Column14, Me.Column15, Me.Column17, Me.Column18, Me.Column19, Me.Column21, Me.Column22, Me.Column23, Me.Column24, Me.Column26, Me.Column25, Me.Column20, Me.Column35, Me.Column16, Me.Column33, Me.Column36, Me.Column37, Me.Column30, Me.Column31, Me.Column34, Me.Column32, Me.Column27, Me.Column28, Me.Column12, Me.Column29, Me.Column39, Me.Column40})
        Me.gridSantei.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSantei.Location = New System.Drawing.Point(0, 0)
        Me.gridSantei.MultiSelect = False
        Me.gridSantei.Name = "gridSantei"
        Me.gridSantei.RowHeadersVisible = False
        Me.gridSantei.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridSantei.RowTemplate.Height = 21
        Me.gridSantei.Size = New System.Drawing.Size(954, 544)
        Me.gridSantei.TabIndex = 6
        '
        'Column1
        '
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "改定"
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.Width = 40
        '
        'Column38
        '
        Me.Column38.Frozen = True
        Me.Column38.HeaderText = "確定"
        Me.Column38.Name = "Column38"
        Me.Column38.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column38.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column38.Width = 40
        '
        'Column2
        '
        Me.Column2.Frozen = True
        Me.Column2.HeaderText = "職員ID"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 60
        '
        'Column10
        '
        Me.Column10.Frozen = True
        Me.Column10.HeaderText = "氏名"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        '
        'Column11
        '
        Me.Column11.Frozen = True
        Me.Column11.HeaderText = "パート区分"
        Me.Column11.Items.AddRange(New Object() {"対象外", "対象"})
        Me.Column11.Name = "Column11"
        Me.Column11.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column11.Width = 80
        '
        'Column3
        '
        Me.Column3.HeaderText = "整理番号"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.HeaderText = "厚年整理番号"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Visible = False
        Me.Column4.Width = 90
        '
        'Column5
        '
        Me.Column5.HeaderText = "生年月日"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle46
        Me.Column6.HeaderText = "性別"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 40
        '
        'Column7
        '
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle47.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle47
        Me.Column7.HeaderText = "日数"
        Me.Column7.MaxInputLength = 2
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Width = 40
        '
        'Column8
        '
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle48.Format = "#,##0"
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle48
        Me.Column8.HeaderText = "現金の額"
        Me.Column8.MaxInputLength = 10
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.Width = 80
        '
        'Column9
        '
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle49.Format = "#,##0"
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle49
        Me.Column9.HeaderText = "現物の額"
        Me.Column9.MaxInputLength = 10
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Width = 80
        '
        'Column13
        '
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Column13.DefaultCellStyle = DataGridViewCellStyle50
        Me.Column13.HeaderText = "日数"
        Me.Column13.MaxInputLength = 2
        Me.Column13.Name = "Column13"
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column13.Width = 40
        '
        'Column14
        '
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle51.Format = "#,##0"
        Me.Column14.DefaultCellStyle = DataGridViewCellStyle51
        Me.Column14.HeaderText = "現金の額"
        Me.Column14.MaxInputLength = 10
        Me.Column14.Name = "Column14"
        Me.Column14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column14.Width = 80
        '
        'Column15
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle3.Format = "#,##0"
        Me.Column15.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column15.HeaderText = "現物の額"
        Me.Column15.MaxInputLength = 10
        Me.Column15.Name = "Column15"
        Me.Column15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column15.Width = 80
        '
        'Column17
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Column17.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column17.HeaderText = "日数"
        Me.Column17.MaxInputLength = 2
        Me.Column17.Name = "Column17"
        Me.Column17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column17.Width = 40
        '
        'Column18
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle5.Format = "#,##0"
        Me.Column18.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column18.HeaderText = "現金の額"
        Me.Column18.MaxInputLength = 10
        Me.Column18.Name = "Column18"
        Me.Column18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column18.Width = 80
        '
        'Column19
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle6.Format = "#,##0"
        Me.Column19.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column19.HeaderText = "現物の額"
        Me.Column19.MaxInputLength = 10
        Me.Column19.Name = "Column19"
        Me.Column19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column19.Width = 80
        '
        'Column21
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle7.Format = "#,##0"
        Me.Column21.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column21.HeaderText = "総計"
        Me.Column21.MaxInputLength = 10
        Me.Column21.Name = "Column21"
        Me.Column21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column21.Width = 80
        '
        'Column22
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle8.Format = "#,##0"
        Me.Column22.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column22.HeaderText = "３月平均"
        Me.Column22.MaxInputLength = 10
        Me.Column22.Name = "Column22"
        Me.Column22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column22.Width = 80
        '
        'Column23
        '
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle52.Format = "#,##0"
        Me.Column23.DefaultCellStyle = DataGridViewCellStyle52
        Me.Column23.HeaderText = "修正平均"
        Me.Column23.MaxInputLength = 10
        Me.Column23.Name = "Column23"
        Me.Column23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column23.Width = 80
        '
        'Column24
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle12.Format = "#,##0"
        Me.Column24.DefaultCellStyle = DataGridViewCellStyle12
        Me.Column24.HeaderText = "報酬月額"
        Me.Column24.MaxInputLength = 10
        Me.Column24.Name = "Column24"
        Me.Column24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column24.ToolTipText = "従前の標準報酬月額（健康保険）"
        Me.Column24.Width = 50
        '
        'Column26
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.Format = "#,##0"
        Me.Column26.DefaultCellStyle = DataGridViewCellStyle14
        Me.Column26.HeaderText = "単位"
        Me.Column26.Name = "Column26"
        Me.Column26.ReadOnly = True
        Me.Column26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column26.ToolTipText = "従前の標準報酬月額（厚生年金）"
        Me.Column26.Width = 30
        '
        'Column25
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Column25.DefaultCellStyle = DataGridViewCellStyle15
        Me.Column25.HeaderText = "等級"
        Me.Column25.MaxInputLength = 2
        Me.Column25.Name = "Column25"
        Me.Column25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column25.ToolTipText = "従前の等級（健康保険）"
        Me.Column25.Width = 40
        '
        'Column20
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle16.Format = "#,##0"
        Me.Column20.DefaultCellStyle = DataGridViewCellStyle16
        Me.Column20.HeaderText = "報酬月額"
        Me.Column20.MaxInputLength = 10
        Me.Column20.Name = "Column20"
        Me.Column20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column20.ToolTipText = "決定の標準報酬月額（健康保険）"
        Me.Column20.Width = 50
        '
        'Column35
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle17.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column35.DefaultCellStyle = DataGridViewCellStyle17
        Me.Column35.HeaderText = "単位"
        Me.Column35.Name = "Column35"
        Me.Column35.ReadOnly = True
        Me.Column35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column35.Width = 30
        '
        'Column16
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Column16.DefaultCellStyle = DataGridViewCellStyle18
        Me.Column16.HeaderText = "等級"
        Me.Column16.MaxInputLength = 2
        Me.Column16.Name = "Column16"
        Me.Column16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column16.ToolTipText = "従前の等級（厚生年金）"
        Me.Column16.Width = 40
        '
        'Column33
        '
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Column33.DefaultCellStyle = DataGridViewCellStyle19
        Me.Column33.HeaderText = "改定年月"
        Me.Column33.MaxInputLength = 10
        Me.Column33.Name = "Column33"
        Me.Column33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column33.ToolTipText = "従前の改定年月"
        Me.Column33.Width = 80
        '
        'Column36
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        DataGridViewCellStyle20.Format = "#,##0"
        Me.Column36.DefaultCellStyle = DataGridViewCellStyle20
        Me.Column36.HeaderText = "報酬月額"
        Me.Column36.MaxInputLength = 10
        Me.Column36.Name = "Column36"
        Me.Column36.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column36.ToolTipText = "決定の標準報酬月額（健康保険）"
        Me.Column36.Width = 50
        '
        'Column37
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        DataGridViewCellStyle21.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column37.DefaultCellStyle = DataGridViewCellStyle21
        Me.Column37.HeaderText = "単位"
        Me.Column37.Name = "Column37"
        Me.Column37.ReadOnly = True
        Me.Column37.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column37.Width = 30
        '
        'Column30
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Column30.DefaultCellStyle = DataGridViewCellStyle22
        Me.Column30.HeaderText = "等級"
        Me.Column30.MaxInputLength = 2
        Me.Column30.Name = "Column30"
        Me.Column30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column30.ToolTipText = "決定の等級（健康保険）"
        Me.Column30.Width = 40
        '
        'Column31
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        DataGridViewCellStyle23.Format = "#,##0"
        Me.Column31.DefaultCellStyle = DataGridViewCellStyle23
        Me.Column31.HeaderText = "報酬月額"
        Me.Column31.MaxInputLength = 10
        Me.Column31.Name = "Column31"
        Me.Column31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column31.ToolTipText = "決定の標準報酬月額（厚生年金）"
        Me.Column31.Width = 50
        '
        'Column34
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        DataGridViewCellStyle24.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column34.DefaultCellStyle = DataGridViewCellStyle24
        Me.Column34.HeaderText = "単位"
        Me.Column34.Name = "Column34"
        Me.Column34.ReadOnly = True
        Me.Column34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column34.Width = 30
        '
        'Column32
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Column32.DefaultCellStyle = DataGridViewCellStyle25
        Me.Column32.HeaderText = "等級"
        Me.Column32.MaxInputLength = 2
        Me.Column32.Name = "Column32"
        Me.Column32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column32.ToolTipText = "決定の等級（厚生年金）"
        Me.Column32.Width = 40
        '
        'Column27
        '
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Column27.DefaultCellStyle = DataGridViewCellStyle26
        Me.Column27.HeaderText = "適用年月"
        Me.Column27.MaxInputLength = 10
        Me.Column27.Name = "Column27"
        Me.Column27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column27.Width = 80
        '
        'Column28
        '
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle53.Format = "#,##0"
        Me.Column28.DefaultCellStyle = DataGridViewCellStyle53
        Me.Column28.HeaderText = "遡及支払額"
        Me.Column28.MaxInputLength = 10
        Me.Column28.Name = "Column28"
        Me.Column28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column28.Width = 80
        '
        'Column12
        '
        Me.Column12.HeaderText = "備考"
        Me.Column12.MaxInputLength = 50
        Me.Column12.Name = "Column12"
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column29
        '
        Me.Column29.HeaderText = "年金"
        Me.Column29.Name = "Column29"
        Me.Column29.ReadOnly = True
        Me.Column29.Visible = False
        '
        'Column39
        '
        Me.Column39.HeaderText = "健康保険"
        Me.Column39.Name = "Column39"
        Me.Column39.ReadOnly = True
        Me.Column39.Visible = False
        '
        'Column40
        '
        Me.Column40.HeaderText = "フリガナ"
        Me.Column40.Name = "Column40"
        Me.Column40.Visible = False
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.Frozen = True
        Me.DataGridViewCheckBoxColumn1.HeaderText = "改定"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn1.Width = 48
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 86
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 86
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 86
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 86
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridViewTextBoxColumn6.HeaderText = "Column6"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 86
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridViewTextBoxColumn7.HeaderText = "Column7"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 86
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridViewTextBoxColumn8.HeaderText = "Column8"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 86
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle57.Format = "#,##0"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn9.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 86
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle58.Format = "#,##0"
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn10.HeaderText = "Column10"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.Width = 86
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn11.HeaderText = "合計"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 80
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "#,##0"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn12.HeaderText = "日数"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 40
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "#,##0"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn13.HeaderText = "現金の額"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 80
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn14.HeaderText = "現物の額"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 80
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "#,##0"
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn15.HeaderText = "合計"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 80
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "#,##0"
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn16.HeaderText = "日数"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 40
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "#,##0"
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn17.HeaderText = "現金の額"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 80
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "#,##0"
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn18.HeaderText = "現物の額"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 80
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "#,##0"
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn19.HeaderText = "合計"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 80
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "#,##0"
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn20.HeaderText = "総計"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 80
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "#,##0"
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn21.HeaderText = "３月平均"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Width = 80
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn22.HeaderText = "修正平均"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 80
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Format = "#,##0"
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn23.HeaderText = "摘要年月"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Width = 80
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle35.Format = "#,##0"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn24.HeaderText = "標準報酬月額"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Width = 80
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "#,##0"
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewTextBoxColumn25.HeaderText = "等級"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Width = 40
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.HeaderText = "保険料"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Width = 80
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.HeaderText = "遡及支払額"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Width = 80
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.HeaderText = "昇降給差の月額"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Width = 80
        '
        'FormHoken_SanteiKiso_1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 630)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "FormHoken_SanteiKiso_1"
        Me.ShowInTaskbar = False
        Me.Text = "算定基礎届"
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.gridSantei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
