''' <summary>
''' One job of each input screen, through the form as the program opens it (an MDI child of a
''' container, sized by ClassShare.MDIChientSize) on a fresh copy of the sample data.
''' </summary>
Public Class ScreenTests

    ''' <summary>Shows f as an MDI child of a plain container, as FormMain.MdiFormShow does.</summary>
    Private Shared Function ShowChild(ByVal f As Form) As Form
        Dim main As New Form With {.IsMdiContainer = True, .Size = New Drawing.Size(1024, 768)}
        main.Show()
        f.MdiParent = main
        f.Show()
        Application.DoEvents()
        Return main
    End Function

    <Fact>
    Public Sub SaiyoSavesTheHiringDateTypedInTheGrid()
        TestData.OpenSample()
        Using f As New FormMas_SyokuinSaiyo, main As Form = ShowChild(f)
            Assert.Equal(main.Controls.OfType(Of MdiClient).First.ClientSize, f.Size)
            ' The form opens on the first row's 採用年月日 cell, in edit mode; the date is typed as
            ' yyyymmdd and saved when the cell is left.
            Dim SyokuinID As Integer = CInt(f.GridSyokuin.CurrentRow.Cells(0).Value)
            f.GridSyokuin.EditingControl.Text = "20240401"
            Assert.True(f.GridSyokuin.EndEdit())
            Assert.Equal(New Date(2024, 4, 1), CDate(TestData.Scalar("SELECT 採用年月日 FROM M_職員 WHERE 職員ID = " & SyokuinID)))
        End Using
    End Sub

End Class
