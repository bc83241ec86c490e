<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOther_TeikiSyoukyu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOther_TeikiSyoukyu))
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.ButtonReCalc = New System.Windows.Forms.Button
        Me.ButtonCsv = New System.Windows.Forms.Button
        Me.ButtonListPrint = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.LabelSyoriNendo = New System.Windows.Forms.Label
        Me.ButtonMonthChange = New System.Windows.Forms.Button
        Me.LabelKikan = New System.Windows.Forms.Label
        Me.ComboBoxKinmuSyubetu = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ButtonBeforeYear = New System.Windows.Forms.Button
        Me.ButtonNextYear = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxYear = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.LabelCount = New System.Windows.Forms.Label
        Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.gridTeikiSyoukyu = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.gridTeikiSyoukyu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.ButtonSearch)
        Me.Panel1.Controls.Add(Me.ButtonReCalc)
        Me.Panel1.Controls.Add(Me.ButtonCsv)
        Me.Panel1.Controls.Add(Me.ButtonListPrint)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 572)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(927, 46)
        Me.Panel1.TabIndex = 7
        '
        'ButtonSearch
        '
        Me.ButtonSearch.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSearch.Image = CType(resources.GetObject("ButtonSearch.Image"), System.Drawing.Image)
        Me.ButtonSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSearch.Location = New System.Drawing.Point(286, 7)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSearch.TabIndex = 23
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
        'ButtonListPrint
        '
        Me.ButtonListPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonListPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonListPrint.Location = New System.Drawing.Point(12, 7)
        Me.ButtonListPrint.Name = "ButtonListPrint"
        Me.ButtonListPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonListPrint.TabIndex = 4
        Me.ButtonListPrint.TabStop = False
        Me.ButtonListPrint.Text = "印刷(&P)"
        Me.ButtonListPrint.UseVisualStyleBackColor = True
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
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.MintCream
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.ButtonMonthChange)
        Me.Panel3.Controls.Add(Me.LabelKikan)
        Me.Panel3.Controls.Add(Me.ComboBoxKinmuSyubetu)
        Me.Panel3.Controls.Add(Me.Label8)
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
        Me.Panel3.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LabelSyoriNendo)
        Me.Panel4.Location = New System.Drawing.Point(12, 38)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(103, 20)
        Me.Panel4.TabIndex = 28
        '
        'LabelSyoriNendo
        '
        Me.LabelSyoriNendo.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.LabelSyoriNendo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSyoriNendo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSyoriNendo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSyoriNendo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSyoriNendo.Location = New System.Drawing.Point(0, 0)
        Me.LabelSyoriNendo.Name = "LabelSyoriNendo"
        Me.LabelSyoriNendo.Size = New System.Drawing.Size(103, 20)
        Me.LabelSyoriNendo.TabIndex = 0
        Me.LabelSyoriNendo.Text = "2012年処理"
        Me.LabelSyoriNendo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonMonthChange
        '
        Me.ButtonMonthChange.Location = New System.Drawing.Point(302, 8)
        Me.ButtonMonthChange.Name = "ButtonMonthChange"
        Me.ButtonMonthChange.Size = New System.Drawing.Size(75, 23)
        Me.ButtonMonthChange.TabIndex = 27
        Me.ButtonMonthChange.TabStop = False
        Me.ButtonMonthChange.Text = "年変更"
        Me.ButtonMonthChange.UseVisualStyleBackColor = True
        '
        'LabelKikan
        '
        Me.LabelKikan.BackColor = System.Drawing.Color.MediumBlue
        Me.LabelKikan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelKikan.ForeColor = System.Drawing.Color.White
        Me.LabelKikan.Location = New System.Drawing.Point(383, 7)
        Me.LabelKikan.Name = "LabelKikan"
        Me.LabelKikan.Size = New System.Drawing.Size(280, 24)
        Me.LabelKikan.TabIndex = 25
        Me.LabelKikan.Text = "Label9"
        Me.LabelKikan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxKinmuSyubetu
        '
        Me.ComboBoxKinmuSyubetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKinmuSyubetu.FormattingEnabled = True
        Me.ComboBoxKinmuSyubetu.Location = New System.Drawing.Point(642, 37)
        Me.ComboBoxKinmuSyubetu.Name = "ComboBoxKinmuSyubetu"
        Me.ComboBoxKinmuSyubetu.Size = New System.Drawing.Size(130, 20)
        Me.ComboBoxKinmuSyubetu.TabIndex = 24
        Me.ComboBoxKinmuSyubetu.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(580, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 20)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "勤務種別"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ButtonBeforeYear)
        Me.Panel5.Controls.Add(Me.ButtonNextYear)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.TextBoxYear)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Location = New System.Drawing.Point(120, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(179, 19)
        Me.Panel5.TabIndex = 15
        '
        'ButtonBeforeYear
        '
        Me.ButtonBeforeYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonBeforeYear.Location = New System.Drawing.Point(142, 0)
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
        Me.ButtonNextYear.Location = New System.Drawing.Point(123, 0)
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
        Me.Label4.Location = New System.Drawing.Point(93, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 19)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "年"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxYear
        '
        Me.TextBoxYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxYear.Location = New System.Drawing.Point(52, 0)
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
        Me.Label3.Size = New System.Drawing.Size(52, 19)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "処理年 "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Location = New System.Drawing.Point(12, 11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(103, 20)
        Me.Panel2.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.MidnightBlue
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "定期昇給"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCount
        '
        Me.LabelCount.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelCount.Location = New System.Drawing.Point(808, 38)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(98, 19)
        Me.LabelCount.TabIndex = 8
        Me.LabelCount.Text = "表示人数 100人"
        Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(398, 37)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxHaizoku.TabIndex = 3
        Me.ComboBoxHaizoku.TabStop = False
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(171, 37)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxSyozoku.TabIndex = 2
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(351, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "配属"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(127, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "所属"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.MintCream
        Me.Panel6.Controls.Add(Me.gridTeikiSyoukyu)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 64)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Panel6.Size = New System.Drawing.Size(927, 508)
        Me.Panel6.TabIndex = 9
        '
        'gridTeikiSyoukyu
        '
        Me.gridTeikiSyoukyu.AllowUserToAddRows = False
        Me.gridTeikiSyoukyu.AllowUserToDeleteRows = False
        Me.gridTeikiSyoukyu.AllowUserToResizeRows = False
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle68.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle68.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle68.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle68.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle68.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle68.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridTeikiSyoukyu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle68
        Me.gridTeikiSyoukyu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridTeikiSyoukyu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.gridTeikiSyoukyu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridTeikiSyoukyu.Location = New System.Drawing.Point(8, 0)
        Me.gridTeikiSyoukyu.Name = "gridTeikiSyoukyu"
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle69.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle69.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle69.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle69.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle69.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle69.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridTeikiSyoukyu.RowHeadersDefaultCellStyle = DataGridViewCellStyle69
        Me.gridTeikiSyoukyu.RowHeadersVisible = False
        Me.gridTeikiSyoukyu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridTeikiSyoukyu.RowTemplate.Height = 21
        Me.gridTeikiSyoukyu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridTeikiSyoukyu.Size = New System.Drawing.Size(911, 508)
        Me.gridTeikiSyoukyu.TabIndex = 0
        '
        'Column1
        '
        DataGridViewCellStyle70.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle70
        Me.Column1.HeaderText = "職員ID"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 60
        '
        'Column2
        '
        DataGridViewCellStyle71.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle71
        Me.Column2.HeaderText = "配属名"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 90
        '
        'Column3
        '
        DataGridViewCellStyle72.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle72
        Me.Column3.HeaderText = "氏名"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 114
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle75.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle75
        Me.DataGridViewTextBoxColumn1.HeaderText = "職員ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle76.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle76
        Me.DataGridViewTextBoxColumn2.HeaderText = "配属名"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 90
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle77.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle77
        Me.DataGridViewTextBoxColumn3.HeaderText = "氏名"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 114
        '
        'FormOther_TeikiSyoukyu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 618)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "FormOther_TeikiSyoukyu"
        Me.ShowInTaskbar = False
        Me.Text = "定期昇給"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.gridTeikiSyoukyu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonReCalc As System.Windows.Forms.Button
    Friend WithEvents ButtonCsv As System.Windows.Forms.Button
    Friend WithEvents ButtonListPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelKikan As System.Windows.Forms.Label
    Friend WithEvents ComboBoxKinmuSyubetu As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ButtonBeforeYear As System.Windows.Forms.Button
    Friend WithEvents ButtonNextYear As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxYear As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHaizoku As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents gridTeikiSyoukyu As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonMonthChange As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents LabelSyoriNendo As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
End Class
