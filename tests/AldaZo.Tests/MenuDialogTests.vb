Public Class MenuDialogTests
    ' Opens the dialog modal, as FormMain.MdiFormShow does for a non-sizable form, and acts on it
    ' once it is shown.
    Friend Shared Function ShowModal(f As Form, act As Action) As DialogResult
        AddHandler f.Shown, Sub() act()
        Return f.ShowDialog()
    End Function

    <Fact>
    Public Sub SubMenusReturnTheButtonPressedAndCancelOnClose()
        ' Each sub-menu, a button on it and the MenuItem that FormMainMenu.Sonota_Click acts on.
        Dim cases As Object()() = {
            New Object() {GetType(FormNen_Menu), "ButtonHouteiChousyo", FormNen_Menu.enumMenu.HouteiChousyo},
            New Object() {GetType(FormNen_Menu), "ButtonShinkoku", FormNen_Menu.enumMenu.Shinkoku},
            New Object() {GetType(FormOther_RoudouMenu), "ButtonKakuteiHokenryou", FormOther_RoudouMenu.enumMenu.KakuteiHokenryou},
            New Object() {GetType(FormOther_RoudouMenu), "ButtonTaisyokuTingin", FormOther_RoudouMenu.enumMenu.TaisyokuTingin},
            New Object() {GetType(FormOther_YukyuMenu), "ButtonKanri", FormOther_YukyuMenu.enumMenu.Kanri},
            New Object() {GetType(FormOther_YukyuMenu), "ButtonFuyo", FormOther_YukyuMenu.enumMenu.Fuyo}}
        For Each c In cases
            Using f As Form = CType(Activator.CreateInstance(CType(c(0), Type)), Form)
                Assert.NotEqual(FormBorderStyle.Sizable, f.FormBorderStyle)
                Assert.Equal(DialogResult.OK, ShowModal(f, Sub() CType(f.Controls.Find(CStr(c(1)), False)(0), Button).PerformClick()))
                Assert.Equal(CInt(c(2)), CInt(CallByName(f, "MenuItem", CallType.Get)))
            End Using
            Using f As Form = CType(Activator.CreateInstance(CType(c(0), Type)), Form)
                Assert.Equal(DialogResult.Cancel, ShowModal(f, Sub() f.Close()))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub VersionBoxShowsTitleAndVersion()
        Using f As New FormHelp_Version
            ShowModal(f, Sub() f.ButtonOk.PerformClick())
            Assert.Equal("給与連携システム", f.LabelTitle.Text)
            Assert.Equal("バージョン：" & GetType(FormHelp_Version).Assembly.GetName().Version.ToString(), f.LabelVersion.Text)
        End Using
    End Sub
End Class
