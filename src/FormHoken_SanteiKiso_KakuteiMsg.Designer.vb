<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHoken_SanteiKiso_KakuteiMsg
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelGenzaiKenpoGaku = New System.Windows.Forms.Label()
        Me.LabelGenzaiKenpoToukyu = New System.Windows.Forms.Label()
        Me.LabelGenzainenkinToukyu = New System.Windows.Forms.Label()
        Me.LabelGenzaiNenkinGaku = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LabelKakuteiNenkinToukyu = New System.Windows.Forms.Label()
        Me.LabelKakuteiNenkinGaku = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LabelKakuteiKenpoToukyu = New System.Windows.Forms.Label()
        Me.LabelKakuteiKenpoGaku = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(269, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "社会保険データが既に登録されているようです。"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(21, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "氏名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelName
        '
        Me.LabelName.Location = New System.Drawing.Point(62, 28)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(161, 17)
        Me.LabelName.TabIndex = 2
        Me.LabelName.Text = "Label3"
        Me.LabelName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label4.Location = New System.Drawing.Point(37, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "現在"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label5.Location = New System.Drawing.Point(84, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "健康保険"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelGenzaiKenpoGaku
        '
        Me.LabelGenzaiKenpoGaku.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelGenzaiKenpoGaku.Location = New System.Drawing.Point(154, 50)
        Me.LabelGenzaiKenpoGaku.Name = "LabelGenzaiKenpoGaku"
        Me.LabelGenzaiKenpoGaku.Size = New System.Drawing.Size(69, 20)
        Me.LabelGenzaiKenpoGaku.TabIndex = 5
        Me.LabelGenzaiKenpoGaku.Text = "100千円"
        Me.LabelGenzaiKenpoGaku.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelGenzaiKenpoToukyu
        '
        Me.LabelGenzaiKenpoToukyu.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelGenzaiKenpoToukyu.Location = New System.Drawing.Point(240, 50)
        Me.LabelGenzaiKenpoToukyu.Name = "LabelGenzaiKenpoToukyu"
        Me.LabelGenzaiKenpoToukyu.Size = New System.Drawing.Size(59, 20)
        Me.LabelGenzaiKenpoToukyu.TabIndex = 6
        Me.LabelGenzaiKenpoToukyu.Text = "10等級"
        Me.LabelGenzaiKenpoToukyu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelGenzainenkinToukyu
        '
        Me.LabelGenzainenkinToukyu.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelGenzainenkinToukyu.Location = New System.Drawing.Point(240, 70)
        Me.LabelGenzainenkinToukyu.Name = "LabelGenzainenkinToukyu"
        Me.LabelGenzainenkinToukyu.Size = New System.Drawing.Size(59, 20)
        Me.LabelGenzainenkinToukyu.TabIndex = 9
        Me.LabelGenzainenkinToukyu.Text = "10等級"
        Me.LabelGenzainenkinToukyu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelGenzaiNenkinGaku
        '
        Me.LabelGenzaiNenkinGaku.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelGenzaiNenkinGaku.Location = New System.Drawing.Point(154, 70)
        Me.LabelGenzaiNenkinGaku.Name = "LabelGenzaiNenkinGaku"
        Me.LabelGenzaiNenkinGaku.Size = New System.Drawing.Size(69, 20)
        Me.LabelGenzaiNenkinGaku.TabIndex = 8
        Me.LabelGenzaiNenkinGaku.Text = "100千円"
        Me.LabelGenzaiNenkinGaku.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label10.Location = New System.Drawing.Point(84, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 20)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "厚生年金"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label11.Location = New System.Drawing.Point(37, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 21)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "確定"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelKakuteiNenkinToukyu
        '
        Me.LabelKakuteiNenkinToukyu.ForeColor = System.Drawing.Color.DarkGreen
        Me.LabelKakuteiNenkinToukyu.Location = New System.Drawing.Point(240, 112)
        Me.LabelKakuteiNenkinToukyu.Name = "LabelKakuteiNenkinToukyu"
        Me.LabelKakuteiNenkinToukyu.Size = New System.Drawing.Size(59, 20)
        Me.LabelKakuteiNenkinToukyu.TabIndex = 16
        Me.LabelKakuteiNenkinToukyu.Text = "10等級"
        Me.LabelKakuteiNenkinToukyu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelKakuteiNenkinGaku
        '
        Me.LabelKakuteiNenkinGaku.ForeColor = System.Drawing.Color.DarkGreen
        Me.LabelKakuteiNenkinGaku.Location = New System.Drawing.Point(154, 112)
        Me.LabelKakuteiNenkinGaku.Name = "LabelKakuteiNenkinGaku"
        Me.LabelKakuteiNenkinGaku.Size = New System.Drawing.Size(69, 20)
        Me.LabelKakuteiNenkinGaku.TabIndex = 15
        Me.LabelKakuteiNenkinGaku.Text = "100千円"
        Me.LabelKakuteiNenkinGaku.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label14.Location = New System.Drawing.Point(84, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 20)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "厚生年金"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelKakuteiKenpoToukyu
        '
        Me.LabelKakuteiKenpoToukyu.ForeColor = System.Drawing.Color.DarkGreen
        Me.LabelKakuteiKenpoToukyu.Location = New System.Drawing.Point(240, 92)
        Me.LabelKakuteiKenpoToukyu.Name = "LabelKakuteiKenpoToukyu"
        Me.LabelKakuteiKenpoToukyu.Size = New System.Drawing.Size(59, 20)
        Me.LabelKakuteiKenpoToukyu.TabIndex = 13
        Me.LabelKakuteiKenpoToukyu.Text = "10等級"
        Me.LabelKakuteiKenpoToukyu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelKakuteiKenpoGaku
        '
        Me.LabelKakuteiKenpoGaku.ForeColor = System.Drawing.Color.DarkGreen
        Me.LabelKakuteiKenpoGaku.Location = New System.Drawing.Point(154, 92)
        Me.LabelKakuteiKenpoGaku.Name = "LabelKakuteiKenpoGaku"
        Me.LabelKakuteiKenpoGaku.Size = New System.Drawing.Size(69, 20)
        Me.LabelKakuteiKenpoGaku.TabIndex = 12
        Me.LabelKakuteiKenpoGaku.Text = "100千円"
        Me.LabelKakuteiKenpoGaku.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label17.Location = New System.Drawing.Point(84, 92)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 20)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "健康保険"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(272, 142)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(79, 25)
        Me.ButtonCancel.TabIndex = 17
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(187, 142)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(79, 25)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "確定"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FormHoken_SanteiKiso_KakuteiMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 175)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.LabelKakuteiNenkinToukyu)
        Me.Controls.Add(Me.LabelKakuteiNenkinGaku)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.LabelKakuteiKenpoToukyu)
        Me.Controls.Add(Me.LabelKakuteiKenpoGaku)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.LabelGenzainenkinToukyu)
        Me.Controls.Add(Me.LabelGenzaiNenkinGaku)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.LabelGenzaiKenpoToukyu)
        Me.Controls.Add(Me.LabelGenzaiKenpoGaku)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "FormHoken_SanteiKiso_KakuteiMsg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "社会保険確定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelGenzaiKenpoGaku As System.Windows.Forms.Label
    Friend WithEvents LabelGenzaiKenpoToukyu As System.Windows.Forms.Label
    Friend WithEvents LabelGenzainenkinToukyu As System.Windows.Forms.Label
    Friend WithEvents LabelGenzaiNenkinGaku As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LabelKakuteiNenkinToukyu As System.Windows.Forms.Label
    Friend WithEvents LabelKakuteiNenkinGaku As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LabelKakuteiKenpoToukyu As System.Windows.Forms.Label
    Friend WithEvents LabelKakuteiKenpoGaku As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
