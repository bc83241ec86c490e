<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHoken_Menu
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormHoken_Menu))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonSyouyoHoukoku = New System.Windows.Forms.Button()
        Me.ButtonGetugakuHenkou = New System.Windows.Forms.Button()
        Me.ButtonSanteiKiso = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ButtonShikakuSyutoku = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ButtonShikakuSousitu = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 380)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(577, 46)
        Me.Panel1.TabIndex = 7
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(577, 40)
        Me.Panel2.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(42, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "社会保険の計算を行います。"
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
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(207, 183)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(197, 12)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "賞与支払報告書の計算を行います。"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(207, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(173, 12)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "月額変更届の計算を行います。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(207, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(173, 12)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "算定基礎届の計算を行います。"
        '
        'ButtonSyouyoHoukoku
        '
        Me.ButtonSyouyoHoukoku.Location = New System.Drawing.Point(35, 170)
        Me.ButtonSyouyoHoukoku.Name = "ButtonSyouyoHoukoku"
        Me.ButtonSyouyoHoukoku.Size = New System.Drawing.Size(166, 38)
        Me.ButtonSyouyoHoukoku.TabIndex = 15
        Me.ButtonSyouyoHoukoku.Text = "賞与支払報告書"
        Me.ButtonSyouyoHoukoku.UseVisualStyleBackColor = True
        '
        'ButtonGetugakuHenkou
        '
        Me.ButtonGetugakuHenkou.Location = New System.Drawing.Point(35, 115)
        Me.ButtonGetugakuHenkou.Name = "ButtonGetugakuHenkou"
        Me.ButtonGetugakuHenkou.Size = New System.Drawing.Size(166, 38)
        Me.ButtonGetugakuHenkou.TabIndex = 14
        Me.ButtonGetugakuHenkou.Text = "月額変更届"
        Me.ButtonGetugakuHenkou.UseVisualStyleBackColor = True
        '
        'ButtonSanteiKiso
        '
        Me.ButtonSanteiKiso.Location = New System.Drawing.Point(35, 61)
        Me.ButtonSanteiKiso.Name = "ButtonSanteiKiso"
        Me.ButtonSanteiKiso.Size = New System.Drawing.Size(166, 38)
        Me.ButtonSanteiKiso.TabIndex = 13
        Me.ButtonSanteiKiso.Text = "算定基礎届"
        Me.ButtonSanteiKiso.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(35, 226)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(166, 38)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "支払証拠書類"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label5.Location = New System.Drawing.Point(207, 239)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(233, 12)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "社会保険料の支払証拠書類を印刷します。"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label6.Location = New System.Drawing.Point(207, 293)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(269, 12)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "資格取得日を指定して資格取得届を作成します。"
        Me.Label6.Visible = False
        '
        'ButtonShikakuSyutoku
        '
        Me.ButtonShikakuSyutoku.Location = New System.Drawing.Point(35, 280)
        Me.ButtonShikakuSyutoku.Name = "ButtonShikakuSyutoku"
        Me.ButtonShikakuSyutoku.Size = New System.Drawing.Size(166, 38)
        Me.ButtonShikakuSyutoku.TabIndex = 21
        Me.ButtonShikakuSyutoku.Text = "資格取得届"
        Me.ButtonShikakuSyutoku.UseVisualStyleBackColor = True
        Me.ButtonShikakuSyutoku.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label7.Location = New System.Drawing.Point(207, 349)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(269, 12)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "資格喪失日を指定して資格喪失届を作成します。"
        Me.Label7.Visible = False
        '
        'ButtonShikakuSousitu
        '
        Me.ButtonShikakuSousitu.Location = New System.Drawing.Point(35, 336)
        Me.ButtonShikakuSousitu.Name = "ButtonShikakuSousitu"
        Me.ButtonShikakuSousitu.Size = New System.Drawing.Size(166, 38)
        Me.ButtonShikakuSousitu.TabIndex = 23
        Me.ButtonShikakuSousitu.Text = "資格喪失届"
        Me.ButtonShikakuSousitu.UseVisualStyleBackColor = True
        Me.ButtonShikakuSousitu.Visible = False
        '
        'FormHoken_Menu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 426)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ButtonShikakuSousitu)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ButtonShikakuSyutoku)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonSyouyoHoukoku)
        Me.Controls.Add(Me.ButtonGetugakuHenkou)
        Me.Controls.Add(Me.ButtonSanteiKiso)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "FormHoken_Menu"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "社会保険メニュー"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonSyouyoHoukoku As System.Windows.Forms.Button
    Friend WithEvents ButtonGetugakuHenkou As System.Windows.Forms.Button
    Friend WithEvents ButtonSanteiKiso As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ButtonShikakuSyutoku As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ButtonShikakuSousitu As System.Windows.Forms.Button
End Class
