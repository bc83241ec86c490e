<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOther_YukyuHijoukin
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
        Me.ButtonViweSet = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.ComboBoxKinmukeitai = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.LabelSyoriMonth = New System.Windows.Forms.Label
        Me.ButtonMonthChange = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ButtonBeforeMonth = New System.Windows.Forms.Button
        Me.ButtonNextMonth = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxMonth = New System.Windows.Forms.TextBox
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
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.ButtonViweSet)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 572)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(927, 46)
        Me.Panel1.TabIndex = 6
        '
        'ButtonViweSet
        '
        Me.ButtonViweSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonViweSet.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonViweSet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonViweSet.Location = New System.Drawing.Point(12, 7)
        Me.ButtonViweSet.Name = "ButtonViweSet"
        Me.ButtonViweSet.Size = New System.Drawing.Size(85, 32)
        Me.ButtonViweSet.TabIndex = 17
        Me.ButtonViweSet.TabStop = False
        Me.ButtonViweSet.Text = "印刷(&P)"
        Me.ButtonViweSet.UseVisualStyleBackColor = False
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(821, 7)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.ComboBoxKinmukeitai)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.ButtonMonthChange)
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
        Me.Panel3.TabIndex = 7
        '
        'ComboBoxKinmukeitai
        '
        Me.ComboBoxKinmukeitai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKinmukeitai.FormattingEnabled = True
        Me.ComboBoxKinmukeitai.Location = New System.Drawing.Point(617, 37)
        Me.ComboBoxKinmukeitai.Name = "ComboBoxKinmukeitai"
        Me.ComboBoxKinmukeitai.Size = New System.Drawing.Size(130, 20)
        Me.ComboBoxKinmukeitai.TabIndex = 19
        Me.ComboBoxKinmukeitai.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(555, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 20)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "勤務種別"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.LabelSyoriMonth)
        Me.Panel6.Location = New System.Drawing.Point(12, 37)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(103, 20)
        Me.Panel6.TabIndex = 17
        '
        'LabelSyoriMonth
        '
        Me.LabelSyoriMonth.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.LabelSyoriMonth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelSyoriMonth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSyoriMonth.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSyoriMonth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSyoriMonth.Location = New System.Drawing.Point(0, 0)
        Me.LabelSyoriMonth.Name = "LabelSyoriMonth"
        Me.LabelSyoriMonth.Size = New System.Drawing.Size(103, 20)
        Me.LabelSyoriMonth.TabIndex = 0
        Me.LabelSyoriMonth.Text = "2011年01月処理"
        Me.LabelSyoriMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonMonthChange
        '
        Me.ButtonMonthChange.Location = New System.Drawing.Point(392, 9)
        Me.ButtonMonthChange.Name = "ButtonMonthChange"
        Me.ButtonMonthChange.Size = New System.Drawing.Size(75, 23)
        Me.ButtonMonthChange.TabIndex = 15
        Me.ButtonMonthChange.Text = "年月変更"
        Me.ButtonMonthChange.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ButtonBeforeMonth)
        Me.Panel5.Controls.Add(Me.ButtonNextMonth)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.TextBoxMonth)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.TextBoxYear)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Location = New System.Drawing.Point(134, 11)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(252, 19)
        Me.Panel5.TabIndex = 14
        '
        'ButtonBeforeMonth
        '
        Me.ButtonBeforeMonth.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonBeforeMonth.Location = New System.Drawing.Point(208, 0)
        Me.ButtonBeforeMonth.Name = "ButtonBeforeMonth"
        Me.ButtonBeforeMonth.Size = New System.Drawing.Size(19, 19)
        Me.ButtonBeforeMonth.TabIndex = 25
        Me.ButtonBeforeMonth.Text = "－"
        Me.ButtonBeforeMonth.UseVisualStyleBackColor = True
        '
        'ButtonNextMonth
        '
        Me.ButtonNextMonth.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonNextMonth.Location = New System.Drawing.Point(189, 0)
        Me.ButtonNextMonth.Name = "ButtonNextMonth"
        Me.ButtonNextMonth.Size = New System.Drawing.Size(19, 19)
        Me.ButtonNextMonth.TabIndex = 24
        Me.ButtonNextMonth.Text = "＋"
        Me.ButtonNextMonth.UseVisualStyleBackColor = True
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
        Me.TextBoxMonth.Location = New System.Drawing.Point(128, 0)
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
        Me.TextBoxYear.Location = New System.Drawing.Point(57, 0)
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
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Location = New System.Drawing.Point(12, 11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(103, 20)
        Me.Panel2.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.DarkGreen
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "非常勤有給管理 "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCount
        '
        Me.LabelCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCount.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelCount.Location = New System.Drawing.Point(716, 37)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(180, 29)
        Me.LabelCount.TabIndex = 8
        Me.LabelCount.Text = "表示人数 100人"
        Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(392, 37)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxHaizoku.TabIndex = 3
        Me.ComboBoxHaizoku.TabStop = False
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(191, 37)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxSyozoku.TabIndex = 2
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(345, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "配属"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(147, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "所属"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 66)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(927, 506)
        Me.Panel4.TabIndex = 8
        '
        'FormOther_YukyuHijoukin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 618)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOther_YukyuHijoukin"
        Me.Text = "有給管理-非常勤"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonViweSet As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ComboBoxKinmukeitai As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents LabelSyoriMonth As System.Windows.Forms.Label
    Friend WithEvents ButtonMonthChange As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ButtonBeforeMonth As System.Windows.Forms.Button
    Friend WithEvents ButtonNextMonth As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMonth As System.Windows.Forms.TextBox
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
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
End Class
