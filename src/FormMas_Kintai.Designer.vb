<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMas_Kintai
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonClose = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.gridKintai1 = New AldaZo.DataGridViewEx()
        Me.Column1_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1_3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1_4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridKintai2 = New AldaZo.DataGridViewEx()
        Me.Column2_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2_3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridKintai3 = New AldaZo.DataGridViewEx()
        Me.Column3_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3_3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gridKintai3Sub = New AldaZo.DataGridViewEx()
        Me.Column4_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4_2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4_3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ButtonSubAdd = New System.Windows.Forms.Button()
        Me.ButtonSubDelete = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.gridKintai1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridKintai2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridKintai3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridKintai3Sub, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonAdd)
        Me.Panel2.Controls.Add(Me.ButtonDelete)
        Me.Panel2.Controls.Add(Me.buttonOk)
        Me.Panel2.Controls.Add(Me.buttonClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 394)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(560, 46)
        Me.Panel2.TabIndex = 1
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(8, 7)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(83, 29)
        Me.ButtonAdd.TabIndex = 0
        Me.ButtonAdd.Text = "追加(&A)"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(97, 7)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(83, 29)
        Me.ButtonDelete.TabIndex = 1
        Me.ButtonDelete.Text = "削除(&D)"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'buttonOk
        '
        Me.buttonOk.Location = New System.Drawing.Point(380, 7)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(83, 29)
        Me.buttonOk.TabIndex = 2
        Me.buttonOk.Text = "完了(&F)"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'buttonClose
        '
        Me.buttonClose.Location = New System.Drawing.Point(469, 7)
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.Size = New System.Drawing.Size(83, 29)
        Me.buttonClose.TabIndex = 3
        Me.buttonClose.Text = "キャンセル"
        Me.buttonClose.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(560, 394)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gridKintai1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(8)
        Me.TabPage1.Size = New System.Drawing.Size(552, 368)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "勤怠①"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gridKintai2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(8)
        Me.TabPage2.Size = New System.Drawing.Size(552, 368)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "勤怠②"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.gridKintai3)
        Me.TabPage3.Controls.Add(Me.gridKintai3Sub)
        Me.TabPage3.Controls.Add(Me.ButtonSubAdd)
        Me.TabPage3.Controls.Add(Me.ButtonSubDelete)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(8)
        Me.TabPage3.Size = New System.Drawing.Size(552, 368)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "任意勤怠"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'gridKintai1
        '
        Me.gridKintai1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1_1, Me.Column1_2, Me.Column1_3, Me.Column1_4})
        Me.gridKintai1.AllowUserToAddRows = False
        Me.gridKintai1.AllowUserToDeleteRows = False
        Me.gridKintai1.AllowUserToResizeColumns = False
        Me.gridKintai1.AllowUserToResizeRows = False
        Me.gridKintai1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridKintai1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridKintai1.Location = New System.Drawing.Point(8, 8)
        Me.gridKintai1.MultiSelect = False
        Me.gridKintai1.Name = "gridKintai1"
        Me.gridKintai1.RowHeadersWidth = 20
        Me.gridKintai1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridKintai1.RowTemplate.Height = 21
        Me.gridKintai1.Size = New System.Drawing.Size(536, 352)
        Me.gridKintai1.TabIndex = 0
        '
        'Column1_1
        '
        Me.Column1_1.HeaderText = "項目No"
        Me.Column1_1.Name = "Column1_1"
        Me.Column1_1.ReadOnly = True
        Me.Column1_1.Width = 60
        '
        'Column1_2
        '
        Me.Column1_2.HeaderText = "項目名"
        Me.Column1_2.MaxInputLength = 50
        Me.Column1_2.Name = "Column1_2"
        Me.Column1_2.Width = 200
        '
        'Column1_3
        '
        Me.Column1_3.HeaderText = "短縮名"
        Me.Column1_3.MaxInputLength = 50
        Me.Column1_3.Name = "Column1_3"
        Me.Column1_3.Width = 120
        '
        'Column1_4
        '
        Me.Column1_4.HeaderText = "桁数"
        Me.Column1_4.MaxInputLength = 1
        Me.Column1_4.Name = "Column1_4"
        Me.Column1_4.Width = 60
        '
        'gridKintai2
        '
        Me.gridKintai2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2_1, Me.Column2_2, Me.Column2_3})
        Me.gridKintai2.AllowUserToAddRows = False
        Me.gridKintai2.AllowUserToDeleteRows = False
        Me.gridKintai2.AllowUserToResizeColumns = False
        Me.gridKintai2.AllowUserToResizeRows = False
        Me.gridKintai2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridKintai2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridKintai2.Location = New System.Drawing.Point(8, 8)
        Me.gridKintai2.MultiSelect = False
        Me.gridKintai2.Name = "gridKintai2"
        Me.gridKintai2.RowHeadersWidth = 20
        Me.gridKintai2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridKintai2.RowTemplate.Height = 21
        Me.gridKintai2.Size = New System.Drawing.Size(536, 352)
        Me.gridKintai2.TabIndex = 0
        '
        'Column2_1
        '
        Me.Column2_1.HeaderText = "項目No"
        Me.Column2_1.Name = "Column2_1"
        Me.Column2_1.ReadOnly = True
        Me.Column2_1.Width = 60
        '
        'Column2_2
        '
        Me.Column2_2.HeaderText = "項目名"
        Me.Column2_2.MaxInputLength = 50
        Me.Column2_2.Name = "Column2_2"
        Me.Column2_2.Width = 200
        '
        'Column2_3
        '
        Me.Column2_3.HeaderText = "短縮名"
        Me.Column2_3.MaxInputLength = 50
        Me.Column2_3.Name = "Column2_3"
        Me.Column2_3.Width = 120
        '
        'gridKintai3
        '
        Me.gridKintai3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3_1, Me.Column3_2, Me.Column3_3})
        Me.gridKintai3.AllowUserToAddRows = False
        Me.gridKintai3.AllowUserToDeleteRows = False
        Me.gridKintai3.AllowUserToResizeColumns = False
        Me.gridKintai3.AllowUserToResizeRows = False
        Me.gridKintai3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridKintai3.Location = New System.Drawing.Point(8, 8)
        Me.gridKintai3.MultiSelect = False
        Me.gridKintai3.Name = "gridKintai3"
        Me.gridKintai3.RowHeadersWidth = 20
        Me.gridKintai3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridKintai3.RowTemplate.Height = 21
        Me.gridKintai3.Size = New System.Drawing.Size(250, 317)
        Me.gridKintai3.TabIndex = 0
        '
        'Column3_1
        '
        Me.Column3_1.HeaderText = "項目No"
        Me.Column3_1.Name = "Column3_1"
        Me.Column3_1.ReadOnly = True
        Me.Column3_1.Width = 50
        '
        'Column3_2
        '
        Me.Column3_2.HeaderText = "項目名"
        Me.Column3_2.MaxInputLength = 50
        Me.Column3_2.Name = "Column3_2"
        Me.Column3_2.Width = 100
        '
        'Column3_3
        '
        Me.Column3_3.HeaderText = "短縮名"
        Me.Column3_3.MaxInputLength = 50
        Me.Column3_3.Name = "Column3_3"
        Me.Column3_3.Width = 70
        '
        'gridKintai3Sub
        '
        Me.gridKintai3Sub.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column4_1, Me.Column4_2, Me.Column4_3})
        Me.gridKintai3Sub.AllowUserToAddRows = False
        Me.gridKintai3Sub.AllowUserToDeleteRows = False
        Me.gridKintai3Sub.AllowUserToResizeColumns = False
        Me.gridKintai3Sub.AllowUserToResizeRows = False
        Me.gridKintai3Sub.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridKintai3Sub.Location = New System.Drawing.Point(264, 8)
        Me.gridKintai3Sub.MultiSelect = False
        Me.gridKintai3Sub.Name = "gridKintai3Sub"
        Me.gridKintai3Sub.RowHeadersWidth = 20
        Me.gridKintai3Sub.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridKintai3Sub.RowTemplate.Height = 21
        Me.gridKintai3Sub.Size = New System.Drawing.Size(280, 317)
        Me.gridKintai3Sub.TabIndex = 1
        '
        'Column4_1
        '
        Me.Column4_1.HeaderText = "列名"
        Me.Column4_1.MaxInputLength = 50
        Me.Column4_1.Name = "Column4_1"
        Me.Column4_1.Width = 90
        '
        'Column4_2
        '
        Me.Column4_2.HeaderText = "計算式"
        Me.Column4_2.MaxInputLength = 255
        Me.Column4_2.Name = "Column4_2"
        Me.Column4_2.Width = 100
        '
        'Column4_3
        '
        Me.Column4_3.HeaderText = "金額形式"
        Me.Column4_3.Name = "Column4_3"
        Me.Column4_3.Width = 60
        '
        'ButtonSubAdd
        '
        Me.ButtonSubAdd.Location = New System.Drawing.Point(264, 331)
        Me.ButtonSubAdd.Name = "ButtonSubAdd"
        Me.ButtonSubAdd.Size = New System.Drawing.Size(83, 29)
        Me.ButtonSubAdd.TabIndex = 2
        Me.ButtonSubAdd.Text = "列追加"
        Me.ButtonSubAdd.UseVisualStyleBackColor = True
        '
        'ButtonSubDelete
        '
        Me.ButtonSubDelete.Location = New System.Drawing.Point(353, 331)
        Me.ButtonSubDelete.Name = "ButtonSubDelete"
        Me.ButtonSubDelete.Size = New System.Drawing.Size(83, 29)
        Me.ButtonSubDelete.TabIndex = 3
        Me.ButtonSubDelete.Text = "列削除"
        Me.ButtonSubDelete.UseVisualStyleBackColor = True
        '
        'FormMas_Kintai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 440)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMas_Kintai"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "勤怠項目情報"
        CType(Me.gridKintai3Sub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridKintai3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridKintai2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridKintai1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonClose As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents gridKintai1 As DataGridViewEx
    Friend WithEvents Column1_1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1_3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1_4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gridKintai2 As DataGridViewEx
    Friend WithEvents Column2_1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2_3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gridKintai3 As DataGridViewEx
    Friend WithEvents Column3_1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3_3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gridKintai3Sub As DataGridViewEx
    Friend WithEvents Column4_1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4_3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ButtonSubAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonSubDelete As System.Windows.Forms.Button
End Class
