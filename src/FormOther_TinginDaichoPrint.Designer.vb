<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOther_TinginDaichoPrint
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドして、コンポーネント一覧をクリーンアップします。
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBoxKintai = New System.Windows.Forms.GroupBox
        Me.RadioButtonKyuyoKintai = New System.Windows.Forms.RadioButton
        Me.RadioButtonRenkeiKintai = New System.Windows.Forms.RadioButton
        Me.RadioButtonTinginDaicho = New System.Windows.Forms.RadioButton
        Me.RadioButtonKintaoOnly = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxYear = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioButtonTaisyoku = New System.Windows.Forms.RadioButton
        Me.RadioButtonZaisyoku = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBoxKintai.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(423, 42)
        Me.Panel1.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(24, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "賃金台帳の印刷を行います。"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.ButtonOk)
        Me.Panel2.Controls.Add(Me.ButtonClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 347)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(423, 42)
        Me.Panel2.TabIndex = 13
        '
        'Button1
        '
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(12, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(85, 32)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "支払日(&S)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ButtonOk
        '
        Me.ButtonOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOk.Location = New System.Drawing.Point(233, 3)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(85, 32)
        Me.ButtonOk.TabIndex = 3
        Me.ButtonOk.Text = "印刷(&P)"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(324, 3)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBoxKintai)
        Me.Panel3.Controls.Add(Me.RadioButtonTinginDaicho)
        Me.Panel3.Controls.Add(Me.RadioButtonKintaoOnly)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.ComboBoxYear)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 42)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(423, 305)
        Me.Panel3.TabIndex = 14
        '
        'GroupBoxKintai
        '
        Me.GroupBoxKintai.Controls.Add(Me.RadioButtonKyuyoKintai)
        Me.GroupBoxKintai.Controls.Add(Me.RadioButtonRenkeiKintai)
        Me.GroupBoxKintai.ForeColor = System.Drawing.Color.LimeGreen
        Me.GroupBoxKintai.Location = New System.Drawing.Point(167, 53)
        Me.GroupBoxKintai.Name = "GroupBoxKintai"
        Me.GroupBoxKintai.Size = New System.Drawing.Size(225, 46)
        Me.GroupBoxKintai.TabIndex = 14
        Me.GroupBoxKintai.TabStop = False
        Me.GroupBoxKintai.Text = "勤怠項目の選択"
        '
        'RadioButtonKyuyoKintai
        '
        Me.RadioButtonKyuyoKintai.AutoSize = True
        Me.RadioButtonKyuyoKintai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonKyuyoKintai.Location = New System.Drawing.Point(124, 24)
        Me.RadioButtonKyuyoKintai.Name = "RadioButtonKyuyoKintai"
        Me.RadioButtonKyuyoKintai.Size = New System.Drawing.Size(95, 16)
        Me.RadioButtonKyuyoKintai.TabIndex = 1
        Me.RadioButtonKyuyoKintai.TabStop = True
        Me.RadioButtonKyuyoKintai.Text = "給与勤怠項目"
        Me.RadioButtonKyuyoKintai.UseVisualStyleBackColor = True
        '
        'RadioButtonRenkeiKintai
        '
        Me.RadioButtonRenkeiKintai.AutoSize = True
        Me.RadioButtonRenkeiKintai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonRenkeiKintai.Location = New System.Drawing.Point(15, 24)
        Me.RadioButtonRenkeiKintai.Name = "RadioButtonRenkeiKintai"
        Me.RadioButtonRenkeiKintai.Size = New System.Drawing.Size(95, 16)
        Me.RadioButtonRenkeiKintai.TabIndex = 0
        Me.RadioButtonRenkeiKintai.TabStop = True
        Me.RadioButtonRenkeiKintai.Text = "給与連携勤怠"
        Me.RadioButtonRenkeiKintai.UseVisualStyleBackColor = True
        '
        'RadioButtonTinginDaicho
        '
        Me.RadioButtonTinginDaicho.AutoSize = True
        Me.RadioButtonTinginDaicho.Location = New System.Drawing.Point(54, 53)
        Me.RadioButtonTinginDaicho.Name = "RadioButtonTinginDaicho"
        Me.RadioButtonTinginDaicho.Size = New System.Drawing.Size(107, 16)
        Me.RadioButtonTinginDaicho.TabIndex = 13
        Me.RadioButtonTinginDaicho.TabStop = True
        Me.RadioButtonTinginDaicho.Text = "賃金台帳を印刷"
        Me.RadioButtonTinginDaicho.UseVisualStyleBackColor = True
        '
        'RadioButtonKintaoOnly
        '
        Me.RadioButtonKintaoOnly.AutoSize = True
        Me.RadioButtonKintaoOnly.Location = New System.Drawing.Point(54, 32)
        Me.RadioButtonKintaoOnly.Name = "RadioButtonKintaoOnly"
        Me.RadioButtonKintaoOnly.Size = New System.Drawing.Size(179, 16)
        Me.RadioButtonKintaoOnly.TabIndex = 12
        Me.RadioButtonKintaoOnly.TabStop = True
        Me.RadioButtonKintaoOnly.Text = "勤怠項目を印刷（給与連携）"
        Me.RadioButtonKintaoOnly.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(228, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "範囲（1月～12月）"
        '
        'ComboBoxYear
        '
        Me.ComboBoxYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxYear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComboBoxYear.FormattingEnabled = True
        Me.ComboBoxYear.Location = New System.Drawing.Point(101, 6)
        Me.ComboBoxYear.Name = "ComboBoxYear"
        Me.ComboBoxYear.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxYear.TabIndex = 10
        Me.ComboBoxYear.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(52, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "処理年"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.TextBoxName)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox2.Location = New System.Drawing.Point(26, 217)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(367, 82)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "印刷の選択（２）"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(80, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(185, 12)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "先頭から部分一致で検索します。"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label8.Location = New System.Drawing.Point(73, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(245, 12)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "設定すると印刷の選択（１）は無視します。"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label7.Location = New System.Drawing.Point(231, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "空白は全員"
        '
        'TextBoxName
        '
        Me.TextBoxName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxName.Location = New System.Drawing.Point(75, 18)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(150, 19)
        Me.TextBoxName.TabIndex = 19
        Me.TextBoxName.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(32, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "職員"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.ComboBoxHaizoku)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSyozoku)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox1.Location = New System.Drawing.Point(25, 99)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(367, 112)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印刷の選択（１）"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(32, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "区分"
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(75, 44)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(252, 20)
        Me.ComboBoxHaizoku.TabIndex = 12
        Me.ComboBoxHaizoku.TabStop = False
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(75, 18)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(252, 20)
        Me.ComboBoxSyozoku.TabIndex = 11
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(32, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "配属"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(32, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "所属"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButtonTaisyoku)
        Me.GroupBox3.Controls.Add(Me.RadioButtonZaisyoku)
        Me.GroupBox3.Location = New System.Drawing.Point(75, 66)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(252, 38)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        '
        'RadioButtonTaisyoku
        '
        Me.RadioButtonTaisyoku.AutoSize = True
        Me.RadioButtonTaisyoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonTaisyoku.Location = New System.Drawing.Point(129, 14)
        Me.RadioButtonTaisyoku.Name = "RadioButtonTaisyoku"
        Me.RadioButtonTaisyoku.Size = New System.Drawing.Size(95, 16)
        Me.RadioButtonTaisyoku.TabIndex = 5
        Me.RadioButtonTaisyoku.Text = "退職・その他"
        Me.RadioButtonTaisyoku.UseVisualStyleBackColor = True
        '
        'RadioButtonZaisyoku
        '
        Me.RadioButtonZaisyoku.AutoSize = True
        Me.RadioButtonZaisyoku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonZaisyoku.Location = New System.Drawing.Point(33, 14)
        Me.RadioButtonZaisyoku.Name = "RadioButtonZaisyoku"
        Me.RadioButtonZaisyoku.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonZaisyoku.TabIndex = 4
        Me.RadioButtonZaisyoku.Text = "在職者"
        Me.RadioButtonZaisyoku.UseVisualStyleBackColor = True
        '
        'FormOther_TinginDaichoPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(423, 389)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOther_TinginDaichoPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "賃金台帳印刷"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBoxKintai.ResumeLayout(False)
        Me.GroupBoxKintai.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxHaizoku As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTaisyoku As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonZaisyoku As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxYear As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonTinginDaicho As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonKintaoOnly As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxKintai As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonKyuyoKintai As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonRenkeiKintai As System.Windows.Forms.RadioButton
End Class
