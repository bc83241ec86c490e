<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSyoyo_Joukin
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSyoyo_Joukin))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ButtonMonthChange = New System.Windows.Forms.Button()
        Me.LabelKikan = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.RadioButtonTouki = New System.Windows.Forms.RadioButton()
        Me.RadioButtonKaki = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ButtonBeforeYear = New System.Windows.Forms.Button()
        Me.ButtonNextYear = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxYear = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonSearch = New System.Windows.Forms.Button()
        Me.ButtonReCalc = New System.Windows.Forms.Button()
        Me.ButtonCsv = New System.Windows.Forms.Button()
        Me.ButtonLisyPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.gridSyouyo = New AldaZo.DataGridViewEx()
        Me.SyokuinID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SyokuinName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.gridSyouyo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Panel3.Controls.Add(Me.ButtonMonthChange)
        Me.Panel3.Controls.Add(Me.LabelKikan)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.LabelCount)
        Me.Panel3.Controls.Add(Me.ComboBoxHaizoku)
        Me.Panel3.Controls.Add(Me.ComboBoxSyozoku)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(927, 64)
        Me.Panel3.TabIndex = 5
        '
        'ButtonMonthChange
        '
        Me.ButtonMonthChange.Location = New System.Drawing.Point(414, 9)
        Me.ButtonMonthChange.Name = "ButtonMonthChange"
        Me.ButtonMonthChange.Size = New System.Drawing.Size(75, 23)
        Me.ButtonMonthChange.TabIndex = 26
        Me.ButtonMonthChange.TabStop = False
        Me.ButtonMonthChange.Text = "年変更"
        Me.ButtonMonthChange.UseVisualStyleBackColor = True
        '
        'LabelKikan
        '
        Me.LabelKikan.BackColor = System.Drawing.Color.MediumBlue
        Me.LabelKikan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelKikan.ForeColor = System.Drawing.Color.White
        Me.LabelKikan.Location = New System.Drawing.Point(495, 8)
        Me.LabelKikan.Name = "LabelKikan"
        Me.LabelKikan.Size = New System.Drawing.Size(119, 24)
        Me.LabelKikan.TabIndex = 25
        Me.LabelKikan.Text = "Label9"
        Me.LabelKikan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Lavender
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.RadioButtonTouki)
        Me.Panel4.Controls.Add(Me.RadioButtonKaki)
        Me.Panel4.Location = New System.Drawing.Point(263, 7)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.Panel4.Size = New System.Drawing.Size(145, 26)
        Me.Panel4.TabIndex = 18
        '
        'RadioButtonTouki
        '
        Me.RadioButtonTouki.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButtonTouki.Location = New System.Drawing.Point(72, 0)
        Me.RadioButtonTouki.Name = "RadioButtonTouki"
        Me.RadioButtonTouki.Size = New System.Drawing.Size(64, 24)
        Me.RadioButtonTouki.TabIndex = 18
        Me.RadioButtonTouki.Text = "冬期"
        Me.RadioButtonTouki.UseVisualStyleBackColor = True
        '
        'RadioButtonKaki
        '
        Me.RadioButtonKaki.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadioButtonKaki.Location = New System.Drawing.Point(8, 0)
        Me.RadioButtonKaki.Name = "RadioButtonKaki"
        Me.RadioButtonKaki.Size = New System.Drawing.Size(64, 24)
        Me.RadioButtonKaki.TabIndex = 17
        Me.RadioButtonKaki.Text = "夏期"
        Me.RadioButtonKaki.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ButtonBeforeYear)
        Me.Panel5.Controls.Add(Me.ButtonNextYear)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.TextBoxYear)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Location = New System.Drawing.Point(91, 11)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(166, 19)
        Me.Panel5.TabIndex = 15
        '
        'ButtonBeforeYear
        '
        Me.ButtonBeforeYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonBeforeYear.Location = New System.Drawing.Point(139, 0)
        Me.ButtonBeforeYear.Name = "ButtonBeforeYear"
        Me.ButtonBeforeYear.Size = New System.Drawing.Size(19, 19)
        Me.ButtonBeforeYear.TabIndex = 25
        Me.ButtonBeforeYear.TabStop = False
        Me.ButtonBeforeYear.Text = "－"
        Me.ButtonBeforeYear.UseVisualStyleBackColor = True
        '
        'ButtonNextYear
        '
        Me.ButtonNextYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonNextYear.Location = New System.Drawing.Point(120, 0)
        Me.ButtonNextYear.Name = "ButtonNextYear"
        Me.ButtonNextYear.Size = New System.Drawing.Size(19, 19)
        Me.ButtonNextYear.TabIndex = 24
        Me.ButtonNextYear.TabStop = False
        Me.ButtonNextYear.Text = "＋"
        Me.ButtonNextYear.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(90, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 19)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "年"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxYear
        '
        Me.TextBoxYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxYear.Location = New System.Drawing.Point(49, 0)
        Me.TextBoxYear.MaxLength = 4
        Me.TextBoxYear.Name = "TextBoxYear"
        Me.TextBoxYear.Size = New System.Drawing.Size(41, 19)
        Me.TextBoxYear.TabIndex = 20
        Me.TextBoxYear.TabStop = False
        Me.TextBoxYear.Text = "2012"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 19)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "処理年"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Location = New System.Drawing.Point(12, 11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(73, 20)
        Me.Panel2.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.DarkCyan
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "賞与"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCount
        '
        Me.LabelCount.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelCount.Location = New System.Drawing.Point(821, 33)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(98, 29)
        Me.LabelCount.TabIndex = 8
        Me.LabelCount.Text = "表示人数 100人"
        Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(359, 38)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxHaizoku.TabIndex = 3
        Me.ComboBoxHaizoku.TabStop = False
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(138, 38)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxSyozoku.TabIndex = 2
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(312, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "配属"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(94, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "所属"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.ButtonSearch)
        Me.Panel1.Controls.Add(Me.ButtonReCalc)
        Me.Panel1.Controls.Add(Me.ButtonCsv)
        Me.Panel1.Controls.Add(Me.ButtonLisyPrint)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 572)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(927, 46)
        Me.Panel1.TabIndex = 6
        '
        'ButtonSearch
        '
        Me.ButtonSearch.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSearch.Image = CType(resources.GetObject("ButtonSearch.Image"), System.Drawing.Image)
        Me.ButtonSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSearch.Location = New System.Drawing.Point(285, 7)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSearch.TabIndex = 21
        Me.ButtonSearch.TabStop = False
        Me.ButtonSearch.Text = "絞込(F3)"
        Me.ButtonSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSearch.UseVisualStyleBackColor = True
        '
        'ButtonReCalc
        '
        Me.ButtonReCalc.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonReCalc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonReCalc.Location = New System.Drawing.Point(194, 7)
        Me.ButtonReCalc.Name = "ButtonReCalc"
        Me.ButtonReCalc.Size = New System.Drawing.Size(85, 32)
        Me.ButtonReCalc.TabIndex = 8
        Me.ButtonReCalc.TabStop = False
        Me.ButtonReCalc.Text = "再集計(&V)"
        Me.ButtonReCalc.UseVisualStyleBackColor = True
        '
        'ButtonCsv
        '
        Me.ButtonCsv.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonCsv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCsv.Location = New System.Drawing.Point(103, 7)
        Me.ButtonCsv.Name = "ButtonCsv"
        Me.ButtonCsv.Size = New System.Drawing.Size(85, 32)
        Me.ButtonCsv.TabIndex = 7
        Me.ButtonCsv.TabStop = False
        Me.ButtonCsv.Text = "CSV出力(&O)"
        Me.ButtonCsv.UseVisualStyleBackColor = True
        '
        'ButtonLisyPrint
        '
        Me.ButtonLisyPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonLisyPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonLisyPrint.Location = New System.Drawing.Point(12, 7)
        Me.ButtonLisyPrint.Name = "ButtonLisyPrint"
        Me.ButtonLisyPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonLisyPrint.TabIndex = 4
        Me.ButtonLisyPrint.TabStop = False
        Me.ButtonLisyPrint.Text = "印刷(&P)"
        Me.ButtonLisyPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(821, 7)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'PanelGrid
        '
        Me.PanelGrid.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.PanelGrid.Controls.Add(Me.gridSyouyo)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 64)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.PanelGrid.Size = New System.Drawing.Size(927, 508)
        Me.PanelGrid.TabIndex = 7
        '
        'gridSyouyo
        '
        Me.gridSyouyo.AllowUserToAddRows = False
        Me.gridSyouyo.AllowUserToDeleteRows = False
        Me.gridSyouyo.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSyouyo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridSyouyo.ColumnHeadersHeight = 20
        Me.gridSyouyo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSyouyo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SyokuinID, Me.Column2, Me.Column3, Me.SyokuinName, Me.Column1, Me.Column4, Me.Column5, Me.Column8, Me.Column9, Me.Column6})
        Me.gridSyouyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSyouyo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridSyouyo.Location = New System.Drawing.Point(8, 0)
        Me.gridSyouyo.MultiSelect = False
        Me.gridSyouyo.Name = "gridSyouyo"
        Me.gridSyouyo.RowHeadersVisible = False
        Me.gridSyouyo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridSyouyo.RowTemplate.Height = 21
        Me.gridSyouyo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridSyouyo.Size = New System.Drawing.Size(911, 508)
        Me.gridSyouyo.TabIndex = 0
        '
        'SyokuinID
        '
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.SyokuinID.DefaultCellStyle = DataGridViewCellStyle2
        Me.SyokuinID.HeaderText = "職員ID"
        Me.SyokuinID.Name = "SyokuinID"
        Me.SyokuinID.ReadOnly = True
        Me.SyokuinID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SyokuinID.Width = 60
        '
        'Column2
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column2.HeaderText = "部門名"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 124
        '
        'Column3
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column3.HeaderText = "配属名"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'SyokuinName
        '
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.SyokuinName.DefaultCellStyle = DataGridViewCellStyle5
        Me.SyokuinName.HeaderText = "氏名"
        Me.SyokuinName.Name = "SyokuinName"
        Me.SyokuinName.ReadOnly = True
        Me.SyokuinName.Width = 124
        '
        'Column1
        '
        Me.Column1.HeaderText = "区分"
        Me.Column1.MaxInputLength = 10
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 80
        '
        'Column4
        '
        Me.Column4.HeaderText = "公休"
        Me.Column4.MaxInputLength = 10
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 80
        '
        'Column5
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "#,##0"
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column5.HeaderText = "有給休暇"
        Me.Column5.MaxInputLength = 6
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 86
        '
        'Column8
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column8.HeaderText = "特別休暇"
        Me.Column8.MaxInputLength = 6
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.Width = 86
        '
        'Column9
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column9.HeaderText = "子の"
        Me.Column9.MaxInputLength = 6
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Width = 86
        '
        'Column6
        '
        Me.Column6.HeaderText = "実績履歴"
        Me.Column6.Name = "Column6"
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 60
        '
        'FormSyoyo_Joukin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 618)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "FormSyoyo_Joukin"
        Me.ShowInTaskbar = False
        Me.Text = "賞与常勤計算"
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.gridSyouyo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHaizoku As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonCsv As System.Windows.Forms.Button
    Friend WithEvents ButtonLisyPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents gridSyouyo As AldaZo.DataGridViewEx
    Friend WithEvents ButtonReCalc As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ButtonBeforeYear As System.Windows.Forms.Button
    Friend WithEvents ButtonNextYear As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxYear As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonTouki As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonKaki As System.Windows.Forms.RadioButton
    Friend WithEvents LabelKikan As System.Windows.Forms.Label
    Friend WithEvents SyokuinID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SyokuinName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonMonthChange As System.Windows.Forms.Button
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
End Class
