<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.連携データ場所CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与データ管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.バックアップ復元ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.終了ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.マスターFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.職員情報SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与改善KToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.住民税JToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.年金保険ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.採用SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.勤怠項目情報KToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与明細項目情報CToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.事業所情報GToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.住民税納付先JToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与処理KToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.月次勤怠処理KtoolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.勤怠入力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.勤怠入力ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.任意ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.住民JToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.社会保険SToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.住民税支払表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.個別ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.月別ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与計算集計表SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.賞与処理SStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.賞与処理SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.常勤ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.非常勤HToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.賞与計算集計表HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.社会保険SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.算定基礎届SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.月額変更届GToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.賞与支払報告書ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.年末処理NToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.法定調書合計HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与所得者の申告書SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.会計処理CStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.支払証拠書類SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.その他OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与改善KToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与改善支給台帳DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.給与改善集計表SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.労働基準局RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.確定保険料算定基礎賃金集計表KToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.賃金台帳TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.有給管理YToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.有休管理サブToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.有休付与サブToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.定期昇給TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.賃金台帳DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.勤怠項目集計IToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ウィンドウWToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.最新の処理年月を取得ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.セットアップマニュアルSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.運用マニュアルMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.バージョン情報VToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelKyuyoMonth = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelKyuyoMonth = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelVersion = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelClient = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.menuStrip1.SuspendLayout()
        Me.PanelKyuyoMonth.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuStrip1
        '
        Me.menuStrip1.BackColor = System.Drawing.Color.White
        Me.menuStrip1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem, Me.マスターFToolStripMenuItem, Me.給与処理KToolStripMenuItem, Me.賞与処理SStripMenuItem, Me.社会保険SToolStripMenuItem, Me.年末処理NToolStripMenuItem, Me.会計処理CStripMenuItem, Me.その他OToolStripMenuItem, Me.ウィンドウWToolStripMenuItem11, Me.ヘルプToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.MdiWindowListItem = Me.ウィンドウWToolStripMenuItem11
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(1016, 24)
        Me.menuStrip1.TabIndex = 0
        Me.menuStrip1.Tag = "その他(&O)"
        Me.menuStrip1.Text = "menuStrip1"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.連携データ場所CToolStripMenuItem, Me.給与データ管理ToolStripMenuItem, Me.toolStripMenuItem1, Me.バックアップ復元ToolStripMenuItem, Me.toolStripMenuItem2, Me.終了ToolStripMenuItem})
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        '連携データ場所CToolStripMenuItem
        '
        Me.連携データ場所CToolStripMenuItem.Name = "連携データ場所CToolStripMenuItem"
        Me.連携データ場所CToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.連携データ場所CToolStripMenuItem.Text = "連携データ場所(&C)"
        '
        '給与データ管理ToolStripMenuItem
        '
        Me.給与データ管理ToolStripMenuItem.Name = "給与データ管理ToolStripMenuItem"
        Me.給与データ管理ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.給与データ管理ToolStripMenuItem.Text = "給与データ管理(&I)"
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.toolStripMenuItem1.Size = New System.Drawing.Size(169, 6)
        '
        'バックアップ復元ToolStripMenuItem
        '
        Me.バックアップ復元ToolStripMenuItem.Name = "バックアップ復元ToolStripMenuItem"
        Me.バックアップ復元ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.バックアップ復元ToolStripMenuItem.Text = "バックアップ／復元(&B)"
        '
        'toolStripMenuItem2
        '
        Me.toolStripMenuItem2.Name = "toolStripMenuItem2"
        Me.toolStripMenuItem2.Size = New System.Drawing.Size(169, 6)
        '
        '終了ToolStripMenuItem
        '
        Me.終了ToolStripMenuItem.Name = "終了ToolStripMenuItem"
        Me.終了ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.終了ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.終了ToolStripMenuItem.Text = "終了(X)"
        '
        'マスターFToolStripMenuItem
        '
        Me.マスターFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.職員情報SToolStripMenuItem, Me.toolStripMenuItem3, Me.勤怠項目情報KToolStripMenuItem, Me.給与明細項目情報CToolStripMenuItem, Me.ToolStripMenuItem7, Me.事業所情報GToolStripMenuItem, Me.ToolStripMenuItem9, Me.住民税納付先JToolStripMenuItem})
        Me.マスターFToolStripMenuItem.Name = "マスターFToolStripMenuItem"
        Me.マスターFToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.マスターFToolStripMenuItem.Text = "マスター(&M)"
        '
        '職員情報SToolStripMenuItem
        '
        Me.職員情報SToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.給与改善KToolStripMenuItem1, Me.住民税JToolStripMenuItem, Me.年金保険ToolStripMenuItem, Me.採用SToolStripMenuItem})
        Me.職員情報SToolStripMenuItem.Name = "職員情報SToolStripMenuItem"
        Me.職員情報SToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.職員情報SToolStripMenuItem.Text = "職員情報(&S)"
        '
        '給与改善KToolStripMenuItem1
        '
        Me.給与改善KToolStripMenuItem1.Name = "給与改善KToolStripMenuItem1"
        Me.給与改善KToolStripMenuItem1.Size = New System.Drawing.Size(140, 22)
        Me.給与改善KToolStripMenuItem1.Text = "給与改善(&K)"
        '
        '住民税JToolStripMenuItem
        '
        Me.住民税JToolStripMenuItem.Name = "住民税JToolStripMenuItem"
        Me.住民税JToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.住民税JToolStripMenuItem.Text = "住民税(&J)"
        '
        '年金保険ToolStripMenuItem
        '
        Me.年金保険ToolStripMenuItem.Name = "年金保険ToolStripMenuItem"
        Me.年金保険ToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.年金保険ToolStripMenuItem.Text = "年金・保険(&N)"
        '
        '採用SToolStripMenuItem
        '
        Me.採用SToolStripMenuItem.Name = "採用SToolStripMenuItem"
        Me.採用SToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.採用SToolStripMenuItem.Text = "採用(&S)"
        '
        'toolStripMenuItem3
        '
        Me.toolStripMenuItem3.Name = "toolStripMenuItem3"
        Me.toolStripMenuItem3.Size = New System.Drawing.Size(181, 6)
        '
        '勤怠項目情報KToolStripMenuItem
        '
        Me.勤怠項目情報KToolStripMenuItem.Name = "勤怠項目情報KToolStripMenuItem"
        Me.勤怠項目情報KToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.勤怠項目情報KToolStripMenuItem.Text = "勤怠項目情報(&K)"
        '
        '給与明細項目情報CToolStripMenuItem
        '
        Me.給与明細項目情報CToolStripMenuItem.Name = "給与明細項目情報CToolStripMenuItem"
        Me.給与明細項目情報CToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.給与明細項目情報CToolStripMenuItem.Text = "給与明細項目情報（&C)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(181, 6)
        '
        '事業所情報GToolStripMenuItem
        '
        Me.事業所情報GToolStripMenuItem.Name = "事業所情報GToolStripMenuItem"
        Me.事業所情報GToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.事業所情報GToolStripMenuItem.Text = "事業所情報(&G)"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(181, 6)
        '
        '住民税納付先JToolStripMenuItem
        '
        Me.住民税納付先JToolStripMenuItem.Name = "住民税納付先JToolStripMenuItem"
        Me.住民税納付先JToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.住民税納付先JToolStripMenuItem.Text = "住民税納付先(&J)"
        '
        '給与処理KToolStripMenuItem
        '
        Me.給与処理KToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.月次勤怠処理KtoolStripMenuItem, Me.住民税支払表ToolStripMenuItem, Me.給与計算集計表SToolStripMenuItem})
        Me.給与処理KToolStripMenuItem.Name = "給与処理KToolStripMenuItem"
        Me.給与処理KToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.給与処理KToolStripMenuItem.Text = "給与処理(&K)"
        '
        '月次勤怠処理KtoolStripMenuItem
        '
        Me.月次勤怠処理KtoolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.勤怠入力ToolStripMenuItem, Me.勤怠入力ToolStripMenuItem1, Me.任意ToolStripMenuItem, Me.ToolStripSeparator1, Me.住民JToolStripMenuItem, Me.ToolStripSeparator2, Me.社会保険SToolStripMenuItem1})
        Me.月次勤怠処理KtoolStripMenuItem.Name = "月次勤怠処理KtoolStripMenuItem"
        Me.月次勤怠処理KtoolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.月次勤怠処理KtoolStripMenuItem.Text = "月次処理(&K)"
        '
        '勤怠入力ToolStripMenuItem
        '
        Me.勤怠入力ToolStripMenuItem.Name = "勤怠入力ToolStripMenuItem"
        Me.勤怠入力ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.勤怠入力ToolStripMenuItem.Text = "勤怠入力①(&K)"
        '
        '勤怠入力ToolStripMenuItem1
        '
        Me.勤怠入力ToolStripMenuItem1.Name = "勤怠入力ToolStripMenuItem1"
        Me.勤怠入力ToolStripMenuItem1.Size = New System.Drawing.Size(146, 22)
        Me.勤怠入力ToolStripMenuItem1.Text = "勤怠入力②(&H)"
        '
        '任意ToolStripMenuItem
        '
        Me.任意ToolStripMenuItem.Name = "任意ToolStripMenuItem"
        Me.任意ToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.任意ToolStripMenuItem.Text = "任意入力(&N)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(143, 6)
        '
        '住民JToolStripMenuItem
        '
        Me.住民JToolStripMenuItem.Name = "住民JToolStripMenuItem"
        Me.住民JToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.住民JToolStripMenuItem.Text = "住民税(&J)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(143, 6)
        '
        '社会保険SToolStripMenuItem1
        '
        Me.社会保険SToolStripMenuItem1.Name = "社会保険SToolStripMenuItem1"
        Me.社会保険SToolStripMenuItem1.Size = New System.Drawing.Size(146, 22)
        Me.社会保険SToolStripMenuItem1.Text = "社会保険(&S)"
        '
        '住民税支払表ToolStripMenuItem
        '
        Me.住民税支払表ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.個別ToolStripMenuItem, Me.月別ToolStripMenuItem})
        Me.住民税支払表ToolStripMenuItem.Name = "住民税支払表ToolStripMenuItem"
        Me.住民税支払表ToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.住民税支払表ToolStripMenuItem.Text = "住民税支払表(&J)"
        '
        '個別ToolStripMenuItem
        '
        Me.個別ToolStripMenuItem.Name = "個別ToolStripMenuItem"
        Me.個別ToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.個別ToolStripMenuItem.Text = "個別(&K)"
        Me.個別ToolStripMenuItem.Visible = False
        '
        '月別ToolStripMenuItem
        '
        Me.月別ToolStripMenuItem.Name = "月別ToolStripMenuItem"
        Me.月別ToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.月別ToolStripMenuItem.Text = "月別(&T)"
        Me.月別ToolStripMenuItem.Visible = False
        '
        '給与計算集計表SToolStripMenuItem
        '
        Me.給与計算集計表SToolStripMenuItem.Name = "給与計算集計表SToolStripMenuItem"
        Me.給与計算集計表SToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.給与計算集計表SToolStripMenuItem.Text = "給与計算集計表(&P)"
        '
        '賞与処理SStripMenuItem
        '
        Me.賞与処理SStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.賞与処理SToolStripMenuItem, Me.賞与計算集計表HToolStripMenuItem})
        Me.賞与処理SStripMenuItem.Name = "賞与処理SStripMenuItem"
        Me.賞与処理SStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.賞与処理SStripMenuItem.Text = "賞与処理(&S)"
        '
        '賞与処理SToolStripMenuItem
        '
        Me.賞与処理SToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.常勤ToolStripMenuItem, Me.非常勤HToolStripMenuItem1})
        Me.賞与処理SToolStripMenuItem.Name = "賞与処理SToolStripMenuItem"
        Me.賞与処理SToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.賞与処理SToolStripMenuItem.Text = "賞与処理(&S)"
        '
        '常勤ToolStripMenuItem
        '
        Me.常勤ToolStripMenuItem.Name = "常勤ToolStripMenuItem"
        Me.常勤ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.常勤ToolStripMenuItem.Text = "常勤(&J)"
        '
        '非常勤HToolStripMenuItem1
        '
        Me.非常勤HToolStripMenuItem1.Name = "非常勤HToolStripMenuItem1"
        Me.非常勤HToolStripMenuItem1.Size = New System.Drawing.Size(122, 22)
        Me.非常勤HToolStripMenuItem1.Text = "非常勤(&H)"
        '
        '賞与計算集計表HToolStripMenuItem
        '
        Me.賞与計算集計表HToolStripMenuItem.Name = "賞与計算集計表HToolStripMenuItem"
        Me.賞与計算集計表HToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.賞与計算集計表HToolStripMenuItem.Text = "賞与計算集計表(&P)"
        '
        '社会保険SToolStripMenuItem
        '
        Me.社会保険SToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.算定基礎届SToolStripMenuItem, Me.月額変更届GToolStripMenuItem, Me.賞与支払報告書ToolStripMenuItem})
        Me.社会保険SToolStripMenuItem.Name = "社会保険SToolStripMenuItem"
        Me.社会保険SToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.社会保険SToolStripMenuItem.Text = "社会保険(&I)"
        '
        '算定基礎届SToolStripMenuItem
        '
        Me.算定基礎届SToolStripMenuItem.Name = "算定基礎届SToolStripMenuItem"
        Me.算定基礎届SToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.算定基礎届SToolStripMenuItem.Text = "算定基礎届(&C)"
        '
        '月額変更届GToolStripMenuItem
        '
        Me.月額変更届GToolStripMenuItem.Name = "月額変更届GToolStripMenuItem"
        Me.月額変更届GToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.月額変更届GToolStripMenuItem.Text = "月額変更届(&G)"
        '
        '賞与支払報告書ToolStripMenuItem
        '
        Me.賞与支払報告書ToolStripMenuItem.Name = "賞与支払報告書ToolStripMenuItem"
        Me.賞与支払報告書ToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.賞与支払報告書ToolStripMenuItem.Text = "賞与支払報告書(&S)"
        '
        '年末処理NToolStripMenuItem
        '
        Me.年末処理NToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.法定調書合計HToolStripMenuItem, Me.給与所得者の申告書SToolStripMenuItem})
        Me.年末処理NToolStripMenuItem.Name = "年末処理NToolStripMenuItem"
        Me.年末処理NToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.年末処理NToolStripMenuItem.Text = "年末処理(&N)"
        '
        '法定調書合計HToolStripMenuItem
        '
        Me.法定調書合計HToolStripMenuItem.Name = "法定調書合計HToolStripMenuItem"
        Me.法定調書合計HToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.法定調書合計HToolStripMenuItem.Text = "法定調書合計(&H)"
        '
        '給与所得者の申告書SToolStripMenuItem
        '
        Me.給与所得者の申告書SToolStripMenuItem.Name = "給与所得者の申告書SToolStripMenuItem"
        Me.給与所得者の申告書SToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.給与所得者の申告書SToolStripMenuItem.Text = "給与所得者の申告書(&S)"
        '
        '会計処理CStripMenuItem
        '
        Me.会計処理CStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.支払証拠書類SToolStripMenuItem})
        Me.会計処理CStripMenuItem.Name = "会計処理CStripMenuItem"
        Me.会計処理CStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.会計処理CStripMenuItem.Text = "会計処理(&C)"
        '
        '支払証拠書類SToolStripMenuItem
        '
        Me.支払証拠書類SToolStripMenuItem.Name = "支払証拠書類SToolStripMenuItem"
        Me.支払証拠書類SToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.支払証拠書類SToolStripMenuItem.Text = "支払証拠書類(&S)"
        '
        'その他OToolStripMenuItem
        '
        Me.その他OToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.給与改善KToolStripMenuItem, Me.労働基準局RToolStripMenuItem, Me.有給管理YToolStripMenuItem, Me.定期昇給TToolStripMenuItem, Me.賃金台帳DToolStripMenuItem, Me.勤怠項目集計IToolStripMenuItem})
        Me.その他OToolStripMenuItem.Name = "その他OToolStripMenuItem"
        Me.その他OToolStripMenuItem.Size = New System.Drawing.Size(64, 20)
        Me.その他OToolStripMenuItem.Text = "その他(&O)"
        '
        '給与改善KToolStripMenuItem
        '
        Me.給与改善KToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.給与改善支給台帳DToolStripMenuItem, Me.給与改善集計表SToolStripMenuItem})
        Me.給与改善KToolStripMenuItem.Name = "給与改善KToolStripMenuItem"
        Me.給与改善KToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.給与改善KToolStripMenuItem.Text = "給与改善(K)"
        '
        '給与改善支給台帳DToolStripMenuItem
        '
        Me.給与改善支給台帳DToolStripMenuItem.Name = "給与改善支給台帳DToolStripMenuItem"
        Me.給与改善支給台帳DToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.給与改善支給台帳DToolStripMenuItem.Text = "給与改善支給台帳(&D)"
        '
        '給与改善集計表SToolStripMenuItem
        '
        Me.給与改善集計表SToolStripMenuItem.Name = "給与改善集計表SToolStripMenuItem"
        Me.給与改善集計表SToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.給与改善集計表SToolStripMenuItem.Text = "給与改善集計表(&S)"
        '
        '労働基準局RToolStripMenuItem
        '
        Me.労働基準局RToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.確定保険料算定基礎賃金集計表KToolStripMenuItem, Me.賃金台帳TToolStripMenuItem})
        Me.労働基準局RToolStripMenuItem.Name = "労働基準局RToolStripMenuItem"
        Me.労働基準局RToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.労働基準局RToolStripMenuItem.Text = "労働基準局(&R)"
        '
        '確定保険料算定基礎賃金集計表KToolStripMenuItem
        '
        Me.確定保険料算定基礎賃金集計表KToolStripMenuItem.Name = "確定保険料算定基礎賃金集計表KToolStripMenuItem"
        Me.確定保険料算定基礎賃金集計表KToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.確定保険料算定基礎賃金集計表KToolStripMenuItem.Text = "確定保険料算定基礎賃金集計表(&K)"
        '
        '賃金台帳TToolStripMenuItem
        '
        Me.賃金台帳TToolStripMenuItem.Name = "賃金台帳TToolStripMenuItem"
        Me.賃金台帳TToolStripMenuItem.Size = New System.Drawing.Size(253, 22)
        Me.賃金台帳TToolStripMenuItem.Text = "退職者賃金台帳(&T)"
        '
        '有給管理YToolStripMenuItem
        '
        Me.有給管理YToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.有休管理サブToolStripMenuItem, Me.有休付与サブToolStripMenuItem})
        Me.有給管理YToolStripMenuItem.Name = "有給管理YToolStripMenuItem"
        Me.有給管理YToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.有給管理YToolStripMenuItem.Text = "有給管理(Y)"
        '
        '有休管理サブToolStripMenuItem
        '
        Me.有休管理サブToolStripMenuItem.Name = "有休管理サブToolStripMenuItem"
        Me.有休管理サブToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.有休管理サブToolStripMenuItem.Text = "有給管理(&K)"
        '
        '有休付与サブToolStripMenuItem
        '
        Me.有休付与サブToolStripMenuItem.Name = "有休付与サブToolStripMenuItem"
        Me.有休付与サブToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.有休付与サブToolStripMenuItem.Text = "有給付与(&F)"
        '
        '定期昇給TToolStripMenuItem
        '
        Me.定期昇給TToolStripMenuItem.Name = "定期昇給TToolStripMenuItem"
        Me.定期昇給TToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.定期昇給TToolStripMenuItem.Text = "定期昇給(&T)"
        '
        '賃金台帳DToolStripMenuItem
        '
        Me.賃金台帳DToolStripMenuItem.Name = "賃金台帳DToolStripMenuItem"
        Me.賃金台帳DToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.賃金台帳DToolStripMenuItem.Text = "賃金台帳印刷(&D)"
        '
        '勤怠項目集計IToolStripMenuItem
        '
        Me.勤怠項目集計IToolStripMenuItem.Name = "勤怠項目集計IToolStripMenuItem"
        Me.勤怠項目集計IToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.勤怠項目集計IToolStripMenuItem.Text = "勤怠項目集計(&I)"
        '
        'ウィンドウWToolStripMenuItem11
        '
        Me.ウィンドウWToolStripMenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.最新の処理年月を取得ToolStripMenuItem})
        Me.ウィンドウWToolStripMenuItem11.Name = "ウィンドウWToolStripMenuItem11"
        Me.ウィンドウWToolStripMenuItem11.Size = New System.Drawing.Size(77, 20)
        Me.ウィンドウWToolStripMenuItem11.Text = "ウィンドウ(&W)"
        '
        '最新の処理年月を取得ToolStripMenuItem
        '
        Me.最新の処理年月を取得ToolStripMenuItem.Name = "最新の処理年月を取得ToolStripMenuItem"
        Me.最新の処理年月を取得ToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.最新の処理年月を取得ToolStripMenuItem.Text = "最新の処理年月を取得(&R)"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.セットアップマニュアルSToolStripMenuItem, Me.運用マニュアルMToolStripMenuItem, Me.バージョン情報VToolStripMenuItem})
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'セットアップマニュアルSToolStripMenuItem
        '
        Me.セットアップマニュアルSToolStripMenuItem.Name = "セットアップマニュアルSToolStripMenuItem"
        Me.セットアップマニュアルSToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.セットアップマニュアルSToolStripMenuItem.Text = "セットアップマニュアル(&S)"
        '
        '運用マニュアルMToolStripMenuItem
        '
        Me.運用マニュアルMToolStripMenuItem.Name = "運用マニュアルMToolStripMenuItem"
        Me.運用マニュアルMToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.運用マニュアルMToolStripMenuItem.Text = "運用マニュアル(&M)"
        '
        'バージョン情報VToolStripMenuItem
        '
        Me.バージョン情報VToolStripMenuItem.Name = "バージョン情報VToolStripMenuItem"
        Me.バージョン情報VToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.バージョン情報VToolStripMenuItem.Text = "バージョン情報(&V)"
        '
        'PanelKyuyoMonth
        '
        Me.PanelKyuyoMonth.BackColor = System.Drawing.Color.DarkBlue
        Me.PanelKyuyoMonth.Controls.Add(Me.Panel1)
        Me.PanelKyuyoMonth.Controls.Add(Me.Panel2)
        Me.PanelKyuyoMonth.Location = New System.Drawing.Point(389, 284)
        Me.PanelKyuyoMonth.Name = "PanelKyuyoMonth"
        Me.PanelKyuyoMonth.Padding = New System.Windows.Forms.Padding(2)
        Me.PanelKyuyoMonth.Size = New System.Drawing.Size(282, 83)
        Me.PanelKyuyoMonth.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.LabelKyuyoMonth)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(2, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(278, 51)
        Me.Panel1.TabIndex = 7
        '
        'LabelKyuyoMonth
        '
        Me.LabelKyuyoMonth.BackColor = System.Drawing.Color.DodgerBlue
        Me.LabelKyuyoMonth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelKyuyoMonth.Font = New System.Drawing.Font("MS UI Gothic", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelKyuyoMonth.ForeColor = System.Drawing.Color.White
        Me.LabelKyuyoMonth.Location = New System.Drawing.Point(0, 0)
        Me.LabelKyuyoMonth.Name = "LabelKyuyoMonth"
        Me.LabelKyuyoMonth.Size = New System.Drawing.Size(274, 47)
        Me.LabelKyuyoMonth.TabIndex = 1
        Me.LabelKyuyoMonth.Text = "Label2"
        Me.LabelKyuyoMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(2, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(278, 28)
        Me.Panel2.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DodgerBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(274, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "給与処理月"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelVersion, Me.ToolStripStatusLabel1, Me.ToolStripStatusLabelClient, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 711)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1016, 23)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelVersion
        '
        Me.ToolStripStatusLabelVersion.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabelVersion.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.ToolStripStatusLabelVersion.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripStatusLabelVersion.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabelVersion.Name = "ToolStripStatusLabelVersion"
        Me.ToolStripStatusLabelVersion.Size = New System.Drawing.Size(61, 18)
        Me.ToolStripStatusLabelVersion.Text = "バージョン"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 18)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabelClient
        '
        Me.ToolStripStatusLabelClient.Name = "ToolStripStatusLabelClient"
        Me.ToolStripStatusLabelClient.Size = New System.Drawing.Size(924, 18)
        Me.ToolStripStatusLabelClient.Spring = True
        Me.ToolStripStatusLabelClient.Text = "ToolStripStatusLabel2"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStatusLabel3.Image = CType(resources.GetObject("ToolStripStatusLabel3.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(16, 18)
        Me.ToolStripStatusLabel3.Text = "ToolStripStatusLabel3"
        '
        'FormMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 734)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.menuStrip1)
        Me.Controls.Add(Me.PanelKyuyoMonth)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.menuStrip1
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "給与連携システム"
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.PanelKyuyoMonth.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents マスターFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 給与データ管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents バックアップ復元ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents 給与処理KToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 社会保険SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 職員情報SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents toolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents 賞与処理SStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 賞与計算集計表HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents その他OToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 月次勤怠処理KtoolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 年末処理NToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 給与所得者の申告書SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 給与計算集計表SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 賞与処理SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 法定調書合計HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 会計処理CStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 支払証拠書類SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 給与改善KToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 給与改善支給台帳DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 給与改善集計表SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 労働基準局RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 確定保険料算定基礎賃金集計表KToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 賃金台帳TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents 有給管理YToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ウィンドウWToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents 連携データ場所CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents PanelKyuyoMonth As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelKyuyoMonth As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 給与改善KToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 住民税JToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 年金保険ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 勤怠入力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 勤怠入力ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 任意ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 採用SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 社会保険SToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 住民JToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 住民税支払表ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 個別ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 月別ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabelVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelClient As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents 常勤ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 非常勤HToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 定期昇給TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 賃金台帳DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 勤怠項目集計IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 最新の処理年月を取得ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents セットアップマニュアルSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 運用マニュアルMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バージョン情報VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Private WithEvents ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 勤怠項目情報KToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 給与明細項目情報CToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 事業所情報GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 住民税納付先JToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 有休管理サブToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 有休付与サブToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 算定基礎届SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 月額変更届GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents 賞与支払報告書ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


End Class
