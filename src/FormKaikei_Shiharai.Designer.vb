<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKaikei_Shiharai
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
        Me.LabelSyoriMonth = New System.Windows.Forms.Label()
        Me.gridShiharai = New AldaZo.DataGridViewEx()
        Me.ButtonPrint = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        CType(Me.gridShiharai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelSyoriMonth
        '
        Me.LabelSyoriMonth.AutoSize = True
        Me.LabelSyoriMonth.Location = New System.Drawing.Point(12, 12)
        Me.LabelSyoriMonth.Name = "LabelSyoriMonth"
        Me.LabelSyoriMonth.Size = New System.Drawing.Size(80, 12)
        Me.LabelSyoriMonth.TabIndex = 0
        Me.LabelSyoriMonth.Text = "年月処理"
        '
        'gridShiharai
        '
        Me.gridShiharai.AllowUserToAddRows = False
        Me.gridShiharai.AllowUserToDeleteRows = False
        Me.gridShiharai.AllowUserToResizeRows = False
        Me.gridShiharai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridShiharai.Location = New System.Drawing.Point(12, 32)
        Me.gridShiharai.MultiSelect = False
        Me.gridShiharai.Name = "gridShiharai"
        Me.gridShiharai.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridShiharai.RowHeadersVisible = False
        Me.gridShiharai.RowTemplate.Height = 21
        Me.gridShiharai.Size = New System.Drawing.Size(860, 100)
        Me.gridShiharai.TabIndex = 1
        '
        'ButtonPrint
        '
        Me.ButtonPrint.Location = New System.Drawing.Point(696, 142)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 2
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(787, 142)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'FormKaikei_Shiharai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 186)
        Me.Controls.Add(Me.LabelSyoriMonth)
        Me.Controls.Add(Me.gridShiharai)
        Me.Controls.Add(Me.ButtonPrint)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormKaikei_Shiharai"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "支払証拠書類"
        CType(Me.gridShiharai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelSyoriMonth As System.Windows.Forms.Label
    Friend WithEvents gridShiharai As AldaZo.DataGridViewEx
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
