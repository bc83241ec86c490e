<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMas_JigyousyoMenu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMas_JigyousyoMenu))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ButtonKintai = New System.Windows.Forms.Button()
        Me.ButtonKyuyoMeisai = New System.Windows.Forms.Button()
        Me.ButtonJuminzei = New System.Windows.Forms.Button()
        Me.ButtonJigyousyo = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonBusyo = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(577, 40)
        Me.Panel2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(42, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "事業所情報を登録します。"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 380)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(577, 46)
        Me.Panel1.TabIndex = 5
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(477, 7)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Text = "ｷｬﾝｾﾙ(ESC)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonKintai
        '
        Me.ButtonKintai.Location = New System.Drawing.Point(34, 57)
        Me.ButtonKintai.Name = "ButtonKintai"
        Me.ButtonKintai.Size = New System.Drawing.Size(166, 38)
        Me.ButtonKintai.TabIndex = 6
        Me.ButtonKintai.Text = "勤怠項目情報"
        Me.ButtonKintai.UseVisualStyleBackColor = True
        '
        'ButtonKyuyoMeisai
        '
        Me.ButtonKyuyoMeisai.Location = New System.Drawing.Point(34, 113)
        Me.ButtonKyuyoMeisai.Name = "ButtonKyuyoMeisai"
        Me.ButtonKyuyoMeisai.Size = New System.Drawing.Size(166, 38)
        Me.ButtonKyuyoMeisai.TabIndex = 7
        Me.ButtonKyuyoMeisai.Text = "給与明細項目情報"
        Me.ButtonKyuyoMeisai.UseVisualStyleBackColor = True
        '
        'ButtonJuminzei
        '
        Me.ButtonJuminzei.Location = New System.Drawing.Point(34, 170)
        Me.ButtonJuminzei.Name = "ButtonJuminzei"
        Me.ButtonJuminzei.Size = New System.Drawing.Size(166, 38)
        Me.ButtonJuminzei.TabIndex = 8
        Me.ButtonJuminzei.Text = "住民税納付先"
        Me.ButtonJuminzei.UseVisualStyleBackColor = True
        '
        'ButtonJigyousyo
        '
        Me.ButtonJigyousyo.Location = New System.Drawing.Point(34, 227)
        Me.ButtonJigyousyo.Name = "ButtonJigyousyo"
        Me.ButtonJigyousyo.Size = New System.Drawing.Size(166, 38)
        Me.ButtonJigyousyo.TabIndex = 9
        Me.ButtonJigyousyo.Text = "事業所情報"
        Me.ButtonJigyousyo.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(206, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "勤怠①・②・任意勤怠の設定を行います。"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(206, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(353, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "給与の明細項目から連携システムが使用する項目を設定します。"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(206, 183)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(209, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "住民税の納付先登録を行っています。"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label5.Location = New System.Drawing.Point(206, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(233, 12)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "健保・年金・労働保険の設定を行います。"
        '
        'ButtonBusyo
        '
        Me.ButtonBusyo.Location = New System.Drawing.Point(34, 285)
        Me.ButtonBusyo.Name = "ButtonBusyo"
        Me.ButtonBusyo.Size = New System.Drawing.Size(166, 38)
        Me.ButtonBusyo.TabIndex = 14
        Me.ButtonBusyo.Text = "部署情報"
        Me.ButtonBusyo.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label6.Location = New System.Drawing.Point(206, 291)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "部署を登録します。"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Crimson
        Me.Label7.Location = New System.Drawing.Point(206, 307)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(209, 12)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "※給与の所属名とは関係ありません。"
        '
        'FormMas_JigyousyoMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 426)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ButtonBusyo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonJigyousyo)
        Me.Controls.Add(Me.ButtonJuminzei)
        Me.Controls.Add(Me.ButtonKyuyoMeisai)
        Me.Controls.Add(Me.ButtonKintai)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMas_JigyousyoMenu"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "事業所情報メニュー"
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents ButtonKintai As System.Windows.Forms.Button
    Friend WithEvents ButtonKyuyoMeisai As System.Windows.Forms.Button
    Friend WithEvents ButtonJuminzei As System.Windows.Forms.Button
    Friend WithEvents ButtonJigyousyo As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonBusyo As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
