<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHoken_SyoyoShiharai
    Inherits System.Windows.Forms.Form

    'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormHoken_SyoyoShiharai))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxSyouyoDay = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.LabelSyouyoNinzu = New System.Windows.Forms.Label
        Me.LabelSyouyoHelp = New System.Windows.Forms.Label
        Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelSanteiStart = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.ButtonSortOrder = New System.Windows.Forms.Button
        Me.ButtonTutiPrint = New System.Windows.Forms.Button
        Me.ButtonKeisan = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.LabelJougen = New System.Windows.Forms.Label
        Me.ButtonCsv = New System.Windows.Forms.Button
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.gridSantei = New DataGridViewEx
        Me.Column12 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel19.SuspendLayout()
        CType(Me.gridSantei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Lavender
        Me.Panel2.Controls.Add(Me.Panel4)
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
        Me.Panel2.Size = New System.Drawing.Size(929, 40)
        Me.Panel2.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.DarkGreen
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.TextBoxSyouyoDay)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Location = New System.Drawing.Point(173, 10)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(123, 20)
        Me.Panel4.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(99, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 20)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "日"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxSyouyoDay
        '
        Me.TextBoxSyouyoDay.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxSyouyoDay.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxSyouyoDay.Location = New System.Drawing.Point(75, 0)
        Me.TextBoxSyouyoDay.MaxLength = 2
        Me.TextBoxSyouyoDay.Name = "TextBoxSyouyoDay"
        Me.TextBoxSyouyoDay.Size = New System.Drawing.Size(24, 19)
        Me.TextBoxSyouyoDay.TabIndex = 13
        Me.TextBoxSyouyoDay.TabStop = False
        Me.TextBoxSyouyoDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "賞与支払日"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.LabelSyouyoNinzu)
        Me.Panel5.Controls.Add(Me.LabelSyouyoHelp)
        Me.Panel5.Location = New System.Drawing.Point(745, 8)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(176, 24)
        Me.Panel5.TabIndex = 10
        '
        'LabelSyouyoNinzu
        '
        Me.LabelSyouyoNinzu.BackColor = System.Drawing.Color.GhostWhite
        Me.LabelSyouyoNinzu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSyouyoNinzu.Location = New System.Drawing.Point(109, 0)
        Me.LabelSyouyoNinzu.Name = "LabelSyouyoNinzu"
        Me.LabelSyouyoNinzu.Size = New System.Drawing.Size(65, 22)
        Me.LabelSyouyoNinzu.TabIndex = 3
        Me.LabelSyouyoNinzu.Text = "合計 300名"
        Me.LabelSyouyoNinzu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSyouyoHelp
        '
        Me.LabelSyouyoHelp.BackColor = System.Drawing.Color.RoyalBlue
        Me.LabelSyouyoHelp.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelSyouyoHelp.ForeColor = System.Drawing.Color.White
        Me.LabelSyouyoHelp.Location = New System.Drawing.Point(0, 0)
        Me.LabelSyouyoHelp.Name = "LabelSyouyoHelp"
        Me.LabelSyouyoHelp.Size = New System.Drawing.Size(109, 22)
        Me.LabelSyouyoHelp.TabIndex = 2
        Me.LabelSyouyoHelp.Text = "賞与回数"
        Me.LabelSyouyoHelp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(571, 9)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(155, 20)
        Me.ComboBoxHaizoku.TabIndex = 9
        Me.ComboBoxHaizoku.TabStop = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(533, 9)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(38, 20)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "配属"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(359, 9)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(155, 20)
        Me.ComboBoxSyozoku.TabIndex = 7
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(315, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "所属"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSanteiStart
        '
        Me.LabelSanteiStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSanteiStart.Location = New System.Drawing.Point(74, 10)
        Me.LabelSanteiStart.Name = "LabelSanteiStart"
        Me.LabelSanteiStart.Size = New System.Drawing.Size(93, 20)
        Me.LabelSanteiStart.TabIndex = 5
        Me.LabelSanteiStart.Text = "平成23年4月"
        Me.LabelSanteiStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "賞与年月"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonSearch)
        Me.Panel1.Controls.Add(Me.ButtonSortOrder)
        Me.Panel1.Controls.Add(Me.ButtonTutiPrint)
        Me.Panel1.Controls.Add(Me.ButtonKeisan)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.ButtonCsv)
        Me.Panel1.Controls.Add(Me.ButtonPrint)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 574)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(929, 46)
        Me.Panel1.TabIndex = 5
        '
        'ButtonSearch
        '
        Me.ButtonSearch.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSearch.Image = CType(resources.GetObject("ButtonSearch.Image"), System.Drawing.Image)
        Me.ButtonSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSearch.Location = New System.Drawing.Point(380, 7)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSearch.TabIndex = 20
        Me.ButtonSearch.TabStop = False
        Me.ButtonSearch.Text = "絞込(F3)"
        Me.ButtonSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSearch.UseVisualStyleBackColor = True
        '
        'ButtonSortOrder
        '
        Me.ButtonSortOrder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSortOrder.Location = New System.Drawing.Point(740, 7)
        Me.ButtonSortOrder.Name = "ButtonSortOrder"
        Me.ButtonSortOrder.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSortOrder.TabIndex = 18
        Me.ButtonSortOrder.TabStop = False
        Me.ButtonSortOrder.Text = "表示順番(&S)"
        Me.ButtonSortOrder.UseVisualStyleBackColor = True
        '
        'ButtonTutiPrint
        '
        Me.ButtonTutiPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonTutiPrint.Location = New System.Drawing.Point(105, 7)
        Me.ButtonTutiPrint.Name = "ButtonTutiPrint"
        Me.ButtonTutiPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonTutiPrint.TabIndex = 17
        Me.ButtonTutiPrint.TabStop = False
        Me.ButtonTutiPrint.Text = "通知印刷(&T)"
        Me.ButtonTutiPrint.UseVisualStyleBackColor = True
        '
        'ButtonKeisan
        '
        Me.ButtonKeisan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonKeisan.Location = New System.Drawing.Point(287, 7)
        Me.ButtonKeisan.Name = "ButtonKeisan"
        Me.ButtonKeisan.Size = New System.Drawing.Size(85, 32)
        Me.ButtonKeisan.TabIndex = 16
        Me.ButtonKeisan.TabStop = False
        Me.ButtonKeisan.Text = "再計算(&V)"
        Me.ButtonKeisan.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.LabelJougen)
        Me.Panel6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel6.Location = New System.Drawing.Point(475, 7)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(251, 31)
        Me.Panel6.TabIndex = 15
        '
        'LabelJougen
        '
        Me.LabelJougen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelJougen.ForeColor = System.Drawing.Color.Red
        Me.LabelJougen.Location = New System.Drawing.Point(0, 0)
        Me.LabelJougen.Name = "LabelJougen"
        Me.LabelJougen.Size = New System.Drawing.Size(251, 31)
        Me.LabelJougen.TabIndex = 0
        Me.LabelJougen.Text = "健保上限額：150千円"
        Me.LabelJougen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonCsv
        '
        Me.ButtonCsv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCsv.Location = New System.Drawing.Point(196, 7)
        Me.ButtonCsv.Name = "ButtonCsv"
        Me.ButtonCsv.Size = New System.Drawing.Size(85, 32)
        Me.ButtonCsv.TabIndex = 14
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
        Me.ButtonPrint.TabIndex = 13
        Me.ButtonPrint.TabStop = False
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(831, 7)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 12
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel19)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(929, 534)
        Me.Panel3.TabIndex = 6
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.gridSantei)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel19.Location = New System.Drawing.Point(0, 0)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Panel19.Size = New System.Drawing.Size(929, 534)
        Me.Panel19.TabIndex = 8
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
        Me.gridSantei.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column12, Me.Column2, Me.Column10, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column1, Me.Column11})
        Me.gridSantei.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSantei.Location = New System.Drawing.Point(8, 0)
        Me.gridSantei.MultiSelect = False
        Me.gridSantei.Name = "gridSantei"
        Me.gridSantei.RowHeadersVisible = False
        Me.gridSantei.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridSantei.RowTemplate.Height = 21
        Me.gridSantei.Size = New System.Drawing.Size(913, 534)
        Me.gridSantei.TabIndex = 6
        '
        'Column12
        '
        Me.Column12.Frozen = True
        Me.Column12.HeaderText = "作成"
        Me.Column12.Name = "Column12"
        Me.Column12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column12.Width = 40
        '
        'Column2
        '
        Me.Column2.Frozen = True
        Me.Column2.HeaderText = "職員ID"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.Width = 60
        '
        'Column10
        '
        Me.Column10.Frozen = True
        Me.Column10.HeaderText = "氏名"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "整理番号"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 80
        '
        'Column4
        '
        Me.Column4.HeaderText = "厚年整理番号"
        Me.Column4.Name = "Column4"
        Me.Column4.Visible = False
        Me.Column4.Width = 90
        '
        'Column5
        '
        Me.Column5.HeaderText = "生年月日"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column6.HeaderText = "性別"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.Width = 40
        '
        'Column7
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle2.Format = "#,0"
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column7.HeaderText = "支払額（現金)"
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Width = 80
        '
        'Column8
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle3.Format = "#,##0"
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column8.HeaderText = "支払額(現物)"
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.Width = 80
        '
        'Column9
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle5.Format = "#,##0"
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column9.HeaderText = "合計額"
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Width = 80
        '
        'Column1
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        DataGridViewCellStyle6.Format = "#,##0"
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column1.HeaderText = "標準賞与額（健保）"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 80
        '
        'Column11
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
        DataGridViewCellStyle7.Format = "#,##0"
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column11.HeaderText = "標準賞与額（厚年）"
        Me.Column11.Name = "Column11"
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column11.Width = 80
        '
        'FormHoken_SyoyoShiharai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(929, 620)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormHoken_SyoyoShiharai"
        Me.ShowInTaskbar = False
        Me.Text = "賞与支払報告書"
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        CType(Me.gridSantei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ButtonCsv As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents LabelSanteiStart As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHaizoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents gridSantei As DataGridViewEx
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSyouyoDay As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelSyouyoNinzu As System.Windows.Forms.Label
    Friend WithEvents LabelSyouyoHelp As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents LabelJougen As System.Windows.Forms.Label
    Friend WithEvents ButtonKeisan As System.Windows.Forms.Button
    Friend WithEvents ButtonTutiPrint As System.Windows.Forms.Button
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonSortOrder As System.Windows.Forms.Button
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button

End Class
