<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHoken_SyutokuSousitu_Kikan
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
        Me.LabelHelp = New System.Windows.Forms.Label
        Me.LabelKikan = New System.Windows.Forms.Label
        Me.TextBoxStartDate = New System.Windows.Forms.TextBox
        Me.TextBoxEndDate = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonOk)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 161)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(345, 42)
        Me.Panel1.TabIndex = 2
        '
        'ButtonOk
        '
        Me.ButtonOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOk.Location = New System.Drawing.Point(148, 3)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(85, 32)
        Me.ButtonOk.TabIndex = 3
        Me.ButtonOk.Text = "設定(F12)"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(239, 3)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'LabelHelp
        '
        Me.LabelHelp.AutoSize = True
        Me.LabelHelp.Location = New System.Drawing.Point(24, 32)
        Me.LabelHelp.Name = "LabelHelp"
        Me.LabelHelp.Size = New System.Drawing.Size(209, 12)
        Me.LabelHelp.TabIndex = 9
        Me.LabelHelp.Text = "社会保険の資格取得届を表示します。"
        '
        'LabelKikan
        '
        Me.LabelKikan.AutoSize = True
        Me.LabelKikan.Location = New System.Drawing.Point(42, 70)
        Me.LabelKikan.Name = "LabelKikan"
        Me.LabelKikan.Size = New System.Drawing.Size(65, 12)
        Me.LabelKikan.TabIndex = 10
        Me.LabelKikan.Text = "資格取得日"
        '
        'TextBoxStartDate
        '
        Me.TextBoxStartDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxStartDate.Location = New System.Drawing.Point(121, 67)
        Me.TextBoxStartDate.MaxLength = 10
        Me.TextBoxStartDate.Name = "TextBoxStartDate"
        Me.TextBoxStartDate.Size = New System.Drawing.Size(88, 19)
        Me.TextBoxStartDate.TabIndex = 0
        Me.TextBoxStartDate.Text = "2013/04/01"
        '
        'TextBoxEndDate
        '
        Me.TextBoxEndDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxEndDate.Location = New System.Drawing.Point(238, 67)
        Me.TextBoxEndDate.MaxLength = 10
        Me.TextBoxEndDate.Name = "TextBoxEndDate"
        Me.TextBoxEndDate.Size = New System.Drawing.Size(88, 19)
        Me.TextBoxEndDate.TabIndex = 1
        Me.TextBoxEndDate.Text = "2013/04/01"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(215, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "～"
        '
        'FormHoken_SyutokuSousitu_Kikan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 203)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxEndDate)
        Me.Controls.Add(Me.TextBoxStartDate)
        Me.Controls.Add(Me.LabelKikan)
        Me.Controls.Add(Me.LabelHelp)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "FormHoken_SyutokuSousitu_Kikan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "社会保険取得期間設定"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents LabelHelp As System.Windows.Forms.Label
    Friend WithEvents LabelKikan As System.Windows.Forms.Label
    Friend WithEvents TextBoxStartDate As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEndDate As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
