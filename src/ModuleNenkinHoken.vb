Imports System.Text

''' <summary>
''' Keeps the office record in a public module-level variable, so any code in the project can read
''' it after it has been loaded.
''' </summary>
Module ModuleNenkinHoken

#Region "事業所"

    Structure stJigyousyo
        Dim Name As String
        Dim JigyouNushiName As String
        Dim PostNo As String
        Dim Address As String
        Dim TelNo As String
        Dim SeiriKigou_1 As String
        Dim SeiriKigou_2 As String
        Dim SeiriKigou_1_1 As String
        Dim JigyousyoNo As String
    End Structure

    ''' <summary>
    ''' Filled by Load_Nenkin_Hoken_Jigyousyo; its string fields stay Nothing until a load succeeds.
    ''' </summary>
    Public JigyousyoData As stJigyousyo
    ''' <summary>
    ''' Loads only the row with ID 1 into JigyousyoData; with no such row, earlier values are kept.
    ''' </summary>
    Public Function Load_Nenkin_Hoken_Jigyousyo() As Boolean

        Dim RecordsetjigyousyoMst As ADODB.Recordset
        Dim sql As New StringBuilder

        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_事業所")
        sql.AppendLine("WHERE")
        sql.AppendLine("  ID = 1")

        RecordsetjigyousyoMst = New ADODB.Recordset
        ' A forward-only, read-only cursor is enough because the single row is read once and never
        ' updated.
        RecordsetjigyousyoMst.Open(sql.ToString, ClassDatabase.DB, _
                                   ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            ' EOF right after opening means no row with ID 1 exists, and the function then returns
            ' False, its default value.
            If RecordsetjigyousyoMst.EOF = False Then
                JigyousyoData.Name = RecordsetjigyousyoMst.Fields("事業所名").Value.ToString.Trim
                ' Not trimmed, unlike the name and address fields.
                JigyousyoData.JigyouNushiName = RecordsetjigyousyoMst.Fields("事業主名").Value.ToString
                JigyousyoData.PostNo = RecordsetjigyousyoMst.Fields("郵便番号").Value.ToString.Trim
                JigyousyoData.Address = RecordsetjigyousyoMst.Fields("所在地").Value.ToString.Trim
                JigyousyoData.TelNo = RecordsetjigyousyoMst.Fields("電話番号").Value.ToString.Trim
                JigyousyoData.SeiriKigou_1 = RecordsetjigyousyoMst.Fields("厚生年金_整理記号_漢字").Value.ToString
                ' Pads to four characters with leading spaces, then converts to full-width and
                ' katakana to hiragana; e.g. "12" becomes two full-width spaces followed by
                ' full-width "１２".
                JigyousyoData.SeiriKigou_2 = StrConv(StrConv(RecordsetjigyousyoMst.Fields("厚生年金_整理記号_2").Value.ToString.PadLeft(4), VbStrConv.Wide), VbStrConv.Hiragana)
                ' Padded to 2 with a space, e.g. "5" becomes " 5".
                JigyousyoData.SeiriKigou_1_1 = RecordsetjigyousyoMst.Fields("厚生年金_整理記号_1").Value.ToString.PadLeft(2)
                JigyousyoData.JigyousyoNo = RecordsetjigyousyoMst.Fields("厚生年金_事業所番号").Value.ToString
                Load_Nenkin_Hoken_Jigyousyo = True

            End If
        Finally
            ' Runs even if a field read throws, so the recordset is closed once reading has
            ' started.
            RecordsetjigyousyoMst.Close()
        End Try


    End Function

#End Region

End Module
