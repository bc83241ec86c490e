<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pay months in fiscal-year order, from April through the following March.
    ''' </summary>
    Private SikyuMonthArray() As Integer = New Integer() {4, 5, 6, 7, 8, 9, 10, 11, 12, 1, 2, 3}

    Private KoyouTaisyouGaiFlag As Integer = 5  '労働保険対象外項目チェックフラグ  0:労働保険対象外項目の場合は控除から除く
    '1:労働保険対象外項目でも控除に含む、
    ' 労働保険対象外項目でない場合は1と同様に扱う
    '5:支給、控除項目で対象外制御のない項目



    '労働分 労働社員NO 
    Private RoudouKyuyoSyukeiArray As New ArrayList

    '労働分賞与 労働社員NO を　格納
    Private RoudouSyouyoSyukeiArray As New ArrayList
    Private SyouyoMonthArray As New ArrayList  '賞与のある月を格納

    '２．６月、１２月賞与を特定 7月-1/12月-1 12月と次年6月分の一般賞与 
    Private SyouyoNo_6 As Integer = -1 '3/31日支給
    Private SyouyoNo_12 As Integer = -1 '9/30日支給

    '帳票分岐
    Const TEMPLATE_XML As String = "RoHoSanteiTinginDaicho.xml"
    Const SYUKEI_TEMPLATE_XML As String = "RoHoSyukeiSanteiTinginDaicho.xml"

    ''' <summary>
    ''' InitializeComponent must run first, because the Load handler and every Handles clause work
    ''' on the controls it creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, when disposing is True.
            ' It can be Nothing when no designer component needed it.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOther_RoudouSyukei))
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBoxSyozoku = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ComboBoxYear = New System.Windows.Forms.ComboBox
        Me.RadioButtonSyukei = New System.Windows.Forms.RadioButton
        Me.RadioButtonTinginDaichou = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonCsv = New System.Windows.Forms.Button
        Me.ButtonPrint = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(577, 40)
        Me.Panel2.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label4.Location = New System.Drawing.Point(42, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(221, 12)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "労働保険対象外の支給項目は除きます。"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(42, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "確定保険料算定基礎賃金集計表を出力します。"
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
        Me.Panel1.Location = New System.Drawing.Point(0, 384)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(577, 42)
        Me.Panel1.TabIndex = 5
        '
        'ButtonClose
        '
        Me.ButtonClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonClose.Location = New System.Drawing.Point(477, 2)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(85, 32)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Text = "閉じる(&X)"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.ButtonCsv)
        Me.Panel3.Controls.Add(Me.ButtonPrint)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(577, 344)
        Me.Panel3.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Controls.Add(Me.RadioButtonSyukei)
        Me.GroupBox3.Controls.Add(Me.RadioButtonTinginDaichou)
        Me.GroupBox3.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox3.Location = New System.Drawing.Point(58, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(382, 280)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "印刷の選択"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBoxSyozoku)
        Me.GroupBox1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox1.Location = New System.Drawing.Point(43, 187)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 78)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "所属"
        '
        'ComboBoxSyozoku
        '
        Me.ComboBoxSyozoku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSyozoku.FormattingEnabled = True
        Me.ComboBoxSyozoku.Location = New System.Drawing.Point(37, 32)
        Me.ComboBoxSyozoku.Name = "ComboBoxSyozoku"
        Me.ComboBoxSyozoku.Size = New System.Drawing.Size(230, 20)
        Me.ComboBoxSyozoku.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboBoxYear)
        Me.GroupBox2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.GroupBox2.Location = New System.Drawing.Point(43, 95)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(288, 75)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "処理開始年月"
        '
        'ComboBoxYear
        '
        Me.ComboBoxYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxYear.FormattingEnabled = True
        Me.ComboBoxYear.Location = New System.Drawing.Point(37, 31)
        Me.ComboBoxYear.Name = "ComboBoxYear"
        Me.ComboBoxYear.Size = New System.Drawing.Size(122, 20)
        Me.ComboBoxYear.TabIndex = 0
        '
        'RadioButtonSyukei
        '
        Me.RadioButtonSyukei.AutoSize = True
        Me.RadioButtonSyukei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonSyukei.Location = New System.Drawing.Point(53, 59)
        Me.RadioButtonSyukei.Name = "RadioButtonSyukei"
        Me.RadioButtonSyukei.Size = New System.Drawing.Size(107, 16)
        Me.RadioButtonSyukei.TabIndex = 1
        Me.RadioButtonSyukei.TabStop = True
        Me.RadioButtonSyukei.Text = "基礎賃金集計表"
        Me.RadioButtonSyukei.UseVisualStyleBackColor = True
        '
        'RadioButtonTinginDaichou
        '
        Me.RadioButtonTinginDaichou.AutoSize = True
        Me.RadioButtonTinginDaichou.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButtonTinginDaichou.Location = New System.Drawing.Point(53, 29)
        Me.RadioButtonTinginDaichou.Name = "RadioButtonTinginDaichou"
        Me.RadioButtonTinginDaichou.Size = New System.Drawing.Size(143, 16)
        Me.RadioButtonTinginDaichou.TabIndex = 0
        Me.RadioButtonTinginDaichou.TabStop = True
        Me.RadioButtonTinginDaichou.Text = "労働保険算定賃金台帳"
        Me.RadioButtonTinginDaichou.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "※ 掛け率の表示"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 329)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 12)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "※ 掛け率の履歴が必要"
        Me.Label2.Visible = False
        '
        'ButtonCsv
        '
        Me.ButtonCsv.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCsv.Location = New System.Drawing.Point(477, 65)
        Me.ButtonCsv.Name = "ButtonCsv"
        Me.ButtonCsv.Size = New System.Drawing.Size(85, 32)
        Me.ButtonCsv.TabIndex = 12
        Me.ButtonCsv.Text = "CSV出力(&C)"
        Me.ButtonCsv.UseVisualStyleBackColor = True
        '
        'ButtonPrint
        '
        Me.ButtonPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonPrint.Location = New System.Drawing.Point(477, 27)
        Me.ButtonPrint.Name = "ButtonPrint"
        Me.ButtonPrint.Size = New System.Drawing.Size(85, 32)
        Me.ButtonPrint.TabIndex = 11
        Me.ButtonPrint.Text = "印刷(&P)"
        Me.ButtonPrint.UseVisualStyleBackColor = True
        '
        'FormOther_RoudouSyukei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(577, 426)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormOther_RoudouSyukei"
        Me.ShowInTaskbar = False
        Me.Text = "確定保険料算定基礎賃金集計表"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' These fields are declared WithEvents so that Handles clauses, such as ButtonClose.Click, can
    ''' bind to the controls.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ButtonCsv As System.Windows.Forms.Button
    Friend WithEvents ButtonPrint As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonSyukei As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTinginDaichou As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxSyozoku As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxYear As System.Windows.Forms.ComboBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Closing is the form's only action here; nothing is written or saved first.
    ''' </summary>
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Load runs after InitializeComponent, so both combo boxes exist when they are filled.
    ''' </summary>
    Private Sub FormOther_RoudouSyukei_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        WindowState = FormWindowState.Normal
        MinimizeBox = False
        MaximizeBox = False

        ' The wait cursor covers the database query made while the year list is filled.
        Me.Cursor = Cursors.WaitCursor

        ' The Finally restores the default cursor even if filling either combo box throws.
        Try
            ' コンボボックス項目を準備
            SetComboSyoriNendo()
            ' The year list is filled first, so a query failure there stops the second list from
            ' being filled.
            SetComboSyozoku()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub SetComboSyoriNendo()
        ' SyoriYear is taken as the newest fiscal start year, and the normal list spans three
        ' years. For example, 2024 gives 2024, 2023 and 2022.
        Dim start_nendo As Integer = ClassApplication.SyoriYear
        Dim end_nendo As Integer = start_nendo - 2
        ' Redraw is off while the list is refilled. The Finally always turns it back on, even if
        ' the query throws.
        ModuleMessages.SetRedraw(ComboBoxYear.Handle, 0)
        ' The recordset is opened inside this Try, so redraw is turned back on even if opening the
        ' connection or query fails.
        Try
            ' Clearing first keeps a repeated call from adding duplicate years.
            ComboBoxYear.Items.Clear()
            Dim sql As New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  計算月")
            sql.AppendLine("FROM")
            sql.AppendLine("  給与（月次）")
            sql.AppendLine("WHERE")
            ' Months 1 to 3 belong to the previous fiscal year, so only a row for April or later
            ' shows the current fiscal year has payroll data.
            sql.AppendLine("  計算月 >= 4")

            Dim aryKyuyo As New ADODB.Recordset
            ' A forward-only, read-only cursor is enough because only EOF is checked; no column
            ' values are read.
            aryKyuyo.Open(sql.ToString, ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                ' With no April-or-later payroll, the list starts one year back. Example:
                ' SyoriYear 2024 lists 2023 down to 2020 instead of 2024 down to 2022.
                If aryKyuyo.EOF Then
                    '現在年-1年分で計算する
                    start_nendo = ClassApplication.SyoriYear - 1
                    ' The extra -1 makes the fallback list four years long instead of three.
                    end_nendo = start_nendo - 2 - 1
                End If
            Finally
                ' Closed in Finally so the recordset is released even when reading EOF fails.
                aryKyuyo.Close()
            End Try

            ' Newest year first, so selecting index 0 picks the latest fiscal year. Each item's
            ' value is the April start year.
            For y As Integer = start_nendo To end_nendo Step -1
                ' The displayed text is the year with "年 4月" appended, as in "2023年 4月", and the
                ' integer year is stored as the item's value.
                ComboBoxYear.Items.Add( _
                    New ModuleComboListBox.ComboItem(y.ToString & "年 4月", y, ""))
            Next
        Finally
            ' Refresh repaints the list once, after drawing has been turned back on.
            ModuleMessages.SetRedraw(ComboBoxYear.Handle, 1)
            ComboBoxYear.Refresh()
        End Try

        ' With an empty list, setting SelectedIndex to 0 would throw an
        ' ArgumentOutOfRangeException, so the count is checked first.
        If ComboBoxYear.Items.Count > 0 Then
            ComboBoxYear.SelectedIndex = 0
        End If
    End Sub

End Class
