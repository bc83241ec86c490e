' Stand-in for the user32 window functions that ModuleMessages and ModuleSearch declared with
' `Declare … Lib "user32"`; Mono has no user32. The program only sends messages to its own windows,
' so a message is delivered to the WndProc of the control in this process whose handle is given,
' with a structure argument (COPYDATASTRUCT) copied to unmanaged memory as Windows would do.
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Module user32

    Private Const WM_SETREDRAW As Integer = &HB
    Private ReadOnly HWND_NOTOPMOST As New IntPtr(-2)
    Private ReadOnly WndProcMethod As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)

    ' Runs the window's WndProc with the message and returns its result; 0 when no window of this
    ' process has the handle. An lParam that is a structure is handed over as a pointer to a copy.
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Object) As Integer
        Dim target As Control = Control.FromHandle(hWnd)
        If target Is Nothing Then Return 0
        Dim copy As IntPtr = IntPtr.Zero
        Dim lp As IntPtr = IntPtr.Zero
        If TypeOf lParam Is IntPtr Then
            lp = CType(lParam, IntPtr)
        ElseIf lParam IsNot Nothing AndAlso (lParam.GetType().IsPrimitive OrElse lParam.GetType().IsEnum) Then
            lp = New IntPtr(Convert.ToInt64(lParam))
        ElseIf lParam IsNot Nothing Then
            copy = Marshal.AllocHGlobal(Marshal.SizeOf(lParam))
            Marshal.StructureToPtr(lParam, copy, False)
            lp = copy
        End If
        Try
            Dim args() As Object = {Message.Create(hWnd, wMsg, New IntPtr(wParam), lp)}
            WndProcMethod.Invoke(target, args)
            ' The window stops and resumes drawing by itself; a resumed one is drawn again.
            If wMsg = WM_SETREDRAW AndAlso wParam <> 0 Then target.Refresh()
            Return CType(args(0), Message).Result.ToInt32()
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Throw
        Finally
            If copy <> IntPtr.Zero Then
                Marshal.DestroyStructure(copy, lParam.GetType())
                Marshal.FreeHGlobal(copy)
            End If
        End Try
    End Function

    ' Keeps the form on top of the others (HWND_NOTOPMOST releases it); its position and size are
    ' left as they are.
    Public Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal flags As Integer) As UInteger
        Dim f As Form = TryCast(Control.FromHandle(hWnd), Form)
        If f Is Nothing Then Return 0
        f.TopMost = (hWndInsertAfter <> HWND_NOTOPMOST)
        Return 1
    End Function

    ' The handle of the first open form whose title is lpWindowName, or IntPtr.Zero.
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
        For Each f As Form In Application.OpenForms
            If f.Text = lpWindowName Then Return f.Handle
        Next
        Return IntPtr.Zero
    End Function

End Module
