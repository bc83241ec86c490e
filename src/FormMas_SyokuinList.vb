Option Explicit On
Imports ADODB
Imports MyLib.Db
Imports MyLib.Wait
Imports MyLib.Dialog.Message

Partial Public Class FormMas_SyokuinList
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is False when called from a finalizer, so owned components are
        ' released only on an explicit Dispose.
        If disposing AndAlso components IsNot Nothing Then
            ' InitializeComponent never assigns components, so it stays Nothing unless a component
            ' is added; the check avoids calling Dispose on Nothing.
            components.Dispose()
        End If
        ' This runs whether disposing is True or False, so the base form always releases its
        ' controls and handle.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMas_SyokuinList))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonCsv = New System.Windows.Forms.Button()
        Me.ButtonPrintSyogu = New System.Windows.Forms.Button()
        Me.ButtonSearch = New System.Windows.Forms.Button()
        Me.ButtonEdit = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ComboBoxKinmuSyubetu = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PanelSyoguKaizen = New System.Windows.Forms.Panel()
        Me.CheckBoxSyoguKaizen = New System.Windows.Forms.CheckBox()
        Me.PanelZennen = New System.Windows.Forms.Panel()
        Me.CheckBoxZennen = New System.Windows.Forms.CheckBox()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.ComboBoxHaizoku = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelGrid = New System.Windows.Forms.Panel()
        Me.GridSyokuin = New AldaZo.DataGridViewEx()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SyokuinName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelSyoguKaizen.SuspendLayout()
        Me.PanelZennen.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        CType(Me.GridSyokuin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ButtonCsv)
        Me.Panel1.Controls.Add(Me.ButtonPrintSyogu)
        Me.Panel1.Controls.Add(Me.ButtonSearch)
        Me.Panel1.Controls.Add(Me.ButtonEdit)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 572)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(988, 46)
        Me.Panel1.TabIndex = 0
        '
        'ButtonCsv
        '
        Me.ButtonCsv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCsv.Location = New System.Drawing.Point(103, 7)
        Me.ButtonCsv.Name = "ButtonCsv"
        Me.ButtonCsv.Size = New System.Drawing.Size(85, 32)
        Me.ButtonCsv.TabIndex = 23
        Me.ButtonCsv.Text = "CSV出力(&C)"
        Me.ButtonCsv.UseVisualStyleBackColor = True
        '
        'ButtonPrintSyogu
        '
        Me.ButtonPrintSyogu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPrintSyogu.Location = New System.Drawing.Point(12, 7)
        Me.ButtonPrintSyogu.Name = "ButtonPrintSyogu"
        Me.ButtonPrintSyogu.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrintSyogu.TabIndex = 22
        Me.ButtonPrintSyogu.TabStop = False
        Me.ButtonPrintSyogu.Text = "印刷(&P)"
        Me.ButtonPrintSyogu.UseVisualStyleBackColor = True
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Image = CType(resources.GetObject("ButtonSearch.Image"), System.Drawing.Image)
        Me.ButtonSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSearch.Location = New System.Drawing.Point(286, 7)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.ButtonSearch.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSearch.TabIndex = 18
        Me.ButtonSearch.Text = "絞込(F3)"
        Me.ButtonSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSearch.UseVisualStyleBackColor = True
        '
        'ButtonEdit
        '
        Me.ButtonEdit.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonEdit.Location = New System.Drawing.Point(194, 7)
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.Size = New System.Drawing.Size(85, 32)
        Me.ButtonEdit.TabIndex = 4
        Me.ButtonEdit.Text = "編集(&E)"
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(821, 7)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.Panel3.Controls.Add(Me.ComboBoxKinmuSyubetu)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.PanelSyoguKaizen)
        Me.Panel3.Controls.Add(Me.PanelZennen)
        Me.Panel3.Controls.Add(Me.LabelCount)
        Me.Panel3.Controls.Add(Me.ComboBoxHaizoku)
        Me.Panel3.Controls.Add(Me.ComboBoxSyozoku)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(988, 40)
        Me.Panel3.TabIndex = 2
        '
        'ComboBoxKinmuSyubetu
        '
        Me.ComboBoxKinmuSyubetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKinmuSyubetu.FormattingEnabled = True
        Me.ComboBoxKinmuSyubetu.Location = New System.Drawing.Point(445, 10)
        Me.ComboBoxKinmuSyubetu.Name = "ComboBoxKinmuSyubetu"
        Me.ComboBoxKinmuSyubetu.Size = New System.Drawing.Size(90, 20)
        Me.ComboBoxKinmuSyubetu.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(387, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "勤務種別"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelSyoguKaizen
        '
        Me.PanelSyoguKaizen.Controls.Add(Me.CheckBoxSyoguKaizen)
        Me.PanelSyoguKaizen.Location = New System.Drawing.Point(748, 9)
        Me.PanelSyoguKaizen.Name = "PanelSyoguKaizen"
        Me.PanelSyoguKaizen.Size = New System.Drawing.Size(124, 20)
        Me.PanelSyoguKaizen.TabIndex = 12
        '
        'CheckBoxSyoguKaizen
        '
        Me.CheckBoxSyoguKaizen.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxSyoguKaizen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxSyoguKaizen.ForeColor = System.Drawing.Color.RoyalBlue
        Me.CheckBoxSyoguKaizen.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxSyoguKaizen.Name = "CheckBoxSyoguKaizen"
        Me.CheckBoxSyoguKaizen.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.CheckBoxSyoguKaizen.Size = New System.Drawing.Size(124, 20)
        Me.CheckBoxSyoguKaizen.TabIndex = 12
        Me.CheckBoxSyoguKaizen.Text = "処遇改善対象者"
        Me.CheckBoxSyoguKaizen.UseVisualStyleBackColor = False
        '
        'PanelZennen
        '
        Me.PanelZennen.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.PanelZennen.Controls.Add(Me.CheckBoxZennen)
        Me.PanelZennen.Location = New System.Drawing.Point(553, 9)
        Me.PanelZennen.Name = "PanelZennen"
        Me.PanelZennen.Size = New System.Drawing.Size(182, 22)
        Me.PanelZennen.TabIndex = 10
        '
        'CheckBoxZennen
        '
        Me.CheckBoxZennen.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxZennen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxZennen.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxZennen.Name = "CheckBoxZennen"
        Me.CheckBoxZennen.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.CheckBoxZennen.Size = New System.Drawing.Size(182, 22)
        Me.CheckBoxZennen.TabIndex = 13
        Me.CheckBoxZennen.Text = "前年度の退職者も表示する"
        Me.CheckBoxZennen.UseVisualStyleBackColor = False
        '
        'LabelCount
        '
        Me.LabelCount.ForeColor = System.Drawing.Color.MediumBlue
        Me.LabelCount.Location = New System.Drawing.Point(871, 10)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(105, 20)
        Me.LabelCount.TabIndex = 9
        Me.LabelCount.Text = "表示人数 100人"
        Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxHaizoku
        '
        Me.ComboBoxHaizoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHaizoku.FormattingEnabled = True
        Me.ComboBoxHaizoku.Location = New System.Drawing.Point(256, 10)
        Me.ComboBoxHaizoku.Name = "ComboBoxHaizoku"
        Me.ComboBoxHaizoku.Size = New System.Drawing.Size(115, 20)
        Me.ComboBoxHaizoku.TabIndex = 3
        Me.ComboBoxHaizoku.TabStop = False
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(52, 10)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(156, 20)
        Me.ComboBoxSyozoku.TabIndex = 2
        Me.ComboBoxSyozoku.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(224, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "配属"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(14, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "所属"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.GridSyokuin)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 40)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PanelGrid.Size = New System.Drawing.Size(988, 532)
        Me.PanelGrid.TabIndex = 3
        '
        'GridSyokuin
        '
        Me.GridSyokuin.AllowUserToAddRows = False
        Me.GridSyokuin.AllowUserToDeleteRows = False
        Me.GridSyokuin.AllowUserToResizeRows = False
        Me.GridSyokuin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridSyokuin.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.Column2, Me.Column3, Me.SyokuinName, Me.Column1, Me.Column6, Me.Column4, Me.Column5, Me.Column8, Me.Column7, Me.Column9, Me.Column10})
        Me.GridSyokuin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSyokuin.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.GridSyokuin.Location = New System.Drawing.Point(4, 0)
        Me.GridSyokuin.MultiSelect = False
        Me.GridSyokuin.Name = "GridSyokuin"
        Me.GridSyokuin.ReadOnly = True
        Me.GridSyokuin.RowHeadersVisible = False
        Me.GridSyokuin.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.GridSyokuin.RowTemplate.Height = 21
        Me.GridSyokuin.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridSyokuin.Size = New System.Drawing.Size(980, 532)
        Me.GridSyokuin.TabIndex = 0
        '
        'ID
        '
        Me.ID.HeaderText = "職員ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ID.Width = 60
        '
        'Column2
        '
        Me.Column2.HeaderText = "部門名"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 120
        '
        'Column3
        '
        Me.Column3.HeaderText = "配属名"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 90
        '
        'SyokuinName
        '
        Me.SyokuinName.HeaderText = "氏名"
        Me.SyokuinName.Name = "SyokuinName"
        Me.SyokuinName.ReadOnly = True
        Me.SyokuinName.Width = 114
        '
        'Column1
        '
        Me.Column1.HeaderText = "採用年月日"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column6
        '
        Me.Column6.HeaderText = "就職年月日"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "退職年月日"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "職員区分"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 60
        '
        'Column8
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column8.HeaderText = "常勤換算"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Width = 60
        '
        'Column7
        '
        Me.Column7.HeaderText = "退職フラグ"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.Visible = False
        '
        'Column9
        '
        Me.Column9.HeaderText = "処遇改善"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        Me.Column9.Visible = False
        '
        'Column10
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column10.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column10.HeaderText = "資格数"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        Me.Column10.Width = 60
        '
        'FormMas_SyokuinList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(988, 618)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KeyPreview = True
        Me.Name = "FormMas_SyokuinList"
        Me.Text = "職員登録一覧"
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.PanelSyoguKaizen.ResumeLayout(False)
        Me.PanelZennen.ResumeLayout(False)
        Me.PanelGrid.ResumeLayout(False)
        CType(Me.GridSyokuin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Panel1 is added to the form's Controls last, so docking lays it out first at the bottom,
    ''' then Panel3 at the top, and PanelGrid fills the rest: 618 - 46 - 40 = 532 pixels of height,
    ''' which matches PanelGrid's size.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Panel3 is the 40-pixel filter strip docked to the top; it holds the three combo boxes, both
    ''' check-box panels and the count label.
    ''' </summary>
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    ''' <summary>
    ''' The grid is ReadOnly with MultiSelect off and FullRowSelect, and users cannot add or delete
    ''' rows, so at most one whole row is selected at a time.
    ''' </summary>
    Friend WithEvents GridSyokuin As AldaZo.DataGridViewEx
    ''' <summary>
    ''' DropDownList style limits the user to listed items, and TabStop False keeps this combo and
    ''' ComboBoxSyozoku out of the Tab order.
    ''' </summary>
    Friend WithEvents ComboBoxHaizoku As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents PanelZennen As System.Windows.Forms.Panel
    ''' <summary>
    ''' The check box fills PanelZennen with a transparent background, so the panel's own tinted
    ''' color shows behind its text.
    ''' </summary>
    Friend WithEvents CheckBoxZennen As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCsv As System.Windows.Forms.Button
    ''' <summary>
    ''' TabStop False leaves this button out of the Tab order, though its access key still works.
    ''' </summary>
    Friend WithEvents ButtonPrintSyogu As System.Windows.Forms.Button
    Friend WithEvents PanelSyoguKaizen As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxSyoguKaizen As System.Windows.Forms.CheckBox
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column names do not match grid positions. The AddRange order is ID, Column2, Column3,
    ''' SyokuinName, Column1, Column6, Column4, Column5, Column8, Column7, Column9, Column10, so
    ''' Column1 is at index 4 and Column10 is at index 11.
    ''' </summary>
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SyokuinName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column8 and Column10 use right-aligned cell styles, unlike the other visible columns.
    ''' </summary>
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column7 (index 9) and Column9 (index 10) are hidden but still count toward column indexes.
    ''' </summary>
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ComboBoxKinmuSyubetu As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    Public JuminzeiField As ClassShare.stJuminzeiField
    ''' <summary>
    ''' Being an Integer field, it holds 0 until code assigns it.
    ''' </summary>
    Private SyoriNendo As Integer

End Class
