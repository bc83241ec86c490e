<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSyokuin_Search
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSyokuin_Search))
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxSearch = New System.Windows.Forms.TextBox
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.ButtonExec = New System.Windows.Forms.Button
        Me.ButtonKaijo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "職員氏名・ｶﾅ"
        '
        'TextBoxSearch
        '
        Me.TextBoxSearch.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBoxSearch.Location = New System.Drawing.Point(106, 15)
        Me.TextBoxSearch.Name = "TextBoxSearch"
        Me.TextBoxSearch.Size = New System.Drawing.Size(237, 19)
        Me.TextBoxSearch.TabIndex = 1
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(258, 42)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 4
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "閉じる"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonExec
        '
        Me.ButtonExec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExec.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.ButtonExec.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExec.Location = New System.Drawing.Point(106, 43)
        Me.ButtonExec.Name = "ButtonExec"
        Me.ButtonExec.Size = New System.Drawing.Size(85, 32)
        Me.ButtonExec.TabIndex = 5
        Me.ButtonExec.TabStop = False
        Me.ButtonExec.Text = "絞込"
        Me.ButtonExec.UseVisualStyleBackColor = False
        '
        'ButtonKaijo
        '
        Me.ButtonKaijo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonKaijo.BackColor = System.Drawing.Color.LightPink
        Me.ButtonKaijo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonKaijo.Location = New System.Drawing.Point(12, 43)
        Me.ButtonKaijo.Name = "ButtonKaijo"
        Me.ButtonKaijo.Size = New System.Drawing.Size(85, 32)
        Me.ButtonKaijo.TabIndex = 6
        Me.ButtonKaijo.TabStop = False
        Me.ButtonKaijo.Text = "解除"
        Me.ButtonKaijo.UseVisualStyleBackColor = False
        '
        'FormSyokuin_Search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(355, 87)
        Me.Controls.Add(Me.ButtonKaijo)
        Me.Controls.Add(Me.ButtonExec)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.TextBoxSearch)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSyokuin_Search"
        Me.ShowInTaskbar = False
        Me.Text = "職員検索"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSearch As System.Windows.Forms.TextBox
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonExec As System.Windows.Forms.Button
    Friend WithEvents ButtonKaijo As System.Windows.Forms.Button
End Class
