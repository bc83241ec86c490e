<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOther_YukyuKanriComment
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonNengappiHenkan = New System.Windows.Forms.Button
        Me.ButtonNew = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TextBoxBiko = New System.Windows.Forms.RichTextBox
        Me.PanelName = New System.Windows.Forms.Panel
        Me.LabelName = New System.Windows.Forms.Label
        Me.LabelNameTitle = New System.Windows.Forms.Label
        Me.PanelKeiyakuJikan = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBoxWeekTime = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxWeek = New System.Windows.Forms.TextBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.TextBoxTime_2 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxEndTime_2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxStartTime_2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TextBoxTime_1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxEndTime_1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxStartTime_1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.gridComment = New AldaZo.DataGridViewEx
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewButtonColumn
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelName.SuspendLayout()
        Me.PanelKeiyakuJikan.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.gridComment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonNengappiHenkan)
        Me.Panel1.Controls.Add(Me.ButtonNew)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 453)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(687, 42)
        Me.Panel1.TabIndex = 10
        '
        'ButtonNengappiHenkan
        '
        Me.ButtonNengappiHenkan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonNengappiHenkan.Location = New System.Drawing.Point(111, 3)
        Me.ButtonNengappiHenkan.Name = "ButtonNengappiHenkan"
        Me.ButtonNengappiHenkan.Size = New System.Drawing.Size(85, 32)
        Me.ButtonNengappiHenkan.TabIndex = 4
        Me.ButtonNengappiHenkan.TabStop = False
        Me.ButtonNengappiHenkan.Text = "年月日変換"
        Me.ButtonNengappiHenkan.UseVisualStyleBackColor = True
        Me.ButtonNengappiHenkan.Visible = False
        '
        'ButtonNew
        '
        Me.ButtonNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonNew.Location = New System.Drawing.Point(12, 3)
        Me.ButtonNew.Name = "ButtonNew"
        Me.ButtonNew.Size = New System.Drawing.Size(85, 32)
        Me.ButtonNew.TabIndex = 3
        Me.ButtonNew.TabStop = False
        Me.ButtonNew.Text = "新規作成(&N)"
        Me.ButtonNew.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(587, 3)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.TextBoxBiko)
        Me.Panel2.Controls.Add(Me.PanelName)
        Me.Panel2.Controls.Add(Me.PanelKeiyakuJikan)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(687, 82)
        Me.Panel2.TabIndex = 11
        '
        'TextBoxBiko
        '
        Me.TextBoxBiko.DetectUrls = False
        Me.TextBoxBiko.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxBiko.Location = New System.Drawing.Point(442, 8)
        Me.TextBoxBiko.MaxLength = 510
        Me.TextBoxBiko.Name = "TextBoxBiko"
        Me.TextBoxBiko.Size = New System.Drawing.Size(236, 65)
        Me.TextBoxBiko.TabIndex = 1
        Me.TextBoxBiko.Text = ""
        '
        'PanelName
        '
        Me.PanelName.BackColor = System.Drawing.Color.White
        Me.PanelName.Controls.Add(Me.LabelName)
        Me.PanelName.Controls.Add(Me.LabelNameTitle)
        Me.PanelName.Location = New System.Drawing.Point(8, 8)
        Me.PanelName.Name = "PanelName"
        Me.PanelName.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelName.Size = New System.Drawing.Size(189, 66)
        Me.PanelName.TabIndex = 1
        '
        'LabelName
        '
        Me.LabelName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.LabelName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelName.Location = New System.Drawing.Point(21, 1)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.LabelName.Size = New System.Drawing.Size(167, 64)
        Me.LabelName.TabIndex = 1
        Me.LabelName.Text = "山田　太郎"
        Me.LabelName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNameTitle
        '
        Me.LabelNameTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.LabelNameTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNameTitle.Location = New System.Drawing.Point(1, 1)
        Me.LabelNameTitle.Name = "LabelNameTitle"
        Me.LabelNameTitle.Size = New System.Drawing.Size(20, 64)
        Me.LabelNameTitle.TabIndex = 0
        Me.LabelNameTitle.Text = "氏　名"
        Me.LabelNameTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelKeiyakuJikan
        '
        Me.PanelKeiyakuJikan.BackColor = System.Drawing.Color.White
        Me.PanelKeiyakuJikan.Controls.Add(Me.Panel8)
        Me.PanelKeiyakuJikan.Controls.Add(Me.Panel6)
        Me.PanelKeiyakuJikan.Controls.Add(Me.Panel5)
        Me.PanelKeiyakuJikan.Location = New System.Drawing.Point(202, 8)
        Me.PanelKeiyakuJikan.Name = "PanelKeiyakuJikan"
        Me.PanelKeiyakuJikan.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelKeiyakuJikan.Size = New System.Drawing.Size(234, 66)
        Me.PanelKeiyakuJikan.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Controls.Add(Me.Label8)
        Me.Panel8.Controls.Add(Me.TextBoxWeekTime)
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Controls.Add(Me.TextBoxWeek)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(1, 43)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(232, 22)
        Me.Panel8.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(39, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 20)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "週"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(98, 2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 20)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "日"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxWeekTime
        '
        Me.TextBoxWeekTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxWeekTime.Location = New System.Drawing.Point(188, 2)
        Me.TextBoxWeekTime.MaxLength = 4
        Me.TextBoxWeekTime.Name = "TextBoxWeekTime"
        Me.TextBoxWeekTime.Size = New System.Drawing.Size(41, 19)
        Me.TextBoxWeekTime.TabIndex = 6
        Me.TextBoxWeekTime.Text = "2.5"
        Me.TextBoxWeekTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxWeekTime.Visible = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(148, 1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "時間"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label7.Visible = False
        '
        'TextBoxWeek
        '
        Me.TextBoxWeek.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxWeek.Location = New System.Drawing.Point(72, 2)
        Me.TextBoxWeek.MaxLength = 1
        Me.TextBoxWeek.Name = "TextBoxWeek"
        Me.TextBoxWeek.Size = New System.Drawing.Size(26, 19)
        Me.TextBoxWeek.TabIndex = 5
        Me.TextBoxWeek.Text = "1"
        Me.TextBoxWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.TextBoxTime_2)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.TextBoxEndTime_2)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Controls.Add(Me.TextBoxStartTime_2)
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(1, 22)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.Panel6.Size = New System.Drawing.Size(232, 21)
        Me.Panel6.TabIndex = 1
        '
        'TextBoxTime_2
        '
        Me.TextBoxTime_2.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxTime_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxTime_2.Location = New System.Drawing.Point(188, 2)
        Me.TextBoxTime_2.MaxLength = 4
        Me.TextBoxTime_2.Name = "TextBoxTime_2"
        Me.TextBoxTime_2.Size = New System.Drawing.Size(41, 19)
        Me.TextBoxTime_2.TabIndex = 4
        Me.TextBoxTime_2.Text = "2.5"
        Me.TextBoxTime_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Location = New System.Drawing.Point(148, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 19)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "時間"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxEndTime_2
        '
        Me.TextBoxEndTime_2.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxEndTime_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxEndTime_2.Location = New System.Drawing.Point(98, 2)
        Me.TextBoxEndTime_2.MaxLength = 5
        Me.TextBoxEndTime_2.Name = "TextBoxEndTime_2"
        Me.TextBoxEndTime_2.Size = New System.Drawing.Size(50, 19)
        Me.TextBoxEndTime_2.TabIndex = 3
        Me.TextBoxEndTime_2.Text = "12:00"
        Me.TextBoxEndTime_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(70, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "～"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxStartTime_2
        '
        Me.TextBoxStartTime_2.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxStartTime_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxStartTime_2.Location = New System.Drawing.Point(20, 2)
        Me.TextBoxStartTime_2.MaxLength = 5
        Me.TextBoxStartTime_2.Name = "TextBoxStartTime_2"
        Me.TextBoxStartTime_2.Size = New System.Drawing.Size(50, 19)
        Me.TextBoxStartTime_2.TabIndex = 2
        Me.TextBoxStartTime_2.Text = "10:00"
        Me.TextBoxStartTime_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(2, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "②"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TextBoxTime_1)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.TextBoxEndTime_1)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.TextBoxStartTime_1)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(1, 1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.Panel5.Size = New System.Drawing.Size(232, 21)
        Me.Panel5.TabIndex = 0
        '
        'TextBoxTime_1
        '
        Me.TextBoxTime_1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxTime_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxTime_1.Location = New System.Drawing.Point(188, 2)
        Me.TextBoxTime_1.MaxLength = 4
        Me.TextBoxTime_1.Name = "TextBoxTime_1"
        Me.TextBoxTime_1.Size = New System.Drawing.Size(41, 19)
        Me.TextBoxTime_1.TabIndex = 6
        Me.TextBoxTime_1.Text = "2.5"
        Me.TextBoxTime_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Location = New System.Drawing.Point(148, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 19)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "時間"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxEndTime_1
        '
        Me.TextBoxEndTime_1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxEndTime_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxEndTime_1.Location = New System.Drawing.Point(98, 2)
        Me.TextBoxEndTime_1.MaxLength = 5
        Me.TextBoxEndTime_1.Name = "TextBoxEndTime_1"
        Me.TextBoxEndTime_1.Size = New System.Drawing.Size(50, 19)
        Me.TextBoxEndTime_1.TabIndex = 3
        Me.TextBoxEndTime_1.Text = "12:00"
        Me.TextBoxEndTime_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Location = New System.Drawing.Point(70, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "～"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxStartTime_1
        '
        Me.TextBoxStartTime_1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxStartTime_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxStartTime_1.Location = New System.Drawing.Point(20, 2)
        Me.TextBoxStartTime_1.MaxLength = 5
        Me.TextBoxStartTime_1.Name = "TextBoxStartTime_1"
        Me.TextBoxStartTime_1.Size = New System.Drawing.Size(50, 19)
        Me.TextBoxStartTime_1.TabIndex = 1
        Me.TextBoxStartTime_1.Text = "10:00"
        Me.TextBoxStartTime_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(2, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "①"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.gridComment)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 82)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(687, 371)
        Me.Panel3.TabIndex = 12
        '
        'gridComment
        '
        Me.gridComment.AllowUserToAddRows = False
        Me.gridComment.AllowUserToDeleteRows = False
        Me.gridComment.AllowUserToResizeRows = False
        Me.gridComment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridComment.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.gridComment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridComment.Location = New System.Drawing.Point(0, 0)
        Me.gridComment.MultiSelect = False
        Me.gridComment.Name = "gridComment"
        Me.gridComment.RowHeadersWidth = 30
        Me.gridComment.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridComment.RowTemplate.Height = 21
        Me.gridComment.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridComment.Size = New System.Drawing.Size(687, 371)
        Me.gridComment.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "番号"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.HeaderText = "年月日"
        Me.Column2.MaxInputLength = 20
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 80
        '
        'Column3
        '
        Me.Column3.HeaderText = "日数"
        Me.Column3.MaxInputLength = 20
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.HeaderText = "区分"
        Me.Column4.MaxInputLength = 20
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        Me.Column5.HeaderText = "理由"
        Me.Column5.MaxInputLength = 255
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 304
        '
        'Column6
        '
        Me.Column6.HeaderText = "削除"
        Me.Column6.Name = "Column6"
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column6.Width = 50
        '
        'FormOther_YukyuKanriComment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(687, 495)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOther_YukyuKanriComment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "休暇事由"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PanelName.ResumeLayout(False)
        Me.PanelKeiyakuJikan.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.gridComment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents gridComment As AldaZo.DataGridViewEx
    Friend WithEvents PanelKeiyakuJikan As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxStartTime_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEndTime_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxStartTime_2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEndTime_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTime_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTime_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxBiko As System.Windows.Forms.RichTextBox
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxWeekTime As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxWeek As System.Windows.Forms.TextBox
    Friend WithEvents LabelNameTitle As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents ButtonNew As System.Windows.Forms.Button
    Friend WithEvents ButtonNengappiHenkan As System.Windows.Forms.Button
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewButtonColumn
End Class
