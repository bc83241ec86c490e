' Dialog for viewing and editing, per staff ID and processing year, one contract working-pattern
' record in R_契約勤務形態 and a numbered list of comment rows in R_有給事由. The caller sets SyokuinID,
' SyoriNendo, SyokuinName and KinmuSyubetu before showing it. Load reads both tables through
' SetGridComment, clears the Modified flags and puts a blank row at the top of the grid. Nothing
' is saved in a batch: each text box writes its own column through SaveKinmuKeitai when it is
' validated, and each edited grid cell writes one column through SaveYukyuJiyuu, which creates the
' database row on its first write. Times are stored as HHMM integers and hour amounts in
' hundredths, and the time boxes' Leave handlers reformat typed times and can fill in the hours
' between start and end.
Imports VB6 = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

''' <summary>
''' Every query, insert and delete here is built from SyokuinID and SyoriNendo and runs against
''' ClassDatabase.DB, so both properties must hold the intended values before the form loads; they
''' are read again on every save.
''' </summary>
Public Class FormOther_YukyuKanriComment
    ''' <summary>
    ''' Key used in every SELECT and DELETE on both tables, and written into any new row the two
    ''' save methods create.
    ''' </summary>
    Public Property SyokuinID() As Integer
    ''' <summary>
    ''' Shown only as the text of the name label; it is not read from the database.
    ''' </summary>
    Public Property SyokuinName() As String
    ''' <summary>
    ''' Second key of every query, and shown in the window title.
    ''' </summary>
    Public Property SyoriNendo() As Integer
    ''' <summary>
    ''' Zero hides the contract-hours panel and the note box in Load; any other value shows them.
    ''' The stored values are loaded into the boxes in either case.
    ''' </summary>
    Public Property KinmuSyubetu() As Integer
    ''' <summary>
    ''' False until Load finishes, so the Validated handlers write nothing while the boxes are being
    ''' filled from the database.
    ''' </summary>
    Private FormLoaded As Boolean = False
    ''' <summary>
    ''' Last editing control the grid handed out in EditingControlShowing.
    ''' </summary>
    Private editingControl As Control

    ' 閉じる
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Every edit has already been written as its field or cell was validated, so Cancel only
        ' closes the dialog; it undoes no saved change.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub InitAllControl()
        LabelName.Text = ""
        TextBoxStartTime_1.Clear()
        TextBoxEndTime_1.Clear()
        TextBoxTime_1.Clear()
        TextBoxStartTime_2.Clear()
        TextBoxEndTime_2.Clear()
        TextBoxTime_2.Clear()
        TextBoxWeek.Clear()
        TextBoxWeekTime.Clear()
        TextBoxBiko.Clear()
    End Sub

    ''' <summary>
    ''' With Modified False, the Validated handlers treat the current text as unedited, so leaving a
    ''' box without typing in it does not write its value back.
    ''' </summary>
    Private Sub ClearAllModify()
        TextBoxStartTime_1.Modified = False
        TextBoxEndTime_1.Modified = False
        TextBoxTime_1.Modified = False
        TextBoxStartTime_2.Modified = False
        TextBoxEndTime_2.Modified = False
        TextBoxTime_2.Modified = False
        TextBoxWeek.Modified = False
        TextBoxWeekTime.Modified = False
        TextBoxBiko.Modified = False
    End Sub

    Private Sub FormOther_YukyuKanriComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FormLoaded = False
        Me.Cursor = Cursors.WaitCursor

        Try
            ' -----------------------------------------------------------
            ' タイトル
            ' -----------------------------------------------------------
            Me.Text = "休暇事由(" & SyoriNendo.ToString & "年度)"

            ' グリッド
            gridComment.RowTemplate.HeaderCell = New ClassDataGridViewHeaderCell
            ' Stacks 氏 and 名 on separate lines with a full-width space on the middle line, giving
            ' a vertical caption.
            LabelNameTitle.Text = "氏" & vbCrLf & "　" & vbCrLf & "名"

            ' 勤務形態により、Visibleプロパティー制御
            If KinmuSyubetu = 0 Then
                PanelKeiyakuJikan.Visible = False
                TextBoxBiko.Visible = False
            Else
                PanelKeiyakuJikan.Visible = True
                TextBoxBiko.Visible = True
            End If

            TextBoxBiko.LanguageOption = RichTextBoxLanguageOptions.UIFonts

            ' グリッドコメント設定
            SetGridComment()

            ' Runs after SetGridComment so the values just loaded are not counted as user edits.
            ClearAllModify()

            ' Offers a blank row at the top as soon as the dialog opens. The handler is called
            ' itself, since a click on a button not yet shown does nothing.
            ButtonNew_Click(ButtonNew, EventArgs.Empty)

        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' Set only after loading completes; from here on the Validated handlers save edits.
        FormLoaded = True
    End Sub

    ''' <summary>
    ''' Draws a one-pixel dark green frame. Width and height are cut by one because DrawRectangle
    ''' covers Width+1 by Height+1 pixels, which would put the right and bottom edges outside the
    ''' area.
    ''' </summary>
    Private Sub PanelName_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelName.Paint
        Dim rc As Rectangle

        rc = e.ClipRectangle
        rc.Width = rc.Width - 1
        rc.Height = rc.Height - 1
        Dim pen As Pen = New Pen(Color.DarkGreen, 1.0F)
        e.Graphics.DrawRectangle(pen, rc)
        pen.Dispose()

    End Sub

    ' コメント設定
    Private Sub SetGridComment()
        ' Reloads the form from the database: the first R_契約勤務形態 row for the staff member and year
        ' fills the contract boxes, and every R_有給事由 row becomes a grid row in 番号 order. SetRedraw
        ' is called with 0 before the reload and with 1 in the outer Finally, so the second call
        ' runs even if a query or field read throws.
        Me.Cursor = Cursors.WaitCursor

        LabelName.Text = SyokuinName

        SetRedraw(gridComment.Handle, 0)

        Try
            ' Existing rows are removed first, so a second call replaces the list instead of
            ' appending to it.
            gridComment.Rows.Clear()

            Dim sql As System.Text.StringBuilder
            Dim rs As ADODB.Recordset
            sql = New System.Text.StringBuilder

            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  R_契約勤務形態")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & SyokuinID.ToString)
            sql.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)
            Dim rsKinmuSyubetsu As ADODB.Recordset

            rsKinmuSyubetsu = New ADODB.Recordset
            ' Forward-only, read-only cursor: the recordset is only read once from top to bottom.
            rsKinmuSyubetsu.Open(sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            sql = New System.Text.StringBuilder

            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  R_有給事由")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & SyokuinID.ToString)
            sql.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  R_有給事由.番号")

            rs = New ADODB.Recordset
            rs.Open(sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            Try
                ' With no contract row the contract boxes are not touched at all.
                If Not rsKinmuSyubetsu.EOF Then
                    Dim tmpVal As Integer

                    ' Times are stored as HHMM integers: 930 gives 930 \ 100 = 9 and 930 Mod 100 =
                    ' 30, shown as 09:30. Null and 0 both leave the box empty, so midnight cannot
                    ' be shown.
                    tmpVal = If(IsDBNull(rsKinmuSyubetsu.Fields("開始時刻_1").Value), 0, CInt(rsKinmuSyubetsu.Fields("開始時刻_1").Value))
                    If tmpVal <> 0 Then
                        TextBoxStartTime_1.Text = (tmpVal \ 100).ToString.PadLeft(2, "0"c) & ":" & (tmpVal Mod 100).ToString.PadLeft(2, "0"c)
                    Else
                        TextBoxStartTime_1.Text = ""
                    End If

                    tmpVal = If(IsDBNull(rsKinmuSyubetsu.Fields("終了時刻_1").Value), 0, CInt(rsKinmuSyubetsu.Fields("終了時刻_1").Value))
                    If tmpVal <> 0 Then
                        TextBoxEndTime_1.Text = (tmpVal \ 100).ToString.PadLeft(2, "0"c) & ":" & (tmpVal Mod 100).ToString.PadLeft(2, "0"c)
                    Else
                        TextBoxEndTime_1.Text = ""
                    End If

                    ' Contract hours are stored in hundredths: 750 / 100 = 7.5, rounded to one
                    ' decimal, shows 7.5; null or 0 shows nothing.
                    tmpVal = If(IsDBNull(rsKinmuSyubetsu.Fields("契約時間_1").Value), 0, CInt(rsKinmuSyubetsu.Fields("契約時間_1").Value))
                    If tmpVal <> 0 Then
                        TextBoxTime_1.Text = Math.Round(tmpVal / 100, 1).ToString
                    Else
                        TextBoxTime_1.Text = ""
                    End If

                    tmpVal = If(IsDBNull(rsKinmuSyubetsu.Fields("開始時刻_2").Value), 0, CInt(rsKinmuSyubetsu.Fields("開始時刻_2").Value))
                    If tmpVal <> 0 Then
                        TextBoxStartTime_2.Text = (tmpVal \ 100).ToString.PadLeft(2, "0"c) & ":" & (tmpVal Mod 100).ToString.PadLeft(2, "0"c)
                    Else
                        TextBoxStartTime_2.Text = ""
                    End If

                    tmpVal = If(IsDBNull(rsKinmuSyubetsu.Fields("終了時刻_2").Value), 0, CInt(rsKinmuSyubetsu.Fields("終了時刻_2").Value))
                    If tmpVal <> 0 Then
                        TextBoxEndTime_2.Text = (tmpVal \ 100).ToString.PadLeft(2, "0"c) & ":" & (tmpVal Mod 100).ToString.PadLeft(2, "0"c)
                    Else
                        TextBoxEndTime_2.Text = ""
                    End If

                    tmpVal = If(IsDBNull(rsKinmuSyubetsu.Fields("契約時間_2").Value), 0, CInt(rsKinmuSyubetsu.Fields("契約時間_2").Value))
                    If tmpVal <> 0 Then
                        TextBoxTime_2.Text = Math.Round(tmpVal / 100, 1).ToString
                    Else
                        TextBoxTime_2.Text = ""
                    End If

                    ' Weekly days are shown as the plain stored integer, with null or 0 shown as
                    ' empty.
                    tmpVal = If(IsDBNull(rsKinmuSyubetsu.Fields("契約週日").Value), 0, CInt(rsKinmuSyubetsu.Fields("契約週日").Value))
                    If tmpVal <> 0 Then
                        TextBoxWeek.Text = tmpVal.ToString
                    Else
                        TextBoxWeek.Text = ""
                    End If

                    ' Weekly hours use the same hundredths scale: 3750 shows 37.5.
                    tmpVal = If(IsDBNull(rsKinmuSyubetsu.Fields("契約週時間").Value), 0, CInt(rsKinmuSyubetsu.Fields("契約週時間").Value))
                    If tmpVal <> 0 Then
                        TextBoxWeekTime.Text = Math.Round(tmpVal / 100, 1).ToString
                    Else
                        TextBoxWeekTime.Text = ""
                    End If

                    ' A null note becomes empty text, since DBNull converts to an empty string.
                    TextBoxBiko.Text = rsKinmuSyubetsu.Fields("備考").Value.ToString.Trim()

                End If

                Dim row As DataGridViewRow

                With rs
                    Do While Not rs.EOF
                        ' Rows with a null 番号 are skipped, because the number is the key every
                        ' later save and delete on that row relies on.
                        If Not IsDBNull(.Fields("番号").Value) Then
                            row = New DataGridViewRow
                            ' Cells are created from the grid's columns and filled while the row
                            ' is still detached from the grid, then the row is added in one step.
                            row.CreateCells(gridComment)
                            row.Cells(enumGrid.No).Value = If(IsDBNull(.Fields("番号").Value), 0, CInt(.Fields("番号").Value))
                            row.Cells(enumGrid.NenGappi).Value = .Fields("年月日コメント").Value.ToString.Trim
                            row.Cells(enumGrid.Yukyu).Value = .Fields("有給コメント").Value.ToString.Trim
                            row.Cells(enumGrid.Kubun).Value = .Fields("有給区分").Value.ToString.Trim
                            row.Cells(enumGrid.Riyu).Value = .Fields("有給理由").Value.ToString.Trim
                            ' Every row's last cell carries the 削除 caption that is clicked to
                            ' delete it.
                            row.Cells(enumGrid.Delete).Value = "削除"

                            gridComment.Rows.Add(row)
                        End If

                        rs.MoveNext()
                    Loop
                End With

            Finally
                ' Both recordsets are closed here, also when reading a field throws.
                rsKinmuSyubetsu.Close()
                rs.Close()
            End Try

        Finally
            SetRedraw(gridComment.Handle, 1)
            gridComment.Refresh()

            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Same inset dark green frame as PanelName, drawn around the contract-hours panel.
    ''' </summary>
    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelKeiyakuJikan.Paint
        Dim rc As Rectangle

        rc = e.ClipRectangle
        rc.Width = rc.Width - 1
        rc.Height = rc.Height - 1
        Dim pen As Pen = New Pen(Color.DarkGreen, 1.0F)
        e.Graphics.DrawRectangle(pen, rc)
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a single vertical divider down the label's left edge.
    ''' </summary>
    Private Sub LabelName_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LabelName.Paint
        Dim rc As Rectangle

        rc = e.ClipRectangle
        Dim pen As Pen = New Pen(Color.DarkGreen, 1.0F)
        e.Graphics.DrawLine(pen, rc.Left, rc.Top, rc.Left, rc.Height)
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a vertical divider at the label's right edge; Label2 uses the same drawing.
    ''' </summary>
    Private Sub Label1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint
        Dim rc As Rectangle

        rc = e.ClipRectangle
        Dim pen As Pen = New Pen(Color.DarkGreen, 1.0F)
        e.Graphics.DrawLine(pen, rc.Right, rc.Top, rc.Right, rc.Height)
        pen.Dispose()
    End Sub

    Private Sub Label2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint
        Dim rc As Rectangle

        rc = e.ClipRectangle
        Dim pen As Pen = New Pen(Color.DarkGreen, 1.0F)
        e.Graphics.DrawLine(pen, rc.Right, rc.Top, rc.Right, rc.Height)
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a horizontal divider along the panel's top edge.
    ''' </summary>
    Private Sub Panel8_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel8.Paint
        Dim rc As Rectangle

        rc = e.ClipRectangle
        Dim pen As Pen = New Pen(Color.DarkGreen, 1.0F)
        e.Graphics.DrawLine(pen, rc.Left, rc.Top, rc.Width, rc.Top)
        pen.Dispose()

    End Sub

    ''' <summary>
    ''' Puts the caret after the existing text without selecting anything and paints the box with
    ''' FocusColor; every text box here follows this Enter pattern, and its Leave handler restores
    ''' LostColor.
    ''' </summary>
    Private Sub TextBoxStartTime_1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartTime_1.Enter
        Dim tb As TextBox = sender
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
        tb.BackColor = FocusColor
    End Sub

    ' 労働時間をセットする
    Private Sub SetRoudouJikan_1(ByVal startTime As String, ByVal endTime As String)
        If IsDate(startTime) AndAlso IsDate(endTime) AndAlso TextBoxTime_1.Text.Trim() = "" Then
            Dim td As TimeSpan = CDate(endTime) - CDate(startTime)
            Dim kei As Double
            Dim tmpKei As Double
            If td.Hours < 0 Then
                kei = 24.0 - (0 - (td.Hours + (1 / (60 / td.Minutes))))
                kei = Math.Round(kei, 1)
                ' The ###.0 format writes no leading zero, so half an hour shows as .5.
                TextBoxTime_1.Text = String.Format("{0:###.0}", kei)
                ' 契約保存
                SaveKinmuKeitai("契約時間_1", kei * 100.0)
            Else
                ' A whole-hour difference still works: with td.Minutes = 0, 60 / 0 is positive
                ' infinity in Double arithmetic and 1 divided by it is 0.
                tmpKei = td.Hours + (1 / (60 / td.Minutes))
                tmpKei = Math.Round(tmpKei, 1)
                TextBoxTime_1.Text = String.Format("{0:###.0}", tmpKei)
                ' 契約保存
                SaveKinmuKeitai("契約時間_1", tmpKei * 100.0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same calculation as SetRoudouJikan_1 for the second time slot, writing TextBoxTime_2 and
    ''' saving 契約時間_2.
    ''' </summary>
    Private Sub SetRoudouJikan_2(ByVal startTime As String, ByVal endTime As String)
        If IsDate(startTime) AndAlso IsDate(endTime) AndAlso TextBoxTime_2.Text.Trim() = "" Then
            Dim td As TimeSpan = CDate(endTime) - CDate(startTime)
            Dim kei As Double
            Dim tmpKei As Double
            If td.Hours < 0 Then
                kei = 24.0 - (0 - (td.Hours + (1 / (60 / td.Minutes))))
                kei = Math.Round(kei, 1)
                TextBoxTime_2.Text = String.Format("{0:###.0}", kei)
                ' 契約保存
                SaveKinmuKeitai("契約時間_2", kei * 100.0)
            Else
                tmpKei = td.Hours + (1 / (60 / td.Minutes))
                tmpKei = Math.Round(tmpKei, 1)
                TextBoxTime_2.Text = String.Format("{0:###.0}", tmpKei)
                ' 契約保存
                SaveKinmuKeitai("契約時間_2", tmpKei * 100.0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs before Validating and Validated. A positive InputTimeToInteger result is treated as
    ''' HHMM and written back as HH:MM, e.g. 930 becomes 09:30, and then the hours between this
    ''' start and the current end are filled in when possible. A result of 0 or less leaves the
    ''' typed text as it is.
    ''' </summary>
    Private Sub TextBoxStartTime_1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartTime_1.Leave
        Dim tb As TextBox = sender

        ' Assigning Text resets Modified, so the flag is kept here and restored after the rewrite;
        ' otherwise the Validated handler that follows would see the box as unedited and skip
        ' saving it.
        Dim modified As Boolean = tb.Modified
        If tb.Text <> "" Then
            Dim dateTime As Integer = InputTimeToInteger(tb.Text)
            If dateTime > 0 Then
                tb.Text = (dateTime \ 100).ToString.PadLeft(2, "0"c) & ":" & (dateTime Mod 100).ToString.PadLeft(2, "0"c)
                tb.Modified = modified

                ' 労働時間をセットする
                SetRoudouJikan_1(tb.Text, TextBoxEndTime_1.Text)

            End If
        End If
        tb.BackColor = LostColor

    End Sub

    Private Sub TextBoxEndTime_1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndTime_1.Enter
        Dim tb As TextBox = sender
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
        tb.BackColor = FocusColor
    End Sub
    ''' <summary>
    ''' Mirror of the start-time Leave handler, passing this box as the end and the first start box
    ''' as the start.
    ''' </summary>
    Private Sub TextBoxEndTime_1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndTime_1.Leave
        Dim tb As TextBox = sender

        Dim modified As Boolean = tb.Modified
        If tb.Text <> "" Then
            Dim dateTime As Integer = InputTimeToInteger(tb.Text)
            If dateTime > 0 Then
                tb.Text = (dateTime \ 100).ToString.PadLeft(2, "0"c) & ":" & (dateTime Mod 100).ToString.PadLeft(2, "0"c)
                tb.Modified = modified

                ' 労働時間をセットする
                SetRoudouJikan_1(TextBoxStartTime_1.Text, tb.Text)

            End If
        End If
        tb.BackColor = LostColor
    End Sub

    Private Sub TextBoxTime_1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTime_1.Enter
        Dim tb As TextBox = sender
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
        tb.BackColor = FocusColor
    End Sub
    Private Sub TextBoxTime_1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTime_1.Leave
        Dim tb As TextBox = sender
        tb.BackColor = LostColor
    End Sub

    Private Sub TextBoxStartTime_2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartTime_2.Enter
        Dim tb As TextBox = sender
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
        tb.BackColor = FocusColor
    End Sub
    ''' <summary>
    ''' Second time slot: reformats the start time and fills TextBoxTime_2 through SetRoudouJikan_2.
    ''' </summary>
    Private Sub TextBoxStartTime_2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartTime_2.Leave
        Dim tb As TextBox = sender

        Dim modified As Boolean = tb.Modified
        If tb.Text <> "" Then
            Dim dateTime As Integer = InputTimeToInteger(tb.Text)
            If dateTime > 0 Then
                tb.Text = (dateTime \ 100).ToString.PadLeft(2, "0"c) & ":" & (dateTime Mod 100).ToString.PadLeft(2, "0"c)
                tb.Modified = modified

                ' 労働時間をセットする
                SetRoudouJikan_2(tb.Text, TextBoxEndTime_2.Text)

            End If
        End If
        tb.BackColor = LostColor
    End Sub

    Private Sub TextBoxEndTime_2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndTime_2.Enter
        Dim tb As TextBox = sender
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
        tb.BackColor = FocusColor
    End Sub
    ''' <summary>
    ''' Second time slot end: reformats the time and fills TextBoxTime_2 through SetRoudouJikan_2.
    ''' </summary>
    Private Sub TextBoxEndTime_2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndTime_2.Leave
        Dim tb As TextBox = sender

        Dim modified As Boolean = tb.Modified
        If tb.Text <> "" Then
            Dim dateTime As Integer = InputTimeToInteger(tb.Text)
            If dateTime > 0 Then
                tb.Text = (dateTime \ 100).ToString.PadLeft(2, "0"c) & ":" & (dateTime Mod 100).ToString.PadLeft(2, "0"c)
                tb.Modified = modified

                ' 労働時間をセットする
                SetRoudouJikan_2(TextBoxStartTime_2.Text, tb.Text)

            End If
        End If
        tb.BackColor = LostColor
    End Sub

    Private Sub TextBoxTime_2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTime_2.Enter
        Dim tb As TextBox = sender
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
        tb.BackColor = FocusColor
    End Sub
    Private Sub TextBoxTime_2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTime_2.Leave
        Dim tb As TextBox = sender
        tb.BackColor = LostColor
    End Sub

    Private Sub TextBoxWeek_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWeek.Enter
        Dim tb As TextBox = sender
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
        tb.BackColor = FocusColor
    End Sub
    Private Sub TextBoxWeek_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWeek.Leave
        Dim tb As TextBox = sender
        tb.BackColor = LostColor
    End Sub

    Private Sub TextBoxWeekTime_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWeekTime.Enter
        Dim tb As TextBox = sender
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0
        tb.BackColor = FocusColor
    End Sub
    Private Sub TextBoxWeekTime_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWeekTime.Leave
        Dim tb As TextBox = sender
        tb.BackColor = LostColor
    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed chain: start 1, end 1, hours 1, start 2, end 2, hours 2,
    ''' week days, week hours, note, then the grid. Any other key is dropped when
    ''' ClassShare.IsKeyNumericWithDecimal or ClassShare.IsMaxLength returns 0, and marking Enter
    ''' handled keeps it from being inserted.
    ''' </summary>
    Private Sub TextBoxStartTime_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxStartTime_1.KeyPress
        Dim tb As TextBox = sender

        If e.KeyChar = ControlChars.Cr Then
            TextBoxEndTime_1.Focus()
            e.Handled = True

        ElseIf ClassShare.IsKeyNumericWithDecimal(e.KeyChar) = 0 OrElse ClassShare.IsMaxLength(tb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub TextBoxEndTime_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxEndTime_1.KeyPress
        Dim tb As TextBox = sender

        If e.KeyChar = ControlChars.Cr Then
            TextBoxTime_1.Focus()
            e.Handled = True

        ElseIf ClassShare.IsKeyNumericWithDecimal(e.KeyChar) = 0 OrElse ClassShare.IsMaxLength(tb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub TextBoxTime_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxTime_1.KeyPress
        Dim tb As TextBox = sender

        If e.KeyChar = ControlChars.Cr Then
            TextBoxStartTime_2.Focus()
            e.Handled = True

        ElseIf ClassShare.IsKeyNumericWithDecimal(e.KeyChar) = 0 OrElse ClassShare.IsMaxLength(tb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub TextBoxStartTime_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxStartTime_2.KeyPress
        Dim tb As TextBox = sender

        If e.KeyChar = ControlChars.Cr Then
            TextBoxEndTime_2.Focus()
            e.Handled = True

        ElseIf ClassShare.IsKeyNumericWithDecimal(e.KeyChar) = 0 OrElse ClassShare.IsMaxLength(tb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub TextBoxTime_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxTime_2.KeyPress
        Dim tb As TextBox = sender

        If e.KeyChar = ControlChars.Cr Then
            TextBoxWeek.Focus()
            e.Handled = True

        ElseIf ClassShare.IsKeyNumericWithDecimal(e.KeyChar) = 0 OrElse ClassShare.IsMaxLength(tb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub TextBoxWeek_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxWeek.KeyPress
        Dim tb As TextBox = sender

        If e.KeyChar = ControlChars.Cr Then
            TextBoxWeekTime.Focus()
            e.Handled = True

        ElseIf ClassShare.IsKeyNumericWithDecimal(e.KeyChar) = 0 OrElse ClassShare.IsMaxLength(tb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub TextBoxWeekTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxWeekTime.KeyPress
        Dim tb As TextBox = sender

        If e.KeyChar = ControlChars.Cr Then
            TextBoxBiko.Focus()
            e.Handled = True

        ElseIf ClassShare.IsKeyNumericWithDecimal(e.KeyChar) = 0 OrElse ClassShare.IsMaxLength(tb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Gives only the current cell the CellSelectionBackColor and CellSelectionForeColor selection
    ''' colours; other selected cells keep the grid's own selection style.
    ''' </summary>
    Private Sub gridComment_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles gridComment.CellFormatting
        Dim grid As DataGridView = sender

        If e.ColumnIndex = grid.CurrentCell.ColumnIndex AndAlso _
                e.RowIndex = grid.CurrentCell.RowIndex Then

            e.CellStyle.SelectionBackColor = CellSelectionBackColor
            e.CellStyle.SelectionForeColor = CellSelectionForeColor
        End If
    End Sub

    ' 契約保存へ
    Private Sub SaveKinmuKeitai(ByVal fieldName As String, ByVal value As Object)
        ' Writes one column of the contract row for this SyokuinID and SyoriNendo. If no row
        ' exists, a new one is started with both keys, so the first edit creates the record;
        ' passing DBNull.Value clears the column. Only the first matching row is changed, and each
        ' call is its own open, update and close.
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim sql As System.Text.StringBuilder
            Dim rs As ADODB.Recordset
            sql = New System.Text.StringBuilder

            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  R_契約勤務形態")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & SyokuinID.ToString)
            sql.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)
            rs = New ADODB.Recordset
            ' Keyset cursor with pessimistic locking, because AddNew and Update need an updatable
            ' recordset, which a read-only one does not give.
            rs.Open(sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

            Try
                With rs
                    If .EOF Then
                        .AddNew()
                        .Fields("職員ID").Value = SyokuinID
                        .Fields("処理年度").Value = SyoriNendo
                    End If

                    .Fields(fieldName).Value = value
                    ' In the new-row case this inserts a row holding the two keys and this one
                    ' field only.
                    .Update()
                End With
            Finally
                rs.Close()
            End Try

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub SaveYukyuJiyuu(ByVal No As Integer, ByVal fieldName As String, ByVal value As Object)
        ' Same single-column write for one R_有給事由 row, keyed also by the grid's 番号. A row that
        ' does not exist yet is inserted with all three keys, which is how a blank row from
        ' ButtonNew_Click reaches the database on its first edited cell.
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim sql As System.Text.StringBuilder
            Dim rs As ADODB.Recordset
            sql = New System.Text.StringBuilder

            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  R_有給事由")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & SyokuinID.ToString)
            sql.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)
            sql.AppendLine("  AND 番号 = " & No.ToString)
            rs = New ADODB.Recordset
            rs.Open(sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

            Try
                With rs
                    If .EOF Then
                        .AddNew()
                        .Fields("職員ID").Value = SyokuinID
                        .Fields("処理年度").Value = SyoriNendo
                        .Fields("番号").Value = No
                    End If

                    .Fields(fieldName).Value = value
                    .Update()
                End With
            Finally
                rs.Close()
            End Try

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub TextBoxStartTime_1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartTime_1.Validated
        ' Saves only real user edits once the form is loaded. A date-parsable text is stored as
        ' Hour * 100 + Minute, e.g. 13:05 gives 1305; an empty or unparsable text saves DBNull and
        ' clears the column. Modified is reset afterwards so focusing the box again without typing
        ' writes nothing.
        If FormLoaded Then
            Dim tb As TextBox = sender
            Dim fieldName As String = "開始時刻_1"
            Dim Value As Object = DBNull.Value

            If tb.Modified Then
                If tb.Text <> "" AndAlso _
                        IsDate(tb.Text) Then
                    Value = CDate(tb.Text).Hour * 100 + CDate(tb.Text).Minute
                End If

                SaveKinmuKeitai(fieldName, Value)

                tb.Modified = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same save as the first start time, for the 終了時刻_1 column.
    ''' </summary>
    Private Sub TextBoxEndTime_1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndTime_1.Validated
        If FormLoaded Then
            Dim tb As TextBox = sender
            Dim fieldName As String = "終了時刻_1"
            Dim Value As Object = DBNull.Value

            If tb.Modified Then
                If tb.Text <> "" AndAlso _
                        IsDate(tb.Text) Then
                    Value = CDate(tb.Text).Hour * 100 + CDate(tb.Text).Minute
                End If

                SaveKinmuKeitai(fieldName, Value)

                tb.Modified = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same save as the first start time, for the 開始時刻_2 column.
    ''' </summary>
    Private Sub TextBoxStartTime_2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxStartTime_2.Validated
        If FormLoaded Then
            Dim tb As TextBox = sender
            Dim fieldName As String = "開始時刻_2"
            Dim Value As Object = DBNull.Value

            If tb.Modified Then
                If tb.Text <> "" AndAlso _
                        IsDate(tb.Text) Then
                    Value = CDate(tb.Text).Hour * 100 + CDate(tb.Text).Minute
                End If

                SaveKinmuKeitai(fieldName, Value)

                tb.Modified = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same save as the first start time, for the 終了時刻_2 column.
    ''' </summary>
    Private Sub TextBoxEndTime_2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEndTime_2.Validated
        If FormLoaded Then
            Dim tb As TextBox = sender
            Dim fieldName As String = "終了時刻_2"
            Dim Value As Object = DBNull.Value

            If tb.Modified Then
                If tb.Text <> "" AndAlso _
                        IsDate(tb.Text) Then
                    Value = CDate(tb.Text).Hour * 100 + CDate(tb.Text).Minute
                End If

                SaveKinmuKeitai(fieldName, Value)

                tb.Modified = False
            End If
        End If
    End Sub

    Private Sub TextBoxTime_1_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTime_1.Validated
        If FormLoaded Then
            Dim tb As TextBox = sender
            Dim fieldName As String = "契約時間_1"
            ' value is a Double that starts at 0, so an empty or non-numeric box saves 0 rather
            ' than DBNull. Typed hours are stored in hundredths: 7.5 becomes 750.
            Dim value As Double

            If tb.Modified Then
                If tb.Text <> "" AndAlso _
                        IsNumeric(tb.Text) Then
                    value = CDbl(tb.Text)
                    value = value * 100.0
                End If

                SaveKinmuKeitai(fieldName, value)

                tb.Modified = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as TextBoxTime_1_Validated for the 契約時間_2 column; an empty box saves 0 here too.
    ''' </summary>
    Private Sub TextBoxTime_2_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTime_2.Validated
        If FormLoaded Then
            Dim tb As TextBox = sender
            Dim fieldName As String = "契約時間_2"
            Dim value As Double

            If tb.Modified Then
                If tb.Text <> "" AndAlso _
                        IsNumeric(tb.Text) Then
                    value = CDbl(tb.Text)
                    value = value * 100.0
                End If

                SaveKinmuKeitai(fieldName, value)

                tb.Modified = False
            End If
        End If
    End Sub

    Private Sub TextBoxWeek_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWeek.Validated
        If FormLoaded Then
            Dim tb As TextBox = sender
            Dim fieldName As String = "契約週日"
            Dim value As Object = DBNull.Value

            If tb.Modified Then
                If tb.Text <> "" AndAlso _
                        IsNumeric(tb.Text) Then
                    ' CInt rounds a decimal entry to a whole number, e.g. 4.6 becomes 5; an empty
                    ' or non-numeric box saves DBNull.
                    value = CInt(tb.Text)
                End If

                SaveKinmuKeitai(fieldName, value)

                tb.Modified = False
            End If
        End If
    End Sub

    Private Sub TextBoxWeekTime_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWeekTime.Validated
        If FormLoaded Then
            Dim tb As TextBox = sender
            Dim fieldName As String = "契約週時間"
            Dim value As Object = DBNull.Value

            If tb.Modified Then
                If tb.Text <> "" AndAlso _
                        IsNumeric(tb.Text) Then
                    ' Weekly hours are stored in hundredths like the daily hours: 37.5 becomes
                    ' 3750; an empty box saves DBNull.
                    value = CDbl(tb.Text) * 100
                End If

                SaveKinmuKeitai(fieldName, value)

                tb.Modified = False
            End If
        End If
    End Sub

    Private Sub TextBoxBiko_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxBiko.KeyPress
        Dim rtb As RichTextBox = sender

        ' Enter never adds a line break to the note; it moves to the date cell of the first grid
        ' row, or only stays put when the grid has no rows.
        If e.KeyChar = ControlChars.Cr Then
            If gridComment.Rows.Count > 0 Then
                gridComment.Focus()
                gridComment.CurrentCell = gridComment.Item(enumGrid.NenGappi, 0)
            End If
            e.Handled = True

        ElseIf ClassShare.IsMaxLength(rtb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub TextBoxBiko_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBiko.Leave
        Dim rtb As RichTextBox = sender
        rtb.BackColor = LostColor
    End Sub

    Private Sub TextBoxBiko_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBiko.Validated
        If FormLoaded Then
            Dim rtb As RichTextBox = sender
            Dim fieldName As String = "備考"
            Dim value As Object = DBNull.Value

            If rtb.Modified Then
                ' The trimmed text is cut with ClassShare.MidB from position 1 with length 255
                ' before saving; an empty note saves DBNull.
                If rtb.Text <> "" Then
                    Dim s As String
                    Dim Text = rtb.Text.Trim()
                    s = ClassShare.MidB(Text, 1, 255)
                    value = s
                End If

                SaveKinmuKeitai(fieldName, value)

                rtb.Modified = False
            End If
        End If
    End Sub

    Private Sub TextBoxBiko_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBiko.Enter
        Dim rtb As RichTextBox = sender
        rtb.SelectionStart = rtb.Text.Length
        rtb.SelectionLength = 0
        rtb.BackColor = FocusColor
    End Sub

    Private Sub TextBoxEndTime_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxEndTime_2.KeyPress
        Dim tb As TextBox = sender

        If e.KeyChar = ControlChars.Cr Then
            TextBoxTime_2.Focus()
            e.Handled = True

        ElseIf ClassShare.IsKeyNumericWithDecimal(e.KeyChar) = 0 OrElse ClassShare.IsMaxLength(tb, e.KeyChar) = 0 Then
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Saves each edited text cell at once to its own R_有給事由 column. The 番号 is read from the
    ''' current cell's row and must be numeric, otherwise nothing is saved. A cell cleared to
    ''' Nothing is saved as an empty string, not as null. The No and Delete columns match no Case
    ''' and are never written.
    ''' </summary>
    Private Sub gridComment_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridComment.CellValueChanged
        Dim grid As DataGridView = sender

        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        If IsNumeric(grid.Item(enumGrid.No, grid.CurrentCell.RowIndex).Value) Then
            Dim no As Integer = CInt(grid.Item(enumGrid.No, grid.CurrentCell.RowIndex).Value)
            Dim fieldName As String
            Select Case e.ColumnIndex
                Case enumGrid.NenGappi
                    fieldName = "年月日コメント"
                    Dim s1 As String = If(grid.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing, "", grid.Item(e.ColumnIndex, e.RowIndex).Value.ToString)
                    SaveYukyuJiyuu(no, fieldName, s1)

                Case enumGrid.Yukyu
                    fieldName = "有給コメント"
                    Dim s2 As String = If(grid.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing, "", grid.Item(e.ColumnIndex, e.RowIndex).Value.ToString)
                    SaveYukyuJiyuu(no, fieldName, s2.ToString)

                Case enumGrid.Kubun
                    fieldName = "有給区分"
                    Dim s3 As String = If(grid.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing, "", grid.Item(e.ColumnIndex, e.RowIndex).Value.ToString)
                    SaveYukyuJiyuu(no, fieldName, s3.ToString)

                Case enumGrid.Riyu
                    fieldName = "有給理由"
                    Dim s4 As String = If(grid.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing, "", grid.Item(e.ColumnIndex, e.RowIndex).Value.ToString)
                    SaveYukyuJiyuu(no, fieldName, s4.ToString)

            End Select
        End If
    End Sub

    ' 削除ボタン
    Private Sub gridComment_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridComment.CellContentClick
        ' Only a click in the Delete column of a row with a numeric 番号 does anything. After a Yes
        ' answer, the R_有給事由 row with that number is deleted and the current row is removed from
        ' the grid; a blank row that was never saved deletes nothing in the database but still
        ' leaves the grid.
        Dim grid As DataGridView = sender

        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        If e.ColumnIndex = enumGrid.Delete AndAlso _
                IsNumeric(grid.Item(enumGrid.No, e.RowIndex).Value) Then
            Dim No As Integer = CInt(grid.Item(enumGrid.No, e.RowIndex).Value)

            ' The question shows the 年月日 text of the row's current cell, empty when none was typed.
            Dim msg As String = Convert.ToString(grid.Item(enumGrid.NenGappi, grid.CurrentCell.RowIndex).Value)
            msg &= "を削除してもよろしいですか？"

            ' Text here is the form's own title, used as the message box caption.
            If MessageBox.Show(Me, msg, Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim sql As New System.Text.StringBuilder
                Dim cmd As New ADODB.Command

                cmd.ActiveConnection = ClassDatabase.DB

                sql.AppendLine("DELETE")
                sql.AppendLine("FROM")
                sql.AppendLine("  R_有給事由")
                sql.AppendLine("WHERE")
                ' All three keys are in the WHERE clause, so only the one numbered entry of this
                ' staff member and year is removed.
                sql.AppendLine("  職員ID = " & SyokuinID.ToString)
                sql.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)
                sql.AppendLine("  AND 番号 = " & No.ToString)

                cmd.CommandText = sql.ToString()

                ' Any error from the delete or the removal is swallowed; when Execute throws,
                ' RemoveAt is skipped and the row stays in the grid.
                Try
                    cmd.Execute()

                    gridComment.Rows.RemoveAt(gridComment.CurrentCell.RowIndex)

                Catch

                End Try
            End If
        End If
    End Sub

    Private Sub gridComment_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridComment.EditingControlShowing
        Dim grid As DataGridView = sender
        If grid.CurrentCell Is Nothing Then
            Exit Sub
        End If

        ' The grid reuses its editing control from cell to cell, so both KeyPress handlers are
        ' removed before one is attached; without that, every edit would add another subscription
        ' and each key would be handled several times. Both column cases attach
        ' DataGridView_KeyPress.
        editingControl = e.Control

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim dgv As DataGridViewTextBoxEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)

            RemoveHandler dgv.KeyPress, AddressOf DataGridView_KeyPress
            RemoveHandler dgv.KeyPress, AddressOf DataGridViewDate_KeyPress

            Select Case grid.CurrentCell.ColumnIndex
                Case enumGrid.NenGappi
                    AddHandler dgv.KeyPress, AddressOf DataGridView_KeyPress

                Case Else
                    AddHandler dgv.KeyPress, AddressOf DataGridView_KeyPress
            End Select
        End If
    End Sub

    Private Sub gridComment_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridComment.CellValidating
        Dim grid As DataGridView = sender
        If FormLoaded Then
            If grid.CurrentCell Is Nothing Then
                Exit Sub
            End If
        End If
    End Sub

    ' 全てのデータがないことをチェック
    Private Function checkAllNothingRow() As Boolean
        ' True only when the grid has rows and row 0 has all four text cells (年月日, 有給, 区分, 理由)
        ' empty or Nothing; an empty grid gives False. The 番号 and Delete cells are not checked.
        checkAllNothingRow = True

        If gridComment.Rows.Count > 0 Then
            If gridComment.Item(enumGrid.NenGappi, 0).Value IsNot Nothing AndAlso _
                    gridComment.Item(enumGrid.NenGappi, 0).Value.ToString() <> "" Then
                checkAllNothingRow = False
            ElseIf gridComment.Item(enumGrid.Yukyu, 0).Value IsNot Nothing AndAlso _
                    gridComment.Item(enumGrid.Yukyu, 0).Value.ToString() <> "" Then
                checkAllNothingRow = False
            ElseIf gridComment.Item(enumGrid.Kubun, 0).Value IsNot Nothing AndAlso _
                  gridComment.Item(enumGrid.Kubun, 0).Value.ToString() <> "" Then
                checkAllNothingRow = False
            ElseIf gridComment.Item(enumGrid.Riyu, 0).Value IsNot Nothing AndAlso _
                    gridComment.Item(enumGrid.Riyu, 0).Value.ToString() <> "" Then
                checkAllNothingRow = False
            End If
        Else
            checkAllNothingRow = False
        End If

        Return checkAllNothingRow
    End Function

    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        ' A row is added only when the grid is empty or its top row already holds text, so at most
        ' one blank row sits at the top. Its 番号 is the highest saved number plus one, and nothing
        ' is written until one of its cells changes.
        If Not checkAllNothingRow() Then
            Dim maxNo As Integer = GetSyokuinYukyuMaxNo()
            Dim newWork As DataGridViewRow = New DataGridViewRow

            newWork.CreateCells(gridComment)
            newWork.Cells(enumGrid.No).Value = maxNo
            newWork.Cells(enumGrid.Delete).Value = "削除"
            ' Inserted at index 0, so the newest entry is always the first row, which the row
            ' header paints as NEW.
            gridComment.Rows.Insert(0, newWork)
            gridComment.CurrentCell = gridComment.Rows(0).Cells(enumGrid.NenGappi)
        End If

        ' Focus moves to the grid even when no row is added.
        gridComment.Focus()
    End Sub

    Private Sub gridComment_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles gridComment.CellPainting
        ' Paints row headers only (column -1, row 0 or more): the standard parts are drawn first,
        ' then a right-aligned label. Row 0 reads NEW in dark orange whatever it holds; every
        ' other row shows its index, so the second row reads 1. Setting e.Handled stops the grid's
        ' default header painting.
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            e.Paint(e.ClipBounds, _
                    DataGridViewPaintParts.Border Or DataGridViewPaintParts.Background Or _
                    DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground Or _
                    DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.ErrorIcon)

            Dim rc As Rectangle
            Dim s As String
            rc = e.CellBounds
            ' Shrinks the cell by two pixels on each side so the label keeps clear of the border.
            rc.Inflate(-2, -2)

            If e.RowIndex = 0 Then
                s = "NEW"
                e.CellStyle.ForeColor = Color.DarkOrange
            Else
                s = e.RowIndex.ToString()
            End If

            TextRenderer.DrawText(e.Graphics, s, e.CellStyle.Font, rc, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

            e.Handled = True
        End If

    End Sub

    Private Sub gridComment_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridComment.SelectionChanged
    End Sub

    Private Sub TextBoxStartTime_1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxStartTime_1.Validating
        ' Cancelling keeps focus in the box while ModuleDateTime.InputTimeToInteger returns a
        ' negative number for its text; an empty box always passes. The other three time boxes use
        ' the same check.
        Dim tb As TextBox = sender
        If tb.Text <> "" Then
            Dim dateValue As Integer = ModuleDateTime.InputTimeToInteger(TextBoxStartTime_1.Text)
            If dateValue < 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub TextBoxEndTime_1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxEndTime_1.Validating
        Dim tb As TextBox = sender
        If tb.Text <> "" Then
            Dim dateValue As Integer = ModuleDateTime.InputTimeToInteger(tb.Text)
            If dateValue < 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub TextBoxStartTime_2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxStartTime_2.Validating
        Dim tb As TextBox = sender
        If tb.Text <> "" Then
            Dim dateValue As Integer = ModuleDateTime.InputTimeToInteger(tb.Text)
            If dateValue < 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub TextBoxEndTime_2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TextBoxEndTime_2.Validating
        Dim tb As TextBox = sender
        If tb.Text <> "" Then
            Dim dateValue As Integer = ModuleDateTime.InputTimeToInteger(tb.Text)
            If dateValue < 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Values 0 to 5 are used directly as column indexes, so their order must match the grid's
    ''' column order.
    ''' </summary>
    Private Enum enumGrid
        No          ' 番号
        NenGappi    ' 年月日
        Yukyu       ' 有給
        Kubun       ' 区分
        Riyu        ' 理由
        Delete      ' 削除
    End Enum

    Private Function GetSyokuinYukyuMaxNo() As Integer
        ' Next free 番号 for this staff member and year: MAX(番号) plus one, e.g. 3 gives 4. MAX over
        ' no rows returns one row holding null, which gives 1. Only saved rows count, so an
        ' unsaved blank row does not raise the number.
        GetSyokuinYukyuMaxNo = 1

        Dim sql As System.Text.StringBuilder
        Dim rs As ADODB.Recordset
        sql = New System.Text.StringBuilder

        sql.AppendLine("SELECT")
        sql.AppendLine("  MAX(番号) AS 最大番号")
        sql.AppendLine("FROM")
        sql.AppendLine("  R_有給事由")
        sql.AppendLine("WHERE")
        sql.AppendLine("  職員ID = " & SyokuinID.ToString)
        sql.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)

        rs = New ADODB.Recordset
        rs.Open(sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            If Not rs.EOF Then
                GetSyokuinYukyuMaxNo = If(IsDBNull(rs.Fields("最大番号").Value), 1, CInt(rs.Fields("最大番号").Value) + 1)
            End If
        Finally
            rs.Close()
        End Try
    End Function

    Private Sub FormOther_YukyuKanriComment_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs after Load once the form is visible; focus and the current cell are set again here
        ' so typing starts in the top row's date cell.
        gridComment.Focus()
        If gridComment.Rows.Count > 0 Then
            gridComment.CurrentCell = gridComment.Rows(0).Cells(enumGrid.NenGappi)
        End If
    End Sub

    Private Sub gridComment_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridComment.CellMouseClick
        Dim grid As DataGridView = sender

        SetRedraw(grid.Handle, 0)

        Try
            ' A click on the top-left header cell, where HitTest gives both column and row as -1,
            ' turns MultiSelect off; a click on any other cell turns it on again.
            Dim hti As DataGridView.HitTestInfo = grid.HitTest(e.X, e.Y)

            If hti.ColumnIndex = -1 And hti.RowIndex = -1 Then
                grid.MultiSelect = False
            Else
                grid.MultiSelect = True
            End If

        Finally
            SetRedraw(grid.Handle, 1)
            grid.Refresh()
        End Try
    End Sub

    Private Sub gridComment_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridComment.CellEnter
        Dim grid As DataGridView = sender

        ' IME mode per column: 年月日 and 有給 close the IME, the Delete column disables it, and the
        ' other columns (番号, 区分, 理由) switch it to Hiragana.
        Select Case e.ColumnIndex
            Case enumGrid.NenGappi, enumGrid.Yukyu
                grid.ImeMode = Windows.Forms.ImeMode.Close

            Case enumGrid.Delete
                grid.ImeMode = Windows.Forms.ImeMode.Disable

            Case Else
                grid.ImeMode = Windows.Forms.ImeMode.Hiragana

        End Select
    End Sub

End Class
