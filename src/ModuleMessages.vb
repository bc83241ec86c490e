Imports VB = Microsoft.VisualBasic

Module ModuleMessages

    ''' <summary>
    ''' Messages from WM_APP up are free for the application (the toolkit uses WM_USER up for its
    ''' own window messages); each offset must stay unique.
    ''' </summary>
    Public WM_USER As Integer = &H400
    Public WM_APP As Integer = &H8000
    Public WM_USER_SEARCH As Integer = WM_APP
    Public WM_USER_SYAHO_MENU As Integer = WM_APP + 1
    Public WM_USER_YUKYU_MENU As Integer = WM_APP + 2

    Public Sub SetRedraw(ByVal hwnd As IntPtr, ByVal value As Integer)
        ' &HB is WM_SETREDRAW: 0 stops the window redrawing, nonzero lets it redraw again.
        SendMessage(hwnd, &HB, value, 0)
    End Sub

    Public Const fTRUE As Integer = 1
    Public Const fFALSE As Integer = 0

End Module
