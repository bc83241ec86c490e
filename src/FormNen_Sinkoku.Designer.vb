<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNen_Sinkoku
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormNen_Sinkoku))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBoxPages = New System.Windows.Forms.TextBox
        Me.CheckBoxJigyousyoPrint = New System.Windows.Forms.CheckBox
        Me.ButtonPrintMargin = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox
        Me.ButtonPrintTest = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButtonHokenKoujo = New System.Windows.Forms.RadioButton
        Me.RadioButtonFuyoKoujo = New System.Windows.Forms.RadioButton
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PrtDocHokenryoKoujo = New System.Drawing.Printing.PrintDocument
        Me.PrtDocHuyoKoujo = New System.Drawing.Printing.PrintDocument
        Me.PrtCtrl = New Musashi.RprtNET.PrintControl
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(577, 40)
        Me.Panel2.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(42, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "給与所得者の申告書を印刷します。"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 384)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(577, 42)
        Me.Panel1.TabIndex = 5
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(477, 2)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.ButtonPrintMargin)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.ButtonPrintTest)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.ButtonPrint)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(577, 344)
        Me.Panel3.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label4.Location = New System.Drawing.Point(42, 320)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(329, 12)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "印刷位置が合わない場合には印刷設定で調節してください。"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.TextBoxPages)
        Me.GroupBox3.Controls.Add(Me.CheckBoxJigyousyoPrint)
        Me.GroupBox3.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox3.Location = New System.Drawing.Point(76, 226)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(340, 86)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "印刷の設定"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(130, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "枚"
        '
        'TextBoxPages
        '
        Me.TextBoxPages.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxPages.Location = New System.Drawing.Point(85, 50)
        Me.TextBoxPages.MaxLength = 3
        Me.TextBoxPages.Name = "TextBoxPages"
        Me.TextBoxPages.Size = New System.Drawing.Size(39, 19)
        Me.TextBoxPages.TabIndex = 2
        Me.TextBoxPages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckBoxJigyousyoPrint
        '
        Me.CheckBoxJigyousyoPrint.AutoSize = True
        Me.CheckBoxJigyousyoPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxJigyousyoPrint.Location = New System.Drawing.Point(39, 28)
        Me.CheckBoxJigyousyoPrint.Name = "CheckBoxJigyousyoPrint"
        Me.CheckBoxJigyousyoPrint.Size = New System.Drawing.Size(168, 16)
        Me.CheckBoxJigyousyoPrint.TabIndex = 1
        Me.CheckBoxJigyousyoPrint.Text = "給与の支払者欄のみを印刷"
        Me.CheckBoxJigyousyoPrint.UseVisualStyleBackColor = True
        '
        'ButtonPrintMargin
        '
        Me.ButtonPrintMargin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPrintMargin.Location = New System.Drawing.Point(480, 124)
        Me.ButtonPrintMargin.Name = "ButtonPrintMargin"
        Me.ButtonPrintMargin.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrintMargin.TabIndex = 14
        Me.ButtonPrintMargin.Text = "印刷位置(&S)"
        Me.ButtonPrintMargin.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboBoxSyozoku)
        Me.GroupBox2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox2.Location = New System.Drawing.Point(76, 65)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(340, 63)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "部門の選択"
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(40, 28)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(268, 20)
        Me.ComboBoxSyozoku.TabIndex = 0
        '
        'ButtonPrintTest
        '
        Me.ButtonPrintTest.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonPrintTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPrintTest.Location = New System.Drawing.Point(477, 65)
        Me.ButtonPrintTest.Name = "ButtonPrintTest"
        Me.ButtonPrintTest.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrintTest.TabIndex = 12
        Me.ButtonPrintTest.Text = "テスト印刷(&T)"
        Me.ButtonPrintTest.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonHokenKoujo)
        Me.GroupBox1.Controls.Add(Me.RadioButtonFuyoKoujo)
        Me.GroupBox1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox1.Location = New System.Drawing.Point(76, 134)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 86)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "申告書の種類"
        '
        'RadioButtonHokenKoujo
        '
        Me.RadioButtonHokenKoujo.AutoSize = True
        Me.RadioButtonHokenKoujo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonHokenKoujo.Location = New System.Drawing.Point(40, 59)
        Me.RadioButtonHokenKoujo.Name = "RadioButtonHokenKoujo"
        Me.RadioButtonHokenKoujo.Size = New System.Drawing.Size(203, 16)
        Me.RadioButtonHokenKoujo.TabIndex = 12
        Me.RadioButtonHokenKoujo.TabStop = True
        Me.RadioButtonHokenKoujo.Text = "保険料控除 兼 扶養控除等申告書"
        Me.RadioButtonHokenKoujo.UseVisualStyleBackColor = True
        '
        'RadioButtonFuyoKoujo
        '
        Me.RadioButtonFuyoKoujo.AutoSize = True
        Me.RadioButtonFuyoKoujo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonFuyoKoujo.Location = New System.Drawing.Point(40, 28)
        Me.RadioButtonFuyoKoujo.Name = "RadioButtonFuyoKoujo"
        Me.RadioButtonFuyoKoujo.Size = New System.Drawing.Size(119, 16)
        Me.RadioButtonFuyoKoujo.TabIndex = 11
        Me.RadioButtonFuyoKoujo.TabStop = True
        Me.RadioButtonFuyoKoujo.Text = "扶養控除等申告書"
        Me.RadioButtonFuyoKoujo.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPrint.Location = New System.Drawing.Point(477, 27)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 8
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(42, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "印刷する用紙を準備してください。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label2.Location = New System.Drawing.Point(42, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(197, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "既定の申告書に頭書を印刷します。"
        '
        'FormNen_Sinkoku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 426)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormNen_Sinkoku"
        Me.ShowInTaskbar = False
        Me.Text = "給与所得者の申告書"
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonHokenKoujo As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFuyoKoujo As System.Windows.Forms.RadioButton
    Friend WithEvents PrtCtrl As Musashi.RprtNET.PrintControl
    Friend WithEvents PrtDocHokenryoKoujo As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrtDocHuyoKoujo As System.Drawing.Printing.PrintDocument
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonPrintTest As System.Windows.Forms.Button
    Friend WithEvents ButtonPrintMargin As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPages As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxJigyousyoPrint As System.Windows.Forms.CheckBox
End Class
