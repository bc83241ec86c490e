<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHoken_SanteiKisoEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonSet = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBoxGoukei6 = New System.Windows.Forms.TextBox
        Me.TextBoxGoukei5 = New System.Windows.Forms.TextBox
        Me.TextBoxGoukei4 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBoxGenbutu6 = New System.Windows.Forms.TextBox
        Me.TextBoxGenbutu5 = New System.Windows.Forms.TextBox
        Me.TextBoxGenbutu4 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBoxKinsen6 = New System.Windows.Forms.TextBox
        Me.TextBoxKinsen5 = New System.Windows.Forms.TextBox
        Me.TextBoxKinsen4 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxMonth6 = New System.Windows.Forms.TextBox
        Me.TextBoxMonth5 = New System.Windows.Forms.TextBox
        Me.TextBoxMonth4 = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.TextBoxSyuseiHeikin = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.TextBoxSyoukyuMonth = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TextBoxSyoukyuGetugaku = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBoxSokyu = New System.Windows.Forms.TextBox
        Me.TextBoxBikou = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.TextBoxKousei = New System.Windows.Forms.TextBox
        Me.TextBoxKenpo = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonSet)
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 382)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(575, 42)
        Me.Panel1.TabIndex = 6
        '
        'ButtonSet
        '
        Me.ButtonSet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSet.Location = New System.Drawing.Point(373, 2)
        Me.ButtonSet.Name = "ButtonSet"
        Me.ButtonSet.Size = New System.Drawing.Size(85, 32)
        Me.ButtonSet.TabIndex = 3
        Me.ButtonSet.Text = "設定(F12)"
        Me.ButtonSet.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(477, 2)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Beige
        Me.Panel2.Controls.Add(Me.LabelName)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(575, 37)
        Me.Panel2.TabIndex = 7
        '
        'LabelName
        '
        Me.LabelName.BackColor = System.Drawing.Color.White
        Me.LabelName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelName.Location = New System.Drawing.Point(57, 9)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(185, 19)
        Me.LabelName.TabIndex = 1
        Me.LabelName.Text = "氏名"
        Me.LabelName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(18, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "氏名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.TextBoxGoukei6)
        Me.GroupBox1.Controls.Add(Me.TextBoxGoukei5)
        Me.GroupBox1.Controls.Add(Me.TextBoxGoukei4)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.TextBoxGenbutu6)
        Me.GroupBox1.Controls.Add(Me.TextBoxGenbutu5)
        Me.GroupBox1.Controls.Add(Me.TextBoxGenbutu4)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBoxKinsen6)
        Me.GroupBox1.Controls.Add(Me.TextBoxKinsen5)
        Me.GroupBox1.Controls.Add(Me.TextBoxKinsen4)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBoxMonth6)
        Me.GroupBox1.Controls.Add(Me.TextBoxMonth5)
        Me.GroupBox1.Controls.Add(Me.TextBoxMonth4)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 43)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(542, 106)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(507, 76)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(23, 19)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "円"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(507, 51)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(23, 19)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "円"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(507, 26)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(23, 19)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "円"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TextBoxGoukei6
        '
        Me.TextBoxGoukei6.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxGoukei6.Enabled = False
        Me.TextBoxGoukei6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxGoukei6.Location = New System.Drawing.Point(414, 76)
        Me.TextBoxGoukei6.MaxLength = 2
        Me.TextBoxGoukei6.Name = "TextBoxGoukei6"
        Me.TextBoxGoukei6.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxGoukei6.TabIndex = 27
        Me.TextBoxGoukei6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxGoukei5
        '
        Me.TextBoxGoukei5.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxGoukei5.Enabled = False
        Me.TextBoxGoukei5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxGoukei5.Location = New System.Drawing.Point(414, 51)
        Me.TextBoxGoukei5.MaxLength = 2
        Me.TextBoxGoukei5.Name = "TextBoxGoukei5"
        Me.TextBoxGoukei5.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxGoukei5.TabIndex = 26
        Me.TextBoxGoukei5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxGoukei4
        '
        Me.TextBoxGoukei4.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxGoukei4.Enabled = False
        Me.TextBoxGoukei4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxGoukei4.Location = New System.Drawing.Point(414, 26)
        Me.TextBoxGoukei4.MaxLength = 2
        Me.TextBoxGoukei4.Name = "TextBoxGoukei4"
        Me.TextBoxGoukei4.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxGoukei4.TabIndex = 25
        Me.TextBoxGoukei4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(438, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "合計"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(358, 76)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 19)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "円"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(358, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 19)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "円"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(358, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 19)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "円"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TextBoxGenbutu6
        '
        Me.TextBoxGenbutu6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxGenbutu6.Location = New System.Drawing.Point(265, 76)
        Me.TextBoxGenbutu6.MaxLength = 32767
        Me.TextBoxGenbutu6.Name = "TextBoxGenbutu6"
        Me.TextBoxGenbutu6.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxGenbutu6.TabIndex = 8
        Me.TextBoxGenbutu6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxGenbutu5
        '
        Me.TextBoxGenbutu5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxGenbutu5.Location = New System.Drawing.Point(265, 51)
        Me.TextBoxGenbutu5.MaxLength = 32767
        Me.TextBoxGenbutu5.Name = "TextBoxGenbutu5"
        Me.TextBoxGenbutu5.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxGenbutu5.TabIndex = 5
        Me.TextBoxGenbutu5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxGenbutu4
        '
        Me.TextBoxGenbutu4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxGenbutu4.Location = New System.Drawing.Point(265, 26)
        Me.TextBoxGenbutu4.MaxLength = 32767
        Me.TextBoxGenbutu4.Name = "TextBoxGenbutu4"
        Me.TextBoxGenbutu4.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxGenbutu4.TabIndex = 2
        Me.TextBoxGenbutu4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(274, 11)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 12)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "現物による額"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(216, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(23, 19)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "円"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(216, 51)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(23, 19)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "円"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(216, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 19)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "円"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'TextBoxKinsen6
        '
        Me.TextBoxKinsen6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKinsen6.Location = New System.Drawing.Point(126, 76)
        Me.TextBoxKinsen6.MaxLength = 32767
        Me.TextBoxKinsen6.Name = "TextBoxKinsen6"
        Me.TextBoxKinsen6.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxKinsen6.TabIndex = 7
        Me.TextBoxKinsen6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxKinsen5
        '
        Me.TextBoxKinsen5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKinsen5.Location = New System.Drawing.Point(126, 51)
        Me.TextBoxKinsen5.MaxLength = 32767
        Me.TextBoxKinsen5.Name = "TextBoxKinsen5"
        Me.TextBoxKinsen5.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxKinsen5.TabIndex = 4
        Me.TextBoxKinsen5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxKinsen4
        '
        Me.TextBoxKinsen4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKinsen4.Location = New System.Drawing.Point(126, 26)
        Me.TextBoxKinsen4.MaxLength = 32767
        Me.TextBoxKinsen4.Name = "TextBoxKinsen4"
        Me.TextBoxKinsen4.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxKinsen4.TabIndex = 1
        Me.TextBoxKinsen4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(136, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 12)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "金銭による額"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(49, 11)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "基礎日数"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(85, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 19)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "日"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(85, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 19)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "日"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(85, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 19)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "日"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(17, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 19)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "６月"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(17, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 19)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "５月"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(17, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 19)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "４月"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxMonth6
        '
        Me.TextBoxMonth6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxMonth6.Location = New System.Drawing.Point(51, 76)
        Me.TextBoxMonth6.MaxLength = 2
        Me.TextBoxMonth6.Name = "TextBoxMonth6"
        Me.TextBoxMonth6.Size = New System.Drawing.Size(32, 19)
        Me.TextBoxMonth6.TabIndex = 6
        Me.TextBoxMonth6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxMonth5
        '
        Me.TextBoxMonth5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxMonth5.Location = New System.Drawing.Point(51, 51)
        Me.TextBoxMonth5.MaxLength = 2
        Me.TextBoxMonth5.Name = "TextBoxMonth5"
        Me.TextBoxMonth5.Size = New System.Drawing.Size(32, 19)
        Me.TextBoxMonth5.TabIndex = 3
        Me.TextBoxMonth5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxMonth4
        '
        Me.TextBoxMonth4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxMonth4.Location = New System.Drawing.Point(51, 26)
        Me.TextBoxMonth4.MaxLength = 2
        Me.TextBoxMonth4.Name = "TextBoxMonth4"
        Me.TextBoxMonth4.Size = New System.Drawing.Size(32, 19)
        Me.TextBoxMonth4.TabIndex = 0
        Me.TextBoxMonth4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.TextBoxSyuseiHeikin)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.TextBoxSyoukyuMonth)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.TextBoxSyoukyuGetugaku)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.TextBoxSokyu)
        Me.GroupBox2.Controls.Add(Me.TextBoxBikou)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 155)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(540, 146)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(188, 115)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(23, 19)
        Me.Label29.TabIndex = 22
        Me.Label29.Text = "円"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(188, 65)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(23, 19)
        Me.Label28.TabIndex = 21
        Me.Label28.Text = "円"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(188, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(23, 19)
        Me.Label27.TabIndex = 20
        Me.Label27.Text = "円"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(15, 115)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(75, 19)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "修正平均"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxSyuseiHeikin
        '
        Me.TextBoxSyuseiHeikin.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxSyuseiHeikin.Location = New System.Drawing.Point(96, 115)
        Me.TextBoxSyuseiHeikin.MaxLength = 32767
        Me.TextBoxSyuseiHeikin.Name = "TextBoxSyuseiHeikin"
        Me.TextBoxSyuseiHeikin.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxSyuseiHeikin.TabIndex = 4
        Me.TextBoxSyuseiHeikin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(15, 90)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(75, 19)
        Me.Label25.TabIndex = 17
        Me.Label25.Text = "昇給年月"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxSyoukyuMonth
        '
        Me.TextBoxSyoukyuMonth.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxSyoukyuMonth.Location = New System.Drawing.Point(96, 90)
        Me.TextBoxSyoukyuMonth.MaxLength = 2
        Me.TextBoxSyoukyuMonth.Name = "TextBoxSyoukyuMonth"
        Me.TextBoxSyoukyuMonth.Size = New System.Drawing.Size(42, 19)
        Me.TextBoxSyoukyuMonth.TabIndex = 3
        Me.TextBoxSyoukyuMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(15, 65)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(75, 19)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "昇給差の月額"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxSyoukyuGetugaku
        '
        Me.TextBoxSyoukyuGetugaku.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxSyoukyuGetugaku.Location = New System.Drawing.Point(96, 65)
        Me.TextBoxSyoukyuGetugaku.MaxLength = 32767
        Me.TextBoxSyoukyuGetugaku.Name = "TextBoxSyoukyuGetugaku"
        Me.TextBoxSyoukyuGetugaku.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxSyoukyuGetugaku.TabIndex = 2
        Me.TextBoxSyoukyuGetugaku.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(15, 40)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(75, 19)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "遡及支払額"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxSokyu
        '
        Me.TextBoxSokyu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxSokyu.Location = New System.Drawing.Point(96, 40)
        Me.TextBoxSokyu.MaxLength = 32767
        Me.TextBoxSokyu.Name = "TextBoxSokyu"
        Me.TextBoxSokyu.Size = New System.Drawing.Size(87, 19)
        Me.TextBoxSokyu.TabIndex = 1
        Me.TextBoxSokyu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxBikou
        '
        Me.TextBoxBikou.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBoxBikou.Location = New System.Drawing.Point(96, 15)
        Me.TextBoxBikou.MaxLength = 32767
        Me.TextBoxBikou.Name = "TextBoxBikou"
        Me.TextBoxBikou.Size = New System.Drawing.Size(265, 19)
        Me.TextBoxBikou.TabIndex = 0
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(15, 15)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 19)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "備考"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.TextBoxKousei)
        Me.GroupBox3.Controls.Add(Me.TextBoxKenpo)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 307)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(539, 69)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(163, 43)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(34, 19)
        Me.Label33.TabIndex = 22
        Me.Label33.Text = "千円"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(163, 18)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(34, 19)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "千円"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(15, 43)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(75, 19)
        Me.Label31.TabIndex = 16
        Me.Label31.Text = "厚生の従前"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(15, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(75, 19)
        Me.Label30.TabIndex = 15
        Me.Label30.Text = "健保の従前"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxKousei
        '
        Me.TextBoxKousei.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKousei.Location = New System.Drawing.Point(96, 43)
        Me.TextBoxKousei.MaxLength = 32767
        Me.TextBoxKousei.Name = "TextBoxKousei"
        Me.TextBoxKousei.Size = New System.Drawing.Size(61, 19)
        Me.TextBoxKousei.TabIndex = 1
        Me.TextBoxKousei.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxKenpo
        '
        Me.TextBoxKenpo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBoxKenpo.Location = New System.Drawing.Point(96, 18)
        Me.TextBoxKenpo.MaxLength = 32767
        Me.TextBoxKenpo.Name = "TextBoxKenpo"
        Me.TextBoxKenpo.Size = New System.Drawing.Size(61, 19)
        Me.TextBoxKenpo.TabIndex = 0
        Me.TextBoxKenpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FormHoken_SanteiKisoEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(575, 424)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "FormHoken_SanteiKisoEdit"
        Me.ShowInTaskbar = False
        Me.Text = "算定基礎届修正"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonSet As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMonth6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMonth5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMonth4 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGoukei6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGoukei5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGoukei4 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBoxGenbutu6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGenbutu5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGenbutu4 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKinsen6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxKinsen5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxKinsen4 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSyuseiHeikin As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSyoukyuMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSyoukyuGetugaku As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSokyu As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBikou As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TextBoxKousei As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxKenpo As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
End Class
