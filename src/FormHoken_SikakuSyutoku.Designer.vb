<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHoken_SikakuSyutoku
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormHoken_SikakuSyutoku))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonSearch = New System.Windows.Forms.Button()
        Me.ButtonSortOrder = New System.Windows.Forms.Button()
        Me.ButtonAllSelect = New System.Windows.Forms.Button()
        Me.ButtonSet = New System.Windows.Forms.Button()
        Me.ButtonDisplay = New System.Windows.Forms.Button()
        Me.ButtonSyuukei = New System.Windows.Forms.Button()
        Me.ButtonCsv = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LabelSanteiCount = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelSanteiStart = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.gridSyutoku = New AldaZo.DataGridViewEx()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel19.SuspendLayout()
        CType(Me.gridSyutoku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.Panel1.TabIndex = 7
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
        Me.ButtonAllSelect.Text = "印刷全解除(&S)"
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(200, Byte), Integer))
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
        Me.Panel2.TabIndex = 8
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
        Me.Label27.BackColor = System.Drawing.Color.DarkGreen
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(0, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(67, 22)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "資格取得"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(549, 9)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(155, 20)
        Me.ComboBoxHaizoku.TabIndex = 7
        Me.ComboBoxHaizoku.TabStop = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(516, 10)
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
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(348, 9)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(155, 20)
        Me.ComboBoxSyozoku.TabIndex = 5
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(314, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "所属"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelSanteiStart
        '
        Me.LabelSanteiStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSanteiStart.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelSanteiStart.Location = New System.Drawing.Point(83, 9)
        Me.LabelSanteiStart.Name = "LabelSanteiStart"
        Me.LabelSanteiStart.Size = New System.Drawing.Size(216, 20)
        Me.LabelSanteiStart.TabIndex = 3
        Me.LabelSanteiStart.Text = "平成23年04月01日～平成23年04月30日"
        Me.LabelSanteiStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label2.Location = New System.Drawing.Point(6, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "資格取得日"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.gridSyutoku)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel19.Location = New System.Drawing.Point(0, 40)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Panel19.Size = New System.Drawing.Size(970, 544)
        Me.Panel19.TabIndex = 9
        '
        'gridSyutoku
        '
        Me.gridSyutoku.AllowUserToAddRows = False
        Me.gridSyutoku.AllowUserToDeleteRows = False
        Me.gridSyutoku.AllowUserToResizeColumns = False
        Me.gridSyutoku.AllowUserToResizeRows = False
        Me.gridSyutoku.BackgroundColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridSyutoku.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.gridSyutoku.ColumnHeadersHeight = 40
        Me.gridSyutoku.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSyutoku.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column10, Me.Column5, Me.Column7, Me.Column8, Me.Column3, Me.Column4, Me.Column6, Me.Column24, Me.Column26, Me.Column20, Me.Column35, Me.Column9, Me.Column40})
        Me.gridSyutoku.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSyutoku.Location = New System.Drawing.Point(4, 0)
        Me.gridSyutoku.MultiSelect = False
        Me.gridSyutoku.Name = "gridSyutoku"
        Me.gridSyutoku.RowHeadersVisible = False
        Me.gridSyutoku.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridSyutoku.RowTemplate.Height = 21
        Me.gridSyutoku.Size = New System.Drawing.Size(962, 544)
        Me.gridSyutoku.TabIndex = 6
        '
        'Column1
        '
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "印刷"
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.Width = 40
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
        'Column5
        '
        Me.Column5.HeaderText = "生年月日"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column7
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column7.HeaderText = "性別"
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 40
        '
        'Column8
        '
        Me.Column8.HeaderText = "取得区分"
        Me.Column8.Name = "Column8"
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column8.Width = 80
        '
        'Column3
        '
        Me.Column3.HeaderText = "整理番号"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.HeaderText = "基礎年金番号"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 90
        '
        'Column6
        '
        Me.Column6.HeaderText = "資格取得年月日"
        Me.Column6.Name = "Column6"
        '
        'Column24
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Format = "#,##0"
        Me.Column24.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column24.HeaderText = "報酬月額"
        Me.Column24.MaxInputLength = 10
        Me.Column24.Name = "Column24"
        Me.Column24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column24.ToolTipText = "従前の標準報酬月額（健康保険）"
        Me.Column24.Width = 50
        '
        'Column26
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.Format = "#,##0"
        Me.Column26.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column26.HeaderText = "単位"
        Me.Column26.Name = "Column26"
        Me.Column26.ReadOnly = True
        Me.Column26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column26.ToolTipText = "従前の標準報酬月額（厚生年金）"
        Me.Column26.Width = 30
        '
        'Column20
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Format = "#,##0"
        Me.Column20.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column20.HeaderText = "報酬月額"
        Me.Column20.MaxInputLength = 10
        Me.Column20.Name = "Column20"
        Me.Column20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column20.ToolTipText = "決定の標準報酬月額（健康保険）"
        Me.Column20.Width = 50
        '
        'Column35
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column35.DefaultCellStyle = DataGridViewCellStyle10
        Me.Column35.HeaderText = "単位"
        Me.Column35.Name = "Column35"
        Me.Column35.ReadOnly = True
        Me.Column35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column35.Width = 30
        '
        'Column9
        '
        Me.Column9.HeaderText = "被扶養者"
        Me.Column9.Name = "Column9"
        Me.Column9.Width = 60
        '
        'Column40
        '
        Me.Column40.HeaderText = "フリガナ"
        Me.Column40.Name = "Column40"
        Me.Column40.Visible = False
        '
        'FormHoken_SikakuSyutoku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(970, 630)
        Me.Controls.Add(Me.Panel19)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "FormHoken_SikakuSyutoku"
        Me.Text = "社会保険　資格取得届"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        CType(Me.gridSyutoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonSortOrder As System.Windows.Forms.Button
    Friend WithEvents ButtonAllSelect As System.Windows.Forms.Button
    Friend WithEvents ButtonSet As System.Windows.Forms.Button
    Friend WithEvents ButtonDisplay As System.Windows.Forms.Button
    Friend WithEvents ButtonSyuukei As System.Windows.Forms.Button
    Friend WithEvents ButtonCsv As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents LabelSanteiCount As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHaizoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelSanteiStart As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents gridSyutoku As AldaZo.DataGridViewEx
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column40 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
