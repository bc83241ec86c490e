Partial Class FormFile_KyuyoDataRefer
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panel1 = New System.Windows.Forms.Panel
        Me.labelMessage = New System.Windows.Forms.Label
        Me.panel4 = New System.Windows.Forms.Panel
        Me.buttonSelect = New System.Windows.Forms.Button
        Me.buttonCancel = New System.Windows.Forms.Button
        Me.statusStrip1 = New System.Windows.Forms.StatusStrip
        Me.panel3 = New System.Windows.Forms.Panel
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ExpTree1 = New ExpTreeLib.ExpTree
        Me.listView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.PanelFolder = New System.Windows.Forms.Panel
        Me.LabelFolder = New System.Windows.Forms.Label
        Me.panel2 = New System.Windows.Forms.Panel
        Me.panel1.SuspendLayout()
        Me.panel4.SuspendLayout()
        Me.panel3.SuspendLayout()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        Me.PanelFolder.SuspendLayout()
        Me.panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.labelMessage)
        Me.panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.panel1.Size = New System.Drawing.Size(441, 24)
        Me.panel1.TabIndex = 0
        '
        'labelMessage
        '
        Me.labelMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelMessage.Location = New System.Drawing.Point(4, 0)
        Me.labelMessage.Name = "labelMessage"
        Me.labelMessage.Size = New System.Drawing.Size(437, 24)
        Me.labelMessage.TabIndex = 0
        Me.labelMessage.Text = "給与データの場所を選択してください。"
        Me.labelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panel4
        '
        Me.panel4.Controls.Add(Me.buttonSelect)
        Me.panel4.Controls.Add(Me.buttonCancel)
        Me.panel4.Controls.Add(Me.statusStrip1)
        Me.panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panel4.Location = New System.Drawing.Point(0, 281)
        Me.panel4.Name = "panel4"
        Me.panel4.Size = New System.Drawing.Size(441, 42)
        Me.panel4.TabIndex = 3
        '
        'buttonSelect
        '
        Me.buttonSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buttonSelect.Location = New System.Drawing.Point(255, 10)
        Me.buttonSelect.Name = "buttonSelect"
        Me.buttonSelect.Size = New System.Drawing.Size(75, 25)
        Me.buttonSelect.TabIndex = 4
        Me.buttonSelect.Text = "選択"
        Me.buttonSelect.UseVisualStyleBackColor = True
        '
        'buttonCancel
        '
        Me.buttonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buttonCancel.Location = New System.Drawing.Point(345, 10)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(75, 25)
        Me.buttonCancel.TabIndex = 3
        Me.buttonCancel.Text = "ｷｬﾝｾﾙ"
        Me.buttonCancel.UseVisualStyleBackColor = True
        '
        'statusStrip1
        '
        Me.statusStrip1.AutoSize = False
        Me.statusStrip1.Location = New System.Drawing.Point(0, 2)
        Me.statusStrip1.Name = "statusStrip1"
        Me.statusStrip1.Size = New System.Drawing.Size(441, 40)
        Me.statusStrip1.TabIndex = 2
        Me.statusStrip1.Text = "statusStrip1"
        '
        'panel3
        '
        Me.panel3.Controls.Add(Me.splitContainer1)
        Me.panel3.Controls.Add(Me.PanelFolder)
        Me.panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel3.Location = New System.Drawing.Point(0, 0)
        Me.panel3.Name = "panel3"
        Me.panel3.Size = New System.Drawing.Size(441, 257)
        Me.panel3.TabIndex = 4
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.Controls.Add(Me.ExpTree1)
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.Controls.Add(Me.listView1)
        Me.splitContainer1.Size = New System.Drawing.Size(441, 233)
        Me.splitContainer1.SplitterDistance = 249
        Me.splitContainer1.TabIndex = 0
        '
        'ExpTree1
        '
        Me.ExpTree1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpTree1.Location = New System.Drawing.Point(0, 0)
        Me.ExpTree1.Name = "ExpTree1"
        Me.ExpTree1.ShowHiddenFolders = False
        Me.ExpTree1.ShowRootLines = False
        Me.ExpTree1.Size = New System.Drawing.Size(249, 233)
        Me.ExpTree1.StartUpDirectory = ExpTreeLib.ExpTree.StartDir.Desktop
        Me.ExpTree1.TabIndex = 0
        '
        'listView1
        '
        Me.listView1.BackColor = System.Drawing.Color.Gainsboro
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.listView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listView1.FullRowSelect = True
        Me.listView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listView1.Location = New System.Drawing.Point(0, 0)
        Me.listView1.MultiSelect = False
        Me.listView1.Name = "listView1"
        Me.listView1.Size = New System.Drawing.Size(188, 233)
        Me.listView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.listView1.TabIndex = 0
        Me.listView1.UseCompatibleStateImageBehavior = False
        Me.listView1.View = System.Windows.Forms.View.List
        '
        'PanelFolder
        '
        Me.PanelFolder.Controls.Add(Me.LabelFolder)
        Me.PanelFolder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelFolder.Location = New System.Drawing.Point(0, 233)
        Me.PanelFolder.Name = "PanelFolder"
        Me.PanelFolder.Padding = New System.Windows.Forms.Padding(2)
        Me.PanelFolder.Size = New System.Drawing.Size(441, 24)
        Me.PanelFolder.TabIndex = 2
        '
        'LabelFolder
        '
        Me.LabelFolder.BackColor = System.Drawing.SystemColors.Control
        Me.LabelFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelFolder.ForeColor = System.Drawing.Color.Blue
        Me.LabelFolder.Location = New System.Drawing.Point(2, 2)
        Me.LabelFolder.Name = "LabelFolder"
        Me.LabelFolder.Size = New System.Drawing.Size(437, 20)
        Me.LabelFolder.TabIndex = 1
        Me.LabelFolder.Text = "選択フォルダ"
        Me.LabelFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panel2
        '
        Me.panel2.Controls.Add(Me.panel3)
        Me.panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panel2.Location = New System.Drawing.Point(0, 24)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(441, 257)
        Me.panel2.TabIndex = 5
        '
        'FormFile_KyuyoDataRefer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 323)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.panel4)
        Me.Controls.Add(Me.panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormFile_KyuyoDataRefer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormFile_DataRefer"
        Me.panel1.ResumeLayout(False)
        Me.panel4.ResumeLayout(False)
        Me.panel3.ResumeLayout(False)
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        Me.splitContainer1.ResumeLayout(False)
        Me.PanelFolder.ResumeLayout(False)
        Me.panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents panel1 As System.Windows.Forms.Panel
    Private WithEvents panel4 As System.Windows.Forms.Panel
    Private WithEvents labelMessage As System.Windows.Forms.Label
    Private WithEvents buttonSelect As System.Windows.Forms.Button
    Private WithEvents buttonCancel As System.Windows.Forms.Button
    Private WithEvents statusStrip1 As System.Windows.Forms.StatusStrip
    Private WithEvents panel3 As System.Windows.Forms.Panel
    Private WithEvents panel2 As System.Windows.Forms.Panel
    Private WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents listView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ExpTree1 As ExpTreeLib.ExpTree
    Friend WithEvents PanelFolder As System.Windows.Forms.Panel
    Private WithEvents LabelFolder As System.Windows.Forms.Label
End Class
