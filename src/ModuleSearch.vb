Imports System.Runtime.InteropServices
Module ModuleSearch
    Public Declare Function SetWindowPos Lib "user32.dll" Alias "SetWindowPos" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal flags As Integer) As UInteger

    Public HWND_TOP As IntPtr
    Public HWND_BOTTOM As IntPtr
    Public HWND_TOPMOST As IntPtr
    Public HWND_NOTOPMOST As IntPtr

    Public SWP_NOSIZE As Integer
    Public SWP_NOMOVE As Integer
    Public SWP_NOZORDER As Integer
    Public SWP_NOREDRAW As Integer
    Public SWP_NOACTIVATE As Integer
    Public SWP_FRAMECHANGED As Integer
    Public SWP_SHOWWINDOW As Integer
    Public SWP_HIDEWINDOW As Integer
    Public SWP_NOCOPYBITS As Integer
    Public SWP_NOOWNERZORDER As Integer
    Public SWP_NOSENDCHANGING As Integer
    Public SWP_DEFERERASE As Integer
    Public SWP_ASYNCWINDOWPOS As Integer
    Public SWP_DRAWFRAME As Integer
    Public SWP_NOREPOSITION As Integer

    ''' <summary>
    ''' Field order must match the native structure, since it is passed by reference to SendMessage.
    ''' </summary>
    Public Structure COPYDATASTRUCT
        Dim dwData As IntPtr
        Dim cbData As Integer
        Dim lpData As String
    End Structure
    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_USER As Integer = &H400
    ''' <summary>
    ''' Private message number above WM_USER; sender and receiving window must use the same value.
    ''' </summary>
    Public Const WM_SEARCH As Integer = WM_USER + 1

    Declare Function FindWindow Lib "user32.dll" _
        Alias "FindWindowA" _
        (ByVal lpClassName As String, _
         ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' Two overloads: a plain integer lParam for simple messages, and a COPYDATASTRUCT by reference
    ''' for WM_COPYDATA.
    ''' </summary>
    Declare Function SendMessage Lib "user32.dll" _
            Alias "SendMessageA" _
            (ByVal hWnd As IntPtr, _
             ByVal wMsg As Integer, _
             ByVal wParam As Integer, _
             ByVal lParam As Integer) As Integer
    Declare Function SendMessage Lib "user32.dll" _
        Alias "SendMessageA" _
        (ByVal hWnd As IntPtr, _
         ByVal wMsg As Integer, _
         ByVal wParam As Integer, _
         ByRef lParam As COPYDATASTRUCT) As Integer

    ''' <summary>
    ''' Returns the first open FormSyokuin_Search, or Nothing when none is open.
    ''' </summary>
    Public Function FormFindSearch() As Form
        Dim frmSearch As Form = Nothing
        For Each FRM As Form In System.Windows.Forms.Application.OpenForms
            If TypeOf FRM Is FormSyokuin_Search Then
                frmSearch = FRM
                Exit For
            End If
        Next
        Return frmSearch
    End Function
    Public Sub FormSearch_Close()
        For Each FRM As Form In System.Windows.Forms.Application.OpenForms
            If TypeOf FRM Is FormSyokuin_Search Then
                ' Closing changes OpenForms, so the loop must exit right after Close instead of
                ' going on enumerating.
                FRM.Close()
                Exit For
            End If
        Next
    End Sub
End Module
