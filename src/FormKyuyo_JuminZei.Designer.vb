<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKyuyo_JuminZei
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.gridJuminzei = New AldaZo.DataGridViewEx
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonTukibetuPrint = New System.Windows.Forms.Button
        Me.ButtonKobetuPrint = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.LabelSyoriMonth = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxMonth = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxYear = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelKintaiName = New System.Windows.Forms.Label
        Me.LabelCount = New System.Windows.Forms.Label
        Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel4.SuspendLayout()
        CType(Me.gridJuminzei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.gridJuminzei)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 66)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(8, 0, 8, 0)
        Me.Panel4.Size = New System.Drawing.Size(927, 506)
        Me.Panel4.TabIndex = 12
        '
        'gridJuminzei
        '
        Me.gridJuminzei.AllowUserToAddRows = False
        Me.gridJuminzei.AllowUserToDeleteRows = False
        Me.gridJuminzei.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridJuminzei.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.gridJuminzei.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridJuminzei.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridJuminzei.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridJuminzei.Location = New System.Drawing.Point(8, 0)
        Me.gridJuminzei.MultiSelect = False
        Me.gridJuminzei.Name = "gridJuminzei"
        Me.gridJuminzei.RowHeadersVisible = False
        Me.gridJuminzei.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.gridJuminzei.RowTemplate.Height = 21
        Me.gridJuminzei.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridJuminzei.Size = New System.Drawing.Size(911, 506)
        Me.gridJuminzei.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.ButtonTukibetuPrint)
        Me.Panel1.Controls.Add(Me.ButtonKobetuPrint)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 572)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(927, 46)
        Me.Panel1.TabIndex = 11
        '
        'ButtonTukibetuPrint
        '
        Me.ButtonTukibetuPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonTukibetuPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonTukibetuPrint.Location = New System.Drawing.Point(106, 6)
        Me.ButtonTukibetuPrint.Name = "ButtonTukibetuPrint"
        Me.ButtonTukibetuPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonTukibetuPrint.TabIndex = 5
        Me.ButtonTukibetuPrint.Text = "月別(&T)"
        Me.ButtonTukibetuPrint.UseVisualStyleBackColor = True
        '
        'ButtonKobetuPrint
        '
        Me.ButtonKobetuPrint.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonKobetuPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonKobetuPrint.Location = New System.Drawing.Point(15, 6)
        Me.ButtonKobetuPrint.Name = "ButtonKobetuPrint"
        Me.ButtonKobetuPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonKobetuPrint.TabIndex = 4
        Me.ButtonKobetuPrint.Text = "個別(&K)"
        Me.ButtonKobetuPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(830, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Button3)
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
        Me.Panel3.Size = New System.Drawing.Size(927, 66)
        Me.Panel3.TabIndex = 10
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.LabelSyoriMonth)
        Me.Panel6.Location = New System.Drawing.Point(12, 37)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(103, 20)
        Me.Panel6.TabIndex = 18
        '
        'LabelSyoriMonth
        '
        Me.LabelSyoriMonth.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.LabelSyoriMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSyoriMonth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSyoriMonth.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSyoriMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSyoriMonth.Location = New System.Drawing.Point(0, 0)
        Me.LabelSyoriMonth.Name = "LabelSyoriMonth"
        Me.LabelSyoriMonth.Size = New System.Drawing.Size(103, 20)
        Me.LabelSyoriMonth.TabIndex = 0
        Me.LabelSyoriMonth.Text = "2011年01月処理"
        Me.LabelSyoriMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(398, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "入力開始"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.TextBoxMonth)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.TextBoxYear)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Location = New System.Drawing.Point(140, 11)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(252, 19)
        Me.Panel5.TabIndex = 12
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2.Location = New System.Drawing.Point(208, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(19, 19)
        Me.Button2.TabIndex = 25
        Me.Button2.Text = "－"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.Location = New System.Drawing.Point(189, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(19, 19)
        Me.Button1.TabIndex = 24
        Me.Button1.Text = "＋"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Location = New System.Drawing.Point(159, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 19)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "月"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxMonth
        '
        Me.TextBoxMonth.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxMonth.Location = New System.Drawing.Point(128, 0)
        Me.TextBoxMonth.MaxLength = 2
        Me.TextBoxMonth.Name = "TextBoxMonth"
        Me.TextBoxMonth.Size = New System.Drawing.Size(31, 19)
        Me.TextBoxMonth.TabIndex = 22
        Me.TextBoxMonth.Text = "12"
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(98, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 19)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "年"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxYear
        '
        Me.TextBoxYear.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBoxYear.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxYear.Location = New System.Drawing.Point(57, 0)
        Me.TextBoxYear.MaxLength = 4
        Me.TextBoxYear.Name = "TextBoxYear"
        Me.TextBoxYear.Size = New System.Drawing.Size(41, 19)
        Me.TextBoxYear.TabIndex = 20
        Me.TextBoxYear.Text = "2012"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 19)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "処理年月"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelKintaiName)
        Me.Panel2.Location = New System.Drawing.Point(12, 11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(103, 20)
        Me.Panel2.TabIndex = 11
        '
        'LabelKintaiName
        '
        Me.LabelKintaiName.BackColor = System.Drawing.Color.PowderBlue
        Me.LabelKintaiName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelKintaiName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelKintaiName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelKintaiName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelKintaiName.Location = New System.Drawing.Point(0, 0)
        Me.LabelKintaiName.Name = "LabelKintaiName"
        Me.LabelKintaiName.Size = New System.Drawing.Size(103, 20)
        Me.LabelKintaiName.TabIndex = 0
        Me.LabelKintaiName.Text = "住民税"
        Me.LabelKintaiName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCount
        '
        Me.LabelCount.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelCount.Location = New System.Drawing.Point(820, 37)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(95, 20)
        Me.LabelCount.TabIndex = 8
        Me.LabelCount.Text = "表示人数 100人"
        Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(400, 37)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxHaizoku.TabIndex = 3
        Me.ComboBoxHaizoku.TabStop = False
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(197, 37)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxSyozoku.TabIndex = 2
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(353, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "配属"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(153, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "所属"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "職員ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 60
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "配属"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "氏名"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 124
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "勤務形態"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 70
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "住民税納付先"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "計算"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 70
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "６月"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 80
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "７月"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 80
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "当月"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 80
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "備考"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 90
        '
        'FormKyuyo_JuminZei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 618)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "FormKyuyo_JuminZei"
        Me.ShowInTaskbar = False
        Me.Text = "月次処理 - 住民税"
        Me.Panel4.ResumeLayout(False)
        CType(Me.gridJuminzei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents gridJuminzei As AldaZo.DataGridViewEx
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents LabelSyoriMonth As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxYear As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelKintaiName As System.Windows.Forms.Label
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents ComboBoxHaizoku As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonTukibetuPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonKobetuPrint As System.Windows.Forms.Button
End Class
