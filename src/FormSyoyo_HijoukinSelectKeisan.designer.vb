<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSyoyo_HijoukinSelectKeisan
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
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButtonAllPerson = New System.Windows.Forms.RadioButton
        Me.RadioButtonDisplayPerson = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.ButtonOk)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 122)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(346, 46)
        Me.Panel1.TabIndex = 7
        '
        'ButtonOk
        '
        Me.ButtonOk.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOk.Location = New System.Drawing.Point(149, 7)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(85, 32)
        Me.ButtonOk.TabIndex = 7
        Me.ButtonOk.TabStop = False
        Me.ButtonOk.Text = "計算実行(&E)"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(240, 7)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "ｷｬﾝｾﾙ(&C)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "非常勤賞与の計算を実行します。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(173, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "計算方法を選択してください。"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonAllPerson)
        Me.GroupBox1.Controls.Add(Me.RadioButtonDisplayPerson)
        Me.GroupBox1.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.GroupBox1.Location = New System.Drawing.Point(24, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(301, 68)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "計算方法の選択"
        '
        'RadioButtonAllPerson
        '
        Me.RadioButtonAllPerson.AutoSize = True
        Me.RadioButtonAllPerson.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonAllPerson.Location = New System.Drawing.Point(31, 42)
        Me.RadioButtonAllPerson.Name = "RadioButtonAllPerson"
        Me.RadioButtonAllPerson.Size = New System.Drawing.Size(119, 16)
        Me.RadioButtonAllPerson.TabIndex = 1
        Me.RadioButtonAllPerson.TabStop = True
        Me.RadioButtonAllPerson.Text = "該当全職員を計算"
        Me.RadioButtonAllPerson.UseVisualStyleBackColor = True
        '
        'RadioButtonDisplayPerson
        '
        Me.RadioButtonDisplayPerson.AutoSize = True
        Me.RadioButtonDisplayPerson.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonDisplayPerson.Location = New System.Drawing.Point(31, 18)
        Me.RadioButtonDisplayPerson.Name = "RadioButtonDisplayPerson"
        Me.RadioButtonDisplayPerson.Size = New System.Drawing.Size(179, 16)
        Me.RadioButtonDisplayPerson.TabIndex = 0
        Me.RadioButtonDisplayPerson.TabStop = True
        Me.RadioButtonDisplayPerson.Text = "現在表示している職員を計算"
        Me.RadioButtonDisplayPerson.UseVisualStyleBackColor = True
        '
        'FormSyoyo_HijoukinSelectKeisan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 168)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSyoyo_HijoukinSelectKeisan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "賞与計算の選択"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonAllPerson As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDisplayPerson As System.Windows.Forms.RadioButton
End Class
