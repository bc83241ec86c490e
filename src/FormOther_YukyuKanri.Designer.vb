<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOther_YukyuKanri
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LabelSyoriNendo = New System.Windows.Forms.Label()
        Me.TextBoxYear = New System.Windows.Forms.TextBox()
        Me.ButtonBeforeYear = New System.Windows.Forms.Button()
        Me.ButtonNextYear = New System.Windows.Forms.Button()
        Me.ButtonYearChange = New System.Windows.Forms.Button()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.gridYukyu = New AldaZo.DataGridViewEx()
        Me.ColumnSyokuinID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSyozoku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnHaizoku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnKinmuSyubetu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnKurikoshi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnFuyo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnGoukei = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSyouka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnZan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonEdit = New System.Windows.Forms.Button()
        Me.ButtonComment = New System.Windows.Forms.Button()
        Me.ButtonDateConvert = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        CType(Me.gridYukyu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelSyoriNendo
        '
        Me.LabelSyoriNendo.AutoSize = True
        Me.LabelSyoriNendo.Location = New System.Drawing.Point(12, 17)
        Me.LabelSyoriNendo.Name = "LabelSyoriNendo"
        Me.LabelSyoriNendo.Size = New System.Drawing.Size(80, 12)
        Me.LabelSyoriNendo.TabIndex = 0
        Me.LabelSyoriNendo.Text = "年度処理"
        '
        'ButtonBeforeYear
        '
        Me.ButtonBeforeYear.Location = New System.Drawing.Point(120, 12)
        Me.ButtonBeforeYear.Name = "ButtonBeforeYear"
        Me.ButtonBeforeYear.Size = New System.Drawing.Size(24, 22)
        Me.ButtonBeforeYear.TabIndex = 1
        Me.ButtonBeforeYear.Text = "-"
        Me.ButtonBeforeYear.UseVisualStyleBackColor = True
        '
        'TextBoxYear
        '
        Me.TextBoxYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxYear.Location = New System.Drawing.Point(146, 13)
        Me.TextBoxYear.MaxLength = 4
        Me.TextBoxYear.Name = "TextBoxYear"
        Me.TextBoxYear.Size = New System.Drawing.Size(44, 19)
        Me.TextBoxYear.TabIndex = 2
        '
        'ButtonNextYear
        '
        Me.ButtonNextYear.Location = New System.Drawing.Point(192, 12)
        Me.ButtonNextYear.Name = "ButtonNextYear"
        Me.ButtonNextYear.Size = New System.Drawing.Size(24, 22)
        Me.ButtonNextYear.TabIndex = 3
        Me.ButtonNextYear.Text = "+"
        Me.ButtonNextYear.UseVisualStyleBackColor = True
        '
        'ButtonYearChange
        '
        Me.ButtonYearChange.Location = New System.Drawing.Point(222, 12)
        Me.ButtonYearChange.Name = "ButtonYearChange"
        Me.ButtonYearChange.Size = New System.Drawing.Size(80, 22)
        Me.ButtonYearChange.TabIndex = 4
        Me.ButtonYearChange.Text = "年度変更"
        Me.ButtonYearChange.UseVisualStyleBackColor = True
        '
        'LabelCount
        '
        Me.LabelCount.AutoSize = True
        Me.LabelCount.Location = New System.Drawing.Point(320, 17)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(80, 12)
        Me.LabelCount.TabIndex = 5
        Me.LabelCount.Text = "表示人数"
        '
        'gridYukyu
        '
        Me.gridYukyu.AllowUserToAddRows = False
        Me.gridYukyu.AllowUserToDeleteRows = False
        Me.gridYukyu.AllowUserToResizeRows = False
        Me.gridYukyu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridYukyu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridYukyu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSyokuinID, Me.ColumnSyozoku, Me.ColumnHaizoku, Me.ColumnName, Me.ColumnKinmuSyubetu, Me.ColumnKurikoshi, Me.ColumnFuyo, Me.ColumnGoukei, Me.ColumnSyouka, Me.ColumnZan})
        Me.gridYukyu.Location = New System.Drawing.Point(12, 42)
        Me.gridYukyu.MultiSelect = False
        Me.gridYukyu.Name = "gridYukyu"
        Me.gridYukyu.ReadOnly = True
        Me.gridYukyu.RowHeadersVisible = False
        Me.gridYukyu.RowTemplate.Height = 21
        Me.gridYukyu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridYukyu.Size = New System.Drawing.Size(776, 448)
        Me.gridYukyu.TabIndex = 6
        '
        'DataGridViewCellStyle1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "##0.00"
        '
        'ColumnSyokuinID
        '
        Me.ColumnSyokuinID.HeaderText = "職員ID"
        Me.ColumnSyokuinID.Name = "ColumnSyokuinID"
        Me.ColumnSyokuinID.Visible = False
        Me.ColumnSyokuinID.Width = 60
        '
        'ColumnSyozoku
        '
        Me.ColumnSyozoku.HeaderText = "所属"
        Me.ColumnSyozoku.Name = "ColumnSyozoku"
        Me.ColumnSyozoku.Width = 100
        '
        'ColumnHaizoku
        '
        Me.ColumnHaizoku.HeaderText = "配属"
        Me.ColumnHaizoku.Name = "ColumnHaizoku"
        Me.ColumnHaizoku.Width = 100
        '
        'ColumnName
        '
        Me.ColumnName.HeaderText = "氏名"
        Me.ColumnName.Name = "ColumnName"
        Me.ColumnName.Width = 120
        '
        'ColumnKinmuSyubetu
        '
        Me.ColumnKinmuSyubetu.HeaderText = "勤務種別"
        Me.ColumnKinmuSyubetu.Name = "ColumnKinmuSyubetu"
        Me.ColumnKinmuSyubetu.Visible = False
        Me.ColumnKinmuSyubetu.Width = 60
        '
        'ColumnKurikoshi
        '
        Me.ColumnKurikoshi.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnKurikoshi.HeaderText = "繰越日数"
        Me.ColumnKurikoshi.Name = "ColumnKurikoshi"
        Me.ColumnKurikoshi.Width = 80
        '
        'ColumnFuyo
        '
        Me.ColumnFuyo.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnFuyo.HeaderText = "付与日数"
        Me.ColumnFuyo.Name = "ColumnFuyo"
        Me.ColumnFuyo.Width = 80
        '
        'ColumnGoukei
        '
        Me.ColumnGoukei.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnGoukei.HeaderText = "総日数"
        Me.ColumnGoukei.Name = "ColumnGoukei"
        Me.ColumnGoukei.Width = 80
        '
        'ColumnSyouka
        '
        Me.ColumnSyouka.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnSyouka.HeaderText = "消化日数"
        Me.ColumnSyouka.Name = "ColumnSyouka"
        Me.ColumnSyouka.Width = 80
        '
        'ColumnZan
        '
        Me.ColumnZan.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnZan.HeaderText = "残日数"
        Me.ColumnZan.Name = "ColumnZan"
        Me.ColumnZan.Width = 80
        '
        'ButtonEdit
        '
        Me.ButtonEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonEdit.Location = New System.Drawing.Point(12, 500)
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.Size = New System.Drawing.Size(85, 32)
        Me.ButtonEdit.TabIndex = 7
        Me.ButtonEdit.Text = "勤怠編集(&E)"
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'ButtonComment
        '
        Me.ButtonComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonComment.Location = New System.Drawing.Point(103, 500)
        Me.ButtonComment.Name = "ButtonComment"
        Me.ButtonComment.Size = New System.Drawing.Size(85, 32)
        Me.ButtonComment.TabIndex = 8
        Me.ButtonComment.Text = "休暇事由(&J)"
        Me.ButtonComment.UseVisualStyleBackColor = True
        '
        'ButtonDateConvert
        '
        Me.ButtonDateConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDateConvert.Location = New System.Drawing.Point(194, 500)
        Me.ButtonDateConvert.Name = "ButtonDateConvert"
        Me.ButtonDateConvert.Size = New System.Drawing.Size(85, 32)
        Me.ButtonDateConvert.TabIndex = 9
        Me.ButtonDateConvert.Text = "年月日変換(&D)"
        Me.ButtonDateConvert.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonPrint.Location = New System.Drawing.Point(285, 500)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 10
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(703, 500)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 11
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormOther_YukyuKanri
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 544)
        Me.Controls.Add(Me.LabelSyoriNendo)
        Me.Controls.Add(Me.ButtonBeforeYear)
        Me.Controls.Add(Me.TextBoxYear)
        Me.Controls.Add(Me.ButtonNextYear)
        Me.Controls.Add(Me.ButtonYearChange)
        Me.Controls.Add(Me.LabelCount)
        Me.Controls.Add(Me.gridYukyu)
        Me.Controls.Add(Me.ButtonEdit)
        Me.Controls.Add(Me.ButtonComment)
        Me.Controls.Add(Me.ButtonDateConvert)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonClose)
        Me.Name = "FormOther_YukyuKanri"
        Me.Text = "有給管理"
        CType(Me.gridYukyu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSyoriNendo As System.Windows.Forms.Label
    Friend WithEvents TextBoxYear As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBeforeYear As System.Windows.Forms.Button
    Friend WithEvents ButtonNextYear As System.Windows.Forms.Button
    Friend WithEvents ButtonYearChange As System.Windows.Forms.Button
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents gridYukyu As AldaZo.DataGridViewEx
    Friend WithEvents ColumnSyokuinID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSyozoku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnHaizoku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnKinmuSyubetu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnKurikoshi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnFuyo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnGoukei As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSyouka As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnZan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents ButtonComment As System.Windows.Forms.Button
    Friend WithEvents ButtonDateConvert As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
