<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHoken_Sort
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonTuuitiNo = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFurigana = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSyozoku = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonOk)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 221)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(422, 42)
        Me.Panel1.TabIndex = 9
        '
        'ButtonOk
        '
        Me.ButtonOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOk.Location = New System.Drawing.Point(219, 6)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(85, 32)
        Me.ButtonOk.TabIndex = 3
        Me.ButtonOk.Text = "設定(&S)"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(321, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(24)
        Me.Panel2.Size = New System.Drawing.Size(422, 221)
        Me.Panel2.TabIndex = 10
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonTuuitiNo)
        Me.GroupBox1.Controls.Add(Me.RadioButtonFurigana)
        Me.GroupBox1.Controls.Add(Me.RadioButtonSyozoku)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(24, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 173)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表示・印刷順番の設定"
        '
        'RadioButtonTuuitiNo
        '
        Me.RadioButtonTuuitiNo.AutoSize = True
        Me.RadioButtonTuuitiNo.Location = New System.Drawing.Point(42, 99)
        Me.RadioButtonTuuitiNo.Name = "RadioButtonTuuitiNo"
        Me.RadioButtonTuuitiNo.Size = New System.Drawing.Size(83, 16)
        Me.RadioButtonTuuitiNo.TabIndex = 2
        Me.RadioButtonTuuitiNo.TabStop = True
        Me.RadioButtonTuuitiNo.Text = "整理番号順"
        Me.RadioButtonTuuitiNo.UseVisualStyleBackColor = True
        '
        'RadioButtonFurigana
        '
        Me.RadioButtonFurigana.AutoSize = True
        Me.RadioButtonFurigana.Location = New System.Drawing.Point(42, 63)
        Me.RadioButtonFurigana.Name = "RadioButtonFurigana"
        Me.RadioButtonFurigana.Size = New System.Drawing.Size(65, 16)
        Me.RadioButtonFurigana.TabIndex = 1
        Me.RadioButtonFurigana.TabStop = True
        Me.RadioButtonFurigana.Text = "ﾌﾘｶﾞﾅ順"
        Me.RadioButtonFurigana.UseVisualStyleBackColor = True
        '
        'RadioButtonSyozoku
        '
        Me.RadioButtonSyozoku.AutoSize = True
        Me.RadioButtonSyozoku.Location = New System.Drawing.Point(42, 31)
        Me.RadioButtonSyozoku.Name = "RadioButtonSyozoku"
        Me.RadioButtonSyozoku.Size = New System.Drawing.Size(161, 16)
        Me.RadioButtonSyozoku.TabIndex = 0
        Me.RadioButtonSyozoku.TabStop = True
        Me.RadioButtonSyozoku.Text = "所属 → 配属 → ﾌﾘｶﾞﾅ順"
        Me.RadioButtonSyozoku.UseVisualStyleBackColor = True
        '
        'FormHoken_Sort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 263)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FormHoken_Sort"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "表示順番の設定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTuuitiNo As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFurigana As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSyozoku As System.Windows.Forms.RadioButton
End Class
