<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOther_KyuyoKaizenSyukei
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
        Me.LabelSyoriYear = New System.Windows.Forms.Label()
        Me.gridSyukei = New AldaZo.DataGridViewEx()
        Me.ColumnSyozoku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnNinzu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnHonpou = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnKaizen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnGoukei = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonSyozoku = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        CType(Me.gridSyukei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelSyoriYear
        '
        Me.LabelSyoriYear.AutoSize = True
        Me.LabelSyoriYear.Location = New System.Drawing.Point(12, 12)
        Me.LabelSyoriYear.Name = "LabelSyoriYear"
        Me.LabelSyoriYear.Size = New System.Drawing.Size(80, 12)
        Me.LabelSyoriYear.TabIndex = 0
        Me.LabelSyoriYear.Text = "年分"
        '
        'gridSyukei
        '
        Me.gridSyukei.AllowUserToAddRows = False
        Me.gridSyukei.AllowUserToDeleteRows = False
        Me.gridSyukei.AllowUserToResizeRows = False
        Me.gridSyukei.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSyukei.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSyozoku, Me.ColumnNinzu, Me.ColumnHonpou, Me.ColumnKaizen, Me.ColumnGoukei})
        Me.gridSyukei.Location = New System.Drawing.Point(12, 32)
        Me.gridSyukei.MultiSelect = False
        Me.gridSyukei.Name = "gridSyukei"
        Me.gridSyukei.ReadOnly = True
        Me.gridSyukei.RowHeadersVisible = False
        Me.gridSyukei.RowTemplate.Height = 21
        Me.gridSyukei.Size = New System.Drawing.Size(536, 310)
        Me.gridSyukei.TabIndex = 1
        '
        'DataGridViewCellStyle1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "#,##0"
        '
        'ColumnSyozoku
        '
        Me.ColumnSyozoku.HeaderText = "所属"
        Me.ColumnSyozoku.Name = "ColumnSyozoku"
        Me.ColumnSyozoku.Width = 130
        '
        'ColumnNinzu
        '
        Me.ColumnNinzu.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnNinzu.HeaderText = "人数"
        Me.ColumnNinzu.Name = "ColumnNinzu"
        Me.ColumnNinzu.Width = 60
        '
        'ColumnHonpou
        '
        Me.ColumnHonpou.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnHonpou.HeaderText = "本俸"
        Me.ColumnHonpou.Name = "ColumnHonpou"
        Me.ColumnHonpou.Width = 110
        '
        'ColumnKaizen
        '
        Me.ColumnKaizen.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnKaizen.HeaderText = "給与改善手当"
        Me.ColumnKaizen.Name = "ColumnKaizen"
        Me.ColumnKaizen.Width = 110
        '
        'ColumnGoukei
        '
        Me.ColumnGoukei.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnGoukei.HeaderText = "合計"
        Me.ColumnGoukei.Name = "ColumnGoukei"
        Me.ColumnGoukei.Width = 110
        '
        'ButtonSyozoku
        '
        Me.ButtonSyozoku.Location = New System.Drawing.Point(281, 354)
        Me.ButtonSyozoku.Name = "ButtonSyozoku"
        Me.ButtonSyozoku.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSyozoku.TabIndex = 2
        Me.ButtonSyozoku.Text = "所属設定(&S)"
        Me.ButtonSyozoku.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Location = New System.Drawing.Point(372, 354)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 3
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(463, 354)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 4
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormOther_KyuyoKaizenSyukei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 400)
        Me.Controls.Add(Me.LabelSyoriYear)
        Me.Controls.Add(Me.gridSyukei)
        Me.Controls.Add(Me.ButtonSyozoku)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOther_KyuyoKaizenSyukei"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "給与改善集計表"
        CType(Me.gridSyukei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSyoriYear As System.Windows.Forms.Label
    Friend WithEvents gridSyukei As AldaZo.DataGridViewEx
    Friend WithEvents ColumnSyozoku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnNinzu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnHonpou As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnKaizen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnGoukei As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonSyozoku As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
