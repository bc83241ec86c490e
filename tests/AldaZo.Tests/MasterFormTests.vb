Imports System.Reflection
Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' The master forms 部署情報, 住民税納付先 and 勤怠項目情報 on the sample data: rows added, edited
''' and deleted, seen by the screens that read them.
''' </summary>
Public Class MasterFormTests

    ' Answers each message box opened while act runs and returns their texts in order.
    Private Shared Function Answering(answer As DialogResult, act As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                       texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = answer
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return texts
    End Function

    Private Shared Sub Click(f As Form, name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ' A new row of the grid from the form's 追加 button, its cells then set in order.
    Private Shared Sub AddRow(f As Form, button As String, grid As DataGridView, ParamArray values() As Object)
        Click(f, button)
        grid.EndEdit()
        For i As Integer = 0 To values.Length - 1
            grid.CurrentRow.Cells(i + 1).Value = values(i)
        Next
    End Sub

    Private Shared Function BusyoCombo() As String()
        Using f As New FormMas_SyokuinEdit With {.SyokuinID = CInt(TestData.Scalar("SELECT MIN(職員ID) FROM LINK_職員マスター"))}
            f.Show()
            Return f.ComboBoxBusyo.Items.Cast(Of Object).Select(Function(i) i.ToString).ToArray()
        End Using
    End Function

    ' 部署情報: a row without a name is refused; added, renamed, marked 未使用 and deleted rows reach
    ' the department combo of 職員情報.
    <Fact>
    Public Sub DepartmentsReachTheStaffCombo()
        TestData.OpenSample()
        Dim f As New FormMas_Busyo
        MenuDialogTests.ShowModal(f, Sub()
                                         AddRow(f, "ButtonAdd", f.gridBusyo, "総務部")
                                         AddRow(f, "ButtonAdd", f.gridBusyo, "")
                                         Assert.Equal({"部署名を入力してください。"}, Answering(DialogResult.OK, Sub() Click(f, "buttonOk")))
                                         f.gridBusyo.CurrentRow.Cells(1).Value = "経理部"
                                         AddRow(f, "ButtonAdd", f.gridBusyo, "施設部", True)
                                         Click(f, "buttonOk")
                                     End Sub)
        Assert.Equal({"総務部", "経理部"}, BusyoCombo())

        f = New FormMas_Busyo
        MenuDialogTests.ShowModal(f, Sub()
                                         f.gridBusyo.Rows(0).Cells(1).Value = "総務課"
                                         f.gridBusyo.CurrentCell = f.gridBusyo.Rows(1).Cells(1)
                                         Answering(DialogResult.Yes, Sub() Click(f, "ButtonDelete"))
                                         Click(f, "buttonOk")
                                     End Sub)
        Assert.Equal({"総務課"}, BusyoCombo())
        Assert.Equal(3L, CLng(TestData.Scalar("SELECT MAX(部署ID) FROM M_部署")))
    End Sub
End Class
