<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKyuyo_Syaho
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
        Me.LabelSyoriMonth = New System.Windows.Forms.Label()
        Me.ButtonReCalc = New System.Windows.Forms.Button()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.gridSyaho = New AldaZo.DataGridViewEx()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.gridSyaho, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelSyoriMonth)
        Me.Panel1.Controls.Add(Me.ButtonReCalc)
        Me.Panel1.Controls.Add(Me.ButtonPrint)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(927, 44)
        Me.Panel1.TabIndex = 0
        '
        'LabelSyoriMonth
        '
        Me.LabelSyoriMonth.AutoSize = True
        Me.LabelSyoriMonth.Location = New System.Drawing.Point(12, 16)
        Me.LabelSyoriMonth.Name = "LabelSyoriMonth"
        Me.LabelSyoriMonth.Size = New System.Drawing.Size(80, 12)
        Me.LabelSyoriMonth.TabIndex = 0
        Me.LabelSyoriMonth.Text = "年月処理"
        '
        'ButtonReCalc
        '
        Me.ButtonReCalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonReCalc.Location = New System.Drawing.Point(648, 6)
        Me.ButtonReCalc.Name = "ButtonReCalc"
        Me.ButtonReCalc.Size = New System.Drawing.Size(85, 32)
        Me.ButtonReCalc.TabIndex = 1
        Me.ButtonReCalc.Text = "再計算(&R)"
        Me.ButtonReCalc.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPrint.Location = New System.Drawing.Point(739, 6)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 2
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(830, 6)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.gridSyaho)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 44)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(8, 0, 8, 8)
        Me.Panel4.Size = New System.Drawing.Size(927, 574)
        Me.Panel4.TabIndex = 1
        '
        'gridSyaho
        '
        Me.gridSyaho.AllowUserToAddRows = False
        Me.gridSyaho.AllowUserToDeleteRows = False
        Me.gridSyaho.AllowUserToResizeRows = False
        Me.gridSyaho.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridSyaho.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSyaho.Location = New System.Drawing.Point(8, 0)
        Me.gridSyaho.MultiSelect = False
        Me.gridSyaho.Name = "gridSyaho"
        Me.gridSyaho.ReadOnly = True
        Me.gridSyaho.RowHeadersVisible = False
        Me.gridSyaho.RowTemplate.Height = 21
        Me.gridSyaho.Size = New System.Drawing.Size(911, 566)
        Me.gridSyaho.TabIndex = 0
        '
        'FormKyuyo_Syaho
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 618)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FormKyuyo_Syaho"
        Me.Text = "月次処理 - 社会保険"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.gridSyaho, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelSyoriMonth As System.Windows.Forms.Label
    Friend WithEvents ButtonReCalc As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents gridSyaho As AldaZo.DataGridViewEx
End Class
