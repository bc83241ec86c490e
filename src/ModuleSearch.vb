' Declares window-message names, a COPYDATASTRUCT for WM_COPYDATA, and two helpers for the open
' FormSyokuin_Search. Both helpers scan Application.OpenForms and stop at the first match, so each
' call finds or closes at most one search form.
Imports System.Runtime.InteropServices
Module ModuleSearch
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
    ''' Laid out like the Win32 COPYDATASTRUCT sent with WM_COPYDATA: a dwData tag, a cbData byte
    ''' count and the lpData payload.
    ''' </summary>
    Public Structure COPYDATASTRUCT
        Dim dwData As IntPtr
        Dim cbData As Integer
        Dim lpData As String
    End Structure
    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_USER As Integer = &H400
    ''' <summary>
    ''' The first application-defined message after WM_USER (&amp;H401).
    ''' </summary>
    Public Const WM_SEARCH As Integer = WM_USER + 1

    ''' <summary>
    ''' Returns Nothing when no search form is open.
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
                ' Exit For right after Close stops the enumeration of OpenForms, which the closing
                ' form leaves.
                FRM.Close()
                Exit For
            End If
        Next
    End Sub
End Module
