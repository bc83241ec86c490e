<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMainMenu
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMainMenu))
        Me.PanelBase = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonKihon_1 = New System.Windows.Forms.Button
        Me.ButtonKihon_2 = New System.Windows.Forms.Button
        Me.ButtonKihon_3 = New System.Windows.Forms.Button
        Me.ButtonKihon_4 = New System.Windows.Forms.Button
        Me.ButtonKihon_5 = New System.Windows.Forms.Button
        Me.ButtonKihon_6 = New System.Windows.Forms.Button
        Me.ButtonKyuyo_1 = New System.Windows.Forms.Button
        Me.ButtonKyuyo_2 = New System.Windows.Forms.Button
        Me.ButtonKyuyo_3 = New System.Windows.Forms.Button
        Me.ButtonKyuyo_4 = New System.Windows.Forms.Button
        Me.ButtonKyuyo_5 = New System.Windows.Forms.Button
        Me.ButtonKyuyo_6 = New System.Windows.Forms.Button
        Me.ButtonSyouyo_1 = New System.Windows.Forms.Button
        Me.ButtonSyouyo_2 = New System.Windows.Forms.Button
        Me.ButtonSyouyo_3 = New System.Windows.Forms.Button
        Me.ButtonSyouyo_4 = New System.Windows.Forms.Button
        Me.ButtonSyouyo_5 = New System.Windows.Forms.Button
        Me.ButtonSyouyo_6 = New System.Windows.Forms.Button
        Me.ButtonNenkan_1 = New System.Windows.Forms.Button
        Me.ButtonNenkan_2 = New System.Windows.Forms.Button
        Me.ButtonNenkan_3 = New System.Windows.Forms.Button
        Me.ButtonNenkan_4 = New System.Windows.Forms.Button
        Me.ButtonNenkan_5 = New System.Windows.Forms.Button
        Me.ButtonNenkan_6 = New System.Windows.Forms.Button
        Me.ButtonSonota_1 = New System.Windows.Forms.Button
        Me.ButtonSonota_2 = New System.Windows.Forms.Button
        Me.ButtonSonota_3 = New System.Windows.Forms.Button
        Me.ButtonSonota_4 = New System.Windows.Forms.Button
        Me.ButtonSonota_5 = New System.Windows.Forms.Button
        Me.ButtonSonota_6 = New System.Windows.Forms.Button
        Me.ButtonHosyu_1 = New System.Windows.Forms.Button
        Me.LabelKihon = New System.Windows.Forms.Label
        Me.LabelKyuyo = New System.Windows.Forms.Label
        Me.LabelSyouyo = New System.Windows.Forms.Label
        Me.LabelNenkan = New System.Windows.Forms.Label
        Me.LabelSonota = New System.Windows.Forms.Label
        Me.LabelHosyu = New System.Windows.Forms.Label
        Me.PanelSystemEnd = New System.Windows.Forms.Panel
        Me.ButtonSystemEnd = New System.Windows.Forms.Button
        Me.ButtonHosyu_2 = New System.Windows.Forms.Button
        Me.ButtonHosyu_3 = New System.Windows.Forms.Button
        Me.ButtonHosyu_4 = New System.Windows.Forms.Button
        Me.ButtonHosyu_5 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelMenuBottom = New System.Windows.Forms.Panel
        Me.PanelBase.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelSystemEnd.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBase
        '
        Me.PanelBase.Controls.Add(Me.TableLayoutPanel1)
        Me.PanelBase.Controls.Add(Me.Panel1)
        Me.PanelBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBase.Location = New System.Drawing.Point(5, 4)
        Me.PanelBase.Name = "PanelBase"
        Me.PanelBase.Padding = New System.Windows.Forms.Padding(2)
        Me.PanelBase.Size = New System.Drawing.Size(854, 495)
        Me.PanelBase.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKihon_1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKihon_2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKihon_3, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKihon_4, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKihon_5, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKihon_6, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKyuyo_1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKyuyo_2, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKyuyo_3, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKyuyo_4, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKyuyo_5, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonKyuyo_6, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSyouyo_1, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSyouyo_2, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSyouyo_3, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSyouyo_4, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSyouyo_5, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSyouyo_6, 2, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonNenkan_1, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonNenkan_2, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonNenkan_3, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonNenkan_4, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonNenkan_5, 3, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonNenkan_6, 3, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSonota_1, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSonota_2, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSonota_3, 4, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSonota_4, 4, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSonota_5, 4, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSonota_6, 4, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonHosyu_1, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelKihon, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelKyuyo, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSyouyo, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelNenkan, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSonota, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelHosyu, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelSystemEnd, 5, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonHosyu_2, 5, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonHosyu_3, 5, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonHosyu_4, 5, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonHosyu_5, 5, 10)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(2, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 16
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 14.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(850, 475)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'ButtonKihon_1
        '
        Me.ButtonKihon_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKihon_1.Location = New System.Drawing.Point(8, 47)
        Me.ButtonKihon_1.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKihon_1.Name = "ButtonKihon_1"
        Me.ButtonKihon_1.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKihon_1.TabIndex = 0
        Me.ButtonKihon_1.Text = "職員情報"
        Me.ButtonKihon_1.UseVisualStyleBackColor = True
        '
        'ButtonKihon_2
        '
        Me.ButtonKihon_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKihon_2.Location = New System.Drawing.Point(8, 109)
        Me.ButtonKihon_2.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKihon_2.Name = "ButtonKihon_2"
        Me.ButtonKihon_2.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKihon_2.TabIndex = 1
        Me.ButtonKihon_2.Text = "事業所情報"
        Me.ButtonKihon_2.UseVisualStyleBackColor = True
        '
        'ButtonKihon_3
        '
        Me.ButtonKihon_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKihon_3.Location = New System.Drawing.Point(8, 171)
        Me.ButtonKihon_3.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKihon_3.Name = "ButtonKihon_3"
        Me.ButtonKihon_3.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKihon_3.TabIndex = 2
        Me.ButtonKihon_3.Text = "Button3"
        Me.ButtonKihon_3.UseVisualStyleBackColor = True
        '
        'ButtonKihon_4
        '
        Me.ButtonKihon_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKihon_4.Location = New System.Drawing.Point(8, 233)
        Me.ButtonKihon_4.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKihon_4.Name = "ButtonKihon_4"
        Me.ButtonKihon_4.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKihon_4.TabIndex = 3
        Me.ButtonKihon_4.Text = "Button4"
        Me.ButtonKihon_4.UseVisualStyleBackColor = True
        '
        'ButtonKihon_5
        '
        Me.ButtonKihon_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKihon_5.Location = New System.Drawing.Point(8, 295)
        Me.ButtonKihon_5.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKihon_5.Name = "ButtonKihon_5"
        Me.ButtonKihon_5.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKihon_5.TabIndex = 4
        Me.ButtonKihon_5.Text = "Button5"
        Me.ButtonKihon_5.UseVisualStyleBackColor = True
        '
        'ButtonKihon_6
        '
        Me.ButtonKihon_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKihon_6.Location = New System.Drawing.Point(8, 357)
        Me.ButtonKihon_6.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKihon_6.Name = "ButtonKihon_6"
        Me.ButtonKihon_6.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKihon_6.TabIndex = 5
        Me.ButtonKihon_6.Text = "Button6"
        Me.ButtonKihon_6.UseVisualStyleBackColor = True
        '
        'ButtonKyuyo_1
        '
        Me.ButtonKyuyo_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKyuyo_1.Location = New System.Drawing.Point(148, 47)
        Me.ButtonKyuyo_1.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKyuyo_1.Name = "ButtonKyuyo_1"
        Me.ButtonKyuyo_1.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKyuyo_1.TabIndex = 6
        Me.ButtonKyuyo_1.Text = "勤怠入力"
        Me.ButtonKyuyo_1.UseVisualStyleBackColor = True
        '
        'ButtonKyuyo_2
        '
        Me.ButtonKyuyo_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKyuyo_2.Location = New System.Drawing.Point(148, 109)
        Me.ButtonKyuyo_2.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKyuyo_2.Name = "ButtonKyuyo_2"
        Me.ButtonKyuyo_2.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKyuyo_2.TabIndex = 7
        Me.ButtonKyuyo_2.Text = "任意勤怠入力"
        Me.ButtonKyuyo_2.UseVisualStyleBackColor = True
        '
        'ButtonKyuyo_3
        '
        Me.ButtonKyuyo_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKyuyo_3.ForeColor = System.Drawing.Color.DarkRed
        Me.ButtonKyuyo_3.Location = New System.Drawing.Point(148, 171)
        Me.ButtonKyuyo_3.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKyuyo_3.Name = "ButtonKyuyo_3"
        Me.ButtonKyuyo_3.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKyuyo_3.TabIndex = 8
        Me.ButtonKyuyo_3.Text = "住民税集計表"
        Me.ButtonKyuyo_3.UseVisualStyleBackColor = True
        '
        'ButtonKyuyo_4
        '
        Me.ButtonKyuyo_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKyuyo_4.ForeColor = System.Drawing.Color.DarkRed
        Me.ButtonKyuyo_4.Location = New System.Drawing.Point(148, 233)
        Me.ButtonKyuyo_4.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKyuyo_4.Name = "ButtonKyuyo_4"
        Me.ButtonKyuyo_4.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKyuyo_4.TabIndex = 9
        Me.ButtonKyuyo_4.Text = "給与一括集計表"
        Me.ButtonKyuyo_4.UseVisualStyleBackColor = True
        '
        'ButtonKyuyo_5
        '
        Me.ButtonKyuyo_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKyuyo_5.Location = New System.Drawing.Point(148, 295)
        Me.ButtonKyuyo_5.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKyuyo_5.Name = "ButtonKyuyo_5"
        Me.ButtonKyuyo_5.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKyuyo_5.TabIndex = 10
        Me.ButtonKyuyo_5.Text = "Button11"
        Me.ButtonKyuyo_5.UseVisualStyleBackColor = True
        '
        'ButtonKyuyo_6
        '
        Me.ButtonKyuyo_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonKyuyo_6.Location = New System.Drawing.Point(148, 357)
        Me.ButtonKyuyo_6.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonKyuyo_6.Name = "ButtonKyuyo_6"
        Me.ButtonKyuyo_6.Size = New System.Drawing.Size(124, 42)
        Me.ButtonKyuyo_6.TabIndex = 11
        Me.ButtonKyuyo_6.Text = "Button12"
        Me.ButtonKyuyo_6.UseVisualStyleBackColor = True
        '
        'ButtonSyouyo_1
        '
        Me.ButtonSyouyo_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSyouyo_1.ForeColor = System.Drawing.Color.DarkRed
        Me.ButtonSyouyo_1.Location = New System.Drawing.Point(288, 47)
        Me.ButtonSyouyo_1.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSyouyo_1.Name = "ButtonSyouyo_1"
        Me.ButtonSyouyo_1.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSyouyo_1.TabIndex = 12
        Me.ButtonSyouyo_1.Text = "賞与勤怠集計"
        Me.ButtonSyouyo_1.UseVisualStyleBackColor = True
        '
        'ButtonSyouyo_2
        '
        Me.ButtonSyouyo_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSyouyo_2.ForeColor = System.Drawing.Color.DarkRed
        Me.ButtonSyouyo_2.Location = New System.Drawing.Point(288, 109)
        Me.ButtonSyouyo_2.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSyouyo_2.Name = "ButtonSyouyo_2"
        Me.ButtonSyouyo_2.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSyouyo_2.TabIndex = 13
        Me.ButtonSyouyo_2.Text = "非常勤支給額計算表"
        Me.ButtonSyouyo_2.UseVisualStyleBackColor = True
        '
        'ButtonSyouyo_3
        '
        Me.ButtonSyouyo_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSyouyo_3.Location = New System.Drawing.Point(288, 171)
        Me.ButtonSyouyo_3.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSyouyo_3.Name = "ButtonSyouyo_3"
        Me.ButtonSyouyo_3.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSyouyo_3.TabIndex = 14
        Me.ButtonSyouyo_3.Text = "Button15"
        Me.ButtonSyouyo_3.UseVisualStyleBackColor = True
        '
        'ButtonSyouyo_4
        '
        Me.ButtonSyouyo_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSyouyo_4.Location = New System.Drawing.Point(288, 233)
        Me.ButtonSyouyo_4.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSyouyo_4.Name = "ButtonSyouyo_4"
        Me.ButtonSyouyo_4.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSyouyo_4.TabIndex = 15
        Me.ButtonSyouyo_4.Text = "Button16"
        Me.ButtonSyouyo_4.UseVisualStyleBackColor = True
        '
        'ButtonSyouyo_5
        '
        Me.ButtonSyouyo_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSyouyo_5.Location = New System.Drawing.Point(288, 295)
        Me.ButtonSyouyo_5.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSyouyo_5.Name = "ButtonSyouyo_5"
        Me.ButtonSyouyo_5.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSyouyo_5.TabIndex = 16
        Me.ButtonSyouyo_5.Text = "Button17"
        Me.ButtonSyouyo_5.UseVisualStyleBackColor = True
        '
        'ButtonSyouyo_6
        '
        Me.ButtonSyouyo_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSyouyo_6.Location = New System.Drawing.Point(288, 357)
        Me.ButtonSyouyo_6.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSyouyo_6.Name = "ButtonSyouyo_6"
        Me.ButtonSyouyo_6.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSyouyo_6.TabIndex = 17
        Me.ButtonSyouyo_6.Text = "Button18"
        Me.ButtonSyouyo_6.UseVisualStyleBackColor = True
        '
        'ButtonNenkan_1
        '
        Me.ButtonNenkan_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonNenkan_1.Location = New System.Drawing.Point(428, 47)
        Me.ButtonNenkan_1.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonNenkan_1.Name = "ButtonNenkan_1"
        Me.ButtonNenkan_1.Size = New System.Drawing.Size(124, 42)
        Me.ButtonNenkan_1.TabIndex = 18
        Me.ButtonNenkan_1.Text = "勤怠項目集計"
        Me.ButtonNenkan_1.UseVisualStyleBackColor = True
        '
        'ButtonNenkan_2
        '
        Me.ButtonNenkan_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonNenkan_2.ForeColor = System.Drawing.Color.DarkRed
        Me.ButtonNenkan_2.Location = New System.Drawing.Point(428, 109)
        Me.ButtonNenkan_2.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonNenkan_2.Name = "ButtonNenkan_2"
        Me.ButtonNenkan_2.Size = New System.Drawing.Size(124, 42)
        Me.ButtonNenkan_2.TabIndex = 19
        Me.ButtonNenkan_2.Text = "賃金台帳印刷"
        Me.ButtonNenkan_2.UseVisualStyleBackColor = True
        '
        'ButtonNenkan_3
        '
        Me.ButtonNenkan_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonNenkan_3.Location = New System.Drawing.Point(428, 171)
        Me.ButtonNenkan_3.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonNenkan_3.Name = "ButtonNenkan_3"
        Me.ButtonNenkan_3.Size = New System.Drawing.Size(124, 42)
        Me.ButtonNenkan_3.TabIndex = 20
        Me.ButtonNenkan_3.Text = "定期昇給"
        Me.ButtonNenkan_3.UseVisualStyleBackColor = True
        '
        'ButtonNenkan_4
        '
        Me.ButtonNenkan_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonNenkan_4.ForeColor = System.Drawing.Color.DarkRed
        Me.ButtonNenkan_4.Location = New System.Drawing.Point(428, 233)
        Me.ButtonNenkan_4.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonNenkan_4.Name = "ButtonNenkan_4"
        Me.ButtonNenkan_4.Size = New System.Drawing.Size(124, 42)
        Me.ButtonNenkan_4.TabIndex = 21
        Me.ButtonNenkan_4.Text = "人件費予算"
        Me.ButtonNenkan_4.UseVisualStyleBackColor = True
        '
        'ButtonNenkan_5
        '
        Me.ButtonNenkan_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonNenkan_5.Location = New System.Drawing.Point(428, 295)
        Me.ButtonNenkan_5.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonNenkan_5.Name = "ButtonNenkan_5"
        Me.ButtonNenkan_5.Size = New System.Drawing.Size(124, 42)
        Me.ButtonNenkan_5.TabIndex = 22
        Me.ButtonNenkan_5.Text = "Button23"
        Me.ButtonNenkan_5.UseVisualStyleBackColor = True
        '
        'ButtonNenkan_6
        '
        Me.ButtonNenkan_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonNenkan_6.Location = New System.Drawing.Point(428, 357)
        Me.ButtonNenkan_6.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonNenkan_6.Name = "ButtonNenkan_6"
        Me.ButtonNenkan_6.Size = New System.Drawing.Size(124, 42)
        Me.ButtonNenkan_6.TabIndex = 23
        Me.ButtonNenkan_6.Text = "Button24"
        Me.ButtonNenkan_6.UseVisualStyleBackColor = True
        '
        'ButtonSonota_1
        '
        Me.ButtonSonota_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSonota_1.Location = New System.Drawing.Point(568, 47)
        Me.ButtonSonota_1.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSonota_1.Name = "ButtonSonota_1"
        Me.ButtonSonota_1.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSonota_1.TabIndex = 24
        Me.ButtonSonota_1.Text = "社会保険"
        Me.ButtonSonota_1.UseVisualStyleBackColor = True
        '
        'ButtonSonota_2
        '
        Me.ButtonSonota_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSonota_2.Location = New System.Drawing.Point(568, 109)
        Me.ButtonSonota_2.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSonota_2.Name = "ButtonSonota_2"
        Me.ButtonSonota_2.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSonota_2.TabIndex = 25
        Me.ButtonSonota_2.Text = "給与改善"
        Me.ButtonSonota_2.UseVisualStyleBackColor = True
        '
        'ButtonSonota_3
        '
        Me.ButtonSonota_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSonota_3.Location = New System.Drawing.Point(568, 171)
        Me.ButtonSonota_3.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSonota_3.Name = "ButtonSonota_3"
        Me.ButtonSonota_3.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSonota_3.TabIndex = 26
        Me.ButtonSonota_3.Text = "年末処理"
        Me.ButtonSonota_3.UseVisualStyleBackColor = True
        '
        'ButtonSonota_4
        '
        Me.ButtonSonota_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSonota_4.Location = New System.Drawing.Point(568, 233)
        Me.ButtonSonota_4.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSonota_4.Name = "ButtonSonota_4"
        Me.ButtonSonota_4.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSonota_4.TabIndex = 27
        Me.ButtonSonota_4.Text = "労働保険"
        Me.ButtonSonota_4.UseVisualStyleBackColor = True
        '
        'ButtonSonota_5
        '
        Me.ButtonSonota_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSonota_5.Location = New System.Drawing.Point(568, 295)
        Me.ButtonSonota_5.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSonota_5.Name = "ButtonSonota_5"
        Me.ButtonSonota_5.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSonota_5.TabIndex = 28
        Me.ButtonSonota_5.Text = "有給管理"
        Me.ButtonSonota_5.UseVisualStyleBackColor = True
        '
        'ButtonSonota_6
        '
        Me.ButtonSonota_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSonota_6.ForeColor = System.Drawing.Color.DarkRed
        Me.ButtonSonota_6.Location = New System.Drawing.Point(568, 357)
        Me.ButtonSonota_6.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonSonota_6.Name = "ButtonSonota_6"
        Me.ButtonSonota_6.Size = New System.Drawing.Size(124, 42)
        Me.ButtonSonota_6.TabIndex = 29
        Me.ButtonSonota_6.Text = "処遇改善"
        Me.ButtonSonota_6.UseVisualStyleBackColor = True
        '
        'ButtonHosyu_1
        '
        Me.ButtonHosyu_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonHosyu_1.Location = New System.Drawing.Point(708, 47)
        Me.ButtonHosyu_1.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonHosyu_1.Name = "ButtonHosyu_1"
        Me.ButtonHosyu_1.Size = New System.Drawing.Size(134, 42)
        Me.ButtonHosyu_1.TabIndex = 30
        Me.ButtonHosyu_1.Text = "バックアップ"
        Me.ButtonHosyu_1.UseVisualStyleBackColor = True
        '
        'LabelKihon
        '
        Me.LabelKihon.AutoSize = True
        Me.LabelKihon.BackColor = System.Drawing.Color.DarkGreen
        Me.LabelKihon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelKihon.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelKihon.ForeColor = System.Drawing.Color.White
        Me.LabelKihon.Location = New System.Drawing.Point(3, 0)
        Me.LabelKihon.Name = "LabelKihon"
        Me.LabelKihon.Size = New System.Drawing.Size(134, 30)
        Me.LabelKihon.TabIndex = 31
        Me.LabelKihon.Text = "基本情報"
        Me.LabelKihon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelKyuyo
        '
        Me.LabelKyuyo.AutoSize = True
        Me.LabelKyuyo.BackColor = System.Drawing.Color.Brown
        Me.LabelKyuyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelKyuyo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelKyuyo.ForeColor = System.Drawing.Color.White
        Me.LabelKyuyo.Location = New System.Drawing.Point(143, 0)
        Me.LabelKyuyo.Name = "LabelKyuyo"
        Me.LabelKyuyo.Size = New System.Drawing.Size(134, 30)
        Me.LabelKyuyo.TabIndex = 32
        Me.LabelKyuyo.Text = "給与月次処理"
        Me.LabelKyuyo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSyouyo
        '
        Me.LabelSyouyo.AutoSize = True
        Me.LabelSyouyo.BackColor = System.Drawing.Color.DarkMagenta
        Me.LabelSyouyo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSyouyo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSyouyo.ForeColor = System.Drawing.Color.White
        Me.LabelSyouyo.Location = New System.Drawing.Point(283, 0)
        Me.LabelSyouyo.Name = "LabelSyouyo"
        Me.LabelSyouyo.Size = New System.Drawing.Size(134, 30)
        Me.LabelSyouyo.TabIndex = 33
        Me.LabelSyouyo.Text = "賞与処理"
        Me.LabelSyouyo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelNenkan
        '
        Me.LabelNenkan.AutoSize = True
        Me.LabelNenkan.BackColor = System.Drawing.Color.DodgerBlue
        Me.LabelNenkan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelNenkan.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelNenkan.ForeColor = System.Drawing.Color.White
        Me.LabelNenkan.Location = New System.Drawing.Point(423, 0)
        Me.LabelNenkan.Name = "LabelNenkan"
        Me.LabelNenkan.Size = New System.Drawing.Size(134, 30)
        Me.LabelNenkan.TabIndex = 34
        Me.LabelNenkan.Text = "年間集計"
        Me.LabelNenkan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSonota
        '
        Me.LabelSonota.AutoSize = True
        Me.LabelSonota.BackColor = System.Drawing.Color.SaddleBrown
        Me.LabelSonota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelSonota.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelSonota.ForeColor = System.Drawing.Color.White
        Me.LabelSonota.Location = New System.Drawing.Point(563, 0)
        Me.LabelSonota.Name = "LabelSonota"
        Me.LabelSonota.Size = New System.Drawing.Size(134, 30)
        Me.LabelSonota.TabIndex = 35
        Me.LabelSonota.Text = "その他"
        Me.LabelSonota.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelHosyu
        '
        Me.LabelHosyu.AutoSize = True
        Me.LabelHosyu.BackColor = System.Drawing.Color.DarkGoldenrod
        Me.LabelHosyu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelHosyu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHosyu.ForeColor = System.Drawing.Color.White
        Me.LabelHosyu.Location = New System.Drawing.Point(703, 0)
        Me.LabelHosyu.Name = "LabelHosyu"
        Me.LabelHosyu.Size = New System.Drawing.Size(144, 30)
        Me.LabelHosyu.TabIndex = 36
        Me.LabelHosyu.Text = "保守処理"
        Me.LabelHosyu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelSystemEnd
        '
        Me.PanelSystemEnd.Controls.Add(Me.ButtonSystemEnd)
        Me.PanelSystemEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSystemEnd.Location = New System.Drawing.Point(710, 364)
        Me.PanelSystemEnd.Margin = New System.Windows.Forms.Padding(10)
        Me.PanelSystemEnd.Name = "PanelSystemEnd"
        Me.PanelSystemEnd.Padding = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.SetRowSpan(Me.PanelSystemEnd, 3)
        Me.PanelSystemEnd.Size = New System.Drawing.Size(130, 90)
        Me.PanelSystemEnd.TabIndex = 37
        '
        'ButtonSystemEnd
        '
        Me.ButtonSystemEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSystemEnd.Image = CType(resources.GetObject("ButtonSystemEnd.Image"), System.Drawing.Image)
        Me.ButtonSystemEnd.Location = New System.Drawing.Point(4, 4)
        Me.ButtonSystemEnd.Name = "ButtonSystemEnd"
        Me.ButtonSystemEnd.Size = New System.Drawing.Size(122, 82)
        Me.ButtonSystemEnd.TabIndex = 0
        Me.ButtonSystemEnd.Text = "システム終了"
        Me.ButtonSystemEnd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonSystemEnd.UseVisualStyleBackColor = True
        '
        'ButtonHosyu_2
        '
        Me.ButtonHosyu_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonHosyu_2.Location = New System.Drawing.Point(708, 109)
        Me.ButtonHosyu_2.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonHosyu_2.Name = "ButtonHosyu_2"
        Me.ButtonHosyu_2.Size = New System.Drawing.Size(134, 42)
        Me.ButtonHosyu_2.TabIndex = 38
        Me.ButtonHosyu_2.Text = "Button1"
        Me.ButtonHosyu_2.UseVisualStyleBackColor = True
        '
        'ButtonHosyu_3
        '
        Me.ButtonHosyu_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonHosyu_3.Location = New System.Drawing.Point(708, 171)
        Me.ButtonHosyu_3.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonHosyu_3.Name = "ButtonHosyu_3"
        Me.ButtonHosyu_3.Size = New System.Drawing.Size(134, 42)
        Me.ButtonHosyu_3.TabIndex = 39
        Me.ButtonHosyu_3.Text = "Button2"
        Me.ButtonHosyu_3.UseVisualStyleBackColor = True
        '
        'ButtonHosyu_4
        '
        Me.ButtonHosyu_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonHosyu_4.Location = New System.Drawing.Point(708, 233)
        Me.ButtonHosyu_4.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonHosyu_4.Name = "ButtonHosyu_4"
        Me.ButtonHosyu_4.Size = New System.Drawing.Size(134, 42)
        Me.ButtonHosyu_4.TabIndex = 40
        Me.ButtonHosyu_4.Text = "Button3"
        Me.ButtonHosyu_4.UseVisualStyleBackColor = True
        '
        'ButtonHosyu_5
        '
        Me.ButtonHosyu_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonHosyu_5.Location = New System.Drawing.Point(708, 295)
        Me.ButtonHosyu_5.Margin = New System.Windows.Forms.Padding(8, 3, 8, 3)
        Me.ButtonHosyu_5.Name = "ButtonHosyu_5"
        Me.ButtonHosyu_5.Size = New System.Drawing.Size(134, 42)
        Me.ButtonHosyu_5.TabIndex = 41
        Me.ButtonHosyu_5.Text = "Button2"
        Me.ButtonHosyu_5.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(850, 16)
        Me.Panel1.TabIndex = 2
        '
        'PanelMenuBottom
        '
        Me.PanelMenuBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelMenuBottom.Location = New System.Drawing.Point(5, 499)
        Me.PanelMenuBottom.Name = "PanelMenuBottom"
        Me.PanelMenuBottom.Size = New System.Drawing.Size(854, 37)
        Me.PanelMenuBottom.TabIndex = 1
        '
        'FormMainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 540)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelBase)
        Me.Controls.Add(Me.PanelMenuBottom)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMainMenu"
        Me.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.ShowInTaskbar = False
        Me.Text = "給与連携処理メニュー"
        Me.PanelBase.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanelSystemEnd.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelBase As System.Windows.Forms.Panel
    Friend WithEvents PanelMenuBottom As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonKihon_1 As System.Windows.Forms.Button
    Friend WithEvents ButtonKihon_2 As System.Windows.Forms.Button
    Friend WithEvents ButtonKihon_3 As System.Windows.Forms.Button
    Friend WithEvents ButtonKihon_4 As System.Windows.Forms.Button
    Friend WithEvents ButtonKihon_5 As System.Windows.Forms.Button
    Friend WithEvents ButtonKihon_6 As System.Windows.Forms.Button
    Friend WithEvents ButtonKyuyo_1 As System.Windows.Forms.Button
    Friend WithEvents ButtonKyuyo_2 As System.Windows.Forms.Button
    Friend WithEvents ButtonKyuyo_3 As System.Windows.Forms.Button
    Friend WithEvents ButtonKyuyo_4 As System.Windows.Forms.Button
    Friend WithEvents ButtonKyuyo_5 As System.Windows.Forms.Button
    Friend WithEvents ButtonKyuyo_6 As System.Windows.Forms.Button
    Friend WithEvents ButtonSyouyo_1 As System.Windows.Forms.Button
    Friend WithEvents ButtonSyouyo_2 As System.Windows.Forms.Button
    Friend WithEvents ButtonSyouyo_3 As System.Windows.Forms.Button
    Friend WithEvents ButtonSyouyo_4 As System.Windows.Forms.Button
    Friend WithEvents ButtonSyouyo_5 As System.Windows.Forms.Button
    Friend WithEvents ButtonSyouyo_6 As System.Windows.Forms.Button
    Friend WithEvents ButtonNenkan_1 As System.Windows.Forms.Button
    Friend WithEvents ButtonNenkan_2 As System.Windows.Forms.Button
    Friend WithEvents ButtonNenkan_3 As System.Windows.Forms.Button
    Friend WithEvents ButtonNenkan_4 As System.Windows.Forms.Button
    Friend WithEvents ButtonNenkan_5 As System.Windows.Forms.Button
    Friend WithEvents ButtonNenkan_6 As System.Windows.Forms.Button
    Friend WithEvents ButtonSonota_1 As System.Windows.Forms.Button
    Friend WithEvents ButtonSonota_2 As System.Windows.Forms.Button
    Friend WithEvents ButtonSonota_3 As System.Windows.Forms.Button
    Friend WithEvents ButtonSonota_4 As System.Windows.Forms.Button
    Friend WithEvents ButtonSonota_5 As System.Windows.Forms.Button
    Friend WithEvents ButtonSonota_6 As System.Windows.Forms.Button
    Friend WithEvents ButtonHosyu_1 As System.Windows.Forms.Button
    Friend WithEvents LabelKihon As System.Windows.Forms.Label
    Friend WithEvents LabelKyuyo As System.Windows.Forms.Label
    Friend WithEvents LabelSyouyo As System.Windows.Forms.Label
    Friend WithEvents LabelNenkan As System.Windows.Forms.Label
    Friend WithEvents LabelSonota As System.Windows.Forms.Label
    Friend WithEvents LabelHosyu As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonHosyu_2 As System.Windows.Forms.Button
    Friend WithEvents ButtonHosyu_3 As System.Windows.Forms.Button
    Friend WithEvents ButtonHosyu_4 As System.Windows.Forms.Button
    Friend WithEvents PanelSystemEnd As System.Windows.Forms.Panel
    Friend WithEvents ButtonSystemEnd As System.Windows.Forms.Button
    Friend WithEvents ButtonHosyu_5 As System.Windows.Forms.Button

End Class
