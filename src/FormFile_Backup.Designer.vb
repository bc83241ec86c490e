<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFile_Backup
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonBackup = New System.Windows.Forms.Button
        Me.ButtonRestore = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxBackupFile = New System.Windows.Forms.TextBox
        Me.ButtonRefer = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelBackupDate = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonBackup)
        Me.Panel1.Controls.Add(Me.ButtonRestore)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 136)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(520, 42)
        Me.Panel1.TabIndex = 3
        '
        'ButtonBackup
        '
        Me.ButtonBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBackup.Location = New System.Drawing.Point(232, 3)
        Me.ButtonBackup.Name = "ButtonBackup"
        Me.ButtonBackup.Size = New System.Drawing.Size(85, 29)
        Me.ButtonBackup.TabIndex = 2
        Me.ButtonBackup.Text = "バックアップ(&B)"
        Me.ButtonBackup.UseVisualStyleBackColor = True
        '
        'ButtonRestore
        '
        Me.ButtonRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRestore.Location = New System.Drawing.Point(323, 3)
        Me.ButtonRestore.Name = "ButtonRestore"
        Me.ButtonRestore.Size = New System.Drawing.Size(85, 29)
        Me.ButtonRestore.TabIndex = 3
        Me.ButtonRestore.Text = "復元(&S)"
        Me.ButtonRestore.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(414, 3)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 29)
        Me.ButtonClose.TabIndex = 4
        Me.ButtonClose.Text = "閉じる(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.ForestGreen
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.ForeColor = System.Drawing.Color.White
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(520, 23)
        Me.Panel2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(512, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "給与連携データのバックアップと復元を行います。"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(101, 12)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "バックアップファイル"
        '
        'TextBoxBackupFile
        '
        Me.TextBoxBackupFile.Location = New System.Drawing.Point(20, 66)
        Me.TextBoxBackupFile.Name = "TextBoxBackupFile"
        Me.TextBoxBackupFile.Size = New System.Drawing.Size(388, 19)
        Me.TextBoxBackupFile.TabIndex = 0
        '
        'ButtonRefer
        '
        Me.ButtonRefer.Location = New System.Drawing.Point(414, 63)
        Me.ButtonRefer.Name = "ButtonRefer"
        Me.ButtonRefer.Size = New System.Drawing.Size(85, 25)
        Me.ButtonRefer.TabIndex = 1
        Me.ButtonRefer.Text = "参照(&R)..."
        Me.ButtonRefer.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "前回のバックアップ"
        '
        'LabelBackupDate
        '
        Me.LabelBackupDate.AutoSize = True
        Me.LabelBackupDate.ForeColor = System.Drawing.Color.Blue
        Me.LabelBackupDate.Location = New System.Drawing.Point(140, 102)
        Me.LabelBackupDate.Name = "LabelBackupDate"
        Me.LabelBackupDate.Size = New System.Drawing.Size(0, 12)
        Me.LabelBackupDate.TabIndex = 7
        '
        'FormFile_Backup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(520, 178)
        Me.Controls.Add(Me.LabelBackupDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ButtonRefer)
        Me.Controls.Add(Me.TextBoxBackupFile)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormFile_Backup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バックアップ／復元"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonBackup As System.Windows.Forms.Button
    Friend WithEvents ButtonRestore As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxBackupFile As System.Windows.Forms.TextBox
    Friend WithEvents ButtonRefer As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelBackupDate As System.Windows.Forms.Label
End Class
