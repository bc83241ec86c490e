<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMas_Busyo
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
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.gridBusyo = New AldaZo.DataGridViewEx()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Panel2.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.gridBusyo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonAdd)
        Me.Panel2.Controls.Add(Me.ButtonDelete)
        Me.Panel2.Controls.Add(Me.buttonOk)
        Me.Panel2.Controls.Add(Me.buttonClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 315)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(384, 46)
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
        Me.buttonOk.Location = New System.Drawing.Point(204, 7)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(83, 29)
        Me.buttonOk.TabIndex = 2
        Me.buttonOk.Text = "完了(&F)"
        Me.buttonOk.UseVisualStyleBackColor = True
        '
        'buttonClose
        '
        Me.buttonClose.Location = New System.Drawing.Point(293, 7)
        Me.buttonClose.Name = "buttonClose"
        Me.buttonClose.Size = New System.Drawing.Size(83, 29)
        Me.buttonClose.TabIndex = 3
        Me.buttonClose.Text = "キャンセル"
        Me.buttonClose.UseVisualStyleBackColor = True
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridBusyo)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 0)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Padding = New System.Windows.Forms.Padding(8)
        Me.PanelGrid.Size = New System.Drawing.Size(384, 315)
        Me.PanelGrid.TabIndex = 0
        '
        'gridBusyo
        '
        Me.gridBusyo.AllowUserToAddRows = False
        Me.gridBusyo.AllowUserToDeleteRows = False
        Me.gridBusyo.AllowUserToResizeColumns = False
        Me.gridBusyo.AllowUserToResizeRows = False
        Me.gridBusyo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridBusyo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.gridBusyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridBusyo.Location = New System.Drawing.Point(8, 8)
        Me.gridBusyo.MultiSelect = False
        Me.gridBusyo.Name = "gridBusyo"
        Me.gridBusyo.RowHeadersWidth = 20
        Me.gridBusyo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridBusyo.RowTemplate.Height = 21
        Me.gridBusyo.Size = New System.Drawing.Size(368, 299)
        Me.gridBusyo.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "部署ID"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 60
        '
        'Column2
        '
        Me.Column2.HeaderText = "部署名"
        Me.Column2.MaxInputLength = 50
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 220
        '
        'Column3
        '
        Me.Column3.HeaderText = "未使用"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 60
        '
        'FormMas_Busyo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 361)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMas_Busyo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "部署情報"
        Me.Panel2.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.gridBusyo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonClose As System.Windows.Forms.Button
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents gridBusyo As DataGridViewEx
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
