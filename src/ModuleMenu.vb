''' <summary>
''' For a form hosted as an MDI child of FormMain, enables or disables FormMain's main menu strip.
''' </summary>
Module ModuleMenu

    Public Sub MainMenuEnabled(ByRef form As Form, ByVal value As Boolean)

        If TypeOf form.MdiParent Is FormMain Then

            Dim frmMain As FormMain = CType(form.MdiParent, FormMain)

            frmMain.MainMenuStrip.Enabled = value

        End If

    End Sub

End Module
