<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMas_SyokuinHoken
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

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMas_SyokuinHoken))
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.LabelCount = New System.Windows.Forms.Label()
		Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox()
		Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.ButtonSearch = New System.Windows.Forms.Button()
		Me.ButtonAllSelect = New System.Windows.Forms.Button()
		Me.ButtonCsv = New System.Windows.Forms.Button()
		Me.ButtonPrintTuti = New System.Windows.Forms.Button()
		Me.ButtonImport = New System.Windows.Forms.Button()
		Me.ButtonLisyPrint = New System.Windows.Forms.Button()
		Me.ButtonClose = New System.Windows.Forms.Button()
		Me.PanelGrid = New System.Windows.Forms.Panel()
		Me.GridSyokuin = New AldaZo.DataGridViewEx()
		Me.Column12 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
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
		Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
		Me.Panel3.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.PanelGrid.SuspendLayout()
		CType(Me.GridSyokuin, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Panel3
		'
		Me.Panel3.BackColor = System.Drawing.Color.Transparent
		Me.Panel3.Controls.Add(Me.Panel2)
		Me.Panel3.Controls.Add(Me.LabelCount)
		Me.Panel3.Controls.Add(Me.ComboBoxHaizoku)
		Me.Panel3.Controls.Add(Me.ComboBoxSyozoku)
		Me.Panel3.Controls.Add(Me.Label2)
		Me.Panel3.Controls.Add(Me.Label1)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel3.Location = New System.Drawing.Point(0, 0)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(927, 41)
		Me.Panel3.TabIndex = 4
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
		Me.Label6.BackColor = System.Drawing.Color.Purple
		Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
		Me.Label6.ForeColor = System.Drawing.Color.White
		Me.Label6.Location = New System.Drawing.Point(0, 0)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(73, 20)
		Me.Label6.TabIndex = 0
		Me.Label6.Text = "年金・保険"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LabelCount
		'
		Me.LabelCount.ForeColor = System.Drawing.Color.MediumBlue
		Me.LabelCount.Location = New System.Drawing.Point(726, 6)
		Me.LabelCount.Name = "LabelCount"
		Me.LabelCount.Size = New System.Drawing.Size(180, 29)
		Me.LabelCount.TabIndex = 8
		Me.LabelCount.Text = "表示人数 100人"
		Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ComboBoxHaizoku
		'
		Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxHaizoku.FormattingEnabled = True
		Me.ComboBoxHaizoku.Location = New System.Drawing.Point(380, 11)
		Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
		Me.ComboBoxHaizoku.Size = New System.Drawing.Size(156, 20)
		Me.ComboBoxHaizoku.TabIndex = 3
		Me.ComboBoxHaizoku.TabStop = False
		'
		'ComboBoxSyozoku
		'
		Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxSyozoku.FormattingEnabled = True
		Me.ComboBoxSyozoku.Location = New System.Drawing.Point(159, 11)
		Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
		Me.ComboBoxSyozoku.Size = New System.Drawing.Size(156, 20)
		Me.ComboBoxSyozoku.TabIndex = 2
		Me.ComboBoxSyozoku.TabStop = False
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(333, 11)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(41, 20)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "配属"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(115, 11)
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
		Me.Panel1.Controls.Add(Me.ButtonAllSelect)
		Me.Panel1.Controls.Add(Me.ButtonCsv)
		Me.Panel1.Controls.Add(Me.ButtonPrintTuti)
		Me.Panel1.Controls.Add(Me.ButtonImport)
		Me.Panel1.Controls.Add(Me.ButtonLisyPrint)
		Me.Panel1.Controls.Add(Me.ButtonClose)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel1.Location = New System.Drawing.Point(0, 572)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(927, 46)
		Me.Panel1.TabIndex = 5
		'
		'ButtonSearch
		'
		Me.ButtonSearch.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonSearch.Image = CType(resources.GetObject("ButtonSearch.Image"), System.Drawing.Image)
		Me.ButtonSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonSearch.Location = New System.Drawing.Point(470, 7)
		Me.ButtonSearch.Name = "ButtonSearch"
		Me.ButtonSearch.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
		Me.ButtonSearch.Size = New System.Drawing.Size(85, 32)
		Me.ButtonSearch.TabIndex = 20
		Me.ButtonSearch.TabStop = False
		Me.ButtonSearch.Text = "絞込(F3)"
		Me.ButtonSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ButtonSearch.UseVisualStyleBackColor = True
		'
		'ButtonAllSelect
		'
		Me.ButtonAllSelect.BackColor = System.Drawing.Color.Aquamarine
		Me.ButtonAllSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonAllSelect.Location = New System.Drawing.Point(377, 7)
		Me.ButtonAllSelect.Name = "ButtonAllSelect"
		Me.ButtonAllSelect.Size = New System.Drawing.Size(85, 32)
		Me.ButtonAllSelect.TabIndex = 8
		Me.ButtonAllSelect.Text = "全解除(&S)"
		Me.ButtonAllSelect.UseVisualStyleBackColor = False
		'
		'ButtonCsv
		'
		Me.ButtonCsv.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonCsv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonCsv.Location = New System.Drawing.Point(286, 7)
		Me.ButtonCsv.Name = "ButtonCsv"
		Me.ButtonCsv.Size = New System.Drawing.Size(85, 32)
		Me.ButtonCsv.TabIndex = 7
		Me.ButtonCsv.Text = "CSV出力(&O)"
		Me.ButtonCsv.UseVisualStyleBackColor = True
		'
		'ButtonPrintTuti
		'
		Me.ButtonPrintTuti.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonPrintTuti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonPrintTuti.Location = New System.Drawing.Point(103, 7)
		Me.ButtonPrintTuti.Name = "ButtonPrintTuti"
		Me.ButtonPrintTuti.Size = New System.Drawing.Size(85, 32)
		Me.ButtonPrintTuti.TabIndex = 6
		Me.ButtonPrintTuti.Text = "通知印刷(&T)"
		Me.ButtonPrintTuti.UseVisualStyleBackColor = True
		'
		'ButtonImport
		'
		Me.ButtonImport.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonImport.Location = New System.Drawing.Point(194, 7)
		Me.ButtonImport.Name = "ButtonImport"
		Me.ButtonImport.Size = New System.Drawing.Size(85, 32)
		Me.ButtonImport.TabIndex = 5
		Me.ButtonImport.Text = "取込(&I)"
		Me.ButtonImport.UseVisualStyleBackColor = True
		'
		'ButtonLisyPrint
		'
		Me.ButtonLisyPrint.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonLisyPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ButtonLisyPrint.Location = New System.Drawing.Point(12, 7)
		Me.ButtonLisyPrint.Name = "ButtonLisyPrint"
		Me.ButtonLisyPrint.Size = New System.Drawing.Size(85, 32)
		Me.ButtonLisyPrint.TabIndex = 4
		Me.ButtonLisyPrint.Text = "一覧印刷(&P)"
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
		Me.ButtonClose.Text = "閉じる(&X)"
		Me.ButtonClose.UseVisualStyleBackColor = True
		'
		'PanelGrid
		'
		Me.PanelGrid.Controls.Add(Me.GridSyokuin)
		Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PanelGrid.Location = New System.Drawing.Point(0, 41)
		Me.PanelGrid.Name = "PanelGrid"
		Me.PanelGrid.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
		Me.PanelGrid.Size = New System.Drawing.Size(927, 531)
		Me.PanelGrid.TabIndex = 6
		'
		'GridSyokuin
		'
		Me.GridSyokuin.AllowUserToAddRows = False
		Me.GridSyokuin.AllowUserToDeleteRows = False
		Me.GridSyokuin.AllowUserToResizeRows = False
		DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle34.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.GridSyokuin.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle34
		Me.GridSyokuin.ColumnHeadersHeight = 40
		Me.GridSyokuin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		Me.GridSyokuin.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column12, Me.SyokuinID, Me.Column2, Me.Column3, Me.SyokuinName, Me.Column1, Me.Column4, Me.Column5, Me.Column8, Me.Column9, Me.Column6, Me.Column10, Me.Column11, Me.Column7, Me.Column13, Me.Column14})
		Me.GridSyokuin.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GridSyokuin.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.GridSyokuin.Location = New System.Drawing.Point(8, 0)
		Me.GridSyokuin.MultiSelect = False
		Me.GridSyokuin.Name = "GridSyokuin"
		Me.GridSyokuin.RowHeadersVisible = False
		Me.GridSyokuin.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
		Me.GridSyokuin.RowTemplate.Height = 21
		Me.GridSyokuin.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		Me.GridSyokuin.Size = New System.Drawing.Size(911, 531)
		Me.GridSyokuin.TabIndex = 0
		'
		'Column12
		'
		Me.Column12.HeaderText = "印刷"
		Me.Column12.Name = "Column12"
		Me.Column12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
		Me.Column12.Width = 40
		'
		'SyokuinID
		'
		DataGridViewCellStyle35.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.SyokuinID.DefaultCellStyle = DataGridViewCellStyle35
		Me.SyokuinID.HeaderText = "職員ID"
		Me.SyokuinID.Name = "SyokuinID"
		Me.SyokuinID.ReadOnly = True
		Me.SyokuinID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.SyokuinID.Width = 60
		'
		'Column2
		'
		DataGridViewCellStyle36.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.Column2.DefaultCellStyle = DataGridViewCellStyle36
		Me.Column2.HeaderText = "部門名"
		Me.Column2.Name = "Column2"
		Me.Column2.ReadOnly = True
		Me.Column2.Width = 124
		'
		'Column3
		'
		DataGridViewCellStyle37.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.Column3.DefaultCellStyle = DataGridViewCellStyle37
		Me.Column3.HeaderText = "配属名"
		Me.Column3.Name = "Column3"
		Me.Column3.ReadOnly = True
		'
		'SyokuinName
		'
		DataGridViewCellStyle38.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
		Me.SyokuinName.DefaultCellStyle = DataGridViewCellStyle38
		Me.SyokuinName.HeaderText = "氏名"
		Me.SyokuinName.Name = "SyokuinName"
		Me.SyokuinName.ReadOnly = True
		Me.SyokuinName.Width = 124
		'
		'Column1
		'
		Me.Column1.HeaderText = "整理番号"
		Me.Column1.MaxInputLength = 10
		Me.Column1.Name = "Column1"
		Me.Column1.Width = 60
		'
		'Column4
		'
		Me.Column4.HeaderText = "取得年月日"
		Me.Column4.MaxInputLength = 10
		Me.Column4.Name = "Column4"
		Me.Column4.Width = 80
		'
		'Column5
		'
		DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle39.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle39.Format = "#,##0"
		Me.Column5.DefaultCellStyle = DataGridViewCellStyle39
		Me.Column5.HeaderText = "報酬月額"
		Me.Column5.MaxInputLength = 10
		Me.Column5.Name = "Column5"
		Me.Column5.ToolTipText = "標準報酬月額（健康保険）"
		Me.Column5.Width = 50
		'
		'Column8
		'
		DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle40.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle40.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Column8.DefaultCellStyle = DataGridViewCellStyle40
		Me.Column8.HeaderText = "単位"
		Me.Column8.Name = "Column8"
		Me.Column8.ReadOnly = True
		Me.Column8.Width = 30
		'
		'Column9
		'
		DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle41.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Column9.DefaultCellStyle = DataGridViewCellStyle41
		Me.Column9.HeaderText = "等級"
		Me.Column9.MaxInputLength = 2
		Me.Column9.Name = "Column9"
		Me.Column9.ToolTipText = "等級（健康保険）"
		Me.Column9.Width = 40
		'
		'Column6
		'
		DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle42.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
		DataGridViewCellStyle42.Format = "#,##0"
		Me.Column6.DefaultCellStyle = DataGridViewCellStyle42
		Me.Column6.HeaderText = "報酬月額"
		Me.Column6.MaxInputLength = 10
		Me.Column6.Name = "Column6"
		Me.Column6.ToolTipText = "標準報酬月額（厚生年金）"
		Me.Column6.Width = 50
		'
		'Column10
		'
		DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle31.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
		DataGridViewCellStyle31.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Column10.DefaultCellStyle = DataGridViewCellStyle31
		Me.Column10.HeaderText = "単位"
		Me.Column10.Name = "Column10"
		Me.Column10.ReadOnly = True
		Me.Column10.Width = 30
		'
		'Column11
		'
		DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle32.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer))
		Me.Column11.DefaultCellStyle = DataGridViewCellStyle32
		Me.Column11.HeaderText = "等級"
		Me.Column11.MaxInputLength = 2
		Me.Column11.Name = "Column11"
		Me.Column11.ToolTipText = "等級（厚生年金）"
		Me.Column11.Width = 40
		'
		'Column7
		'
		Me.Column7.HeaderText = "改定年月"
		Me.Column7.MaxInputLength = 7
		Me.Column7.Name = "Column7"
		Me.Column7.Width = 80
		'
		'Column13
		'
		Me.Column13.HeaderText = "年金"
		Me.Column13.Name = "Column13"
		Me.Column13.Visible = False
		'
		'Column14
		'
		Me.Column14.HeaderText = "健康保険"
		Me.Column14.Name = "Column14"
		Me.Column14.Visible = False
		'
		'FormMas_SyokuinHoken
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(238, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(927, 618)
		Me.Controls.Add(Me.PanelGrid)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.Panel3)
		Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Name = "FormMas_SyokuinHoken"
		Me.ShowInTaskbar = False
		Me.Text = "職員情報 - 年金・保険"
		Me.Panel3.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.PanelGrid.ResumeLayout(False)
		CType(Me.GridSyokuin, System.ComponentModel.ISupportInitialize).EndInit()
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
	Friend WithEvents ButtonClose As System.Windows.Forms.Button
	Friend WithEvents PanelGrid As System.Windows.Forms.Panel
	Friend WithEvents GridSyokuin As AldaZo.DataGridViewEx
	Friend WithEvents ButtonLisyPrint As System.Windows.Forms.Button
	Friend WithEvents ButtonImport As System.Windows.Forms.Button
	Friend WithEvents ButtonPrintTuti As System.Windows.Forms.Button
	Friend WithEvents ButtonCsv As System.Windows.Forms.Button
	Friend WithEvents ButtonAllSelect As System.Windows.Forms.Button
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents Column12 As System.Windows.Forms.DataGridViewCheckBoxColumn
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
	Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ButtonSearch As System.Windows.Forms.Button
End Class
