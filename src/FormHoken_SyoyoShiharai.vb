' Shows, edits and prints per-employee rows of R_社会保険_賞与 for one 賞与年月, held in SyouyoMonth as
' year*100+month. On load, SyouyoShiharaiMonth picks the latest 計算月 from the 賞与 table of
' DB_KYUYO(0), or else of DB_KYUYO(1) with SyoriYear-1 as the year. SetGridSyouyo then calls
' SetSyouyoData, which stores the payment-date row and adds any missing rows, and queries the
' joined rows into gridSantei. That query is filtered by the 所属/配属 combos and by an optional name
' prefix that arrives through WM_COPYDATA. Edits to the checkbox, 整理番号 and amount columns are
' written back at once through SaveSyouyo and SaveSeiriNo, and FormLoadEnd keeps loading from
' writing anything. The CSV export and all three printouts read CreateSyouyoSQL, and SyahoLimit,
' SyouyoShiharaiDate, JigyousyoData and ShiharaiSyoyoHeadDate are filled by the loaders before
' formatting and report code reads them.
Imports AldaZo.ClassSyoyoShiharai
Imports AldaZo.ModuleControlColor
Imports System.Text
Imports AldaZo.ClassSyakaiHokenCsv
Imports AldaZo.ModuleMessages
Imports AldaZo.ModuleXlsReport
Imports AldaZo.ClassDatabase
Imports AldaZo.ClassShare
Imports AldaZo.ModuleComboListBox
Imports AldaZo.ModuleDateTime
Imports AldaZo.ModuleSortDisplay
Imports AldaZo.ClassDataGridViewRow

