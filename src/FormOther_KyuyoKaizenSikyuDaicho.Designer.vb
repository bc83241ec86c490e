<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOther_KyuyoKaizenSikyuDaicho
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
        Me.gridDaicho = New AldaZo.DataGridViewEx()
        Me.ColumnSyokuinID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSyozoku = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnGoukyu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnHonpou = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnKaizen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonSyozoku = New System.Windows.Forms.Button()
        Me.ButtonCsv = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        CType(Me.gridDaicho, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'gridDaicho
        '
        Me.gridDaicho.AllowUserToAddRows = False
        Me.gridDaicho.AllowUserToDeleteRows = False
        Me.gridDaicho.AllowUserToResizeRows = False
        Me.gridDaicho.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridDaicho.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSyokuinID, Me.ColumnSyozoku, Me.ColumnName, Me.ColumnGoukyu, Me.ColumnHonpou, Me.ColumnKaizen})
        Me.gridDaicho.Location = New System.Drawing.Point(12, 32)
        Me.gridDaicho.MultiSelect = False
        Me.gridDaicho.Name = "gridDaicho"
        Me.gridDaicho.ReadOnly = True
        Me.gridDaicho.RowHeadersVisible = False
        Me.gridDaicho.RowTemplate.Height = 21
        Me.gridDaicho.Size = New System.Drawing.Size(516, 350)
        Me.gridDaicho.TabIndex = 1
        '
        'DataGridViewCellStyle1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "#,##0"
        '
        'ColumnSyokuinID
        '
        Me.ColumnSyokuinID.HeaderText = "職員ID"
        Me.ColumnSyokuinID.Name = "ColumnSyokuinID"
        Me.ColumnSyokuinID.Visible = False
        '
        'ColumnSyozoku
        '
        Me.ColumnSyozoku.HeaderText = "所属"
        Me.ColumnSyozoku.Name = "ColumnSyozoku"
        Me.ColumnSyozoku.Width = 110
        '
        'ColumnName
        '
        Me.ColumnName.HeaderText = "氏名"
        Me.ColumnName.Name = "ColumnName"
        Me.ColumnName.Width = 120
        '
        'ColumnGoukyu
        '
        Me.ColumnGoukyu.HeaderText = "号級"
        Me.ColumnGoukyu.Name = "ColumnGoukyu"
        Me.ColumnGoukyu.Width = 60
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
        'ButtonSyozoku
        '
        Me.ButtonSyozoku.Location = New System.Drawing.Point(170, 394)
        Me.ButtonSyozoku.Name = "ButtonSyozoku"
        Me.ButtonSyozoku.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSyozoku.TabIndex = 2
        Me.ButtonSyozoku.Text = "所属設定(&S)"
        Me.ButtonSyozoku.UseVisualStyleBackColor = True
        '
        'ButtonCsv
        '
        Me.ButtonCsv.Location = New System.Drawing.Point(261, 394)
        Me.ButtonCsv.Name = "ButtonCsv"
        Me.ButtonCsv.Size = New System.Drawing.Size(85, 32)
        Me.ButtonCsv.TabIndex = 3
        Me.ButtonCsv.Text = "CSV出力(&C)"
        Me.ButtonCsv.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Location = New System.Drawing.Point(352, 394)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 4
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(443, 394)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 5
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormOther_KyuyoKaizenSikyuDaicho
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 440)
        Me.Controls.Add(Me.LabelSyoriYear)
        Me.Controls.Add(Me.gridDaicho)
        Me.Controls.Add(Me.ButtonSyozoku)
        Me.Controls.Add(Me.ButtonCsv)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOther_KyuyoKaizenSikyuDaicho"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "給与改善支給台帳"
        CType(Me.gridDaicho, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSyoriYear As System.Windows.Forms.Label
    Friend WithEvents gridDaicho As AldaZo.DataGridViewEx
    Friend WithEvents ColumnSyokuinID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSyozoku As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnGoukyu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnHonpou As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnKaizen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonSyozoku As System.Windows.Forms.Button
    Friend WithEvents ButtonCsv As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
