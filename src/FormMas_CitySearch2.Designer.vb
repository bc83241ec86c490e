<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMas_CitySearch2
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
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.gridCity = New AldaZo.DataGridViewEx()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.gridCity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonOk)
        Me.Panel2.Controls.Add(Me.ButtonCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 275)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(408, 46)
        Me.Panel2.TabIndex = 7
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(215, 7)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(83, 29)
        Me.ButtonOk.TabIndex = 15
        Me.ButtonOk.Text = "選択(&S)"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(313, 7)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(83, 29)
        Me.ButtonCancel.TabIndex = 14
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.gridCity)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 0)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Padding = New System.Windows.Forms.Padding(8)
        Me.PanelGrid.Size = New System.Drawing.Size(408, 275)
        Me.PanelGrid.TabIndex = 8
        '
        'gridCity
        '
        Me.gridCity.AllowUserToAddRows = False
        Me.gridCity.AllowUserToDeleteRows = False
        Me.gridCity.AllowUserToResizeColumns = False
        Me.gridCity.AllowUserToResizeRows = False
        Me.gridCity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridCity.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.gridCity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridCity.Location = New System.Drawing.Point(8, 8)
        Me.gridCity.MultiSelect = False
        Me.gridCity.Name = "gridCity"
        Me.gridCity.RowHeadersWidth = 20
        Me.gridCity.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridCity.RowTemplate.Height = 21
        Me.gridCity.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridCity.Size = New System.Drawing.Size(392, 259)
        Me.gridCity.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "自治体コード"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 80
        '
        'Column2
        '
        Me.Column2.HeaderText = "市区町村名"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 190
        '
        'Column3
        '
        Me.Column3.HeaderText = "検索キー"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 80
        '
        'FormMas_CitySearch2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(408, 321)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMas_CitySearch2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "住民税納付先検索"
        Me.Panel2.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.gridCity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Private WithEvents ButtonCancel As System.Windows.Forms.Button
    Private WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents gridCity As DataGridViewEx
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
