<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKyuyo_Syukei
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
        Me.LabelSyoriMonth = New System.Windows.Forms.Label()
        Me.gridSyukei = New AldaZo.DataGridViewEx()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        CType(Me.gridSyukei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelSyoriMonth
        '
        Me.LabelSyoriMonth.AutoSize = True
        Me.LabelSyoriMonth.Location = New System.Drawing.Point(12, 12)
        Me.LabelSyoriMonth.Name = "LabelSyoriMonth"
        Me.LabelSyoriMonth.Size = New System.Drawing.Size(80, 12)
        Me.LabelSyoriMonth.TabIndex = 0
        Me.LabelSyoriMonth.Text = "年月処理"
        '
        'gridSyukei
        '
        Me.gridSyukei.AllowUserToAddRows = False
        Me.gridSyukei.AllowUserToDeleteRows = False
        Me.gridSyukei.AllowUserToResizeRows = False
        Me.gridSyukei.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSyukei.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.gridSyukei.Location = New System.Drawing.Point(12, 32)
        Me.gridSyukei.MultiSelect = False
        Me.gridSyukei.Name = "gridSyukei"
        Me.gridSyukei.ReadOnly = True
        Me.gridSyukei.RowHeadersVisible = False
        Me.gridSyukei.RowTemplate.Height = 21
        Me.gridSyukei.Size = New System.Drawing.Size(360, 320)
        Me.gridSyukei.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.HeaderText = "区分"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 60
        '
        'Column2
        '
        Me.Column2.HeaderText = "項目名"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 160
        '
        'Column3
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "#,##0"
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column3.HeaderText = "金額"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 120
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Location = New System.Drawing.Point(196, 362)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 2
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(287, 362)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormKyuyo_Syukei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 406)
        Me.Controls.Add(Me.LabelSyoriMonth)
        Me.Controls.Add(Me.gridSyukei)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormKyuyo_Syukei"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "給与計算集計表"
        CType(Me.gridSyukei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSyoriMonth As System.Windows.Forms.Label
    Friend WithEvents gridSyukei As AldaZo.DataGridViewEx
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
