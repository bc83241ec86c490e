Partial Module ModuleMessages

    ''' <summary>
    ''' The user32 SendMessage that ModuleMessages and ModuleSearch each declared, now the managed
    ''' stand-in (stubs/user32.vb): one member, so ModuleMessages.SendMessage and the unqualified
    ''' calls bind to it.
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer
        Return user32.SendMessage(hWnd, wMsg, wParam, lParam)
    End Function

End Module
