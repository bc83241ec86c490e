' Builds and runs the main launcher: a six-column grid of buttons whose labels, colours and
' visibility come from the item arrays, and each button opens a screen or a sub-menu inside the
' MDI parent. On Load the form finds its FormMain parent, turns on double buffering for the grid
' and calls InitializeMenu. InitializeMenu links each array entry to a designer button and stores
' the entry index in the button's Tag. The column's Click handler reads that Tag to choose what to
' open. Custom window messages, and some handlers that re-click their own button, reopen a
' sub-menu after a child screen closes. CellPaint draws the coloured column backgrounds behind the
' buttons.
Option Explicit On

Imports System.Reflection

Public Class FormMainMenu

    '表示はじめのヘッダーになるラベル
    Dim HeaderLabel(5) As Label

    '通常フォント色
    Dim NORMAL_COLOR As Color = SystemColors.ControlText

    'ヘッダーラベル色　→　プリントなら赤
    Dim PRINT_COLOR As Color = Color.DarkRed


    ''' <summary>
    ''' One menu slot: its caption, caption colour, and the designer button it is bound to. Button
    ''' stays Nothing until InitializeMenu assigns it, and WndProc uses it to replay a click.
    ''' </summary>
    Private Structure stMenuItem

        Dim Button As Button
        Dim Title As String
        Dim ForeColor As Color

        Public Sub New(ByVal _title As String, ByVal _foreColor As Color)
            Me.Button = Nothing
            Me.Title = _title
            Me.ForeColor = _foreColor
        End Sub
    End Structure

    'メニューカラム
    Private Enum enumMenuColumn As Integer
        ''' <summary>
        ''' The values match the designer's column indexes, which are also the HeaderLabel indexes
        ''' and the e.Column values that CellPaint receives.
        ''' </summary>
        Kihon = 0
        Kyuyo = 1
        Syouyo = 2
        Nenkan = 3
        Sonota = 4
        Hosyu = 5
    End Enum

    '基本情報メニュー
    Private KihonItem() As stMenuItem = { _
        New stMenuItem("職員情報", NORMAL_COLOR), _
        New stMenuItem("事業所情報", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR) _
        }

    '給与処理メニュー
    Private KyuyoItem() As stMenuItem = { _
        New stMenuItem("勤怠入力", NORMAL_COLOR), _
        New stMenuItem("任意入力", NORMAL_COLOR), _
        New stMenuItem("住民税集計表", PRINT_COLOR), _
        New stMenuItem("給与一括集計表", PRINT_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR) _
        }

    '賞与処理メニュー
    Private SyouyoItem() As stMenuItem = { _
        New stMenuItem("賞与勤怠集計表", PRINT_COLOR), _
        New stMenuItem("非常勤" & Environment.NewLine & "支給額計算表", PRINT_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR) _
        }

    '年間処理メニュー
    Private NenkanItem() As stMenuItem = { _
        New stMenuItem("勤怠項目集計", NORMAL_COLOR), _
        New stMenuItem("賃金台帳", PRINT_COLOR), _
        New stMenuItem("定期昇給", NORMAL_COLOR), _
        New stMenuItem("人件費予算", PRINT_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR) _
        }

    'その他メニュー
    Private SonotaItem() As stMenuItem = { _
        New stMenuItem("社会保険", NORMAL_COLOR), _
        New stMenuItem("給与改善", NORMAL_COLOR), _
        New stMenuItem("年末処理", NORMAL_COLOR), _
        New stMenuItem("労働保険", NORMAL_COLOR), _
        New stMenuItem("有休管理", NORMAL_COLOR), _
        New stMenuItem("処遇改善", PRINT_COLOR) _
        }

    '保守処理メニュー
    Private HosyuItem() As stMenuItem = { _
        New stMenuItem("バックアップ", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR), _
        New stMenuItem("", NORMAL_COLOR) _
        }

    '親フォーム
    Dim FormMdiParent As FormMain = Nothing

