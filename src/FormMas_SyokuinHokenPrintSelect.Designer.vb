<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMas_SyokuinHokenPrintSelect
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxYear = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxMonth = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxRiyu_0 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRiyu_1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRiyu_2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRiyu_3 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxPrintDate = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(375, 42)
        Me.Panel1.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "社会保険料の通知を印刷します。"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonOk)
        Me.Panel2.Controls.Add(Me.ButtonClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 290)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(375, 42)
        Me.Panel2.TabIndex = 12
        '
        'ButtonOk
        '
        Me.ButtonOk.Location = New System.Drawing.Point(187, 3)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(85, 32)
        Me.ButtonOk.TabIndex = 10
        Me.ButtonOk.Text = "印刷(&P)"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(278, 3)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 11
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxYear)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBoxMonth)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.ForeColor = System.Drawing.Color.SeaGreen
        Me.GroupBox1.Location = New System.Drawing.Point(16, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(343, 52)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "処理年月"
        '
        'TextBoxYear
        '
        Me.TextBoxYear.Location = New System.Drawing.Point(24, 20)
        Me.TextBoxYear.MaxLength = 4
        Me.TextBoxYear.Name = "TextBoxYear"
        Me.TextBoxYear.Size = New System.Drawing.Size(40, 19)
        Me.TextBoxYear.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(68, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "年"
        '
        'TextBoxMonth
        '
        Me.TextBoxMonth.Location = New System.Drawing.Point(92, 20)
        Me.TextBoxMonth.MaxLength = 2
        Me.TextBoxMonth.Name = "TextBoxMonth"
        Me.TextBoxMonth.Size = New System.Drawing.Size(24, 19)
        Me.TextBoxMonth.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(120, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "月分給与より"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBoxRiyu_0)
        Me.GroupBox2.Controls.Add(Me.CheckBoxRiyu_1)
        Me.GroupBox2.Controls.Add(Me.CheckBoxRiyu_2)
        Me.GroupBox2.Controls.Add(Me.CheckBoxRiyu_3)
        Me.GroupBox2.ForeColor = System.Drawing.Color.SeaGreen
        Me.GroupBox2.Location = New System.Drawing.Point(16, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(343, 128)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "理由"
        '
        'CheckBoxRiyu_0
        '
        Me.CheckBoxRiyu_0.AutoSize = True
        Me.CheckBoxRiyu_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxRiyu_0.Location = New System.Drawing.Point(24, 22)
        Me.CheckBoxRiyu_0.Name = "CheckBoxRiyu_0"
        Me.CheckBoxRiyu_0.TabIndex = 4
        Me.CheckBoxRiyu_0.Text = "資格取得時決（改）定"
        Me.CheckBoxRiyu_0.UseVisualStyleBackColor = True
        '
        'CheckBoxRiyu_1
        '
        Me.CheckBoxRiyu_1.AutoSize = True
        Me.CheckBoxRiyu_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxRiyu_1.Location = New System.Drawing.Point(24, 48)
        Me.CheckBoxRiyu_1.Name = "CheckBoxRiyu_1"
        Me.CheckBoxRiyu_1.TabIndex = 5
        Me.CheckBoxRiyu_1.Text = "定時決定・随時決定"
        Me.CheckBoxRiyu_1.UseVisualStyleBackColor = True
        '
        'CheckBoxRiyu_2
        '
        Me.CheckBoxRiyu_2.AutoSize = True
        Me.CheckBoxRiyu_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxRiyu_2.Location = New System.Drawing.Point(24, 74)
        Me.CheckBoxRiyu_2.Name = "CheckBoxRiyu_2"
        Me.CheckBoxRiyu_2.TabIndex = 6
        Me.CheckBoxRiyu_2.Text = "料率変更"
        Me.CheckBoxRiyu_2.UseVisualStyleBackColor = True
        '
        'CheckBoxRiyu_3
        '
        Me.CheckBoxRiyu_3.AutoSize = True
        Me.CheckBoxRiyu_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBoxRiyu_3.Location = New System.Drawing.Point(24, 100)
        Me.CheckBoxRiyu_3.Name = "CheckBoxRiyu_3"
        Me.CheckBoxRiyu_3.TabIndex = 7
        Me.CheckBoxRiyu_3.Text = "介護保険該当年齢到達"
        Me.CheckBoxRiyu_3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "印刷年月日"
        '
        'TextBoxPrintDate
        '
        Me.TextBoxPrintDate.Location = New System.Drawing.Point(108, 252)
        Me.TextBoxPrintDate.Name = "TextBoxPrintDate"
        Me.TextBoxPrintDate.Size = New System.Drawing.Size(160, 19)
        Me.TextBoxPrintDate.TabIndex = 9
        '
        'FormMas_SyokuinHokenPrintSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 332)
        Me.Controls.Add(Me.TextBoxPrintDate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMas_SyokuinHokenPrintSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "通知印刷"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxYear As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxRiyu_0 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRiyu_1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRiyu_2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRiyu_3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPrintDate As System.Windows.Forms.TextBox
End Class
