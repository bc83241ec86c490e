' Stores a single print option as "1" or "0" under key PRINT_SYOZOKU in section PRINT via
' GetiniFile/PutiniFile. Load copies the stored value into the checkbox, OK writes the checkbox
' back before closing, and Close leaves the stored value untouched. Callers read SyozokuPage after
' the dialog returns.
Imports System.Windows.Forms
Imports COMMON

Public Class FormPrint_Syozoku

    ' 所属毎に改ページを行う場合 TRUE
    Public ReadOnly Property SyozokuPage() As Boolean
        Get
            ' Reads the checkbox directly, so after Cancel it still returns whatever state the
            ' user left on screen, not the saved value.
            Return CheckBoxSyozoku.Checked
        End Get
    End Property
    '------------------------------------------------------------------------------------
    ' 画面を閉じる
    '------------------------------------------------------------------------------------
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    '------------------------------------------------------------------------------------
    ' 開始
    '------------------------------------------------------------------------------------
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        ' Saving happens before DialogResult is set, so the value is already stored when the
        ' caller's ShowDialog returns OK.
        If CheckBoxSyozoku.Checked Then
            PutiniFile("PRINT", "PRINT_SYOZOKU", "1")
        Else
            PutiniFile("PRINT", "PRINT_SYOZOKU", "0")
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub


    ' 画面が開かれた時に、前回の選択を画面に設定する
    Private Sub FormPrintSyozoku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim syozoku As String = GetiniFile("PRINT", "PRINT_SYOZOKU", "1")
        ' GetiniFile gets "1" as its third argument; only a value of 1 checks the box, and text
        ' that CInt cannot convert throws an exception.
        If CInt(syozoku) = 1 Then
            CheckBoxSyozoku.Checked = True
        Else
            CheckBoxSyozoku.Checked = False
        End If
    End Sub
End Class
