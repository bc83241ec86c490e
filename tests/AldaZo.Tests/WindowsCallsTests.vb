Imports System.Runtime.InteropServices

Public Class WindowsCallsTests

    ' Stands in for a list form: keeps the search text that FormSyokuin_Search sends by WM_COPYDATA.
    Private Class Receiver
        Inherits Form
        Public Received As New List(Of String)
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = ModuleSearch.WM_COPYDATA Then
                Received.Add(CType(m.GetLParam(GetType(COPYDATASTRUCT)), COPYDATASTRUCT).lpData)
                Return
            End If
            MyBase.WndProc(m)
        End Sub
        ' A form whose designer loads a picture from its resources builds with the placeholder.
    <Fact>
    Public Sub DesignerPictureComesFromTheFormResources()
        Using f As New FormHoken_Menu
            Assert.Equal(16, f.PictureBox1.Image.Width)
        End Using
    End Sub

End Class

    ' The staff search sends its text to the form whose handle it was given, and 解除 sends "".
    <Fact>
    Public Sub SearchTextReachesTheReceivingForm()
        Using recv As New Receiver, search As New FormSyokuin_Search
            recv.Show()
            search.RecvHandle = recv.Handle
            search.Show()
            Assert.True(search.TopMost)
            search.TextBoxSearch.Text = " ヤマダ "
            search.ButtonExec.PerformClick()
            search.ButtonKaijo.PerformClick()
            Assert.Equal({"ヤマダ", ""}, recv.Received.ToArray())
        End Using
    End Sub

    ' A form whose designer loads a picture from its resources builds with the placeholder.
    <Fact>
    Public Sub DesignerPictureComesFromTheFormResources()
        Using f As New FormHoken_Menu
            Assert.Equal(16, f.PictureBox1.Image.Width)
        End Using
    End Sub

End Class
