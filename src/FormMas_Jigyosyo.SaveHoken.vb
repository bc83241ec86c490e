' Saves the form's insurance identifiers into the single M_事業所 row with ID 1, using one method per
' insurance section, and checks the basic section's required fields. Each save method calls
' JigyosyoID_Exists(1) to choose between an INSERT that creates row 1 and an UPDATE of that row.
' It then fills named parameters from text boxes, turning an empty box into DBNull, and runs the
' command on the shared ClassDatabase.DB connection. A save method returns True on success; on any
' exception it shows an error message and returns False. checkKihon writes nothing: it reads five
' text boxes and reports the first blank one.
Imports ADODB

Partial Public Class FormMas_Jigyosyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' [健康保険]情報を保存します。
    ''' </summary>
    Private Function SaveKenkouJigyousyo() As Boolean

        ' The command uses the connection held by ClassDatabase.DB; this method neither opens nor
        ' closes it.
        Dim cmd As New Command
        cmd.ActiveConnection = ClassDatabase.DB

        ' Row 1 is the only row this code writes. If it is missing, the INSERT creates it with ID
        ' 1 and only the health-insurance columns, and the table's defaults fill the rest. If it
        ' exists, the UPDATE changes only these three columns, so values saved by the other
        ' sections are kept. Example: whichever section is saved first inserts row 1, and every
        ' later save updates it.
        If JigyosyoID_Exists(1) = False Then
            Dim str As New System.Text.StringBuilder
            str.AppendLine("INSERT INTO M_事業所 (")
            str.AppendLine("  ID,")
            str.AppendLine("  健康保険_整理記号_1,")
            str.AppendLine("  健康保険_整理記号_2,")
            str.AppendLine("  健康保険_事業所番号")
            str.AppendLine(") VALUES (")
            str.AppendLine("  1,")
            str.AppendLine("  @健康保険_整理記号_1,")
            str.AppendLine("  @健康保険_整理記号_2,")
            str.AppendLine("  @健康保険_事業所番号")
            str.AppendLine(")")
            cmd.CommandText = str.ToString()
        Else
            Dim str As New System.Text.StringBuilder
            str.AppendLine("UPDATE M_事業所 SET")
            str.AppendLine("  健康保険_整理記号_1 = @健康保険_整理記号_1,")
            str.AppendLine("  健康保険_整理記号_2 = @健康保険_整理記号_2,")
            str.AppendLine("  健康保険_事業所番号 = @健康保険_事業所番号")
            str.AppendLine("WHERE")
            str.AppendLine("  ID = 1")
            cmd.CommandText = str.ToString()
        End If

        ' Each placeholder in the SQL text has a CreateParameter call with the same name, type
        ' adVarChar, input direction and size 0. Renaming a placeholder needs the same change
        ' here, in both SQL variants and in the value assignments below.
        cmd.CreateParameter("@健康保険_整理記号_1", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@健康保険_整理記号_2", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@健康保険_事業所番号", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)

        ' The Try covers both the value assignments and Execute, so a failure in either one is
        ' reported the same way.
        Try
            ' An empty box is stored as NULL rather than an empty string. The text is compared
            ' without Trim, so a box holding only spaces is saved as those spaces.
            If TextBoxK_SeiriKigou_1.Text = "" Then
                cmd.Parameters("@健康保険_整理記号_1").Value = DBNull.Value
            Else
                cmd.Parameters("@健康保険_整理記号_1").Value = TextBoxK_SeiriKigou_1.Text
            End If
            If TextBoxK_SeiriKigou_2.Text = "" Then
                cmd.Parameters("@健康保険_整理記号_2").Value = DBNull.Value
            Else
                cmd.Parameters("@健康保険_整理記号_2").Value = TextBoxK_SeiriKigou_2.Text
            End If
            If TextBoxK_JigyosyoNo.Text = "" Then
                cmd.Parameters("@健康保険_事業所番号").Value = DBNull.Value
            Else
                cmd.Parameters("@健康保険_事業所番号").Value = TextBoxK_JigyosyoNo.Text
            End If

            ' Runs whichever statement the existence check chose; reaching Return True means
            ' Execute raised no exception.
            cmd.Execute()
            Return True

        Catch ex As Exception
            ' The message is the fixed failure text, a line break and the exception's message,
            ' with the form's caption as the title. Returning False tells the caller this
            ' section's save did not complete.
            MessageBox.Show(Me, "事業所の登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' [厚生年金]情報を保存します。
    ''' </summary>
    Private Function SaveKouseiNenkinJigyousyo() As Boolean

        Dim cmd As New Command
        cmd.ActiveConnection = ClassDatabase.DB

        ' This is the same existence check as the health-insurance save, so the first save of any
        ' section creates row 1; here the three columns are the welfare-pension ones.
        If JigyosyoID_Exists(1) = False Then
            Dim str As New System.Text.StringBuilder
            str.AppendLine("INSERT INTO M_事業所 (")
            str.AppendLine("  ID,")
            str.AppendLine("  厚生年金_整理記号_1,")
            str.AppendLine("  厚生年金_整理記号_2,")
            str.AppendLine("  厚生年金_事業所番号")
            str.AppendLine(") VALUES (")
            str.AppendLine("  1,")
            str.AppendLine("  @厚生年金_整理記号_1,")
            str.AppendLine("  @厚生年金_整理記号_2,")
            str.AppendLine("  @厚生年金_事業所番号")
            str.AppendLine(")")
            cmd.CommandText = str.ToString()
        Else
            Dim str As New System.Text.StringBuilder
            str.AppendLine("UPDATE M_事業所 SET")
            str.AppendLine("  厚生年金_整理記号_1 = @厚生年金_整理記号_1,")
            str.AppendLine("  厚生年金_整理記号_2 = @厚生年金_整理記号_2,")
            str.AppendLine("  厚生年金_事業所番号 = @厚生年金_事業所番号")
            str.AppendLine("WHERE")
            str.AppendLine("  ID = 1")
            cmd.CommandText = str.ToString()
        End If

        cmd.CreateParameter("@事業所名", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@厚生年金_整理記号_1", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@厚生年金_整理記号_2", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@厚生年金_事業所番号", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)

        Try
            ' Each of the three pension boxes follows the same rule: an empty box becomes NULL,
            ' and any other text is passed unchanged.
            If TextBoxN_SeiriKigou_1.Text = "" Then
                cmd.Parameters("@厚生年金_整理記号_1").Value = DBNull.Value
            Else
                cmd.Parameters("@厚生年金_整理記号_1").Value = TextBoxN_SeiriKigou_1.Text
            End If
            If TextBoxN_SeiriKigou_2.Text = "" Then
                cmd.Parameters("@厚生年金_整理記号_2").Value = DBNull.Value
            Else
                cmd.Parameters("@厚生年金_整理記号_2").Value = TextBoxN_SeiriKigou_2.Text
            End If
            If TextBoxN_JigyosyoNo.Text = "" Then
                cmd.Parameters("@厚生年金_事業所番号").Value = DBNull.Value
            Else
                cmd.Parameters("@厚生年金_事業所番号").Value = TextBoxN_JigyosyoNo.Text
            End If

            cmd.Execute()
            Return True

        Catch ex As Exception
            MessageBox.Show(Me, "事業所の登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' [労働保険]情報を保存します。
    ''' </summary>
    Private Function SaveRoudouHokenJigyousyo() As Boolean

        Dim cmd As New Command
        cmd.ActiveConnection = ClassDatabase.DB

        ' This section has eight columns: three employment-insurance office-number parts and five
        ' labour-insurance number parts, listed in the same order in the INSERT and the UPDATE.
        ' Example: on a fresh table, saving this section first inserts row 1 with these eight
        ' values, and the health and pension methods later fill their columns by UPDATE.
        If JigyosyoID_Exists(1) = False Then
            Dim str As New System.Text.StringBuilder
            str.AppendLine("INSERT INTO M_事業所 (")
            str.AppendLine("  ID,")
            str.AppendLine("  雇用保険_事業所番号_1,")
            str.AppendLine("  雇用保険_事業所番号_2,")
            str.AppendLine("  雇用保険_事業所番号_3,")

            str.AppendLine("  労働保険番号_1,")
            str.AppendLine("  労働保険番号_2,")
            str.AppendLine("  労働保険番号_3,")
            str.AppendLine("  労働保険番号_4,")
            str.AppendLine("  労働保険番号_5")
            str.AppendLine(") VALUES (")
            str.AppendLine("  1,")
            str.AppendLine("  @雇用保険_事業所番号_1,")
            str.AppendLine("  @雇用保険_事業所番号_2,")
            str.AppendLine("  @雇用保険_事業所番号_3,")
            str.AppendLine("  @労働保険番号_1,")
            str.AppendLine("  @労働保険番号_2,")
            str.AppendLine("  @労働保険番号_3,")
            str.AppendLine("  @労働保険番号_4,")
            str.AppendLine("  @労働保険番号_5")
            str.AppendLine(")")
            cmd.CommandText = str.ToString()
        Else
            Dim str As New System.Text.StringBuilder
            str.AppendLine("UPDATE M_事業所 SET")
            str.AppendLine("  雇用保険_事業所番号_1 = @雇用保険_事業所番号_1,")
            str.AppendLine("  雇用保険_事業所番号_2 = @雇用保険_事業所番号_2,")
            str.AppendLine("  雇用保険_事業所番号_3 = @雇用保険_事業所番号_3,")
            str.AppendLine("  労働保険番号_1 = @労働保険番号_1,")
            str.AppendLine("  労働保険番号_2 = @労働保険番号_2,")
            str.AppendLine("  労働保険番号_3 = @労働保険番号_3,")
            str.AppendLine("  労働保険番号_4 = @労働保険番号_4,")
            str.AppendLine("  労働保険番号_5 = @労働保険番号_5")
            str.AppendLine("WHERE")
            str.AppendLine("  ID = 1")
            cmd.CommandText = str.ToString()
        End If

        ' There is one adVarChar input parameter for each of the eight placeholders, named exactly
        ' as in both SQL variants.
        cmd.CreateParameter("@雇用保険_事業所番号_1", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@雇用保険_事業所番号_2", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@雇用保険_事業所番号_3", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@労働保険番号_1", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@労働保険番号_2", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@労働保険番号_3", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@労働保険番号_4", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)
        cmd.CreateParameter("@労働保険番号_5", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 0)

        Try
            ' The three KY boxes feed the employment-insurance parts in order, and the five R
            ' boxes feed the labour-insurance parts in order. Each empty box becomes NULL.
            If TextBoxKY_JigyosyoNo_1.Text = "" Then
                cmd.Parameters("@雇用保険_事業所番号_1").Value = DBNull.Value
            Else
                cmd.Parameters("@雇用保険_事業所番号_1").Value = TextBoxKY_JigyosyoNo_1.Text
            End If
            If TextBoxKY_JigyosyoNo_2.Text = "" Then
                cmd.Parameters("@雇用保険_事業所番号_2").Value = DBNull.Value
            Else
                cmd.Parameters("@雇用保険_事業所番号_2").Value = TextBoxKY_JigyosyoNo_2.Text
            End If
            If TextBoxKY_JigyosyoNo_3.Text = "" Then
                cmd.Parameters("@雇用保険_事業所番号_3").Value = DBNull.Value
            Else
                cmd.Parameters("@雇用保険_事業所番号_3").Value = TextBoxKY_JigyosyoNo_3.Text
            End If

            ' A blank part does not stop the save: a number can be stored with some parts NULL and
            ' the others filled.
            If TextBoxR_No_1.Text = "" Then
                cmd.Parameters("@労働保険番号_1").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_1").Value = TextBoxR_No_1.Text
            End If
            If TextBoxR_No_2.Text = "" Then
                cmd.Parameters("@労働保険番号_2").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_2").Value = TextBoxR_No_2.Text
            End If
            If TextBoxR_No_3.Text = "" Then
                cmd.Parameters("@労働保険番号_3").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_3").Value = TextBoxR_No_3.Text
            End If
            If TextBoxR_No_4.Text = "" Then
                cmd.Parameters("@労働保険番号_4").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_4").Value = TextBoxR_No_4.Text
            End If
            If TextBoxR_No_5.Text = "" Then
                cmd.Parameters("@労働保険番号_5").Value = DBNull.Value
            Else
                cmd.Parameters("@労働保険番号_5").Value = TextBoxR_No_5.Text
            End If

            ' As in the other save methods, this runs the INSERT or UPDATE chosen above; any error
            ' goes to the Catch, which returns False.
            cmd.Execute()
            Return True

        Catch ex As Exception
            ' This failure message is identical to the other two save methods' messages, so it
            ' does not tell the user which section failed.
            MessageBox.Show(Me, "事業所の登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' [基本]情報の入力に問題がないかチェックします
    ''' </summary>
    ''' <returns>問題なければTrue, 問題があればFalseを返します。</returns>
    Private Function checkKihon() As Boolean

        ' Fields are checked in a fixed order: office name, owner name, postal code, address, then
        ' phone. The first blank one gets an information message and focus, and the method returns
        ' False without checking the rest. Trim makes a box holding only spaces count as blank
        ' here, though the save methods would store such text. Example: if the postal code and the
        ' phone are both blank, only the postal-code message appears.
        If TextBoxJigyousyo.Text.Trim = "" Then
            MessageBox.Show(Me, "事業所名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxJigyousyo.Focus()
            Return False
        End If

        If TextBoxJigyouNushiName.Text.Trim = "" Then
            MessageBox.Show(Me, "事業主名を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxJigyouNushiName.Focus()
            Return False
        End If

        If TextBoxPostNo.Text.Trim = "" Then
            MessageBox.Show(Me, "郵便番号を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxPostNo.Focus()
            Return False
        End If

        If TextBoxAddress.Text.Trim = "" Then
            MessageBox.Show(Me, "所在地を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxAddress.Focus()
            Return False
        End If

        If TextBoxTelNo.Text.Trim = "" Then
            MessageBox.Show(Me, "電話番号を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxTelNo.Focus()
            Return False
        End If

        ' Reached only when all five boxes hold some non-space text; their format and length are
        ' not checked.
        Return True
    End Function

End Class
