<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKyuyo_Kintai_12_ItemSet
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
        Me.ButtonAllSelect = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.CheckedListBoxItem = New System.Windows.Forms.CheckedListBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonAllSelect)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 271)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(284, 42)
        Me.Panel1.TabIndex = 10
        '
        'ButtonAllSelect
        '
        Me.ButtonAllSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAllSelect.BackColor = System.Drawing.Color.GreenYellow
        Me.ButtonAllSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonAllSelect.Location = New System.Drawing.Point(8, 3)
        Me.ButtonAllSelect.Name = "ButtonAllSelect"
        Me.ButtonAllSelect.Size = New System.Drawing.Size(85, 32)
        Me.ButtonAllSelect.TabIndex = 4
        Me.ButtonAllSelect.TabStop = False
        Me.ButtonAllSelect.Text = "全選択(&A)"
        Me.ButtonAllSelect.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(98, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(85, 32)
        Me.Button1.TabIndex = 3
        Me.Button1.TabStop = False
        Me.Button1.Text = "設定(&S)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(189, 3)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'CheckedListBoxItem
        '
        Me.CheckedListBoxItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CheckedListBoxItem.CheckOnClick = True
        Me.CheckedListBoxItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBoxItem.FormattingEnabled = True
        Me.CheckedListBoxItem.Location = New System.Drawing.Point(0, 0)
        Me.CheckedListBoxItem.Name = "CheckedListBoxItem"
        Me.CheckedListBoxItem.Size = New System.Drawing.Size(284, 268)
        Me.CheckedListBoxItem.TabIndex = 11
        Me.CheckedListBoxItem.ThreeDCheckBoxes = True
        '
        'FormKyuyo_Kintai_12_ItemSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 313)
        Me.Controls.Add(Me.CheckedListBoxItem)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeyPreview = true
        Me.Name = "FormKyuyo_Kintai_12_ItemSet"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "表示設定"
        Me.Panel1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents CheckedListBoxItem As System.Windows.Forms.CheckedListBox
    Friend WithEvents ButtonAllSelect As System.Windows.Forms.Button
End Class
