' Builds a staff list screen: loading the form fills three filter combo boxes (affiliation and
' assignment from database master tables, work type from an in-memory array), each headed by an
' "all" entry with value -1, and then fills GridSyokuin through SetSyokuinList and SetGridSyokuin.
' A WM_COPYDATA message sent to the window resets the affiliation and assignment filters to "all"
' and refills the grid using the text the message carries. Combo change handlers are detached
' while their selections are set in code, so the grid is filled once per load or message.
' GetShikakuCount counts a staff member's dated qualifications from the M_職員_資格 row.
Option Explicit On
Option Strict On

Imports AldaZo.ModuleComboListBox
Imports AldaZo.ModuleConst
Imports AldaZo.ModuleDateTime
Imports AldaZo.ModuleKyuyoDefine
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Text
Imports AldaZo.ModuleIniFile
Imports AldaZo.ModuleSearch
Imports AldaZo.ClassDatabase
Imports AldaZo.ClassApplication

Partial Public Class FormMas_SyokuinList
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Private LoadingSyokuin As Boolean = False
    ''' <summary>
    ''' Starts as True and is set True again at the start of Load.
    ''' </summary>
    Private FormLoaded As Boolean = True
    Private SyokuinList As New ArrayList

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Runs for every window message; only WM_COPYDATA gets extra handling, and every message, that
    ''' one included, still goes on to MyBase.WndProc at the end.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Select Case m.Msg
            Case ModuleSearch.WM_COPYDATA '処理中のデータ

                Dim cds As ModuleSearch.COPYDATASTRUCT
                ' The message's lParam points at a COPYDATASTRUCT, which is marshalled into a
                ' managed copy so its lpData can be passed on below.
                cds = CType(m.GetLParam(GetType(ModuleSearch.COPYDATASTRUCT)), _
                                            ModuleSearch.COPYDATASTRUCT)

                ' Detached so that setting index 0 below does not run the change handlers; the
                ' grid is refilled once, with the received data, after the handlers are restored.
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

                ComboBoxSyozoku.SelectedIndex = 0
                ' The work type combo is not reset, so its current selection still filters the
                ' grid.
                ComboBoxHaizoku.SelectedIndex = 0

                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

                Dim SelectedSyozoku As New ComboItem
                SelectedSyozoku = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), _
                                        ModuleComboListBox.ComboItem)

                Dim SelectedHaizoku As New ComboItem
                SelectedHaizoku = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), _
                                        ModuleComboListBox.ComboItem)

                Dim SelectedKinmuSyubetu As New ComboItem
                SelectedKinmuSyubetu = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), _
                                        ModuleComboListBox.ComboItem)

                ' lpData takes the place of the empty string that Load passes as the fourth
                ' argument.
                Me.SetGridSyokuin(SelectedSyozoku, SelectedHaizoku, SelectedKinmuSyubetu, cds.lpData)

                Me.GridSyokuin.Focus()

        End Select

        MyBase.WndProc(m)

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        Me.Close()

    End Sub

    Private Sub FormMas_Syokuin_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load

        Me.FormLoaded = True

        Me.Cursor = Cursors.WaitCursor

        ' The size set in the designer becomes the minimum before the form is resized, so the user
        ' cannot shrink it below that.
        Me.MinimumSize = Me.Size
        Me.Size = ClassShare.MDIChientSize(Me)
        SyoriNendo = SyoriYear
        ' Months 1 to 3 belong to the year that began the previous April: month 2 gives a
        ' SyoriNendo one less than SyoriYear, while month 4 leaves them equal.
        If SyoriMonth >= 1 AndAlso SyoriMonth <= 3 Then SyoriNendo -= 1

        '=== 2009/03/15 === DataGridViewをダブルバッファに変更

        Dim Attributes As System.Type = GetType(System.Windows.Forms.DataGridView)
        Dim Attribute As System.Reflection.PropertyInfo
        ' DoubleBuffered is a protected member of Control, so it can only be reached by reflection
        ' with NonPublic and Instance flags; turning it on for the grid lessens flicker while it
        ' repaints.
        Attribute = Attributes.GetProperty("DoubleBuffered", _
            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Attribute.SetValue(Me.GridSyokuin, True, Nothing)

        '====================================================

        Dim ShowZennen As String = ModuleIniFile.GetiniFile("SYOKUIN", "ZENNEN_TAISYOKU_VIEW", "")

        ' IsNumeric is checked first, so a missing or non-numeric setting leaves the checkbox
        ' unchecked instead of making CInt throw.
        If VB.IsNumeric(ShowZennen) AndAlso CInt(ShowZennen) = 1 Then
            Me.CheckBoxZennen.Checked = True
        End If

        ' The Finally only restores the cursor; an exception from the combo fills or the grid fill
        ' still leaves Load.
        Try
            ' Handlers are removed so that the SelectedIndex = 0 set inside each Set* method does
            ' not fire them while the combos are half built.
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            RemoveHandler Me.ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuSyubetu_SelectedIndexChanged

            Me.SetComboSyozoku()
            Me.SetComboHaizoku()
            Me.SetComboKinmuSyubetu()

            AddHandler Me.ComboBoxSyozoku.SelectedIndexChanged, AddressOf Me.ComboBoxSyozoku_SelectedIndexChanged
            AddHandler Me.ComboBoxHaizoku.SelectedIndexChanged, AddressOf Me.ComboBoxHaizoku_SelectedIndexChanged
            AddHandler Me.ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf Me.ComboBoxKinmuSyubetu_SelectedIndexChanged

            ' These shared ranges are set before SetSyokuinList and SetGridSyokuin run.
            ModuleSyoguKaizen.SakunenDoSyokuinKikan.Min = 6
            ModuleSyoguKaizen.SakunenDoSyokuinKikan.Max = 12
            ModuleSyoguKaizen.HonnenDoSyokuinKikan.Min = 1
            ModuleSyoguKaizen.HonnenDoSyokuinKikan.Max = 5

            Dim SelectedSyozoku As ComboItem
            Dim SelectedHaizoku As ComboItem
            Dim SelectedKinmuSyubetu As ComboItem

            Dim LastKihonKeijoYM As New DateTime
            ' Built from the year alone: for SyoriYear N this is June 1 of year N-1, whatever
            ' SyoriMonth is.
            LastKihonKeijoYM = New DateTime(SyoriYear - 1, 6, 1)

            SetSyokuinList(LastKihonKeijoYM)

            ' Each Set* method ends by selecting index 0, so these are the "all" entries at this
            ' point.
            SelectedSyozoku = CType(Me.ComboBoxSyozoku.Items(Me.ComboBoxSyozoku.SelectedIndex), _
                            ModuleComboListBox.ComboItem)

            SelectedHaizoku = CType(Me.ComboBoxHaizoku.Items(Me.ComboBoxHaizoku.SelectedIndex), _
                            ModuleComboListBox.ComboItem)

            SelectedKinmuSyubetu = CType(Me.ComboBoxKinmuSyubetu.Items(Me.ComboBoxKinmuSyubetu.SelectedIndex), _
                            ModuleComboListBox.ComboItem)

            SetGridSyokuin(SelectedSyozoku, SelectedHaizoku, SelectedKinmuSyubetu, "")

        Finally

            Me.Cursor = Cursors.Default

        End Try


    End Sub

    '----------------------------------------------------------------
    '  コンボボックスに所属をセット
    '----------------------------------------------------------------
    Private Sub SetComboSyozoku()

        Me.Cursor = Cursors.WaitCursor

        ' Painting of the combo is turned off while the items are added and turned back on in the
        ' outer Finally, even if the query fails.
        SetRedraw(Me.ComboBoxSyozoku.Handle, 0)

        Try

            ComboBoxSyozoku.Items.Clear()
            ' The "all" entry stays at index 0, ahead of the rows read from the table, and carries
            ' -1 as its value.
            Me.ComboBoxSyozoku.Items.Add(New ComboItem("すべての所属", -1))

            Dim SQL As New StringBuilder

            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_所属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  所属ID")

            Dim RsKinmu As New Recordset
            RsKinmu.Open(SQL.ToString, DB)

            Try

                While RsKinmu.EOF = False

                    Me.ComboBoxSyozoku.Items.Add( _
                        New ComboItem(RsKinmu.Fields("所属名").Value.ToString, CInt(RsKinmu.Fields("所属ID").Value)))

                    RsKinmu.MoveNext()

                End While

            Finally

                ' The inner Finally closes the recordset even if reading a field or converting an
                ' ID throws partway through the loop.
                RsKinmu.Close()
                RsKinmu = Nothing

            End Try

            Me.ComboBoxSyozoku.SelectedIndex = 0

        Finally

            SetRedraw(Me.ComboBoxSyozoku.Handle, 1)
            Me.ComboBoxSyozoku.Refresh()

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    '----------------------------------------------------------------
    '  コンボボックスに配属をセット
    '----------------------------------------------------------------
    Private Sub SetComboHaizoku()

        Me.Cursor = Cursors.WaitCursor

        SetRedraw(Me.ComboBoxHaizoku.Handle, 0)

        Try

            Me.ComboBoxHaizoku.Items.Clear()
            Me.ComboBoxHaizoku.Items.Add(New ComboItem("すべての配属", -1))

            Dim SQL As New StringBuilder

            SQL.AppendLine("SELECT")
            SQL.AppendLine("  *")
            SQL.AppendLine("FROM")
            SQL.AppendLine("  LINK_配属マスター")
            SQL.AppendLine("ORDER BY")
            SQL.AppendLine("  配属ID")

            Dim RsKinmu As New Recordset
            RsKinmu.Open(SQL.ToString, DB)

            Try

                While RsKinmu.EOF = False

                    Me.ComboBoxHaizoku.Items.Add( _
                        New ComboItem(RsKinmu.Fields("配属名").Value.ToString, CInt(RsKinmu.Fields("配属ID").Value)))

                    RsKinmu.MoveNext()

                End While

            Finally

                RsKinmu.Close()
                RsKinmu = Nothing

            End Try

            Me.ComboBoxHaizoku.SelectedIndex = 0
            ' Count is always at least 1 because of the "all" entry, so the value stays between 1
            ' and 100: 3 master rows give 4, while 150 rows are capped at 100.
            Me.ComboBoxHaizoku.MaxDropDownItems = Math.Min(Me.ComboBoxHaizoku.Items.Count, 100)

        Finally

            SetRedraw(Me.ComboBoxHaizoku.Handle, 1)
            Me.ComboBoxHaizoku.Refresh()

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    '----------------------------------------------------------------
    '  コンボボックスに勤務種別をセット
    '     20120229勤務種別対応
    '----------------------------------------------------------------
    Private Sub SetComboKinmuSyubetu()

        Me.Cursor = Cursors.WaitCursor

        SetRedraw(Me.ComboBoxKinmuSyubetu.Handle, 0)

        Try

            Me.ComboBoxKinmuSyubetu.Items.Clear()
            Me.ComboBoxKinmuSyubetu.Items.Add(New ComboItem("すべての勤務種別", -1))

            ' An empty array leaves only the "all" entry in the combo.
            For n As Integer = 0 To KinmuSyubetuArray.Length - 1

                Me.ComboBoxKinmuSyubetu.Items.Add( _
                       New ComboItem(KinmuSyubetuArray(n).Name, KinmuSyubetuArray(n).ID))

            Next

            Me.ComboBoxKinmuSyubetu.SelectedIndex = 0

        Finally

            SetRedraw(Me.ComboBoxKinmuSyubetu.Handle, 1)
            Me.ComboBoxKinmuSyubetu.Refresh()

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    '----------------------------------------------------------------
    '  資格を持っている数を取得
    '----------------------------------------------------------------
    Private Function GetShikakuCount(ByVal SyokuinID As Integer) As Integer

        ' The count starts at 0 and stays 0 when the staff member has no qualification row.
        Dim RecordCount As Integer = 0

        Dim Cmd As New Command
        Cmd.ActiveConnection = DB
        Dim Rs As Recordset

        '-------------------------------------------------------
        '  SQLの設定
        '-------------------------------------------------------

        Dim SQL As New StringBuilder
        SQL.AppendLine("SELECT")
        SQL.AppendLine("  *")
        SQL.AppendLine("FROM")
        SQL.AppendLine("  M_職員_資格")
        SQL.AppendLine("WHERE")
        ' The ID is an Integer, so its ToString can only add digits and a sign to the statement.
        SQL.AppendLine("  職員ID = " + SyokuinID.ToString)

        '-------------------------------------------------------
        '  DBから読み込み
        '-------------------------------------------------------

        Cmd.CommandText = SQL.ToString()
        Rs = Cmd.Execute
        '1件のみ
        Try

            If Rs.EOF = False Then

                ' Checks the six numbered pairs of columns, 資格_1 to 資格_6, each with a matching
                ' _取得年月 column.
                For i As Integer = 1 To 6

                    ' A qualification counts only if its flag is numeric and equals 1 and its
                    ' acquisition month is numeric; AndAlso stops before CInt when either value is
                    ' null or text.
                    If IsNumeric(Rs.Fields("資格_" + (i.ToString)).Value) = True AndAlso _
                            IsNumeric(Rs.Fields("資格_" + (i.ToString) + "_取得年月").Value) = True AndAlso _
                            CInt(Rs.Fields("資格_" + (i.ToString)).Value) = 1 Then

                        ' The year-month value becomes a first-of-month date number, so 202004
                        ' becomes 20200401, and the qualification is counted only when
                        ' SeirekiToWarekiStructure returns a positive Code for it.
                        If SeirekiToWarekiStructure(CInt(Rs.Fields("資格_" + (i.ToString) + "_取得年月").Value) * 100 + 1).Code > 0 Then
                            RecordCount += 1
                        End If

                    End If

                Next

            End If

        Finally
            ' The recordset is closed even if a field lookup throws inside the loop.
            Rs.Close()

        End Try

        Return RecordCount

    End Function

End Class
