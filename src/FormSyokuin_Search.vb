' Runs a small always-on-top search box that passes a keyword to another window. The trimmed text
' is sent with SendMessage as a WM_COPYDATA (&H4A) message tagged &H401 to the window in
' RecvHandle, which the caller must set before searching. The clear button sends an empty keyword
' the same way and then closes. WndProc drops WM_CHILDACTIVATE (&H22) until FormClosing sets
' SearchClose. The keyword kept on Leave is put back into the box when the form is shown.
Imports System.Windows.Forms
Imports common.ModuleIniFile

Public Class FormSyokuin_Search

    Private _recvHandle As System.IntPtr = Nothing ' 親ﾌｫｰﾑのﾊﾝﾄﾞﾙ
    Private SearchClose As Boolean = False

    Private _Search As stSearch 'データrow
    Private _KeyWord As String = ""  '検索キーワード

    Private startRow As Integer = -1
    Public Structure stSearch

        Public GridData As DataGridView 'データgrid
        Public Column As ArrayList 'データcolumn

    End Structure

    Public Property RecvHandle() As System.IntPtr
        Get
            Return _recvHandle
        End Get
        Set(ByVal value As System.IntPtr)
            _recvHandle = value
        End Set
    End Property

    Public Property Search() As stSearch
        Get
            Return _Search
        End Get
        Set(ByVal value As stSearch)
            _Search = value
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Until closing starts, child-activate messages never reach the base form.
        If (m.Msg = &H22) AndAlso SearchClose = False Then
            Return
        End If
        If m.Msg = &H230 Then
            Dim i As Integer = 0
        End If
        MyBase.WndProc(m)
    End Sub


    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExec.Click
        If Me.TextBoxSearch.Text.Trim <> "" Then
            ' buf is used only for its length: the byte count in the system default encoding, plus
            ' 1 for the terminating null, becomes cbData. For example, "ab" gives 2 bytes and a
            ' cbData of 3.
            Dim buf() As Byte = System.Text.Encoding.Default.GetBytes(Me.TextBoxSearch.Text.Trim)
            Dim dataOne As New COPYDATASTRUCT
            Dim bufSize As Integer = buf.Length
            dataOne.dwData = &H401
            dataOne.lpData = Me.TextBoxSearch.Text.Trim
            dataOne.cbData = bufSize + 1
            ' With no receiver handle set, the search is silently skipped.
            If RecvHandle <> 0 Then
                SendMessage(RecvHandle, &H4A, Nothing, dataOne)
            End If
        End If
    End Sub

    Private Sub FormSyokuin_Search_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Lets WndProc pass WM_CHILDACTIVATE again so the close can finish normally.
        SearchClose = True
    End Sub

    Private Sub FormSyokuin_Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape 'ESCキー
                Me.Close()
                e.Handled = True
        End Select
    End Sub

    Private Sub FormSyokuin_Search_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        SetWindowPos(Me.Handle, HWND_TOPMOST, Nothing, Nothing, Nothing, Nothing, SWP_NOSIZE)
        Me._Search = New stSearch()

    End Sub

    Private Sub TextBoxSearch_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxSearch.KeyPress
        ' PerformClick has no effect while ButtonExec is disabled, so pressing Enter in an empty
        ' box sends nothing.
        If e.KeyChar = Chr(Keys.Enter) Then
            ButtonExec.PerformClick()
        End If
    End Sub

    Private Sub FormSyokuin_Search_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If _KeyWord = "" Then
            ButtonExec.Enabled = False
        Else
            ButtonExec.Enabled = True
        End If
        TextBoxSearch.Text = _KeyWord
        TextBoxSearch.Focus()
    End Sub

    Private Sub TextBoxSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearch.TextChanged
        Dim _tbx As TextBox = sender
        If _tbx.Text = "" Then
            ButtonExec.Enabled = False
        Else
            ButtonExec.Enabled = True
        End If
    End Sub

    Private Sub TextBoxSearch_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearch.Leave

        ' Converts hiragana to katakana and narrow characters to wide, so "abc" is stored as
        ' "ａｂｃ". Exec still sends the box text as typed.
        _KeyWord = StrConv(TextBoxSearch.Text, VbStrConv.Katakana Or VbStrConv.Wide)

    End Sub


    Private Sub FormSyokuin_Search_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub ButtonKaijo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKaijo.Click
        ' An empty string encodes to 0 bytes, so cbData is 1 and only the null terminator is sent.
        Dim buf() As Byte = System.Text.Encoding.Default.GetBytes("")
        Dim dataOne As New COPYDATASTRUCT
        Dim bufSize As Integer = buf.Length
        dataOne.dwData = &H401
        dataOne.lpData = ""
        dataOne.cbData = bufSize + 1
        If RecvHandle <> 0 Then
            SendMessage(RecvHandle, &H4A, Nothing, dataOne)
        End If

        Me.Close()
    End Sub

    Private Sub TextBoxSearch_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearch.Enter
        Dim _tbx As TextBox = DirectCast(sender, TextBox)
        ' Selecting the whole text on entry means that typing replaces the previous keyword.
        _tbx.SelectionStart = 0
        _tbx.SelectionLength = _tbx.Text.Length
    End Sub
End Class