Public Class FormHoken_SyoyoShiharai
    ''' <summary>
    ''' -1 until SyouyoShiharaiMonth finds a month; after that it is year*100+month, e.g.
    ''' SyoriYear*100+7 for month 7 in the current-year database. Load fills the grid only when it
    ''' is positive, and SyoriYear minus CInt(SyouyoMonth / 100) gives the DB_KYUYO index (0 or 1)
    ''' that the other queries use.
    ''' </summary>
    Private SyouyoMonth As Integer = -1
    ''' <summary>
    ''' Number of distinct 計算月 values found. Because SyouyoMonth keeps the last of them in ascending
    ''' order, this is also its ordinal, shown as '回目分' and in the list header. Zero makes
    ''' SetGridSyouyo stop with a message.
    ''' </summary>
    Private SyouyoCount As Integer = 0      '賞与支払回数
    ''' <summary>
    ''' Set by SetSyouyoData and TextBoxSyouyoDay_TextChanged as SyouyoMonth*100 + day, i.e.
    ''' year*10000+month*100+day; 0 means no payment date is known, and PrintSyouyo_NextPage then
    ''' leaves its cell blank.
    ''' </summary>
    Private SyouyoShiharaiDate As Integer = 0   'nn年nn月nn日
    ''' <summary>
    ''' Number of ticked rows counted by GetSakuseiNinzu, shown in LabelSyouyoNinzu.
    ''' </summary>
    Private SyouyoNinzu As Integer = 0
    ''' <summary>
    ''' Stays False until the Shown event, so CellValueChanged ignores every value set while the
    ''' form is still loading.
    ''' </summary>
    Private FormLoadEnd As Boolean = False
    ''' <summary>
    ''' Office name for the list-report header, taken from M_事業所 or from GetJigyousyoName.
    ''' </summary>
    Private JigyousyoName As String = ""
    ''' <summary>
    ''' Upper limits in yen. They colour standard amounts red and cap the pension amount on the
    ''' notice printout, and both uses divide them by 1000 first.
    ''' </summary>
    Private SyahoLimit As stSyahoLimit
    ''' <summary>
    ''' Filled by LoadJigyoysyo before the notice and form printouts read it; it stays empty if
    ''' M_事業所 has no row with ID 1.
    ''' </summary>
    Private JigyousyoData As stJigyosho
    ''' <summary>
    ''' Payment date written into the header row of the form printout. LoadSyoyoShiharaiHiduke must
    ''' set it before PrintSyoyoShiharaiType runs.
    ''' </summary>
    Private ShiharaiSyoyoHeadDate As Integer = 0

    ''' <summary>
    ''' Column indexes of gridSantei. Cells are read and written through these values, so they must
    ''' follow the grid's column order.
    ''' </summary>
    Private Enum enumGrid
        Sakusei = 0
        SyokuinID
        Name
        SeiriNo
        NenkinSeiriNo
        SeinenGappi
        Seibetu
        Genkin
        Genbutu
        Goukei
        Kenpo
        Nenkin
    End Enum

    ''' <summary>
    ''' Holds the names of the premium columns of the 賞与 table (KenkoHoken, KoseiNenkin) as set by
    ''' GetSyoyoShiharaiField. SetSyouyoData splices them into its SELECT and reads values by them,
    ''' so this must be filled first.
    ''' </summary>
    Private SyoyoField As stSyoyoShiharaiField
    Private SyoyoShihariField As stSyoyoShiharaiField

    ''' <summary>
    ''' Office details loaded by LoadJigyoysyo for report headers and notices.
    ''' </summary>
    Private Structure stJigyosho
        Dim JigyoshoSeiriNo As String
        Dim Name As String
        Dim JigyouNushiName As String
        Dim PostNo As String
        Dim Address As String
        Dim TelNo As String

        Dim SeiriKigou_1 As String
        Dim SeiriKigou_2 As String
        Dim SeiriKigou_1_1 As String
    End Structure

    ''' <summary>
    ''' Limits as read from R_社会保険_賞与支払日 or 事業所データ, before the division by 1000 that display and
    ''' comparison apply.
    ''' </summary>
    Private Structure stSyahoLimit
        Dim Kenpo As Integer
        Dim Nenkin As Integer
    End Structure

    ''' <summary>
    ''' Message 74 is WM_COPYDATA, and its lpData is used as an employee-name prefix. Both combos
    ''' are reset to their 'all' entry with their handlers detached, so the reset does not reload
    ''' the grid twice, and then one reload runs with the prefix. Any other message goes to the base
    ''' window procedure; the copy-data case does not.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case 74
                Dim cds As ModuleSearch.COPYDATASTRUCT = New ModuleSearch.COPYDATASTRUCT()
                cds = m.GetLParam(cds.GetType())

                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                ComboBoxSyozoku.SelectedIndex = 0
                ComboBoxHaizoku.SelectedIndex = 0
                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

                Dim BumonItem As ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
                Dim HaizokuItem As ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)
                SetGridSyouyo(BumonItem, HaizokuItem, cds.lpData)
                gridSantei.Focus()
            Case Else
                MyBase.WndProc(m)
                Return
        End Select
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gives the back colour CellDisableColor to read-only columns among indexes 0 to 9, then sets
    ''' two-line headers on the amount columns. Kenpo and Nenkin (10 and 11) are outside the colour
    ''' loop.
    ''' </summary>
    Private Sub SetGridColumn()
        Dim i As Integer

        For i = 0 To 9
            If gridSantei.Columns(i).ReadOnly Then
                gridSantei.Columns(i).DefaultCellStyle.BackColor = CellDisableColor
            End If
        Next

        gridSantei.Columns(enumGrid.Genkin).HeaderCell.Style.WrapMode = DataGridViewTriState.True
        gridSantei.Columns(enumGrid.Genkin).HeaderText = "支払額" & vbCrLf & "（現金）"
        gridSantei.Columns(enumGrid.Genbutu).HeaderCell.Style.WrapMode = DataGridViewTriState.True
        gridSantei.Columns(enumGrid.Genbutu).HeaderText = "支払額" & vbCrLf & "（現物）"
        gridSantei.Columns(enumGrid.Kenpo).HeaderCell.Style.WrapMode = DataGridViewTriState.True
        gridSantei.Columns(enumGrid.Kenpo).HeaderText = "標準賞与額" & vbCrLf & "（健保）"
        gridSantei.Columns(enumGrid.Nenkin).HeaderCell.Style.WrapMode = DataGridViewTriState.True
        gridSantei.Columns(enumGrid.Nenkin).HeaderText = "標準賞与額" & vbCrLf & "（厚年）"
    End Sub

    ''' <summary>
    ''' Reads the office name from the M_事業所 row with ID 1. A missing row or an empty name falls
    ''' back to GetJigyousyoName.
    ''' </summary>
    Private Sub GetJigyousyo()
        Dim uSQL As StringBuilder = New StringBuilder
        Dim RS As ADODB.Recordset
        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  事業所名")
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  M_事業所")
        uSQL.AppendLine("WHERE")
        uSQL.AppendLine("  ID = 1")
        RS = New ADODB.Recordset
        RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not RS.EOF Then
                JigyousyoName = RS.Fields("事業所名").Value.ToString()
            Else
                JigyousyoName = ""
            End If
        Finally
            RS.Close()
        End Try

        If JigyousyoName = "" Then JigyousyoName = GetJigyousyoName()
    End Sub

    ''' <summary>
    ''' When the form is disposed, the main menu is told through WM_USER_SYAHO_MENU, if it can still
    ''' be found.
    ''' </summary>
    Private Sub FormHoken_SyoyoShiharai_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Dim ParentForm As Form = ClassShare.FindForm(FormMainMenu)

        If Not (ParentForm Is Nothing) Then SendMessage(ParentForm.Handle, WM_USER_SYAHO_MENU, 0, CInt(0))
    End Sub

    ''' <summary>
    ''' Load order matters here. The office name and column setup come first. SyouyoShiharaiMonth
    ''' then sets SyouyoMonth and SyouyoCount, and GetSyoyoShiharaiField fills SyoyoField for the
    ''' year database that month came from. Only after that are the combos filled and the grid
    ''' loaded, because the grid load needs all of these.
    ''' </summary>
    Private Sub FormHoken_SyoyoShiharai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Me.MinimumSize = Me.Size
        ' The designer size becomes the minimum size before the form is stretched to the MDI
        ' client size.
        Me.Size = ClassShare.MDIChientSize(Me)

        ' DoubleBuffered is not public on DataGridView, so it is set through reflection to reduce
        ' flicker during reloads.
        Dim dataGridView1DoubleBuffered As Type = GetType(DataGridView)
        Dim pi As System.Reflection.PropertyInfo = dataGridView1DoubleBuffered.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(gridSantei, True, Nothing)

        Try
            GetJigyousyo()
            SetGridColumn()
            SyouyoShiharaiMonth()

            If SyouyoMonth > 0 Then
                ' CInt(SyouyoMonth / 100) recovers the year, because the month adds at most 0.12,
                ' which is rounded away. Subtracting that year from SyoriYear gives 0 or 1.
                GetSyoyoShiharaiField(SyoyoField, ClassApplication.SyoriYear - CInt(SyouyoMonth / 100))
            End If

            ' The handlers are detached while the combos are filled, so setting SelectedIndex to 0
            ' does not start grid loads before everything is ready.
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            SetComboSyozoku()
            SetComboHaizoku()
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged

            Dim BumonItem As ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
            Dim HaizokuItem As ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)
            ' With no month found, the grid stays empty and only the combos are prepared.
            If SyouyoMonth > 0 Then SetGridSyouyo(BumonItem, HaizokuItem)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Scans the grouped 計算月 values of 賞与 in DB_KYUYO(0). Each row overwrites SyouyoMonth, so the
    ''' last and largest month wins, while SearchDB counts the rows. Only when none are found does
    ''' it read DB_KYUYO(1), whose months get SyoriYear-1 as their year. Example: months 6 and 12 in
    ''' the first database give SyouyoMonth = SyoriYear*100+12 and SyouyoCount 2.
    ''' </summary>
    Private Sub SyouyoShiharaiMonth()
        Dim SearchDB As Integer = 0
        Dim RS As ADODB.Recordset
        Dim uSQL As StringBuilder
        Dim SQLDB As Integer = 0

        uSQL = New StringBuilder
        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  計算月")
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  賞与")
        uSQL.AppendLine("GROUP BY")
        uSQL.AppendLine("  計算月")
        uSQL.AppendLine("ORDER BY")
        uSQL.AppendLine("  計算月")

        RS = New ADODB.Recordset
        RS.Open(uSQL.ToString(), DB_KYUYO(SQLDB).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until RS.EOF = True
                SyouyoMonth = ClassApplication.SyoriYear * 100 + CInt(RS.Fields("計算月").Value)
                SearchDB += 1
                RS.MoveNext()
            Loop
        Finally
            RS.Close()
        End Try

        If SearchDB = 0 Then
            SQLDB = 1
            ' State is non-zero only while the second connection is open. A closed connection
            ' leaves nothing to read, so the user is told there was no payment instead.
            If DB_KYUYO(SQLDB).KYUYO.State Then
                RS = New ADODB.Recordset
                RS.Open(uSQL.ToString(), DB_KYUYO(SQLDB).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    Do Until RS.EOF = True
                        ' Months from this database belong to the year before SyoriYear, so the DB
                        ' index derived later is 1.
                        SyouyoMonth = (ClassApplication.SyoriYear - 1) * 100 + CInt(RS.Fields("計算月").Value)
                        SearchDB += 1
                        RS.MoveNext()
                    Loop
                Finally
                    RS.Close()
                End Try
            Else
                MessageBox.Show(Me, "賞与支払はありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

        ' When both lookups find nothing, SyouyoCount is 0 and SyouyoMonth stays -1.
        SyouyoCount = SearchDB
    End Sub

    ''' <summary>
    ''' Reports whether R_社会保険_賞与 already has a row for this employee and SyouyoMonth. SetSyouyoData
    ''' uses it to avoid adding a second row.
    ''' </summary>
    Private Function checkSyouyoData(ByVal SyokuinID As Integer) As Boolean
        Dim uSQL As StringBuilder = New StringBuilder

        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  職員ID")
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  R_社会保険_賞与")
        uSQL.AppendLine("WHERE")
        ' Both values are integers, so the concatenated SQL needs no quoting.
        uSQL.AppendLine("  職員ID = " & SyokuinID.ToString() & " AND 賞与年月 = " & SyouyoMonth.ToString())
        Dim RS As ADODB.Recordset
        RS = New ADODB.Recordset
        RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Return Not (RS.EOF)
        Finally
            RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Prepares the data that SetGridSyouyo reads. It first handles the payment-date row and limits
    ''' in R_社会保険_賞与支払日, then adds one R_社会保険_賞与 row for each eligible employee in the month's 賞与
    ''' data. Existing rows are left as they are, so user edits survive reloads until ButtonKeisan
    ''' deletes the month.
    ''' </summary>
    Private Sub SetSyouyoData()
        ' Reset here, so a month with no configured date leaves 0 and a blank day box.
        SyouyoShiharaiDate = 0

        Dim uSQL As StringBuilder = New StringBuilder

        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  *")
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  R_社会保険_賞与支払日")
        uSQL.AppendLine("WHERE")
        uSQL.AppendLine("  賞与年月 = " & SyouyoMonth.ToString())
        Dim RS As ADODB.Recordset
        RS = New ADODB.Recordset
        ' The pessimistic lock lets AddNew and Update insert the date row through this same
        ' recordset when it comes back empty.
        RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
        Try
            ' No saved payment date yet, so the date is derived from the office settings in the
            ' source year's 事業所データ.
            If RS.EOF Then
                If SyouyoCount > 0 Then
                    uSQL = New StringBuilder
                    uSQL.AppendLine("SELECT")
                    uSQL.AppendLine("  *")
                    uSQL.AppendLine("FROM")
                    uSQL.AppendLine("  事業所データ")

                    Dim RSJigyoshoData As ADODB.Recordset
                    RSJigyoshoData = New ADODB.Recordset
                    RSJigyoshoData.Open(uSQL.ToString(), DB_KYUYO(ClassApplication.SyoriYear - CInt(SyouyoMonth / 100)).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                    Try
                        If Not (RSJigyoshoData.EOF) Then
                            Dim SyouyoMonthCheckValue As Integer
                            ' Only the month part is compared with the three configured payout
                            ' months, and the first match supplies the day. Example: with
                            ' 賞与支給日２（月） = 7 and （日） = 10, a SyouyoMonth of Y*100+7 gives
                            ' SyouyoShiharaiDate = Y*10000+710. A null month reads as 0 and so
                            ' never matches a real month.
                            SyouyoMonthCheckValue = SyouyoMonth Mod 100
                            If SyouyoMonthCheckValue = If(IsDBNull(RSJigyoshoData.Fields("賞与支給日１（月）").Value), 0, CInt(RSJigyoshoData.Fields("賞与支給日１（月）").Value)) Then
                                SyouyoShiharaiDate = (SyouyoMonth * 100) + If(IsDBNull(RSJigyoshoData.Fields("賞与支給日１（日）").Value), 0, CInt(RSJigyoshoData.Fields("賞与支給日１（日）").Value))
                            ElseIf SyouyoMonthCheckValue = If(IsDBNull(RSJigyoshoData.Fields("賞与支給日２（月）").Value), 0, CInt(RSJigyoshoData.Fields("賞与支給日２（月）").Value)) Then
                                SyouyoShiharaiDate = (SyouyoMonth * 100) + If(IsDBNull(RSJigyoshoData.Fields("賞与支給日２（日）").Value), 0, CInt(RSJigyoshoData.Fields("賞与支給日２（日）").Value))
                            ElseIf SyouyoMonthCheckValue = If(IsDBNull(RSJigyoshoData.Fields("賞与支給日３（月）").Value), 0, CInt(RSJigyoshoData.Fields("賞与支給日３（月）").Value)) Then
                                SyouyoShiharaiDate = (SyouyoMonth * 100) + If(IsDBNull(RSJigyoshoData.Fields("賞与支給日３（日）").Value), 0, CInt(RSJigyoshoData.Fields("賞与支給日３（日）").Value))
                            End If
                        End If

                        ' A row is stored only when a date was found, and the limits are stored
                        ' with it and also copied into SyahoLimit. When no month matches, nothing
                        ' is saved and SyahoLimit keeps its earlier values.
                        If SyouyoShiharaiDate > 0 Then
                            With RS
                                .AddNew()
                                .Fields("賞与年月").Value = SyouyoMonth
                                .Fields("賞与支払日").Value = SyouyoShiharaiDate
                                .Fields("健保上限").Value = RSJigyoshoData.Fields("社保保険料上限額").Value
                                .Fields("厚年上限").Value = RSJigyoshoData.Fields("年金上限額").Value

                                SyahoLimit.Kenpo = CInt(RSJigyoshoData.Fields("社保保険料上限額").Value)
                                SyahoLimit.Nenkin = CInt(RSJigyoshoData.Fields("年金上限額").Value)

                                .Update()
                            End With
                        End If
                    Finally
                        RSJigyoshoData.Close()
                    End Try
                End If
            Else
                ' A saved row exists, so its date is used instead of the office settings.
                SyouyoShiharaiDate = CInt(RS.Fields("賞与支払日").Value)

                uSQL = New StringBuilder
                uSQL.AppendLine("SELECT")
                uSQL.AppendLine("  *")
                uSQL.AppendLine("FROM")
                uSQL.AppendLine("  事業所データ")

                Dim RSJigyoshoData As ADODB.Recordset
                RSJigyoshoData = New ADODB.Recordset
                RSJigyoshoData.Open(uSQL.ToString(), DB_KYUYO(ClassApplication.SyoriYear - CInt(SyouyoMonth / 100)).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    ' A null or zero saved limit falls back to the office setting, if 事業所データ has a
                    ' row.
                    SyahoLimit.Kenpo = If(IsDBNull(RS.Fields("健保上限").Value), 0, CInt(RS.Fields("健保上限").Value))
                    If SyahoLimit.Kenpo = 0 AndAlso Not RSJigyoshoData.EOF Then SyahoLimit.Kenpo = CInt(RSJigyoshoData.Fields("社保保険料上限額").Value)

                    SyahoLimit.Nenkin = If(IsDBNull(RS.Fields("厚年上限").Value), 0, CInt(RS.Fields("厚年上限").Value))
                    If SyahoLimit.Nenkin = 0 AndAlso Not RSJigyoshoData.EOF Then SyahoLimit.Nenkin = CInt(RSJigyoshoData.Fields("年金上限額").Value)
                Finally
                    RSJigyoshoData.Close()
                End Try
            End If
        Finally
            RS.Close()
        End Try

        ' The day box shows only the day part, e.g. 10 for Y*10000+710. Setting Text raises
        ' TextBoxSyouyoDay_TextChanged, which writes the date back to the table.
        If 0 < SyouyoShiharaiDate Then
            TextBoxSyouyoDay.Text = (SyouyoShiharaiDate Mod 100).ToString()
        Else
            TextBoxSyouyoDay.Text = ""
        End If

        uSQL = New StringBuilder
        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  *")
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  R_社会保険_賞与")

        ' Opened unfiltered with a pessimistic lock so AddNew can append rows; checkSyouyoData
        ' decides which employees still need one.
        RS = New ADODB.Recordset
        RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)

        uSQL = New StringBuilder
        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  職員ID,")
        uSQL.AppendLine("  医療保険,")
        uSQL.AppendLine("  年金")
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  計算区分")

        Dim RSKeisanKubun As ADODB.Recordset
        RSKeisanKubun = New ADODB.Recordset
        ' A keyset cursor is used because the loop below sets Filter repeatedly to find each
        ' employee's flags.
        RSKeisanKubun.Open(uSQL.ToString(), DB_KYUYO(ClassApplication.SyoriYear - CInt(SyouyoMonth / 100)).SYOKUIN, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        uSQL = New StringBuilder
        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  職員ID,")
        uSQL.AppendLine("  所属名,")
        uSQL.AppendLine("  配属名,")
        uSQL.AppendLine("  計算月,")
        uSQL.AppendLine("  支給合計,")
        ' Only the month part of SyouyoMonth selects rows here, because each year's data sits in
        ' its own database.
        uSQL.AppendLine("  " & SyoyoField.KenkoHoken & ",")
        uSQL.AppendLine("  " & SyoyoField.KoseiNenkin)
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  賞与")
        uSQL.AppendLine("WHERE")
        uSQL.AppendLine("  計算月 = " & (SyouyoMonth Mod 100).ToString())

        Dim RSSyoyo As ADODB.Recordset
        RSSyoyo = New ADODB.Recordset
        RSSyoyo.Open(uSQL.ToString(), DB_KYUYO(ClassApplication.SyoriYear - CInt(SyouyoMonth / 100)).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            Do Until RSSyoyo.EOF = True
                Dim WK_SyokuinID As Integer
                WK_SyokuinID = CInt(RSSyoyo.Fields("職員ID").Value)

                ' Employees without a 計算区分 row, or with neither 医療保険 nor 年金 equal to 1, get no
                ' row.
                RSKeisanKubun.Filter = "職員ID = " & WK_SyokuinID.ToString()
                If Not (RSKeisanKubun.EOF) Then
                    If CInt(RSKeisanKubun.Fields("医療保険").Value) = 1 OrElse CInt(RSKeisanKubun.Fields("年金").Value) = 1 Then
                        ' checkSyouyoData runs one query per employee, so rows already present,
                        ' edited ones included, are neither duplicated nor overwritten.
                        If Not (checkSyouyoData(WK_SyokuinID)) Then
                            With RS
                                .AddNew()

                                ' The standard amount is 支給合計 in thousands, rounded down, so
                                ' 1,234,567 becomes 1234. Each of the health and pension columns
                                ' gets it only when that insurance flag is 1, and 0 otherwise.
                                ' Cash holds the whole 支給合計, and in-kind starts at 0.
                                Dim 標準賞与 As Integer
                                .Fields("職員ID").Value = WK_SyokuinID
                                .Fields("所属名").Value = RSSyoyo.Fields("所属名").Value
                                .Fields("配属名").Value = RSSyoyo.Fields("配属名").Value
                                .Fields("賞与年月").Value = SyouyoMonth
                                標準賞与 = If(IsDBNull(RSSyoyo.Fields("支給合計").Value), 0, CInt(RSSyoyo.Fields("支給合計").Value))
                                .Fields("現金支給額").Value = 標準賞与
                                .Fields("現物支給額").Value = 0
                                If CInt(RSKeisanKubun.Fields("医療保険").Value) = 1 Then
                                    .Fields("標準賞与額（健保）").Value = CInt(Int(標準賞与 / 1000))
                                Else
                                    .Fields("標準賞与額（健保）").Value = 0
                                End If
                                If CInt(RSKeisanKubun.Fields("年金").Value) = 1 Then
                                    .Fields("標準賞与額（厚年）").Value = CInt(Int(標準賞与 / 1000))
                                Else
                                    .Fields("標準賞与額（厚年）").Value = 0
                                End If
                                ' Premiums are copied only when they are numeric; any other value
                                ' stores 0.
                                .Fields("健康保険").Value = If(IsNumeric(RSSyoyo.Fields(SyoyoField.KenkoHoken).Value), CInt(RSSyoyo.Fields(SyoyoField.KenkoHoken).Value), 0)
                                .Fields("厚生年金").Value = If(IsNumeric(RSSyoyo.Fields(SyoyoField.KoseiNenkin).Value), CInt(RSSyoyo.Fields(SyoyoField.KoseiNenkin).Value), 0)
                                .Update()
                            End With
                        End If
                    End If
                End If

                RSSyoyo.MoveNext()
            Loop
        Finally
            RS.Close()
            RSSyoyo.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reloads gridSantei for SyouyoMonth. Bumon and Haizoku carry Data -1 for the 'all' entries
    ''' and a master ID otherwise, and a non-negative Data adds a match on 所属名 or 配属名. SyokuinName,
    ''' when given, matches the start of the joined 名字+名前 or of ﾌﾘｶﾞﾅ. SetSyouyoData runs before the
    ''' query, so new source rows and the payment date already exist, and the count and header
    ''' labels are refreshed afterwards.
    ''' </summary>
    Private Sub SetGridSyouyo(ByVal Bumon As ComboItem, ByVal Haizoku As ComboItem, Optional ByVal SyokuinName As String = "")
        ' With no month found, only the labels and a message are shown and nothing is queried.
        If SyouyoCount = 0 Then
            LabelSyouyoHelp.Text = ""
            LabelSyouyoNinzu.Text = "合計 " & SyouyoCount.ToString() & "名"
            MessageBox.Show(Me, "賞与データが見つかりませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Redraw stays off until the Finally below turns it back on.
        SetRedraw(gridSantei.Handle, 0)

        Dim RS As ADODB.Recordset
        Dim uSQL As StringBuilder

        Dim SearchString As New ArrayList

        ' Single quotes are doubled so that names containing them stay inside the SQL literal.
        If 0 <= Bumon.Data Then SearchString.Add("R_社会保険_賞与.所属名 = '" & Replace(Bumon.Text, "'", "''") & "'")
        If 0 <= Haizoku.Data Then SearchString.Add("R_社会保険_賞与.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")

        If SyokuinName <> "" Then
            SearchString.Add("(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & Replace(SyokuinName, "'", "''") & "%' OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & Replace(SyokuinName, "'", "''") & "%')")
        End If

        SetSyouyoData()

        Try
            gridSantei.Rows.Clear()

            uSQL = New StringBuilder
            uSQL.AppendLine("SELECT")
            uSQL.AppendLine("  R_社会保険_賞与.*,")
            uSQL.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
            uSQL.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
            uSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
            uSQL.AppendLine("  LINK_職員マスター.生年月日,")
            uSQL.AppendLine("  LINK_職員マスター.性別,")
            uSQL.AppendLine("  M_職員.被保険者整理番号")
            uSQL.AppendLine("FROM")
            uSQL.AppendLine("  ((((R_社会保険_賞与")
            uSQL.AppendLine("  LEFT JOIN LINK_職員マスター ON R_社会保険_賞与.職員ID = LINK_職員マスター.職員ID)")
            uSQL.AppendLine("  LEFT JOIN LINK_所属マスター ON R_社会保険_賞与.所属名 = LINK_所属マスター.所属名)")
            uSQL.AppendLine("  LEFT JOIN LINK_配属マスター ON R_社会保険_賞与.配属名 = LINK_配属マスター.配属名)")
            uSQL.AppendLine("  LEFT JOIN M_職員 ON R_社会保険_賞与.職員ID = M_職員.職員ID)")
            uSQL.AppendLine("  LEFT JOIN LINK_計算区分 ON R_社会保険_賞与.職員ID = LINK_計算区分.職員ID")
            uSQL.AppendLine("WHERE")
            ' Only employees with 年金 or 医療保険 equal to 1 in LINK_計算区分 are listed, the same
            ' condition SetSyouyoData uses when it creates rows.
            uSQL.AppendLine("  (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
            uSQL.AppendLine("  AND R_社会保険_賞与.賞与年月 = " & SyouyoMonth.ToString())
            For Each Search As String In SearchString
                uSQL.AppendLine("  AND " & Search)
            Next
            uSQL.AppendLine("ORDER BY")
            ' Sort by ﾌﾘｶﾞﾅ, by 被保険者整理番号 formatted to ten digits so that the numbers sort by
            ' value, or by 所属ID, 配属ID and then ﾌﾘｶﾞﾅ. CreateSyouyoSQL offers the same three
            ' orders.
            Select Case SyahoSort
                Case enumSyahoSort.Furigana
                    uSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
                Case enumSyahoSort.TuutiNo
                    uSQL.AppendLine("  FORMAT(M_職員.被保険者整理番号, '0000000000')")
                Case Else
                    uSQL.AppendLine("  LINK_所属マスター.所属ID,")
                    uSQL.AppendLine("  LINK_配属マスター.配属ID,")
                    uSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            End Select

            RS = New ADODB.Recordset
            RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Do While Not RS.EOF
                Dim SetData As Boolean = True

                ' The names are checked again for each row against the combos' text, so a row is
                ' added only when every selected filter matches.
                If 0 <= Bumon.Data Then
                    If RS.Fields("所属名").Value.ToString() <> Bumon.Text Then
                        SetData = False
                    Else
                        If 0 <= Haizoku.Data Then
                            If RS.Fields("配属名").Value.ToString() <> Haizoku.Text Then
                                SetData = False
                            End If
                        End If
                    End If
                Else
                    If 0 <= Haizoku.Data Then
                        If RS.Fields("配属名").Value.ToString() <> Haizoku.Text Then
                            SetData = False
                        End If
                    End If
                End If

                If SetData Then

                    Dim newRow As New DataGridViewRow()
                    newRow.CreateCells(gridSantei)

                    ' The checkbox is ticked when 作成 is null or 0. These are the rows
                    ' GetSakuseiNinzu counts and CreateSyouyoSQL exports.
                    newRow.Cells(enumGrid.Sakusei).Value = CBool(If(IsDBNull(RS.Fields("作成").Value), 0, CInt(RS.Fields("作成").Value)) = 0)

                    newRow.Cells(enumGrid.SyokuinID).Value = RS.Fields("職員ID").Value.ToString()
                    newRow.Cells(enumGrid.Name).Value = RS.Fields("職員氏名").Value.ToString()
                    newRow.Cells(enumGrid.SeiriNo).Value = RS.Fields("被保険者整理番号").Value.ToString()

                    newRow.Cells(enumGrid.SeinenGappi).Value = RS.Fields("生年月日").Value.ToString()
                    ' 性別 is kept as a number; CellFormatting turns it into text.
                    newRow.Cells(enumGrid.Seibetu).Value = If(IsNumeric(RS.Fields("性別").Value), CInt(RS.Fields("性別").Value), 0)

                    Dim genkin As Integer

                    genkin = If(IsDBNull(RS.Fields("現金支給額").Value), 0, CInt(RS.Fields("現金支給額").Value))
                    newRow.Cells(enumGrid.Genkin).Value = genkin

                    Dim genbutu As Integer

                    genbutu = If(IsDBNull(RS.Fields("現物支給額").Value), 0, CInt(RS.Fields("現物支給額").Value))

                    newRow.Cells(enumGrid.Genbutu).Value = If(IsDBNull(RS.Fields("現物支給額").Value), 0, CInt(RS.Fields("現物支給額").Value))
                    ' Goukei is cash plus in-kind, e.g. 800,000 + 50,000 gives 850,000.
                    newRow.Cells(enumGrid.Goukei).Value = CInt(genkin + genbutu)

                    newRow.Cells(enumGrid.Kenpo).Value = If(IsDBNull(RS.Fields("標準賞与額（健保）").Value), 0, CInt(RS.Fields("標準賞与額（健保）").Value))

                    newRow.Cells(enumGrid.Nenkin).Value = If(IsDBNull(RS.Fields("標準賞与額（厚年）").Value), 0, CInt(RS.Fields("標準賞与額（厚年）").Value))

                    gridSantei.Rows.Add(newRow)
                End If

                RS.MoveNext()
            Loop

            ' Putting the current cell on the cash column leaves the user on an editable amount.
            If gridSantei.Rows.Count > 0 Then
                gridSantei.CurrentCell = gridSantei.Rows(0).Cells(enumGrid.Genkin)
            End If

        Finally
            SetRedraw(gridSantei.Handle, 1)
            gridSantei.Refresh()
            Me.Cursor = Cursors.Default
        End Try

        ' The count comes from a separate query, so it covers the whole month regardless of the
        ' combo and name filters.
        SyouyoNinzu = GetSakuseiNinzu()

        ' Year and month are split back out of SyouyoMonth: CInt of the value divided by 100 gives
        ' the year, and Mod 100 gives the month.
        LabelSanteiStart.Text = CInt(SyouyoMonth / 100).ToString() & "年" & (SyouyoMonth Mod 100).ToString() & "月"

        ' The first day of SyouyoMonth is converted only for its era Kanji and era year, which are
        ' followed by SyouyoCount, e.g. '…年 2回目分' when two months were found.
        Dim ShussyaDateWareki As stReturnWareki = SeirekiToWarekiStructure(SyouyoMonth * 100 + 1)
        LabelSyouyoHelp.Text = ShussyaDateWareki.Kanji & CInt(ShussyaDateWareki.yymmdd / 10000).ToString() & "年 " & SyouyoCount.ToString() & "回目分"

        LabelSyouyoNinzu.Text = "合計 " & SyouyoNinzu.ToString() & "名"
    End Sub

    ''' <summary>
    ''' Counts the month's ticked rows (作成 null or 0) for employees with either insurance flag,
    ''' using the same eligibility and 作成 conditions as CreateSyouyoSQL.
    ''' </summary>
    Private Function GetSakuseiNinzu() As Integer
        Dim WkCount As Integer = 0

        Me.Cursor = Cursors.WaitCursor
        Try
            Dim RS As ADODB.Recordset
            Dim uSQL As StringBuilder = New StringBuilder

            uSQL.AppendLine("SELECT")
            uSQL.AppendLine("  COUNT(R_社会保険_賞与.職員ID) AS 職員数")
            uSQL.AppendLine("FROM")
            uSQL.AppendLine("  R_社会保険_賞与")
            uSQL.AppendLine("  LEFT JOIN LINK_計算区分 ON R_社会保険_賞与.職員ID = LINK_計算区分.職員ID")
            uSQL.AppendLine("WHERE")
            uSQL.AppendLine("  (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
            uSQL.AppendLine("  AND R_社会保険_賞与.賞与年月 = " & SyouyoMonth.ToString())
            uSQL.AppendLine("  AND (R_社会保険_賞与.作成 IS NULL OR R_社会保険_賞与.作成 = 0)")
            RS = New ADODB.Recordset
            RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                ' An aggregate COUNT returns a row even when nothing matches, and that row holds
                ' 0.
                If Not RS.EOF Then WkCount = CInt(RS.Fields("職員数").Value)
            Finally
                RS.Close()
            End Try

        Finally
            Me.Cursor = Cursors.Default
        End Try

        Return WkCount
    End Function

    ''' <summary>
    ''' Fills the 所属 combo: first an 'all' entry with Data -1, then each LINK_所属マスター row in 所属ID
    ''' order, with its ID as Data. The drop-down shows up to 100 entries, and index 0 is selected.
    ''' </summary>
    Private Sub SetComboSyozoku()
        SetRedraw(ComboBoxSyozoku.Handle, 0)

        Try
            ComboBoxSyozoku.Items.Clear()

            ComboBoxSyozoku.Items.Add(New ComboItem("すべての所属", CInt(-1)))

            Dim uSQL As StringBuilder = New StringBuilder
            uSQL.AppendLine("SELECT")
            uSQL.AppendLine("  *")
            uSQL.AppendLine("FROM")
            uSQL.AppendLine("  LINK_所属マスター")
            uSQL.AppendLine("ORDER BY")
            uSQL.AppendLine("  所属ID")

            Dim RS As ADODB.Recordset
            RS = New ADODB.Recordset
            RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until RS.EOF
                    ComboBoxSyozoku.Items.Add(New ComboItem( _
                                            CType(RS.Fields("所属名").Value, String), _
                                            CType(RS.Fields("所属ID").Value, Integer)))

                    RS.MoveNext()
                Loop
            Finally
                RS.Close()
            End Try
        Finally
            SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
        End Try

        If 0 < ComboBoxSyozoku.Items.Count Then
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ComboBoxSyozoku.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills the 配属 combo the same way from LINK_配属マスター. Here SelectedIndex is set inside the Try,
    ''' and the cursor is reset in the Finally.
    ''' </summary>
    Private Sub SetComboHaizoku()
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxHaizoku.Handle, 0)

        Try
            ComboBoxHaizoku.Items.Clear()

            ComboBoxHaizoku.Items.Add(New ComboItem("すべての配属", CInt(-1)))

            Dim uSQL As StringBuilder = New StringBuilder
            uSQL.AppendLine("SELECT")
            uSQL.AppendLine("  *")
            uSQL.AppendLine("FROM")
            uSQL.AppendLine("  LINK_配属マスター")
            uSQL.AppendLine("ORDER BY")
            uSQL.AppendLine("  配属ID")

            Dim RS As ADODB.Recordset
            RS = New ADODB.Recordset
            RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until RS.EOF
                    ComboBoxHaizoku.Items.Add(New ComboItem( _
                                            CType(RS.Fields("配属名").Value, String), _
                                            CType(RS.Fields("配属ID").Value, Integer)))

                    RS.MoveNext()
                Loop
            Finally
                RS.Close()
            End Try

            ComboBoxHaizoku.SelectedIndex = 0
            ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)

        Finally
            SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A change in either combo reloads the grid with both current selections; checkComboBox skips
    ''' the reload while either index is -1.
    ''' </summary>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged
        If checkComboBox() Then
            Dim BumonItem As ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
            Dim HaizokuItem As ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)
            SetGridSyouyo(BumonItem, HaizokuItem)
        End If
    End Sub

    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged
        If checkComboBox() Then
            Dim BumonItem As ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
            Dim HaizokuItem As ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)
            SetGridSyouyo(BumonItem, HaizokuItem)
        End If
    End Sub

    ''' <summary>
    ''' True only when both combos have a selected item, so the Items() lookups in the handlers
    ''' never use index -1.
    ''' </summary>
    Private Function checkComboBox() As Boolean
        If ComboBoxSyozoku.SelectedIndex < 0 Then
            Return False
        End If

        If ComboBoxHaizoku.SelectedIndex < 0 Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Changes only the displayed text; the stored cell values stay raw numbers and date strings.
    ''' 生年月日 becomes the era 記号 followed by space-padded year, month and day, or blank when the
    ''' value is not a date or the era code is negative. 性別 0 shows 男 and any other number shows 女.
    ''' </summary>
    Private Sub gridSantei_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridSantei.CellFormatting
        Dim dgv As DataGridView = CType(sender, DataGridView)

        Select Case e.ColumnIndex
            Case enumGrid.SeinenGappi
                If IsDate(e.Value) Then
                    Dim ShussyaDate As DateTime = DateTime.Parse(e.Value.ToString())
                    Dim ShussyaDateWareki As stReturnWareki = SeirekiToWarekiStructure(ShussyaDate.Year * 10000 + ShussyaDate.Month * 100 + ShussyaDate.Day)
                    If 0 <= ShussyaDateWareki.Code Then
                        e.Value = ShussyaDateWareki.Kigou & " " & CInt(ShussyaDateWareki.yymmdd / 10000).ToString().PadLeft(2) & "年" & CInt(ShussyaDateWareki.yymmdd / 100 Mod 100).ToString().PadLeft(2) & "月" & (ShussyaDateWareki.yymmdd Mod 100).ToString().PadLeft(2) & "日"
                    Else
                        e.Value = ""
                    End If
                Else
                    e.Value = ""
                End If

            Case enumGrid.Seibetu
                If IsNumeric(e.Value) Then
                    If CInt(e.Value) = 0 Then
                        e.Value = "男"
                    Else
                        e.Value = "女"
                    End If
                Else
                    e.Value = ""
                End If

            ' Amounts get thousands separators, and a non-numeric value shows as 0.
            Case enumGrid.Genkin
                Dim Kingaku As Integer
                Kingaku = If(IsNumeric(e.Value), CInt(e.Value), 0)
                e.Value = String.Format("{0:#,0}", Kingaku)

            Case enumGrid.Genbutu
                Dim Kingaku As Integer
                Kingaku = If(IsNumeric(e.Value), CInt(e.Value), 0)
                e.Value = String.Format("{0:#,0}", Kingaku)

            Case enumGrid.Kenpo
                Dim Kingaku As Integer
                Kingaku = If(IsNumeric(e.Value), CInt(e.Value), 0)
                e.Value = String.Format("{0:#,0}", Kingaku)

                ' The standard amount is in thousands while the limit is in yen, so the limit is
                ' divided by 1000 first. With a limit of 1,500,000, a cell of 1500 or more turns
                ' red. While SyahoLimit is still 0, every value is red.
                If Kingaku >= CInt(SyahoLimit.Kenpo / 1000) Then
                    e.CellStyle.ForeColor = Color.Red
                Else
                    e.CellStyle.ForeColor = SystemColors.ControlText
                End If

            Case enumGrid.Nenkin
                Dim Kingaku As Integer
                Kingaku = If(IsNumeric(e.Value), CInt(e.Value), 0)
                e.Value = String.Format("{0:#,0}", Kingaku)

                If Kingaku >= CInt(SyahoLimit.Nenkin / 1000) Then
                    e.CellStyle.ForeColor = Color.Red
                Else
                    e.CellStyle.ForeColor = SystemColors.ControlText
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Writes one integer column of the employee's R_社会保険_賞与 row for SyouyoMonth, using an UPDATE
    ''' when the row exists and an INSERT otherwise. FieldName goes into the SQL exactly as given,
    ''' so callers pass fixed column names.
    ''' </summary>
    Private Function SaveSyouyo(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As Integer) As Boolean
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim cm As ADODB.Command
            cm = New ADODB.Command()
            cm.ActiveConnection = DB

            Dim uSQL As StringBuilder = New StringBuilder
            uSQL.AppendLine("SELECT")
            uSQL.AppendLine("  1")
            uSQL.AppendLine("FROM")
            uSQL.AppendLine("  R_社会保険_賞与")
            uSQL.AppendLine("WHERE")
            uSQL.AppendLine("  職員ID = " & SyokuinID.ToString())
            uSQL.AppendLine("  AND 賞与年月 = " & SyouyoMonth.ToString())

            Dim RS As ADODB.Recordset
            RS = New ADODB.Recordset
            RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                If RS.EOF Then
                    uSQL = New StringBuilder
                    uSQL.AppendLine("INSERT INTO R_社会保険_賞与 (")
                    uSQL.AppendLine("  職員ID,")
                    uSQL.AppendLine("  算定処理年月,")
                    uSQL.AppendLine(FieldName)
                    uSQL.AppendLine(") VALUES (")
                    uSQL.AppendLine(SyokuinID.ToString() & ",")
                    uSQL.AppendLine(SyouyoMonth.ToString() & ",")
                    uSQL.AppendLine(Value.ToString())
                    uSQL.AppendLine(")")
                Else
                    uSQL = New StringBuilder
                    uSQL.AppendLine("UPDATE R_社会保険_賞与 SET")
                    uSQL.AppendLine(FieldName & " = " & Value.ToString())
                    uSQL.AppendLine("WHERE")
                    uSQL.AppendLine("  職員ID = " & SyokuinID.ToString())
                    uSQL.AppendLine("  AND 賞与年月 = " & SyouyoMonth.ToString())
                End If
            Finally
                RS.Close()
            End Try

            cm.CommandText = uSQL.ToString()
            cm.Execute()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Stores the insured person's number in M_職員, adding a row for the employee when none exists.
    ''' </summary>
    Private Function SaveSeiriNo(ByVal SyokuinID As Integer, ByVal Value As String) As Boolean
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim uSQL As StringBuilder = New StringBuilder
            uSQL.AppendLine("SELECT")
            uSQL.AppendLine("  職員ID,")
            uSQL.AppendLine("  被保険者整理番号")
            uSQL.AppendLine("FROM")
            uSQL.AppendLine("  M_職員")
            uSQL.AppendLine("WHERE")
            uSQL.AppendLine("  職員ID = " & SyokuinID.ToString())

            Dim RS As ADODB.Recordset
            RS = New ADODB.Recordset
            RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
            With RS
                If .EOF Then
                    .AddNew()
                    .Fields("職員ID").Value = SyokuinID
                End If
                .Fields("被保険者整理番号").Value = Value
                .Update()
            End With
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Writes grid edits back to the database once the form has been shown. Changing the cash or
    ''' in-kind amount recomputes Goukei and both standard amounts as the total in thousands,
    ''' rounded down. Setting a cell value raises this event again, so the new Kenpo and Nenkin
    ''' values are saved by their own cases, while Goukei has no case and is not stored.
    ''' </summary>
    Private Sub gridSantei_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellValueChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim FieldName As String = ""

        If Not FormLoadEnd Then Exit Sub

        Dim ShokuinID As Integer = CInt(dgv.Item(enumGrid.SyokuinID, e.RowIndex).Value)

        Select Case e.ColumnIndex
            Case enumGrid.Sakusei
                ' The checkbox value converts to -1 when ticked and 0 when cleared. A ticked box
                ' therefore saves 作成 = 0 and a cleared one saves -1, so ticked rows are the ones
                ' counted and exported. The total label is recounted straight away.
                Dim Sakusei As Integer
                Sakusei = CType(dgv(e.ColumnIndex, e.RowIndex).Value, Integer)
                FieldName = "作成"
                Call SaveSyouyo(ShokuinID, FieldName, If(Sakusei = 0, -1, 0))
                SyouyoNinzu = GetSakuseiNinzu()
                LabelSyouyoNinzu.Text = "合計 " & SyouyoNinzu.ToString() & "名"

            Case enumGrid.SeiriNo
                Dim seiriNo As String
                seiriNo = dgv(e.ColumnIndex, e.RowIndex).Value.ToString.Trim()
                ' A blank number is not saved, so clearing the cell leaves the stored number in
                ' place.
                If seiriNo <> "" Then
                    Call SaveSeiriNo(ShokuinID, seiriNo)
                End If

            Case enumGrid.Genkin
                Dim Kingaku As Integer
                Dim Kokakin As Integer

                Kingaku = If(IsNumeric(dgv(e.ColumnIndex, e.RowIndex).Value), CInt(dgv(e.ColumnIndex, e.RowIndex).Value), 0)
                FieldName = "現金支給額"
                Call SaveSyouyo(ShokuinID, FieldName, Kingaku)
                ' The other amount is read from the grid, not from the database.
                Kokakin = If(IsNumeric(dgv(enumGrid.Genbutu, e.RowIndex).Value), CInt(dgv(enumGrid.Genbutu, e.RowIndex).Value), 0)
                dgv(enumGrid.Goukei, e.RowIndex).Value = (Kokakin + Kingaku)
                ' Example: cash 1,234,567 and in-kind 10,000 give Goukei 1,244,567 and standard
                ' amounts of 1244.
                dgv(enumGrid.Kenpo, e.RowIndex).Value = Int((Kingaku + Kokakin) / 1000)
                dgv(enumGrid.Nenkin, e.RowIndex).Value = Int((Kingaku + Kokakin) / 1000)

            Case enumGrid.Genbutu
                Dim Kingaku As Integer
                Dim Kokakin As Integer

                Kingaku = If(IsNumeric(dgv(e.ColumnIndex, e.RowIndex).Value), CInt(dgv(e.ColumnIndex, e.RowIndex).Value), 0)
                FieldName = "現物支給額"
                Call SaveSyouyo(ShokuinID, FieldName, Kingaku)
                Kokakin = If(IsNumeric(dgv(enumGrid.Genkin, e.RowIndex).Value), CInt(dgv(enumGrid.Genkin, e.RowIndex).Value), 0)
                dgv(enumGrid.Goukei, e.RowIndex).Value = (Kingaku + Kokakin)
                dgv(enumGrid.Kenpo, e.RowIndex).Value = Int((Kokakin + Kingaku) / 1000)
                dgv(enumGrid.Nenkin, e.RowIndex).Value = Int((Kokakin + Kingaku) / 1000)

            Case enumGrid.Kenpo
                Dim Kingaku As Integer
                Kingaku = If(IsNumeric(dgv(e.ColumnIndex, e.RowIndex).Value), CInt(dgv(e.ColumnIndex, e.RowIndex).Value), 0)
                FieldName = "標準賞与額（健保）"
                Call SaveSyouyo(ShokuinID, FieldName, Kingaku)

            Case enumGrid.Nenkin
                Dim Kingaku As Integer
                Kingaku = If(IsNumeric(dgv(e.ColumnIndex, e.RowIndex).Value), CInt(dgv(e.ColumnIndex, e.RowIndex).Value), 0)
                FieldName = "標準賞与額（厚年）"
                Call SaveSyouyo(ShokuinID, FieldName, Kingaku)
        End Select
    End Sub

    ''' <summary>
    ''' Shows the limits in thousands and only then enables write-back. Shown follows Load, so the
    ''' first grid fill has already finished.
    ''' </summary>
    Private Sub FormHoken_SyoyoShiharai_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        LabelJougen.Text = "健保上限(" & String.Format("{0:#,0}", CInt(SyahoLimit.Kenpo / 1000)) & "千円) 厚年上限(" & String.Format("{0:#,0}", CInt(SyahoLimit.Nenkin / 1000)) & "千円)を超えた場合は" & vbCrLf & "赤字で表示します。" & vbCrLf
        FormLoadEnd = True
    End Sub

    ''' <summary>
    ''' Moves the current cell off read-only columns. It first searches leftwards down to column 7
    ''' (Genkin), then rightwards to the last column, and takes the first column that is both
    ''' editable and visible. From a column left of 7 the first loop does not run. The reassignment
    ''' raises this event again, which then stops because the new cell is editable.
    ''' </summary>
    Private Sub gridSantei_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridSantei.SelectionChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If dgv.CurrentCell Is Nothing Then Exit Sub

        If dgv.Columns(dgv.CurrentCell.ColumnIndex).ReadOnly Then
            Dim i As Integer

            For i = dgv.CurrentCell.ColumnIndex To 7 Step -1
                If (Not dgv.Columns(i).ReadOnly) AndAlso dgv.Columns(i).Visible Then
                    dgv.CurrentCell = dgv.Rows(dgv.CurrentCell.RowIndex).Cells(i)
                    Exit Sub
                End If
            Next

            For i = dgv.CurrentCell.ColumnIndex To (dgv.ColumnCount - 1) Step 1
                If (Not dgv.Columns(i).ReadOnly) AndAlso dgv.Columns(i).Visible Then
                    dgv.CurrentCell = dgv.Rows(dgv.CurrentCell.RowIndex).Cells(i)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Gives only the current cell these selection colours; CellLeave clears them again.
    ''' </summary>
    Private Sub gridSantei_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellEnter
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.CurrentCell.Style.SelectionBackColor = CellSelectionBackColor
        dgv.CurrentCell.Style.SelectionForeColor = CellSelectionForeColor
    End Sub

    ''' <summary>
    ''' Nothing becomes Color.Empty, which returns the cell to the inherited selection colours.
    ''' </summary>
    Private Sub gridSantei_CellLeave(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellLeave
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.CurrentCell.Style.SelectionBackColor = Nothing
        dgv.CurrentCell.Style.SelectionForeColor = Nothing
    End Sub

    ''' <summary>
    ''' Builds the query shared by the CSV export and all three printouts. It returns the month's
    ''' rows with their payment date, name joined with a full-width space, ﾌﾘｶﾞﾅ, sex, birth date
    ''' and insured number, limited to employees with either insurance flag and to ticked rows (作成
    ''' null or 0). Unlike the grid query it ignores the combos and the name filter. The ORDER BY
    ''' follows SyahoSort in the same way as SetGridSyouyo.
    ''' </summary>
    Private Sub CreateSyouyoSQL(ByRef strSQL As StringBuilder)
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  R_社会保険_賞与.*,")
        strSQL.AppendLine("  R_社会保険_賞与支払日.賞与支払日,")
        strSQL.AppendLine("  (LINK_職員マスター.名字 + '　' + LINK_職員マスター.名前) AS 職員氏名,")
        strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        strSQL.AppendLine("  LINK_職員マスター.性別,")
        strSQL.AppendLine("  LINK_職員マスター.生年月日,")
        strSQL.AppendLine("  M_職員.被保険者整理番号")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  (((((R_社会保険_賞与")
        strSQL.AppendLine("  LEFT JOIN R_社会保険_賞与支払日 ON R_社会保険_賞与.賞与年月 = R_社会保険_賞与支払日.賞与年月)")
        strSQL.AppendLine("  LEFT JOIN LINK_職員マスター ON R_社会保険_賞与.職員ID = LINK_職員マスター.職員ID)")
        strSQL.AppendLine("  LEFT JOIN M_職員 ON R_社会保険_賞与.職員ID = M_職員.職員ID)")
        strSQL.AppendLine("  LEFT JOIN LINK_計算区分 ON R_社会保険_賞与.職員ID = LINK_計算区分.職員ID)")
        strSQL.AppendLine("  LEFT JOIN LINK_所属マスター ON R_社会保険_賞与.所属名 = LINK_所属マスター.所属名)")
        strSQL.AppendLine("  LEFT JOIN LINK_配属マスター ON R_社会保険_賞与.配属名 = LINK_配属マスター.配属名")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
        strSQL.AppendLine("  AND R_社会保険_賞与.賞与年月 = " & SyouyoMonth.ToString())
        strSQL.AppendLine("  AND (R_社会保険_賞与.作成 IS NULL OR R_社会保険_賞与.作成 = 0)")
        strSQL.AppendLine("ORDER BY")

        Select Case SyahoSort
            Case enumSyahoSort.Furigana
                strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            Case enumSyahoSort.TuutiNo
                strSQL.AppendLine("  FORMAT(M_職員.被保険者整理番号, '0000000000')")
            Case Else
                strSQL.AppendLine("  LINK_所属マスター.所属ID,")
                strSQL.AppendLine("  LINK_配属マスター.配属ID,")
                strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
        End Select

    End Sub

    ''' <summary>
    ''' Asks for the file type and folder and confirms overwriting, with No as the default. The
    ''' records are built through ClassSyakaiHokenCsv.CreateSyouyoData, and CsvRecordNenkin is
    ''' written in Shift_JIS. A non-zero result shows the failure message and writes nothing, and
    ''' file errors are caught and shown with their text. The Finally disposes the dialog on the
    ''' Exit Sub paths too.
    ''' </summary>
    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        Dim PrintType As Integer = 1

        Dim selectFrm As FormHoken_SanteiKiso_CsvSelect = New FormHoken_SanteiKiso_CsvSelect(FormHoken_SanteiKiso_CsvSelect.enumSyahoType.Syouyo)
        Dim rc As DialogResult = selectFrm.ShowDialog(Me)

        ' Processes pending window messages once the dialog has closed, before the export work
        ' starts.
        Application.DoEvents()

        Try
            If rc = Windows.Forms.DialogResult.OK Then

                Dim filetype As ComboBox = selectFrm.ComboBoxType
                Dim TargetPath As String = selectFrm.TextBoxFolder.Text

                Dim CsvfileName As String = ""

                ' Index 0 writes SHFD0006.csv and index 1 writes SHFD0006.txt in the chosen
                ' folder, both from the same content.
                If filetype.SelectedIndex = 0 Then
                    CsvfileName = TargetPath & "\SHFD0006.csv"
                    If IO.File.Exists(CsvfileName) Then
                        If MessageBox.Show(Me, "すでにファイルが存在します。" & vbCrLf & " 上書きしてもよろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
                    End If
                ElseIf filetype.SelectedIndex = 1 Then
                    CsvfileName = TargetPath & "\SHFD0006.txt"
                    If IO.File.Exists(CsvfileName) Then
                        If MessageBox.Show(Me, "すでにファイルが存在します。" & vbCrLf & " 上書きしてもよろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
                    End If
                End If

                Dim uSQL As StringBuilder = New StringBuilder
                CreateSyouyoSQL(uSQL)

                Dim RS As ADODB.Recordset
                RS = New ADODB.Recordset
                RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    Dim Csv As New ClassSyakaiHokenCsv
                    If Csv.CreateSyouyoData(RS, SyouyoMonth, PrintType) = 0 Then
                        Try
                            IO.File.WriteAllText(CsvfileName, Csv.CsvRecordNenkin.ToString(), System.Text.Encoding.GetEncoding("Shift_JIS"))
                            MessageBox.Show(Me, Csv.CsvRecordCount.ToString() & "件作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            MessageBox.Show(Me, "算定基礎データの作成に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        MessageBox.Show(Me, "算定基礎データの作成に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Finally
                    RS.Close()
                End Try
            End If
        Finally
            selectFrm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Draws a raised 3D border around Panel4.
    ''' </summary>
    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint
        Dim p As Panel = CType(sender, Panel)
        Dim g As Graphics = e.Graphics
        ControlPaint.DrawBorder3D(e.Graphics, p.ClientRectangle, Border3DStyle.Raised)
    End Sub

    ''' <summary>
    ''' Discards any key for which IsKeyNumeric returns False.
    ''' </summary>
    Private Sub TextBoxSyouyoDay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSyouyoDay.KeyPress
        If IsKeyNumeric(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the typed day as the month's payment date on every change. The year and month from
    ''' SyouyoMonth are joined with the text and parsed, and the result, year*10000+month*100+day,
    ''' is inserted or updated in R_社会保険_賞与支払日. An empty box or a day that the month lacks fails
    ''' DateTime.Parse and shows the message instead, leaving SyouyoShiharaiDate and the table
    ''' unchanged.
    ''' </summary>
    Private Sub TextBoxSyouyoDay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSyouyoDay.TextChanged
        Dim RS As ADODB.Recordset
        Dim uSQL As StringBuilder

        Try
            Dim DateStr As String = CInt(SyouyoMonth / 100).ToString() & "/" & (SyouyoMonth Mod 100).ToString() & "/" & TextBoxSyouyoDay.Text
            Dim ShiharaiDate As DateTime = DateTime.Parse(DateStr)
            SyouyoShiharaiDate = ShiharaiDate.Year * 10000 + ShiharaiDate.Month * 100 + ShiharaiDate.Day

            uSQL = New StringBuilder
            uSQL.AppendLine("SELECT")
            uSQL.AppendLine("  *")
            uSQL.AppendLine("FROM")
            uSQL.AppendLine("  R_社会保険_賞与支払日")
            uSQL.AppendLine("WHERE")
            uSQL.AppendLine("  賞与年月 = " & SyouyoMonth.ToString())

            RS = New ADODB.Recordset
            RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
            With RS
                If .EOF Then
                    .AddNew()
                    .Fields("賞与年月").Value = SyouyoMonth
                End If
                .Fields("賞与支払日").Value = SyouyoShiharaiDate
                .Update()
            End With
        Catch ex As Exception
            TextBoxSyouyoDay.Focus()
            MessageBox.Show(Me, "賞与支払日が正しくありません。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Offers two printouts of the same CreateSyouyoSQL rows. The form (RadioButtonSyoyoShiharai)
    ''' first loads the office details and header date, because PrintSyoyoShiharaiType reads them.
    ''' The list (RadioButtonList) needs only JigyousyoName, which is loaded at startup. An empty
    ''' result shows a message naming the year and month instead.
    ''' </summary>
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Dim selectFrm As FormHoken_SyoyoShiharai_PrintSelect = New FormHoken_SyoyoShiharai_PrintSelect()
        Dim rc As DialogResult = selectFrm.ShowDialog(Me)

        Try
            If rc = Windows.Forms.DialogResult.OK Then
                Dim RS As ADODB.Recordset

                Dim uSQL As StringBuilder = New StringBuilder
                CreateSyouyoSQL(uSQL)

                If selectFrm.RadioButtonSyoyoShiharai.Checked Then
                    Me.Cursor = Cursors.WaitCursor
                    Try
                        RS = New ADODB.Recordset
                        RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Try
                            If Not RS.EOF Then
                                LoadJigyoysyo()
                                LoadSyoyoShiharaiHiduke()
                                PrintSyoyoShiharaiType(RS)
                            Else
                                MessageBox.Show(Me, CStr(CInt(SyouyoMonth / 100)) & "年" & CStr((SyouyoMonth Mod 100)) & "月の賞与支払データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Finally
                            RS.Close()
                        End Try
                    Finally
                        Me.Cursor = Cursors.Default
                    End Try
                ElseIf selectFrm.RadioButtonList.Checked Then
                    Me.Cursor = Cursors.WaitCursor
                    Try
                        RS = New ADODB.Recordset
                        RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Try
                            If Not RS.EOF Then
                                PrintSyouyoShiharai(RS)
                            Else
                                MessageBox.Show(Me, CStr(CInt(SyouyoMonth / 100)) & "年" & CStr((SyouyoMonth Mod 100)) & "月の賞与支払データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Finally
                            RS.Close()
                        End Try
                    Finally
                        Me.Cursor = Cursors.Default
                    End Try
                End If
            End If
        Finally
            selectFrm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Prints the list report. Here PageCount is the row slot on the current sheet (0 to 51) and
    ''' RowCount is the page number shown in the header: a header is written when the slot is 0, and
    ''' the sheet is ended after slot 51. Cash, in-kind, their sum and both standard amounts are
    ''' added up for the totals row at slot 51.
    ''' </summary>
    Private Sub PrintSyouyoShiharai(ByVal RS As ADODB.Recordset)
        Dim ListCount As Integer = 0
        Dim PageCount As Integer
        Dim SyouyoGenkinTotal As Integer = 0
        Dim SyouyoGenbutuTotal As Integer = 0
        Dim KenkoTotal As Integer = 0
        Dim NenkinTotal As Integer = 0
        Dim RowCount As Integer

        ' The report is built from the 社会保険.XLT template in P_XLT under the application directory
        ' and shown in a maximized preview.
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "被保険者賞与支払届"

        XlsReport.Report.Start()
        XlsReport.Report.File()

        PageCount = 0
        RowCount = 1

        Do Until RS.EOF = True

            If PageCount = 0 Then
                PrintSyouyo_NextPage(RowCount)
            End If

            ' The slot index PageCount is passed to each Cell call, so each record goes to its own
            ' row slot.
            XlsReport.Cell("**整理番号", 0, PageCount).Value = RS.Fields("被保険者整理番号").Value.ToString()

            XlsReport.Cell("**氏名", 0, PageCount).Value = RS.Fields("職員氏名").Value.ToString()

            Dim SyouyoKinGenkin As Integer = If(IsDBNull(RS.Fields("現金支給額").Value), 0, CInt(RS.Fields("現金支給額").Value))
            SyouyoGenkinTotal += SyouyoKinGenkin
            XlsReport.Cell("**賞与現金", 0, PageCount).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与現金", 0, PageCount).Value = SyouyoKinGenkin

            Dim SyouyoKinGenbutu As Integer = If(IsDBNull(RS.Fields("現物支給額").Value), 0, CInt(RS.Fields("現物支給額").Value))
            SyouyoGenbutuTotal += SyouyoKinGenbutu
            XlsReport.Cell("**賞与現物", 0, PageCount).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与現物", 0, PageCount).Value = SyouyoKinGenbutu

            XlsReport.Cell("**賞与合計", 0, PageCount).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与合計", 0, PageCount).Value = (SyouyoKinGenkin + SyouyoKinGenbutu)

            Dim KenkoBonus As Integer = If(IsDBNull(RS.Fields("標準賞与額（健保）").Value), 0, CInt(RS.Fields("標準賞与額（健保）").Value))
            KenkoTotal += KenkoBonus
            XlsReport.Cell("**標準賞与額（健保）", 0, PageCount).Attr.Format = "#,##0"
            XlsReport.Cell("**標準賞与額（健保）", 0, PageCount).Value = KenkoBonus
            Dim NenkinBonus As Integer = If(IsDBNull(RS.Fields("標準賞与額（厚年）").Value), 0, CInt(RS.Fields("標準賞与額（厚年）").Value))
            NenkinTotal += NenkinBonus
            XlsReport.Cell("**標準賞与額（厚年）", 0, PageCount).Attr.Format = "#,##0"
            XlsReport.Cell("**標準賞与額（厚年）", 0, PageCount).Value = NenkinBonus
            ListCount = ListCount + 1
            PageCount = PageCount + 1
            ' Example: 60 rows fill slots 0-51 on page 1 and slots 0-7 on page 2, and the totals
            ' then go to slot 51 of page 2.
            If PageCount > 51 Then
                XlsReport.Page.End()
                PageCount = 0
                RowCount = RowCount + 1
            End If

            RS.MoveNext()
        Loop

        ' A last sheet filled to all 52 rows has been ended, so the totals start a sheet of their
        ' own; 51 rows leave row index 51 free for them.
        If PageCount = 0 Then
            PrintSyouyo_NextPage(RowCount)
        End If

        XlsReport.Cell("**整理番号", 0, 51).Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Right
        XlsReport.Cell("**整理番号", 0, 51).Value = "<<  合計  >>"

        ' The name cell of the totals row carries the head count, e.g. '60名'.
        XlsReport.Cell("**氏名", 0, 51).Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Left
        XlsReport.Cell("**氏名", 0, 51).Value = ListCount.ToString() & "名"

        XlsReport.Cell("**賞与現金", 0, 51).Attr.Format = "#,##0"
        XlsReport.Cell("**賞与現金", 0, 51).Value = SyouyoGenkinTotal

        XlsReport.Cell("**賞与現物", 0, 51).Attr.Format = "#,##0"
        XlsReport.Cell("**賞与現物", 0, 51).Value = SyouyoGenbutuTotal

        XlsReport.Cell("**賞与合計", 0, 51).Attr.Format = "#,##0"
        XlsReport.Cell("**賞与合計", 0, 51).Value = (SyouyoGenkinTotal + SyouyoGenbutuTotal)
        XlsReport.Cell("**標準賞与額（健保）", 0, 51).Attr.Format = "#,##0"
        XlsReport.Cell("**標準賞与額（健保）", 0, 51).Value = KenkoTotal
        XlsReport.Cell("**標準賞与額（厚年）", 0, 51).Attr.Format = "#,##0"
        XlsReport.Cell("**標準賞与額（厚年）", 0, 51).Value = NenkinTotal

        ' Ends the sheet holding the totals, then closes the report and hands it to the preview
        ' with its page count.
        XlsReport.Page.End()

        XlsReport.Report.End()
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Starts a sheet from the 被保険者賞与支払届確認 template sheet and fills its header. The header holds
    ''' the office name, the era and era year of SyouyoMonth with SyouyoCount, today's date as
    ''' yyyy-MM-dd and the page number padded to two characters. It also holds the payment date in
    ''' era form when SyouyoShiharaiDate is non-zero.
    ''' </summary>
    Private Function PrintSyouyo_NextPage(ByVal page As Integer) As AdvanceSoftware.VBReport7.ErrorNo
        XlsReport.Page.Start("被保険者賞与支払届確認", "1")
        XlsReport.Cell("**事業所").Value = JigyousyoName

        Dim ShussyaDateWareki As stReturnWareki = SeirekiToWarekiStructure(SyouyoMonth * 100 + 1)
        XlsReport.Cell("**賞与回").Value = "賞与：" & ShussyaDateWareki.Kanji & CInt(ShussyaDateWareki.yymmdd / 10000).ToString() & "年   " & SyouyoCount.ToString() & "回"
        XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now)
        XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ番号：" & page.ToString().PadLeft(2)

        If SyouyoShiharaiDate <> 0 Then
            ShussyaDateWareki = SeirekiToWarekiStructure(SyouyoShiharaiDate)
            XlsReport.Cell("**賞与支払日").Value = "支払日：" & ShussyaDateWareki.Kanji & CInt(ShussyaDateWareki.yymmdd / 10000).ToString() & "年" & CInt(ShussyaDateWareki.yymmdd / 100 Mod 100).ToString() & "月" & CStr((ShussyaDateWareki.yymmdd Mod 100)) & "日"
        Else
            XlsReport.Cell("**賞与支払日").Value = ""
        End If

        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Commits the checkbox edit as soon as it is clicked, so CellValueChanged saves 作成 without the
    ''' user leaving the cell.
    ''' </summary>
    Private Sub gridSantei_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellContentClick
        Dim dgv As DataGridView = CType(sender, DataGridView)

        Select Case e.ColumnIndex
            Case enumGrid.Sakusei
                If Not dgv.CurrentCell Is Nothing Then
                    dgv.CurrentCell.Selected = True
                    dgv.CommitEdit(CType(0, DataGridViewDataErrorContexts))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' After two confirmations, deletes every R_社会保険_賞与 row of SyouyoMonth and reloads the grid.
    ''' SetSyouyoData then rebuilds the rows from the 賞与 data, so edited amounts and 作成 flags are
    ''' replaced by freshly derived values. The DELETE leaves the payment-date row and the M_職員
    ''' numbers untouched.
    ''' </summary>
    Private Sub ButtonKeisan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKeisan.Click
        If MessageBox.Show(Me, CInt(SyouyoMonth / 100).ToString() & "年" & (SyouyoMonth Mod 100).ToString & "月 を再計算します。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show(Me, "変更されたデータがある場合は失われます。よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                Try
                    Dim uSQL As StringBuilder = New StringBuilder

                    uSQL.AppendLine("DELETE")
                    uSQL.AppendLine("FROM")
                    uSQL.AppendLine("  R_社会保険_賞与")
                    uSQL.AppendLine("WHERE")
                    uSQL.AppendLine("  賞与年月 = " & SyouyoMonth.ToString())
                    DB.Execute(uSQL.ToString())

                    ' The reload uses the current combo selections and no name filter.
                    Dim BumonItem As ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
                    Dim HaizokuItem As ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)
                    SetGridSyouyo(BumonItem, HaizokuItem)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints the notices, two slots per sheet. WK_CellNo starts at 3 so that the first row opens a
    ''' sheet, and a new sheet also starts whenever 所属名 changes, so each sheet holds a single 所属.
    ''' The health amount is the total in thousands. The pension amount becomes the pension limit in
    ''' thousands when the total exceeds SyahoLimit.Nenkin: a total of 2,000,000 with a limit of
    ''' 1,500,000 prints 2000 千円 and 1500 千円.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTutiPrint.Click
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "社会保険料について（控え）賞与"

        XlsReport.Report.Start()
        XlsReport.Report.File()

        Me.Cursor = Cursors.WaitCursor
        Try
            Dim KenpoLimit As Integer
            Dim NenkinLimit As Integer
            Dim WK_CellNo As Integer
            Dim RS As ADODB.Recordset
            Dim KokakinGenkinTotal As Integer
            Dim SyoyoGaku As Integer
            Dim uSQL As StringBuilder = New StringBuilder
            CreateSyouyoSQL(uSQL)

            RS = New ADODB.Recordset
            RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                ' The office name and employer name printed in each slot come from JigyousyoData.
                Call LoadJigyoysyo()

                WK_CellNo = 3
                Dim WK_SokutiGrpap As String = Nothing

                Do Until RS.EOF = True
                    If WK_CellNo > 2 Or Not (WK_SokutiGrpap = RS.Fields("所属名").Value.ToString()) Then
                        WK_SokutiGrpap = RS.Fields("所属名").Value.ToString()
                        WK_CellNo = 1

                        XlsReport.Page.End()
                        SyoyoShiharai_NextPage()
                    End If

                    KokakinGenkinTotal = If(IsNumeric(RS.Fields("現金支給額").Value), CInt(RS.Fields("現金支給額").Value), 0) + If(IsNumeric(RS.Fields("現物支給額").Value), CInt(RS.Fields("現物支給額").Value), 0)
                    ' SyoyoGaku is the total in thousands, rounded down, while CInt converts the
                    ' limits to thousands with rounding.
                    SyoyoGaku = CInt(Int(KokakinGenkinTotal / 1000))
                    KenpoLimit = CInt(SyahoLimit.Kenpo / 1000)
                    NenkinLimit = CInt(SyahoLimit.Nenkin / 1000)

                    ' The print date is today's date in era form, written into every slot.
                    Dim InsatuDateWareki As stReturnWareki = SeirekiToWarekiStructure(Now.Year * 10000 + Now.Month * 100 + Now.Day)
                    XlsReport.Cell("**印刷年月日" & WK_CellNo.ToString()).Value = InsatuDateWareki.Kanji & CInt(InsatuDateWareki.yymmdd / 10000).ToString().PadLeft(2) & "年" & CInt(InsatuDateWareki.yymmdd / 100 Mod 100).ToString().PadLeft(2) & "月" & (InsatuDateWareki.yymmdd Mod 100).ToString().PadLeft(2) & "日"

                    XlsReport.Cell("**所属" & WK_CellNo.ToString()).Value = RS.Fields("所属名").Value
                    XlsReport.Cell("**氏名" & WK_CellNo.ToString()).Value = If(IsDBNull(RS.Fields("職員氏名").Value), "", RS.Fields("職員氏名").Value.ToString() & "　様")

                    XlsReport.Cell("**健康保険賞与額" & WK_CellNo.ToString()).Value = SyoyoGaku.ToString() & " 千円"
                    XlsReport.Cell("**健康保険保険料" & WK_CellNo.ToString()).Value = If(IsNumeric(RS.Fields("健康保険").Value), String.Format("{0:#,##0}", RS.Fields("健康保険").Value) & " 円", "0")

                    XlsReport.Cell("**厚生年金賞与額" & WK_CellNo.ToString()).Value = If(KokakinGenkinTotal > SyahoLimit.Nenkin, NenkinLimit.ToString() & " 千円", SyoyoGaku.ToString() & " 千円")

                    XlsReport.Cell("**厚生年金保険料" & WK_CellNo.ToString()).Value = If(IsNumeric(RS.Fields("厚生年金").Value), String.Format("{0:#,##0}", RS.Fields("厚生年金").Value) & " 円", "0")

                    XlsReport.Cell("**事業所" & WK_CellNo.ToString()).Value = JigyousyoData.Name
                    XlsReport.Cell("**事業主名" & WK_CellNo.ToString()).Value = JigyousyoData.JigyouNushiName

                    RS.MoveNext()
                    ' The slot number moves on after each employee, and slot 3 triggers a new
                    ' sheet at the top of the loop.
                    WK_CellNo = WK_CellNo + 1
                Loop

            Finally
                RS.Close()
            End Try

        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' Ends the last sheet with its one or two filled slots.
        XlsReport.Page.End()

        XlsReport.Report.End()
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Converts an amount to thousands, rounded down. A numeric value is formatted with separators
    ''' and parsed back by CInt, so 1,234,567 gives 1234. Anything non-numeric uses setValIfNull
    ''' instead, which must itself parse as a number.
    ''' </summary>
    Private Function GetSyoyoGaku(ByVal GenkinShikyuGaku As Object, ByVal setValIfNull As String) As Integer
        Return CInt(Int(CInt(If(IsNumeric(GenkinShikyuGaku), String.Format("{0:#,##0}", GenkinShikyuGaku), setValIfNull)) / 1000))
    End Function

    ''' <summary>
    ''' Starts a sheet from the 社会保険料について（控え）賞与 template sheet; the caller fills its slots.
    ''' </summary>
    Private Function SyoyoShiharai_NextPage() As AdvanceSoftware.VBReport7.ErrorNo
        XlsReport.Page.Start("社会保険料について（控え）賞与", "1")

        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Prints the form report, ten employees per sheet, with RowCount (1-10) as the suffix of each
    ''' cell name and PageCount as the sheet number. Each row gets the insured number and the birth
    ''' date as era code plus yymmdd digits. It also gets the payment-date digits, the total in
    ''' thousands spread over four cells, the name, the cash and in-kind amounts, and 種別 '1' for 性別
    ''' 0 or '2' otherwise.
    ''' </summary>
    Private Sub PrintSyoyoShiharaiType(ByVal RS As ADODB.Recordset)
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "被保険者賞与支払届"

        XlsReport.Report.Start()
        XlsReport.Report.File()

        Dim PageCount As Integer
        Dim RowCount As Integer = 1
        Dim NenkinHyouka As Integer

        PageCount = 1

        Do Until RS.EOF = True

            If RowCount = 1 Then
                SanteiKisoType_NextPage(PageCount)
            End If

            XlsReport.Cell("**整理番号" & RowCount.ToString()).Value = RS.Fields("被保険者整理番号").Value.ToString()
            If IsDate(RS.Fields("生年月日").Value) Then
                Dim ShussyaDate As Date = CDate(RS.Fields("生年月日").Value)
                Dim ShussyaDateWareki As stReturnWareki = SeirekiToWarekiStructure(ShussyaDate.Year * 10000 + ShussyaDate.Month * 100 + ShussyaDate.Day)
                XlsReport.Cell("**生年月日" & RowCount.ToString()).Value = ShussyaDateWareki.Code.ToString() & CInt(ShussyaDateWareki.yymmdd / 10000).ToString().PadLeft(2, "0"c) & CInt(ShussyaDateWareki.yymmdd / 100 Mod 100).ToString().PadLeft(2, "0"c) & (ShussyaDateWareki.yymmdd Mod 100).ToString().PadLeft(2, "0"c)
            Else
                XlsReport.Cell("**生年月日" & RowCount.ToString()).Value = ""
            End If

            ' The payment date comes from each row's joined 賞与支払日, not from SyouyoShiharaiDate.
            XlsReportSyoyoHiCells(RowCount.ToString(), "年", "月", "日", If(IsNumeric(RS.Fields("賞与支払日").Value), CInt(RS.Fields("賞与支払日").Value), 0))

            Dim Kingaku As Integer = If(IsNumeric(RS.Fields("現金支給額").Value), CInt(RS.Fields("現金支給額").Value), 0) + If(IsNumeric(RS.Fields("現物支給額").Value), CInt(RS.Fields("現物支給額").Value), 0)
            ' The thousands value is right-aligned to four characters, and each character fills
            ' one cell: 56,000 gives '  56', so the first two cells get spaces.
            Dim KingakuFormat As String = Int(Kingaku / 1000).ToString().PadLeft(4)

            XlsReport.Cell("**金額1" & RowCount.ToString()).Value = KingakuFormat.Substring(0, 1)
            XlsReport.Cell("**金額2" & RowCount.ToString()).Value = KingakuFormat.Substring(1, 1)
            XlsReport.Cell("**金額3" & RowCount.ToString()).Value = KingakuFormat.Substring(2, 1)
            XlsReport.Cell("**金額4" & RowCount.ToString()).Value = KingakuFormat.Substring(3, 1)


            XlsReport.Cell("**氏名" & RowCount.ToString()).Value = RS.Fields("職員氏名").Value.ToString()
            ' NenkinHyouka is reused for both the cash cell and the in-kind cell.
            NenkinHyouka = If(IsNumeric(RS.Fields("現金支給額").Value), CInt(RS.Fields("現金支給額").Value), 0)
            XlsReport.Cell("**現金支給額" & RowCount.ToString()).Value = String.Format("{0:#,0}", NenkinHyouka)
            NenkinHyouka = If(IsNumeric(RS.Fields("現物支給額").Value), CInt(RS.Fields("現物支給額").Value), 0)
            XlsReport.Cell("**現物支給額" & RowCount.ToString()).Value = String.Format("{0:#,0}", NenkinHyouka)

            If CInt(RS.Fields("性別").Value) = 0 Then
                XlsReport.Cell("**種別" & RowCount.ToString()).Value = "1"
            Else
                XlsReport.Cell("**種別" & RowCount.ToString()).Value = "2"
            End If

            RowCount = RowCount + 1

            ' After the tenth row the sheet is ended, and the next row, back at RowCount 1, starts
            ' a new sheet with its header.
            If RowCount > 10 Then
                XlsReport.Page.End()
                RowCount = 1
                PageCount = PageCount + 1
            End If

            RS.MoveNext()
        Loop

        XlsReport.Page.End()

        XlsReport.Report.End()
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Writes a date given as year*10000+month*100+day into six one-digit cells, each named '**' +
    ''' label + position + row. The era year, month and day are each written as two zero-padded
    ''' digits. A zero date blanks all six cells, and row '0' is the form header.
    ''' </summary>
    Private Sub XlsReportSyoyoHiCells(ByVal row As String, ByVal Nen As String, ByVal Tuki As String, ByVal Hi As String, ByVal SyouyoShiharaiDate As Integer)
        If SyouyoShiharaiDate <> 0 Then
            Dim NengappiWareki As stReturnWareki = SeirekiToWarekiStructure(SyouyoShiharaiDate)
            Dim WK_Year As String = CInt(NengappiWareki.yymmdd / 10000).ToString().PadLeft(2, "0"c)
            Dim WK_Month As String = CInt(NengappiWareki.yymmdd / 100 Mod 100).ToString().PadLeft(2, "0"c)
            Dim WK_Day As String = (NengappiWareki.yymmdd Mod 100).ToString().PadLeft(2, "0"c)

            XlsReport.Cell("**" & Nen & "1" & row.ToString()).Value = If(WK_Year.Substring(0, 1) = "0", "0", WK_Year.Substring(0, 1))
            XlsReport.Cell("**" & Nen & "2" & row.ToString()).Value = WK_Year.Substring(1, 1)

            XlsReport.Cell("**" & Tuki & "1" & row.ToString()).Value = If(WK_Month.Substring(0, 1) = "0", "0", WK_Month.Substring(0, 1))
            XlsReport.Cell("**" & Tuki & "2" & row.ToString()).Value = WK_Month.Substring(1, 1)

            XlsReport.Cell("**" & Hi & "1" & row.ToString()).Value = If(WK_Day.Substring(0, 1) = "0", "0", WK_Day.Substring(0, 1))
            XlsReport.Cell("**" & Hi & "2" & row.ToString()).Value = WK_Day.Substring(1, 1)
        Else
            XlsReport.Cell("**" & Nen & "1" & row.ToString()).Value = ""
            XlsReport.Cell("**" & Nen & "2" & row.ToString()).Value = ""

            XlsReport.Cell("**" & Tuki & "1" & row.ToString()).Value = ""
            XlsReport.Cell("**" & Tuki & "2" & row.ToString()).Value = ""

            XlsReport.Cell("**" & Hi & "1" & row.ToString()).Value = ""
            XlsReport.Cell("**" & Hi & "2" & row.ToString()).Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Writes SyoyoGaku right-aligned into four digit cells named '**' + Kingaku + 1..4 + row. For
    ''' example, 56 fills cells 3 and 4, and 0 writes just '0' into cell 4. Leading cells are not
    ''' written.
    ''' </summary>
    Private Sub XlsReportSyoyoKingakuCells(ByVal row As String, ByVal Kingaku As String, ByVal SyoyoGaku As Integer)
        If SyoyoGaku = Integer.Parse("0") Then
            XlsReport.Cell("**" & Kingaku & "4" & row.ToString()).Value = "0"c
        Else
            Dim KingakuStr As String = SyoyoGaku.ToString

            If SyoyoGaku >= 1000 Then
                XlsReport.Cell("**" & Kingaku & "1" & row.ToString()).Value = KingakuStr.Substring(0, 1)
                XlsReport.Cell("**" & Kingaku & "2" & row.ToString()).Value = KingakuStr.Substring(1, 1)
                XlsReport.Cell("**" & Kingaku & "3" & row.ToString()).Value = KingakuStr.Substring(2, 1)
                XlsReport.Cell("**" & Kingaku & "4" & row.ToString()).Value = KingakuStr.Substring(3, 1)
            ElseIf SyoyoGaku >= 100 Then
                XlsReport.Cell("**" & Kingaku & "2" & row.ToString()).Value = KingakuStr.Substring(0, 1)
                XlsReport.Cell("**" & Kingaku & "3" & row.ToString()).Value = KingakuStr.Substring(1, 1)
                XlsReport.Cell("**" & Kingaku & "4" & row.ToString()).Value = KingakuStr.Substring(2, 1)
            ElseIf SyoyoGaku >= 10 Then
                XlsReport.Cell("**" & Kingaku & "3" & row.ToString()).Value = KingakuStr.Substring(0, 1)
                XlsReport.Cell("**" & Kingaku & "4" & row.ToString()).Value = KingakuStr.Substring(1, 1)
            ElseIf SyoyoGaku >= 1 Then
                XlsReport.Cell("**" & Kingaku & "4" & row.ToString()).Value = KingakuStr.Substring(0, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a form sheet and fills the office header. The office number is the wide-form first
    ''' code, a hyphen and the second code. The header also holds the payment date from
    ''' ShiharaiSyoyoHeadDate in row '0', the postal code split into 親 and 子 cells, the address, the
    ''' office and employer names, and the phone number split into three cells.
    ''' </summary>
    Private Function SanteiKisoType_NextPage(ByVal PageCount As Integer) As AdvanceSoftware.VBReport7.ErrorNo
        Dim LabelNoType() As String = New String() {"親", "子"}
        Dim PhoneNoCellsType() As String = New String() {"1", "2", "3"}

        XlsReport.Page.Start("被保険者賞与支払届", "1")

        XlsReport.Cell("**事業所整理番号").Value = StrConv(JigyousyoData.SeiriKigou_1_1, VbStrConv.Wide, 0) & "-" & JigyousyoData.SeiriKigou_2
        XlsReportSyoyoHiCells(0.ToString(), "年", "月", "日", ShiharaiSyoyoHeadDate)
        XlsReportHyhenCell("**郵便番号_", LabelNoType, JigyousyoData.PostNo)
        XlsReport.Cell("**住所").Value = JigyousyoData.Address
        XlsReport.Cell("**事業所名称").Value = JigyousyoData.Name
        XlsReport.Cell("**事業主氏名").Value = JigyousyoData.JigyouNushiName
        XlsReportHyhenCell("**電話番号_", PhoneNoCellsType, JigyousyoData.TelNo)

        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Loads the office details from the M_事業所 row with ID 1 into JigyousyoData; when that row is
    ''' missing, the earlier values stay. The second pension code is converted to wide characters
    ''' and then to hiragana, and the first is left-padded to two characters.
    ''' </summary>
    Private Function LoadJigyoysyo() As Boolean
        Dim RS As ADODB.Recordset

        Dim uSQL As StringBuilder = New StringBuilder
        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  *")
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  M_事業所")
        uSQL.AppendLine("WHERE")
        uSQL.AppendLine("  ID = 1")

        RS = New ADODB.Recordset
        RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If Not RS.EOF Then
                JigyousyoData.JigyoshoSeiriNo = GetSeiriNo(RS.Fields("健康保険_整理記号_1").Value, RS.Fields("健康保険_整理記号_2").Value, RS.Fields("厚生年金_整理記号_1").Value, RS.Fields("厚生年金_整理記号_2").Value)
                JigyousyoData.Name = RS.Fields("事業所名").Value.ToString.Trim()
                JigyousyoData.JigyouNushiName = RS.Fields("事業主名").Value.ToString()
                JigyousyoData.PostNo = RS.Fields("郵便番号").Value.ToString.Trim()
                JigyousyoData.Address = RS.Fields("所在地").Value.ToString.Trim()
                JigyousyoData.TelNo = RS.Fields("電話番号").Value.ToString.Trim()

                JigyousyoData.SeiriKigou_1 = RS.Fields("厚生年金_整理記号_漢字").Value.ToString()
                JigyousyoData.SeiriKigou_2 = StrConv(StrConv(RS.Fields("厚生年金_整理記号_2").Value.ToString(), VbStrConv.Wide, 0), VbStrConv.Hiragana, 0)
                JigyousyoData.SeiriKigou_1_1 = RS.Fields("厚生年金_整理記号_1").Value.ToString().PadLeft(2)
            End If
        Finally
            RS.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds an office number from the health codes, or from the pension codes when the health
    ''' pair is empty. The two parts are joined with '-', or only the second part is used when the
    ''' first is empty. Example: 'AB' and '12' give 'AB-12', and '' with '12' gives '12'. DBNull
    ''' parts count as empty.
    ''' </summary>
    Private Function GetSeiriNo(ByVal kenho1 As Object, ByVal kenho2 As Object, ByVal kosei1 As Object, ByVal kosei2 As Object) As String
        Dim kenhoSeiriNo As String = If(IsDBNull(kenho1), "", kenho1.ToString) & If(IsDBNull(kenho2), "", kenho2.ToString)
        Dim koseiSeiriNo As String = If(IsDBNull(kosei1), "", kosei1.ToString) & If(IsDBNull(kosei2), "", kosei2.ToString)

        GetSeiriNo = ""

        If kenhoSeiriNo <> "" Then
            GetSeiriNo = If(kenho1.ToString = "", "", kenho1.ToString)
            GetSeiriNo = If(GetSeiriNo = "", kenho2.ToString, GetSeiriNo & "-" & kenho2.ToString)
        End If

        If GetSeiriNo = "" AndAlso koseiSeiriNo <> "" Then
            GetSeiriNo = If(kosei1.ToString = "", "", kosei1.ToString)
            GetSeiriNo = If(GetSeiriNo = "", kosei2.ToString, GetSeiriNo & "-" & kosei2.ToString)
        End If
    End Function

    ''' <summary>
    ''' Reads the stored payment date of SyouyoMonth into ShiharaiSyoyoHeadDate for the form header.
    ''' Without a row the previous value is kept, and a non-numeric value gives 0.
    ''' </summary>
    Private Function LoadSyoyoShiharaiHiduke() As Boolean
        Dim uSQL As StringBuilder = New StringBuilder

        uSQL.AppendLine("SELECT")
        uSQL.AppendLine("  *")
        uSQL.AppendLine("FROM")
        uSQL.AppendLine("  R_社会保険_賞与支払日")
        uSQL.AppendLine("WHERE")
        uSQL.AppendLine("  賞与年月 = " & SyouyoMonth.ToString())

        Dim RS As ADODB.Recordset
        RS = New ADODB.Recordset
        RS.Open(uSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockPessimistic)
        Try
            If Not RS.EOF Then
                Me.ShiharaiSyoyoHeadDate = If(IsNumeric(RS.Fields("賞与支払日").Value), CInt(RS.Fields("賞与支払日").Value), 0)
            End If
        Finally
            RS.Close()
        End Try

    End Function

    ''' <summary>
    ''' Splits printItem on '-' and writes part n into the cell named cell + suffix n. Nothing is
    ''' written unless the text contains a hyphen and has at least as many parts as there are
    ''' suffixes; extra parts are ignored. Example: 'aaa-bbbb' with suffixes 親 and 子 puts 'aaa' and
    ''' 'bbbb' into **郵便番号_親 and **郵便番号_子.
    ''' </summary>
    Private Sub XlsReportHyhenCell(ByVal cell As String, ByVal suffixCell() As String, ByVal printItem As String)
        If Not (printItem Is Nothing) AndAlso printItem.Contains("-") Then
            Dim hyhens() As String = printItem.Split("-"c)

            If hyhens.Length >= suffixCell.Length Then
                Dim index As Integer = 0
                For Each suf As String In suffixCell
                    XlsReport.Cell(cell & suf).Value = hyhens(index)
                    index += 1
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Draws a raised 3D border around the label.
    ''' </summary>
    Private Sub LabelSyouyoHelp_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LabelSyouyoHelp.Paint
        Dim p As Label = CType(sender, Label)
        Dim g As Graphics = e.Graphics
        ControlPaint.DrawBorder3D(e.Graphics, p.ClientRectangle, Border3DStyle.Raised)
    End Sub

    ''' <summary>
    ''' Lets the user choose the sort order. Only a changed choice is saved through SaveSyahoSort,
    ''' copied into SyahoSort and applied by reloading the grid. A failed save keeps the old order
    ''' and shows an error.
    ''' </summary>
    Private Sub ButtonSortOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSortOrder.Click
        Dim Sort As enumSyahoSort
        Sort = SyahoSort

        Dim selectFrm As FormHoken_Sort = New FormHoken_Sort()

        Try
            selectFrm.SelectSort = CInt(SyahoSort)
            If selectFrm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim WK_Sort As enumSyahoSort
            WK_Sort = CType(selectFrm.SelectSort, enumSyahoSort)

            If Sort <> selectFrm.SelectSort Then
                If SaveSyahoSort(WK_Sort) Then
                    SyahoSort = WK_Sort
                    Dim BumonItem As ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
                    Dim HaizokuItem As ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)
                    SetGridSyouyo(BumonItem, HaizokuItem)
                Else
                    MessageBox.Show(Me, "表示順番の設定に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Finally
            selectFrm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Row painting is handed to RowSelectDraw.
    ''' </summary>
    Private Sub gridSantei_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSantei.RowPostPaint
        RowSelectDraw(sender, e)
    End Sub


    ''' <summary>
    ''' Closes the shared employee search form together with this form.
    ''' </summary>
    Private Sub FormHoken_SyoyoShiharai_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ModuleSearch.FormSearch_Close()

    End Sub

    ''' <summary>
    ''' Reuses an open search form if there is one. Otherwise it opens a new MDI child and passes
    ''' this form's handle as RecvHandle, the window whose WndProc takes the WM_COPYDATA name
    ''' filter.
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim frm As Form = ModuleSearch.FormFindSearch()

        If frm Is Nothing Then
            frm = New FormSyokuin_Search()
            frm.MdiParent = Me.MdiParent
            DirectCast(frm, FormSyokuin_Search).RecvHandle = Me.Handle
            frm.Show()
        Else
            frm.Activate()
        End If
    End Sub

End Class