#Region "共通処理"

    ''' <summary>
    ''' Other screens post these custom messages to ask for a sub-menu to be reopened; every other
    ''' message goes to the base handler unchanged.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Select Case m.Msg

            Case ModuleMessages.WM_USER_SYAHO_MENU
                ' Index 0 of SonotaItem is the 社会保険 button, so its Click handler shows the
                ' insurance sub-menu again.
                ReopenMenu(Me.SonotaItem(0).Button)

            Case ModuleMessages.WM_USER_YUKYU_MENU
                ' enumMenuColumn.Sonota equals 4, so this picks SonotaItem(4), the 有休管理 button,
                ' and not a column.
                ReopenMenu(Me.SonotaItem(enumMenuColumn.Sonota).Button)

            Case Else
                MyBase.WndProc(m)
        End Select

    End Sub

    ' Mono disposes a closed MDI child twice, so a closed screen's message comes twice: the
    ' sub-menu is clicked once, after the screen has gone.
    Private ReopenPending As Boolean = False
    ''' <summary>
    ''' Posts the click with BeginInvoke so that it runs after the current message has been handled.
    ''' While one click is still queued, ReopenPending makes a repeated request return at once, so
    ''' one sub-menu opens, not two. The flag is cleared before PerformClick, so a screen opened by
    ''' that click can request a reopen again later.
    ''' </summary>
    Private Sub ReopenMenu(ByVal b As Button)
        If ReopenPending Then Return
        ReopenPending = True
        BeginInvoke(New MethodInvoker(Sub()
                                          ReopenPending = False
                                          b.PerformClick()
                                      End Sub))
    End Sub

    ''' <summary>
    ''' メニュー初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitializeMenu()

        'ヘッダーにラベルを格納
        HeaderLabel(0) = LabelKihon
        ' The order matters: slot n must hold the header label that stands above grid column n,
        ' because CellPaint indexes HeaderLabel by e.Column.
        HeaderLabel(1) = LabelKyuyo
        HeaderLabel(2) = LabelSyouyo
        HeaderLabel(3) = LabelNenkan
        HeaderLabel(4) = LabelSonota
        HeaderLabel(5) = LabelHosyu

        '基本情報メニュー設定
        Dim c As Control
        ' Each column uses the same pattern. Index i is bound to the designer button named with i
        ' + 1; for example, KihonItem(0) goes to ButtonKihon_1. A name with no matching button
        ' gives a non-Button result (or Nothing), and that slot is skipped and keeps Button =
        ' Nothing.
        For i As Integer = 0 To KihonItem.Count - 1
            c = Me.TableLayoutPanel1.Controls("ButtonKihon_" & (i + 1).ToString)
            If TypeOf c Is Button Then
                ' The Click handler switches on this Tag, so the Case numbers in Kihon_Click must
                ' follow the order of the entries in KihonItem.
                c.Tag = i                       'タグにメニューインデックスをセットしておく
                c.Text = KihonItem(i).Title     'メニュータイトルをセット
                c.ForeColor = KihonItem(i).ForeColor
                ' An empty title hides the button. This is how the unused trailing slots stay out
                ' of the grid.
                If c.Text <> "" Then
                    c.Visible = True
                Else
                    c.Visible = False
                End If
                AddHandler c.Click, AddressOf Kihon_Click
                ' Writing through the array index updates the structure stored in the array. A
                ' copy of the element would not keep the button reference.
                KihonItem(i).Button = CType(c, Button)
            End If
        Next

        '給与処理メニュー設定
        For i As Integer = 0 To KyuyoItem.Count - 1
            c = Me.TableLayoutPanel1.Controls("ButtonKyuyo_" & (i + 1).ToString)
            If TypeOf c Is Button Then
                c.Tag = i                       'タグにメニューインデックスをセットしておく
                c.Text = KyuyoItem(i).Title     'メニュータイトルをセット
                c.ForeColor = KyuyoItem(i).ForeColor
                If c.Text <> "" Then
                    c.Visible = True
                Else
                    c.Visible = False
                End If
                AddHandler c.Click, AddressOf Kyuyo_Click
                KyuyoItem(i).Button = CType(c, Button)
            End If
        Next

        '賞与処理メニュー
        For i As Integer = 0 To SyouyoItem.Count - 1
            c = Me.TableLayoutPanel1.Controls("ButtonSyouyo_" & (i + 1).ToString)
            If TypeOf c Is Button Then
                c.Tag = i                       'タグにメニューインデックスをセットしておく
                c.Text = SyouyoItem(i).Title     'メニュータイトルをセット
                c.ForeColor = SyouyoItem(i).ForeColor
                If c.Text <> "" Then
                    c.Visible = True
                Else
                    c.Visible = False
                End If
                AddHandler c.Click, AddressOf Syouyo_Click
                SyouyoItem(i).Button = CType(c, Button)
            End If
        Next

        '年間処理メニュー
        For i As Integer = 0 To NenkanItem.Count - 1
            c = Me.TableLayoutPanel1.Controls("ButtonNenkan_" & (i + 1).ToString)
            If TypeOf c Is Button Then
                c.Tag = i                       'タグにメニューインデックスをセットしておく
                c.Text = NenkanItem(i).Title     'メニュータイトルをセット
                c.ForeColor = NenkanItem(i).ForeColor
                If c.Text <> "" Then
                    c.Visible = True
                Else
                    c.Visible = False
                End If
                AddHandler c.Click, AddressOf Nenkan_Click
                NenkanItem(i).Button = CType(c, Button)
            End If
        Next

        'その他処理メニュー
        For i As Integer = 0 To SonotaItem.Count - 1
            c = Me.TableLayoutPanel1.Controls("ButtonSonota_" & (i + 1).ToString)
            If TypeOf c Is Button Then
                c.Tag = i                       'タグにメニューインデックスをセットしておく
                c.Text = SonotaItem(i).Title     'メニュータイトルをセット
                c.ForeColor = SonotaItem(i).ForeColor
                If c.Text <> "" Then
                    c.Visible = True
                Else
                    c.Visible = False
                End If
                AddHandler c.Click, AddressOf Sonota_Click
                SonotaItem(i).Button = CType(c, Button)
            End If
        Next

        '保守処理メニュー
        For i As Integer = 0 To HosyuItem.Count - 1
            c = Me.TableLayoutPanel1.Controls("ButtonHosyu_" & (i + 1).ToString)
            If TypeOf c Is Button Then
                c.Tag = i                       'タグにメニューインデックスをセットしておく
                c.Text = HosyuItem(i).Title     'メニュータイトルをセット
                c.ForeColor = HosyuItem(i).ForeColor
                If c.Text <> "" Then
                    c.Visible = True
                Else
                    c.Visible = False
                End If
                AddHandler c.Click, AddressOf Hosyu_Click
                HosyuItem(i).Button = CType(c, Button)
            End If
        Next

    End Sub

    Private Sub Kihon_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' The Tag holds the item index that InitializeMenu set; a Tag with no matching Case does
        ' nothing.
        Select Case CType(CType(sender, Button).Tag, Integer)
            Case 0
                '職員情報マスタースプレッドシート
                FormMdiParent.MdiFormShow(New FormMas_SyokuinList())

            Case 1
                '事業所情報表示

                Dim F As FormMas_JigyousyoMenu
                ' Each pass shows a new facility sub-menu, opens the screen picked in it, and then
                ' shows the sub-menu again. The loop ends when the sub-menu closes without OK or
                ' returns an item not listed here. The result is read as soon as MdiFormShow
                ' returns.
                Dim Exitflg As Boolean = False
                While Not Exitflg

                    F = New FormMas_JigyousyoMenu
                    FormMdiParent.MdiFormShow(F)

                    If F.DialogResult = DialogResult.OK Then

                        Select Case F.MenuItem
                            Case FormMas_JigyousyoMenu.enumMenu.Kintai
                                FormMdiParent.MdiFormShow(New FormMas_Kintai)
                            Case FormMas_JigyousyoMenu.enumMenu.Meisai
                                FormMdiParent.MdiFormShow(New FormMas_Items())
                            Case FormMas_JigyousyoMenu.enumMenu.JuminZei
                                FormMdiParent.MdiFormShow(New FormMas_City())
                            Case FormMas_JigyousyoMenu.enumMenu.Jigyousyo
                                FormMdiParent.MdiFormShow(New FormMas_Jigyosyo())
                            Case FormMas_JigyousyoMenu.enumMenu.Busyo
                                FormMdiParent.MdiFormShow(New FormMas_Busyo())
                            Case Else
                                Exitflg = True
                        End Select
                    Else
                        Exitflg = True
                    End If

                    ' Each pass creates a new menu form, so the previous one is disposed here
                    ' before the next pass.
                    F.Dispose()

                End While

        End Select
    End Sub

    Private Sub Kyuyo_Click(ByVal sender As Object, ByVal e As EventArgs)

        Select Case CType(CType(sender, Button).Tag, Integer)
            Case 0
                '勤怠入力スプレッド
                FormMdiParent.MdiFormShow(New FormKyuyo_Kintai_12())
            Case 1
                '任意勤怠削除
                Dim S As Integer = ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth
                Dim F As New FormKyuyo_Kintai_Select
                Dim DR As DialogResult = F.ShowDialog(Me)
                ' The selection is copied into ClassApplication before F is disposed. The screen
                ' opens only when the dialog returned OK and the selected ID is 0 or more, so a
                ' negative ID means nothing was selected.
                ClassApplication.SelectNiniKintai = F.SelectKintaiNo
                S = F.SyoriMonth
                F.Dispose()
                If DR = Windows.Forms.DialogResult.OK Then
                    If ClassApplication.SelectNiniKintai.ID >= 0 Then
                        FormMdiParent.MdiFormShow(New FormKyuyo_Kintai_3(S))
                    End If
                End If

            Case 2
                '住民税集計票
                FormMdiParent.MdiFormShow(New FormKyuyo_JuminZei())
            Case 3
                '給与一括集計票
                FormMdiParent.MdiFormShow(New FormKyuyo_Syukei())
        End Select

    End Sub

    Private Sub Syouyo_Click(ByVal sender As Object, ByVal e As EventArgs)

        Select Case CType(CType(sender, Button).Tag, Integer)
            Case 0
                '賞与勤怠集計
                FormMdiParent.MdiFormShow(New FormSyoyo_Joukin())
            Case 1
                '非常勤支給額計算表
                FormMdiParent.MdiFormShow(New FormSyoyo_Hijoukin())
            ' Slots 2 to 5 have empty titles and are hidden, so these cases do nothing.
            Case 2
            Case 3
            Case 4
            Case 5
        End Select

    End Sub

    Private Sub Nenkan_Click(ByVal sender As Object, ByVal e As EventArgs)

        Select Case CType(CType(sender, Button).Tag, Integer)
            Case 0
                '勤怠項目集計
                FormMdiParent.MdiFormShow(New FormOther_KintaiSyukei())
            Case 1
                '賃金台帳印刷
                FormMdiParent.MdiFormShow(New FormOther_TinginDaichoPrint())
            Case 2
                '定期昇給
                FormMdiParent.MdiFormShow(New FormOther_TeikiSyoukyu())
            ' 人件費予算 has a visible button, but no action is attached to this index.
            Case 3
                '人件費予算
            Case 4
            Case 5
        End Select

    End Sub

    ''' <summary>
    ''' Returns False as soon as any open form's exact type appears in RunForm, and True otherwise.
    ''' An empty array skips the inner loop, so the result is True.
    ''' </summary>
    Private Function CheckSyahoForm(ByVal RunForm() As Type) As Boolean

        For Each Frm As Form In Application.OpenForms
            ' Only an exact type match counts; a form derived from a listed type does not match.
            For i As Integer = LBound(RunForm) To UBound(RunForm)
                If RunForm(i) Is Frm.GetType() Then
                    Return False
                End If
            Next
        Next

        Return True

    End Function

    Private Sub Sonota_Click(ByVal sender As Object, ByVal e As EventArgs)

        Select Case CType(CType(sender, Button).Tag, Integer)
            Case 0              '社会保険

                Dim FHoken_Menu As New FormHoken_Menu

                FormMdiParent.MdiFormShow(FHoken_Menu)
                If FHoken_Menu.DialogResult = Windows.Forms.DialogResult.OK Then

                    ' Each branch disposes the insurance menu before going on. Several branches
                    ' call PerformClick on the same button, which runs this handler again and so
                    ' brings the insurance menu back after a cancel or an empty result.
                    Select Case FHoken_Menu.MenuItem
                        Case FormHoken_Menu.enumMenu.SanteiKiso
                            FHoken_Menu.Dispose()
                            FormMdiParent.MdiFormShow(New FormHoken_SanteiKiso_1())

                        Case FormHoken_Menu.enumMenu.GetugakuHenkou
                            FHoken_Menu.Dispose()
                            Dim Exist As Boolean = False
                            Dim CtrlSp As Form = Nothing
                            ' When Exit For runs, CtrlSp still holds the open 月額変更 form. That form
                            ' is activated below, so a second copy is never created.
                            For Each CtrlSp In FormMdiParent.MdiChildren
                                If TypeOf CtrlSp Is FormHoken_GetugakuHenkou Then
                                    Exist = True
                                    Exit For
                                End If
                            Next
                            If Exist = False Then
                                Dim FHGS As New FormHoken_GetugakuHenkouSelect
                                Dim DR As DialogResult = FHGS.ShowDialog(Me)
                                ' The month and mode are read before the OK check and before the
                                ' dialog is disposed, while its properties can still be read.
                                Dim SelectMonth As Integer = FHGS.SelectMonth
                                Dim SelectMode As FormHoken_GetugakuHenkouSelect.enumSyoriMode = FHGS.SelectMode
                                If DR = Windows.Forms.DialogResult.OK Then
                                    FormMdiParent.MdiFormShow(New FormHoken_GetugakuHenkou(SelectMonth, SelectMode))
                                Else
                                    ' When the month dialog is cancelled, this re-click goes back
                                    ' to the insurance menu.
                                    CType(sender, Button).PerformClick()
                                End If
                                FHGS.Dispose()
                            Else
                                If CtrlSp IsNot Nothing Then
                                    CtrlSp.Activate()
                                End If
                            End If

                        Case FormHoken_Menu.enumMenu.SyouyoShiharai
                            FHoken_Menu.Dispose()
                            FormMdiParent.MdiFormShow(New FormHoken_SyoyoShiharai())

                        Case FormHoken_Menu.enumMenu.ShiharaiSyouko
                            FHoken_Menu.Dispose()
                            FormMdiParent.MdiFormShow(New FormKaikei_Shiharai())
                            ' After the payment screen has been shown, the button is clicked again
                            ' to return to the insurance menu.
                            CType(sender, Button).PerformClick()

                        Case FormHoken_Menu.enumMenu.ShikakuSyutoku
                            FHoken_Menu.Dispose()
                            Dim HokenSIK As New FormHoken_SyutokuSousitu_Kikan
                            ' The 資格取得 and 資格喪失 branches follow the same steps. A period dialog is
                            ' shown. The chosen dates are copied onto the new report form, and
                            ' ClassDatabase is called with the Sikaku or Sousitu mode. A True
                            ' result opens the form; a False result shows a "no employees found"
                            ' message, disposes the form and reopens the insurance menu.
                            If HokenSIK.ShowDialog(Me) = DialogResult.OK Then
                                Dim FHokenSIK As New FormHoken_SikakuSyutoku
                                FHokenSIK.StartDate = HokenSIK.StartDate
                                FHokenSIK.EndDate = HokenSIK.EndDate
                                Me.Cursor = Cursors.WaitCursor
                                ' The cursor is set back to normal in both outcomes, before the
                                ' form or the message box appears, so a long database call never
                                ' leaves the wait cursor on.
                                If ClassDatabase.SetSikakuSyutokuSousituSyokuin(ClassDatabase.enumHokenSikakuSousitu.Sikaku, FHokenSIK.StartDate, FHokenSIK.EndDate, False) Then
                                    Me.Cursor = Cursors.Default
                                    FormMdiParent.MdiFormShow(FHokenSIK)
                                Else
                                    Me.Cursor = Cursors.Default
                                    MessageBox.Show(Me, "資格届の対象となる職員は見つかりませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    FHokenSIK.Dispose()
                                    CType(sender, Button).PerformClick()
                                End If
                            Else
                                ' A cancelled period dialog also goes back to the insurance menu.
                                CType(sender, Button).PerformClick()
                            End If
                            HokenSIK.Dispose()

                        Case FormHoken_Menu.enumMenu.ShikakuSousitu
                            FHoken_Menu.Dispose()
                            Dim HokenSousituKikan As New FormHoken_SyutokuSousitu_Kikan
                            If HokenSousituKikan.ShowDialog(Me) = DialogResult.OK Then
                                Dim FHokenShikkakuSousitu As New FormHoken_SikakuSousitu
                                FHokenShikkakuSousitu.StartDate = HokenSousituKikan.StartDate
                                FHokenShikkakuSousitu.EndDate = HokenSousituKikan.EndDate
                                Me.Cursor = Cursors.WaitCursor
                                If ClassDatabase.SetSikakuSyutokuSousituSyokuin(ClassDatabase.enumHokenSikakuSousitu.Sousitu, FHokenShikkakuSousitu.StartDate, FHokenShikkakuSousitu.EndDate, False) Then
                                    Me.Cursor = Cursors.Default
                                    FormMdiParent.MdiFormShow(FHokenShikkakuSousitu)
                                Else
                                    Me.Cursor = Cursors.Default
                                    MessageBox.Show(Me, "喪失届の対象となる職員は見つかりませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    FHokenShikkakuSousitu.Dispose()
                                    CType(sender, Button).PerformClick()
                                End If
                            Else
                                CType(sender, Button).PerformClick()
                            End If
                            HokenSousituKikan.Dispose()

                        Case Else
                    End Select
                End If

            Case 1              '給与改善
                FormMdiParent.MdiFormShow(New FormOther_KyuyoKaizenSyukei())
            Case 2              '年末処理


                Dim Exitflg As Boolean = False
                Dim F As FormNen_Menu

                ' Like the facility menu loop, this one keeps showing the year-end sub-menu after
                ' each chosen screen. It stops on a non-OK result or an item not listed.
                While Not Exitflg

                    F = New FormNen_Menu()
                    FormMdiParent.MdiFormShow(F)
                    If F.DialogResult = DialogResult.OK Then

                        Select Case F.MenuItem
                            Case FormNen_Menu.enumMenu.HouteiChousyo
                                FormMdiParent.MdiFormShow(New FormNen_HouteiChosyo())
                            Case FormNen_Menu.enumMenu.Shinkoku
                                FormMdiParent.MdiFormShow(New FormNen_Sinkoku())
                            Case Else
                                Exitflg = True
                        End Select
                    Else
                        Exitflg = True
                    End If

                End While


            Case 3              '労働保険

                Dim Exitflg As Boolean = False
                Dim F As FormOther_RoudouMenu
                ' Same loop pattern for the labour-insurance sub-menu; only the two listed items
                ' open a screen.
                While Not Exitflg

                    F = New FormOther_RoudouMenu()
                    FormMdiParent.MdiFormShow(F)

                    If F.DialogResult = DialogResult.OK Then

                        Select Case F.MenuItem

                            Case FormOther_RoudouMenu.enumMenu.KakuteiHokenryou
                                '確定 保険料 集計表
                                FormMdiParent.MdiFormShow(New FormOther_RoudouSyukei)

                            Case FormOther_RoudouMenu.enumMenu.TaisyokuTingin
                                '退職者 賃金台帳
                                FormMdiParent.MdiFormShow(New FormOther_RoudouTinginDaicho)

                            Case Else
                                Exitflg = True
                        End Select

                    Else
                        Exitflg = True
                    End If

                End While


            Case 4              '有給管理

                ' This sub-menu is shown once, not in a loop. A non-OK result or an unlisted item
                ' just ends the handler.
                Dim F As New FormOther_YukyuMenu()
                FormMdiParent.MdiFormShow(F)
                If F.DialogResult = DialogResult.OK Then
                    Select Case F.MenuItem
                        Case FormOther_YukyuMenu.enumMenu.Kanri
                            '有休管理一覧表示
                            FormMdiParent.MdiFormShow(New FormOther_YukyuKanri)
                        Case FormOther_YukyuMenu.enumMenu.Fuyo
                            '有休付与
                            FormMdiParent.MdiFormShow(New FormOther_YukyuFuyo)
                    End Select
                End If

            Case 5              '処遇改善
                FormMdiParent.MdiFormShow(New FormMas_SyokuinPrintSyoguKaizen())

        End Select
    End Sub

    Private Sub Hosyu_Click(ByVal sender As Object, ByVal e As EventArgs)

        Select Case CType(CType(sender, Button).Tag, Integer)
            Case 0
                'バックアップ
                FormMdiParent.MdiFormShow(New FormFile_Backup())
            ' Only slot 0 has a title; the other Hosyu buttons are hidden, so these cases do
            ' nothing.
            Case 1
            Case 2
            Case 3
            Case 4
        End Select

    End Sub

#End Region


    Private Sub FormMainMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'おそらくMDIの子供にするには以下を入れておかないとダメ？
        Me.StartPosition = FormStartPosition.Manual
        ' The menu is pinned to the parent's top-left corner.
        Me.Location = New Point(0, 0)

        '親フォームのプロパティ変更にアクセスする為の親フォームへのキャスト
        If TypeOf Me.MdiParent Is FormMain Then

            '親フォームをセット
            FormMdiParent = Me.MdiParent

        End If

        'ダブルバッファーでちらつき防止
        Dim T As Type = GetType(TableLayoutPanel)
        ' DoubleBuffered is a protected property of the control, so it is set through reflection.
        ' This buffers CellPaint's per-cell drawing and reduces flicker on repaint.
        Dim P As PropertyInfo = T.GetProperty("DoubleBuffered", BindingFlags.NonPublic Or BindingFlags.Instance)
        P.SetValue(TableLayoutPanel1, True, Nothing)

        'メニュー初期化
        Call InitializeMenu()

    End Sub

    Private Sub TableLayoutPanel1_CellPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.TableLayoutCellPaintEventArgs) Handles TableLayoutPanel1.CellPaint


        ' Row 0 is the header row, so it is skipped. Columns 0–4 are painted in rows 1 to 14, and
        ' column 5 only in rows 1 to 11, which matches its shorter list.
        If ((e.Column <> 5) AndAlso ((e.Row >= 1 AndAlso e.Row <= 14))) OrElse (e.Column = 5 AndAlso (e.Row >= 1 AndAlso e.Row <= 11)) Then

            ' This guard keeps e.Column inside the six HeaderLabel slots.
            If e.Column < HeaderLabel.Count Then
                Dim c As Color = HeaderLabel(e.Column).BackColor
                Dim m As Padding = HeaderLabel(e.Column).Margin
                Dim r As Rectangle = e.CellBounds
                ' Inflate(-Left, -Top) shrinks both sides by the header label's margin so the fill
                ' lines up under the header. For example, a 100×40 cell with margin 3,3 becomes
                ' 94×34.
                r.Inflate(-m.Left, -m.Top)
                Dim p As Color
                Select Case e.Column
                    Case enumMenuColumn.Kihon
                        p = System.Drawing.Color.FromArgb(205, 250, 205)
                    Case enumMenuColumn.Kyuyo
                        p = System.Drawing.Color.FromArgb(250, 175, 175)
                    Case 2
                        p = System.Drawing.Color.FromArgb(250, 225, 250)
                    Case 3
                        p = System.Drawing.Color.FromArgb(222, 240, 255)
                    Case 4
                        p = System.Drawing.Color.FromArgb(252, 235, 222)
                    Case 5
                        p = System.Drawing.Color.FromArgb(252, 243, 222)
                    Case Else
                        Return
                End Select
                ' The brush and pen are created per cell and disposed right away by Using.
                Using br As New SolidBrush(p)
                    e.Graphics.FillRectangle(br, r)
                End Using
                Using pn As New Pen(c, 1.0!)
                    ' Only the last painted row of a column gets a bottom edge. Every painted row
                    ' gets left and right edges, so the side lines join down the column and the
                    ' column ends in a closed box.
                    If (e.Column <> 5 AndAlso (e.Row = 14)) OrElse (e.Column = 5 AndAlso (e.Row = 11)) Then
                        e.Graphics.DrawLine(pn, r.Left, r.Bottom, r.Right, r.Bottom)
                    End If
                    e.Graphics.DrawLine(pn, r.Left, r.Top, r.Left, r.Bottom)
                    e.Graphics.DrawLine(pn, r.Right, r.Top, r.Right, r.Bottom)
                End Using
            End If
        End If


    End Sub

    ''' <summary>
    ''' Sends the exit request to the parent's exit menu item, so the program shuts down the same
    ''' way it does from the main menu bar.
    ''' </summary>
    Private Sub ButtonSystemEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSystemEnd.Click
        '終了メニューにイベント発行

        FormMdiParent.終了ToolStripMenuItem.PerformClick()

    End Sub

End Class
